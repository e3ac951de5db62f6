''' <summary>
''' Start-up wizard: the billing database, the Agent database and whether to show the wizard at
''' the next start. Each database choice is checked and saved under AG90 as it is made; main reads
''' them from there.
''' </summary>
Public Class FrmStartUp

    Private fb_Changed As Boolean
    Private fb_Modal As Boolean
    Private Shared ReadOnly fa_BillingKeys() As String = {"CHKSQLSERVER", "Database", "DataProvider", "SERVERNAME", "UseWinAuth"}

    Private Sub FrmStartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' main runs the wizard through Application.Run before the main window exists; the main
        ' window shows it modally.
        fb_Modal = Me.Modal
        optSQL.Checked = (gf_GetRegSetting("AG90", "", "CHKSQLSERVER", "0") = "1")
        optAccess.Checked = Not optSQL.Checked
        fp_ShowBillingDB()
        txtAgentDB.Text = gf_GetRegSetting("AG90", "", "AgentDatabase", "")
        fp_ShowStep(pnlBilling)
    End Sub

    Private Sub fp_ShowBillingDB()
        If gf_GetRegSetting("AG90", "", "CHKSQLSERVER", "0") = "1" Then
            txtBillingDB.Text = gf_GetRegSetting("AG90", "", "SERVERNAME", "") & " / " & gf_GetRegSetting("AG90", "", "Database", "")
        Else
            txtBillingDB.Text = gf_GetRegSetting("AG90", "", "Database", "")
        End If
    End Sub

    Private Sub fp_ShowStep(ByVal ao_Step As Panel)
        pnlBilling.Visible = ao_Step Is pnlBilling
        pnlAgent.Visible = ao_Step Is pnlAgent
        pnlFinish.Visible = ao_Step Is pnlFinish
        cmdBack.Enabled = ao_Step IsNot pnlBilling
        cmdNext.Enabled = ao_Step IsNot pnlFinish
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        fp_ShowStep(IIf(pnlFinish.Visible, pnlAgent, pnlBilling))
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        fp_ShowStep(IIf(pnlBilling.Visible, pnlAgent, pnlFinish))
    End Sub

    ''' <summary>
    ''' Picks the billing database (Access file or SQL catalog) and checks it with gf_CheckValidDB.
    ''' A refused database puts the former globals and AG90 values back.
    ''' </summary>
    Private Sub cmdBilling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBilling.Click
        Dim la_Reg(fa_BillingKeys.Length - 1) As String
        Dim la_Globals() As String = {gs_DBDir, gs_DataProvider, gs_ServerName, gs_InitialCatalog, gs_ConnectString, gs_DBpwd, gs_DBPassword}
        Dim lb_Settings As Boolean = gb_settings
        Dim lb_Valid As Boolean
        Dim li_Key As Integer
        Try
            For li_Key = 0 To fa_BillingKeys.Length - 1
                la_Reg(li_Key) = gf_GetRegSetting("AG90", "", fa_BillingKeys(li_Key), "")
            Next
            If optSQL.Checked Then
                gi_ReturnStatus = 0
                frmOpenSQL.DefInstance.ShowDialog()
                If gi_ReturnStatus <> -1 Then Exit Sub
                gs_DataProvider = "SQL"
                gs_DBDir = gs_InitialCatalog
            Else
                Dim ls_File As String = Trim(gf_OpenFile(1, "", "Open Billing Database"))
                If ls_File = "" Then Exit Sub
                gs_DataProvider = "JET"
                gs_DBDir = ls_File
            End If
            ' gb_settings keeps gf_CheckValidDB from showing the splash over the wizard.
            gb_settings = True
            lb_Valid = gf_CheckValidDB(gs_DBDir)
            gb_settings = lb_Settings
            If lb_Valid And gs_DBDir <> "" Then
                gf_SaveRegSetting("AG90", "", "Database", gs_DBDir)
                gf_SaveRegSetting("AG90", "", "DataProvider", gs_DataProvider)
                gf_SaveRegSetting("AG90", "", "CHKSQLSERVER", IIf(gs_DataProvider = "SQL", "1", "0"))
                fb_Changed = True
            Else
                gs_DBDir = la_Globals(0) : gs_DataProvider = la_Globals(1) : gs_ServerName = la_Globals(2)
                gs_InitialCatalog = la_Globals(3) : gs_ConnectString = la_Globals(4)
                gs_DBpwd = la_Globals(5) : gs_DBPassword = la_Globals(6)
                For li_Key = 0 To fa_BillingKeys.Length - 1
                    gf_SaveRegSetting("AG90", "", fa_BillingKeys(li_Key), la_Reg(li_Key))
                Next
            End If
            fp_ShowBillingDB()
        Catch ex As Exception
            gb_settings = lb_Settings
            gp_ExceptionHandler(ex, False, Me.Text)
        End Try
    End Sub

    Private Sub cmdLocateAgent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocateAgent.Click
        Try
            Dim ls_File As String = Trim(gf_OpenFile(2, "", "Open Agent Database"))
            If ls_File <> "" Then fp_SetAgentDB(ls_File, gs_AgentDir)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, Me.Text)
        End Try
    End Sub

    Private Sub cmdCreateAgent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateAgent.Click
        Dim ls_OldDir As String = gs_AgentDir
        Try
            If gf_CreateNewFile() And Trim(gs_AgentDir & "") <> "" Then
                fp_SetAgentDB(Trim(gs_AgentDir), ls_OldDir)
            Else
                gs_AgentDir = ls_OldDir
            End If
        Catch ex As Exception
            gs_AgentDir = ls_OldDir
            gp_ExceptionHandler(ex, False, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the file as the Agent database when CheckAgentDB accepts it. ConAG is pointed back at
    ''' the database in use afterwards and reopened if it was open.
    ''' </summary>
    Private Sub fp_SetAgentDB(ByVal ls_File As String, ByVal ls_OldDir As String)
        Dim lb_WasOpen As Boolean = (ConAG.State = ConnectionState.Open)
        Dim ls_Connect As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_File & ";Jet OLEDB:Database Password=" & gs_DBAPpwd
        gs_AgentDir = ls_File
        If CheckAgentDB(ls_Connect, True) Then
            gs_ConnectAgent = ls_Connect
            gf_SaveRegSetting("AG90", "", "AgentDatabase", gs_AgentDir)
            txtAgentDB.Text = gs_AgentDir
            fb_Changed = True
        Else
            gs_AgentDir = ls_OldDir
        End If
        If gs_ConnectAgent & "" <> "" Then
            If ConAG.State = ConnectionState.Open Then ConAG.Close()
            ConAG.ConnectionString = gs_ConnectAgent
            If lb_WasOpen Then ConAG.Open()
        End If
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        gf_SaveRegSetting("AG90", "GENERAL", "Load_Wizard", IIf(chkShowWizard.Checked, "0", "1"))
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' From the main window a changed database asks the caller to run main again (gb_restart).
    ''' Run by main at start-up no main window is loaded yet and main reads the new values itself.
    ''' </summary>
    Private Sub FrmStartUp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If fb_Modal Then
            gb_restart = fb_Changed
        Else
            gb_restart = False
            gb_AgentLoad = False
        End If
    End Sub
End Class
