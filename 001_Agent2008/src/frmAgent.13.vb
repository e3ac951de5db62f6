' Provides the agent main form's toolbar and menu dispatch, the launch of the alert configuration
' screen, the scheduled alert send, saving of settings on close, and product registration. Both
' alert routines need the alert database in the application folder before they set up the external
' alert class from global connection settings and registry email settings. The two toolbars, TB
' and TB1, share many of the same form routines. On close, window and option values go to the
' registry under the "AG90" key, open child forms and the shared connections ConAG and cnGlobal
' are closed, and usage tracking is ended.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports Microsoft.Win32.Registry
Imports System.Windows.Forms
Partial Public Class frmAgent
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the alert setup screen. If the alert database is missing from AppPath, the user can
    ''' pick one, which is then moved into the folder under the fixed name. Cancelling either the
    ''' prompt or the file picker returns without showing anything.
    ''' </summary>
    Private Sub cmdAlertUI_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim strAlertDB As String
            strAlertDB = AppPath & "\AlertDB.mdb"

            If System.IO.File.Exists(strAlertDB) = False Then
                If MessageBox.Show("The Alert Database could not be located." & vbNewLine & "Please select the AlertDB for Agent Alert to function.", "BillQuick Agent Alert", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                    Dim lsPath As String
                    lsPath = Trim(gf_OpenFile(2, "", "Open the BillQuick Agent Alert Database"))
                    ' An empty path, as when the picker is cancelled, ends the method before any
                    ' alert object is created.
                    If lsPath <> "" Then
                        System.IO.File.Move(lsPath, AppPath & "\AlertDB.mdb")
                    Else
                        Exit Sub
                    End If

                Else
                    Exit Sub
                End If
            End If

            ' Everything the alert object needs is assigned before ShowUI. The SMTP login fields
            ' are fixed to blank or off, and only the sender address comes from the registry.
            Dim cAlert As New AgentAlertDll2008.clsBQAlert

            cAlert.pDataProvider = gs_DataProvider
            cAlert.pConnectString = gs_ConnectString

            cAlert.pSMTPServer = ""
            cAlert.pSMTPNeedsLogin = False
            cAlert.pSMTPUserID = ""
            cAlert.pSMTPPassword = ""

            ' Element 0 of each custom label array supplies the label passed to the alert screen.
            cAlert.ProjectCustomLabel = gs_Project_CusLabels(0)
            cAlert.EmployeeCustomLabel = gs_Employee_CusLabels(0)
            cAlert.ClientCustomLabel = gs_Client_CusLabels(0)

            Dim lsFromUserEmalAdd As String = gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")

            cAlert.pSMTPFromEmailAddress = lsFromUserEmalAdd
            cAlert.pHelpFilePath = gsHelpFilePath

            ' The Jet OLE DB connection string is built from the database path checked above, so
            ' it points to the moved file when one was chosen.
            cAlert.pConnectStringAG = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAlertDB & "" & ";Jet OLEDB:Database Password='admin'"
            cAlert.ShowUI()

            cAlert = Nothing

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Sends scheduled alerts. Setting the busy caption and tray text first, then calling DoEvents,
    ''' lets both repaint before the long-running send. If the alert database does not exist,
    ''' nothing is sent and no message is shown.
    ''' </summary>
    Private Sub fp_SendAlterts()
        Try
            DefInstance.Text = "BillQuick Agent is checking for scheduled Alerts(busy)"
            NotifyIcon1.Text = "BillQuick Agent is checking for scheduled Alerts(busy)"

            System.Windows.Forms.Application.DoEvents()

            Dim strAlertDB As String
            strAlertDB = AppPath & "\AlertDB.mdb"

            If System.IO.File.Exists(strAlertDB) = True Then
                Dim cAlert As New AgentAlertDll2008.clsBQAlert

                ' Any value of gs_EmailUsing other than exactly "MAPI" selects SMTP. With MAPI,
                ' the server and sender settings are cleared.
                If gs_EmailUsing = "MAPI" Then
                    AgentAlertDll2008.clsBQAlert.pUseForEmail = "MAPI"
                    AgentAlertDll2008.clsBQAlert.pSMTPServer = ""
                    AgentAlertDll2008.clsBQAlert.pSMTPFromEmailAddress = ""
                Else
                    AgentAlertDll2008.clsBQAlert.pUseForEmail = "SMTP"
                    Dim lsSMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", "")
                    ' The registry default is an empty string, so both branches give the same
                    ' result when no server is stored.
                    If lsSMTPServer <> "" Then
                        AgentAlertDll2008.clsBQAlert.pSMTPServer = lsSMTPServer
                    Else
                        AgentAlertDll2008.clsBQAlert.pSMTPServer = ""
                    End If

                    ' The same variable is reused to read the sender address from the same
                    ' registry section.
                    lsSMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")
                    If lsSMTPServer <> "" Then
                        AgentAlertDll2008.clsBQAlert.pSMTPFromEmailAddress = lsSMTPServer
                    Else
                        AgentAlertDll2008.clsBQAlert.pSMTPFromEmailAddress = ""
                    End If
                End If

                ' SMTP login is always turned off with blank credentials, whichever transport was
                ' chosen.
                AgentAlertDll2008.clsBQAlert.pSMTPNeedsLogin = False
                AgentAlertDll2008.clsBQAlert.pSMTPUserID = ""
                AgentAlertDll2008.clsBQAlert.pSMTPPassword = ""

                AgentAlertDll2008.clsBQAlert.pDataProvider = gs_DataProvider
                AgentAlertDll2008.clsBQAlert.pConnectString = gs_ConnectString

                AgentAlertDll2008.clsBQAlert.pConnectStringAG = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAlertDB & "" & ";Jet OLEDB:Database Password='admin'"

                ' SendAlerts runs only after every setting above is assigned, and it is passed an
                ' empty string.
                AgentAlertDll2008.clsBQAlert.SendAlerts("")

                cAlert = Nothing
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            Exit Sub

        End Try

    End Sub
	''' <summary>
	''' Disables the Save, Save As, About and Refresh tools on TB1 by their keys. Nothing is
	''' returned.
	''' </summary>
	Private Function fp_DisableButtons()
		
        TB1.Tools("kSave").SharedProps.Enabled = False
        TB1.Tools("kSaveAs").SharedProps.Enabled = False
        TB1.Tools("kAbout").SharedProps.Enabled = False
        TB1.Tools("kRefresh").SharedProps.Enabled = False
		
	End Function

	''' <summary>
	''' Dispatches menu items by tool key, and keys not listed are ignored. Both report scheduling
	''' entries call fp_Reports(False), while the view entry passes True.
	''' </summary>
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
		Select Case e.Tool.Key
			Case "mnuSelectBQStandard"
				fp_OpenAccessFile()
			Case "mnuBQSQL"
				fp_OpenSQL()
			Case "mnuLicUsr"
				fp_CheckIsValidSupervisor()
			Case "mnuLogin"
				Dim xfrmLogin As New frmLogin
				' The flag is True only while the modal login dialog is open and is reset as soon
				' as it closes.
				gb_ClickedFromLoginMenu = True
				frmLogin.ShowDialog()
				gb_ClickedFromLoginMenu = False
			Case "mnuStartupWizard"
				fp_WizardClick()
			Case "mnuRegistration"
				lblRegister_Click(sender, e)
			Case "mnuSendTE"
				' gp_SetTabs runs before a tab is selected by its caption key, here and in the two
				' similar cases.
				gp_SetTabs(ssTabAP1)
                ssTabAP1.SelectedTab = ssTabAP1.Tabs("Time Card Monitoring")
            Case "mnuEmployeeHrs"
                gp_SetTabs(ssTabAP1)
                ssTabAP1.SelectedTab = ssTabAP1.Tabs("Employee Hours")
            Case "mnuAlert"
                fp_Alerts()
            Case "mnuApplicationInfo"
                gp_SetTabs(ssTabAP1)
                ssTabAP1.SelectedTab = ssTabAP1.Tabs("Application Info")
            Case "mnuRunAlerts"
                fp_RunAlerts()
            Case "mnuTENotify"
                fp_TimeCardNotify()
            Case "mnuAbout"
                fp_ShowInfo()
            Case "mnuHelpIndex"
                ' Only the help case has its own Try block. The other cases leave error handling
                ' to the routines they call.
                Try
                    gp_ShowHelp(1, Me)
                Catch ex As Exception
                    gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
                End Try
            Case "mnuExit"
                fp_Close()
            Case "mnuMdfSchRpts"   'Modify Scheduled Reports
                fp_Reports(False)
            Case "mnuSetRptScheduling" 'menu item for setting reports agent scheduling
                fp_Reports(False)
            Case "mnuVShReports"
                fp_Reports(True)
            Case "mnuCheckUpdates"
                gp_GetUpdates(False)
        End Select
	End Sub
	
	
	
    ''' <summary>
    ''' Dispatches the second toolbar. The whole Select runs inside a Try, so any error from a
    ''' called routine is passed to gp_ExceptionHandler.
    ''' </summary>
    Private Sub TB1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB1.ToolClick
        Try
            Select Case e.tool.Key
                Case "kHelp"
                    gp_ShowHelp(1, Me)
                Case "kWizard"
                    fp_WizardClick()
                Case "kTCNotify"
                    fp_TimeCardNotify()
                Case "kRunAlerts"
                    fp_RunAlerts()
                Case "kAlerts"
                    fp_Alerts()
                Case "kReports"
                    fp_Reports(False)
                Case "kExit"
                    fp_Close()
                Case "kSave"
                    ' fp_UpdateData runs only when ff_CheckData returns True.
                    If ff_CheckData() = False Then
                        Exit Sub
                    End If
                    fp_UpdateData()

                Case "kSaveAs"
                    fp_SaveSettings()

                Case "kRefresh"
                    fp_Refresh()
                Case "kAbout"
                    fp_ShowInfo()
            End Select

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally

        End Try
    End Sub


	
	
    ''' <summary>
    ''' Saves settings and releases resources on close. Any exception inside the Try stops the
    ''' process with End, so usage tracking at the bottom runs only when the block finishes without
    ''' error.
    ''' </summary>
    Private Sub frmAgent_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            'Release the DLL handles and Close CRPE engine
            If gi_EndApp = -1 Then
                crwrap.PECloseEngine() 'close CRPE engine
                If hCRPEMod <> 0 Then PrinterDefault.FreeLibrary(hCRPEMod)
                If hCRWRAPMod <> 0 Then PrinterDefault.FreeLibrary(hCRWRAPMod)
            End If

            ' When the form is hidden or minimized, only State "2" is written, and the stored
            ' position and size from earlier stay unchanged.
            If chkhide = True Or Me.WindowState = FormWindowState.Minimized Then
                'save the control settings in the registry
                gf_SaveRegSetting("AG90", Me.Name, "State", "2") 'Make it minimized when it comes up next time
            Else
                gf_SaveRegSetting("AG90", Me.Name, "Top", Me.Top)
                gf_SaveRegSetting("AG90", Me.Name, "Height", Me.Height)
                gf_SaveRegSetting("AG90", Me.Name, "Width", Me.Width)
                gf_SaveRegSetting("AG90", Me.Name, "Left", Me.Left)

                gf_SaveRegSetting("AG90", Me.Name, "State", "0")
            End If
            If chkStartup.CheckState = CheckState.Checked Then
                ' A checked box writes the executable path as the "AG90" value under the current
                ' user's Run key. An unchecked box writes an empty string.
                gp_WritetoReg_Local("Software\Microsoft\Windows\CurrentVersion\Run", "AG90", AppPath & "\Agent2008")
            Else
                gp_WritetoReg_Local("Software\Microsoft\Windows\CurrentVersion\Run", "AG90", "")
            End If


            If optUseMAPI.Checked Then
                gf_SaveRegSetting("AG90", "GENERAL", "EmailUsing", "MAPI")
            Else
                gf_SaveRegSetting("AG90", "GENERAL", "EmailUsing", "SMTP")
            End If

            ' CStr of a CheckState gives its number, so Unchecked is stored as "0", Checked as "1"
            ' and Indeterminate as "2".
            gf_SaveRegSetting("AG90", "GENERAL", "SkipWarning", CStr(chkSkipWarning.CheckState))
            gf_SaveRegSetting("AG90", Me.Name, "NotifyMinutes", (txtNotifyMinutes.Text))
            gf_SaveRegSetting("AG90", "GENERAL", "Auto_Update", CStr(chkAutoUpdate.CheckState))
            gf_SaveRegSetting("AG90", "GENERAL", "SendAutoEmail", CStr(chkSendAutoEmail.CheckState))

            ' This overwrites the Auto_Update value saved just above. Checked, which is also True
            ' for Indeterminate, becomes "1", and anything else becomes "0".
            If chkAutoUpdate.Checked Then
                gf_SaveRegSetting("AG90", "GENERAL", "Auto_Update", "1")
            Else
                gf_SaveRegSetting("AG90", "GENERAL", "Auto_Update", "0")
            End If

            If chkAutoUpdateLoc.Checked Then
                gf_SaveRegSetting("AG90", "GENERAL", "chkAutoUpdateLoc", "1")
            Else
                gf_SaveRegSetting("AG90", "GENERAL", "chkAutoUpdateLoc", "0")
            End If
            gf_SaveRegSetting("AG90", "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim())


            ' Each child form is closed and its DefInstance cleared only when its loaded flag is
            ' set.
            If gb_AgentMsgLoad Then
                frmAgentMsg.DefInstance.Close()
                frmAgentMsg.DefInstance = Nothing
            End If
            If gb_FrmReports Then
                frmReports.DefInstance.Close()
                frmReports.DefInstance = Nothing
            End If

            ' Each connection is closed and set to Nothing only when its state is Open. Otherwise
            ' the reference is kept.
            If Not ConAG Is Nothing Then
                If ConAG.State = ConnectionState.Open Then
                    ConAG.Close()
                    ConAG = Nothing
                End If
            End If

            If Not cnGlobal Is Nothing Then
                If cnGlobal.State = ConnectionState.Open Then
                    cnGlobal.Close()
                    cnGlobal = Nothing
                End If
            End If


        Catch ex As Exception
            End
        Finally
        End Try

        ' Usage tracking for this form is ended after the settings are saved.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub


    ''' <summary>
    ''' Registers the product key. cnGlobal is opened if closed, and the Finally block closes it on
    ''' every path, including Exit Sub and a blank key entry.
    ''' </summary>
    Private Sub lblRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblRegister.Click
        Try

            If cnGlobal.State = ConnectionState.Closed Then cnGlobal.Open()

            If gs_CoName <> "" Then

                ' A key can be entered only when gf_CheckLicensing returns -1. Any other result
                ' shows the licensing warning.
                If gf_CheckLicensing(cnGlobal, gs_CoName, "AG08", "BillQuick Agent", "2008V900") = -1 Then

                    Dim sMsg As String = "Company Name: " & gs_CoName & vbLf
                    sMsg += "Enter registration code:"
                    Dim sTempName As String = InputBox(sMsg, "Registration Key")
                    sTempName = Trim(sTempName)
                    If sTempName = "" Then Exit Sub

                    ' The trimmed key is checked and stored by gf_ValidateAndSaveRegKey, using the
                    ' company name and the global product code and append characters. Its result
                    ' decides which message appears.
                    If gf_ValidateAndSaveRegKey(sTempName, gs_CoName, gs_ProdCode, gs_ProdAppendChars) = True Then
                        MessageBox.Show("Registered Successfully!", "BillQuick Agent Registration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Registration failed!", "BillQuick Agent Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    MessageBox.Show("Licensing cannot be validated! To Register product needs to be licensed.", "BillQuick Agent Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("You must first enter a company name info in your BillQuick.", "BillQuick Agent Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            Exit Sub

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            cnGlobal.Close()
        End Try

    End Sub
End Class
