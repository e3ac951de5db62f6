' Shows, edits and runs agent alerts. On load it restores the saved window placement and opens the
' alert connection. It then binds the data adapter to that connection, refreshes the alert base
' table and fills the alert grid. Next it opens the main connection to fill the alert type,
' client, project, employee and group pick lists. Toolbar clicks are routed to the class's command
' handlers, and the grid and combo layout events hide internal columns and apply the shared colour
' scheme. Closing saves the window placement and ends the usage tracking that the load started.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb
Partial Public Class frmAgentAlert
	Inherits System.Windows.Forms.Form

#Region "ToolBar Definitions"
    ''' <summary>
    ''' Routes each toolbar key to its handler, and unknown keys do nothing. kClose runs the Cancel
    ''' handler before Me.Close, so it happens before FormClosed saves the window placement. kSearch
    ''' and kGo share one handler.
    ''' </summary>
    Private Sub UTBManagerAgentAlert_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTBManagerAgentAlert.ToolClick
        Select Case e.Tool.Key
            Case "kNew"
                cmdNew_Click()
            Case "kSave"
                cmdSave_Click()
            Case "kDelete"
                cmdDelete_Click()
            Case "kClose"
                cmdCancel_Click()
                Me.Close()
            Case "kHelp"
                ' gp_ShowHelp already catches its own errors, so this Try is only a second guard.
                Try
                    gp_ShowHelp(9, Me)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Case "kRun"
                cmdRun_Click()
            Case "kCancel"
                cmdCancel_Click()
            Case "kSearch", "kGo"
                cmdSearch_Click()
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' The index is passed as a string topic id, so 9 opens topic "9" of the file named in
    ''' gs_HelpFile.
    ''' </summary>
    Private Sub gp_ShowHelp(ByVal HelpIndex As Short, ByRef pForm As System.Windows.Forms.Form)
        Try
            Help.ShowHelp(pForm, gs_HelpFile, HelpNavigator.TopicId, CStr(HelpIndex))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Every key used here must match a column of the table bound to the grid. Of the columns
    ''' named, only Active, AlertName and LastModified stay visible. The remaining columns are still
    ''' loaded for editing but are hidden.
    ''' </summary>
    Private Sub gdViewAlerts_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gdViewAlerts.InitializeLayout

        gdViewAlerts.DisplayLayout.Bands(0).Columns("Active").Style = ColumnStyle.CheckBox
        gdViewAlerts.DisplayLayout.Bands(0).Columns("AlertID").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("AlertDetailsID").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("AlertName").Header.Caption = "Alert Name"
        gdViewAlerts.DisplayLayout.Bands(0).Columns("LastModified").Header.Caption = "Date Modified"
        gdViewAlerts.DisplayLayout.Bands(0).Columns("CompValue").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("CompFieldOperator").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("EmailAddresses").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("HasEmailAddressAlert").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("HasCGAlert").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("HasEGAlert").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("HasVGAlert").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("CGID").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("EGID").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("VGID").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("HasOtherEmailAlert").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("OtherEmailAddresses").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("EmailSubject").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("EmailMessageBody").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("HasOnScreenAlert").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("DateOn").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("DateAnd").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("DateFrom").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("DateTo").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterOn1").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterAnd1").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter1a").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter1b").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterOn2").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterAnd2").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter2a").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter2b").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterOn3").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterAnd3").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter3a").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter3b").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterOn4").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("FilterAnd4").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter4a").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Filter4b").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("LastAlertSentOn").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("SendCount").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("IgnoreLastScanDate").Hidden = True
        gdViewAlerts.DisplayLayout.Bands(0).Columns("MaxMessages").Hidden = True

        ' Applied after the columns are hidden and before the two widths below are set.
        gp_SetColorScheme(sender, True, True, True, False, 10, 0)

        ' CInt turns the string literals into 17 and 25 pixels, keeping the check box and date
        ' columns narrow.
        gdViewAlerts.DisplayLayout.Bands(0).Columns("Active").Width = CInt("17")
        gdViewAlerts.DisplayLayout.Bands(0).Columns("LastModified").Width = CInt("25")

    End Sub

    ''' <summary>
    ''' The dropdown shows only the alert description, sized to the combo's own width with no
    ''' header. AlertID and AlertPosition stay hidden but are still loaded.
    ''' </summary>
    Private Sub cmbAlertType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbAlertType.InitializeLayout

        cmbAlertType.DisplayLayout.Bands(0).Columns("AlertID").Hidden = True
        cmbAlertType.DisplayLayout.Bands(0).Columns("AlertDescription").Width = cmbAlertType.Width
        cmbAlertType.DisplayLayout.Bands(0).Columns("AlertDescription").Header.Caption = "Alert Type"
        cmbAlertType.DisplayLayout.Bands(0).Columns("AlertPosition").Hidden = True
        cmbAlertType.DisplayLayout.Bands(0).HeaderVisible = False

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Settings are stored under the "AL90" section keyed by the form name.
    ''' </summary>
    Private Sub frmAgentAlert_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'The FormClosed used to be the Unload event

        If Me.WindowState = FormWindowState.Minimized Then       'save minimized state
            ' When minimized, only State is written, so the last saved position and size are kept.
            ' On the next load, State "2" makes the form open maximized rather than minimized.
            gf_SaveRegSetting("AL90", Me.Name, "State", "2")
        Else        'save window position
            gf_SaveRegSetting("AL90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("AL90", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("AL90", Me.Name, "Width", Me.Width)
            gf_SaveRegSetting("AL90", Me.Name, "Left", Me.Left)
            ' State "0" tells the next load to restore these four bounds.
            gf_SaveRegSetting("AL90", Me.Name, "State", "0")
        End If

        'This code fire when the form is closed by a controlbox event,toolbar or simply me.close()
        'This code will update usage tracking data
        If Not objBQInstrumentGlobal Is Nothing Then
            ' Closes the usage tracking that frmAgentAlert_Load starts.
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub

    ''' <summary>
    ''' The order matters here: the alert connection must be open before the adapter commands and
    ''' the AlertBaseTable queries use it. The main connection must be open before the lookup combos
    ''' are filled.
    ''' </summary>
    Private Sub frmAgentAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim sSQL As String
            Dim dt As DataTable
            Dim asOperators() As String
            Dim sAlertType As String
            Dim utbMan As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

            If Not gf_GetRegSetting("AL90", Me.Name, "State", "0") = "2" Then

                ' Any bound not saved falls back to 0 for Left and Top, and to the form's minimum
                ' size for Width and Height.
                Me.SetBounds(CInt(gf_GetRegSetting("AL90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("AL90", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("AL90", Me.Name, "Width", Me.MinimumSize.Width)), CInt(gf_GetRegSetting("AL90", Me.Name, "Height", Me.MinimumSize.Height)))
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            gp_SetTabs(UTabMain)

            'Get Alert Connection Information
            AppPath = Application.StartupPath

            ' Opens cnAGGlobal, which the adapter and the alert queries below need.
            gp_cnAGGlobal(True)

            ' All four adapter commands share one connection, so selects and later updates go
            ' through the same database.
            OleDbDataAdapter1.SelectCommand.Connection = cnAGGlobal
            OleDbDataAdapter1.UpdateCommand.Connection = cnAGGlobal
            OleDbDataAdapter1.InsertCommand.Connection = cnAGGlobal
            OleDbDataAdapter1.DeleteCommand.Connection = cnAGGlobal

            ' Runs before the grid is filled and before AlertBaseTable is read for the type combo.
            fp_UpdateAlertBaseTable()

            'Floods a grid with AlertDetail
            fp_FloodGridViewAlert()

            'Add AlertTypes records to ComboBox for user display
            sSQL = "SELECT AlertID, AlertDescription , AlertPosition FROM AlertBaseTable Order by AlertPosition ASC;" 'Arranged by user preference
            ' Rows arrive sorted by AlertPosition, so the combo lists alert types in that order.
            dt = gf_GetDataTable(sSQL, cnAGGlobal)
            cmbAlertType.DataSource = dt

            'Open the global connection and use for getting the other rs 
            gp_cnGlobal(True)

            ' One DataTable feeds both the From and To combos of each filter pair. ValueMember is
            ' set before DataSource, so the bound value is the ID column.
            sSQL = "SELECT ClientID as ID, ClientCompany as Company FROM Client WHERE Status='Active' Order BY ClientID;"
            dt = gf_GetDataTable(sSQL, cnGlobal)
            cmbFilterFrom1.ValueMember = "ID"
            cmbFilterTo1.ValueMember = "ID"
            cmbFilterFrom1.DataSource = dt
            cmbFilterTo1.DataSource = dt

            sSQL = "SELECT ProjectID as ID, ProjectName as Name FROM Project WHERE ProjectStatus IN ('Active','Main') Order BY ProjectID;"
            dt = gf_GetDataTable(sSQL, cnGlobal)
            cmbFilterFrom2.ValueMember = "ID"
            cmbFilterTo2.ValueMember = "ID"
            cmbFilterFrom2.DataSource = dt
            cmbFilterTo2.DataSource = dt

            sSQL = "SELECT EmployeeID as ID, EmpFName as First_Name, EmpLName as Last_Name FROM Employee WHERE Status='Active' Order BY EmployeeID;"
            dt = gf_GetDataTable(sSQL, cnGlobal)
            cmbFilterFrom3.ValueMember = "ID"
            cmbFilterTo3.ValueMember = "ID"
            cmbFilterFrom3.DataSource = dt
            cmbFilterTo3.DataSource = dt

            ' Only employees linked to at least one project are listed. DISTINCT keeps an employee
            ' with several projects to a single row.
            sSQL = "SELECT DISTINCT (Employee.EmployeeID) as ID, Employee.EmpFName as First_Name, EmpLName as Last_Name"
            sSQL &= " FROM Employee INNER JOIN Project ON Employee.EmployeeID = Project.EmployeeID WHERE Employee.Status='Active';"
            dt = gf_GetDataTable(sSQL, cnGlobal)
            cmbFilterFrom4.ValueMember = "ID"
            cmbFilterTo4.ValueMember = "ID"
            cmbFilterFrom4.DataSource = dt
            cmbFilterTo4.DataSource = dt

            sSQL = "SELECT CGID as Group_ID,CGName as Group_Name FROM ClientGroup ORDER BY CGID;"
            dt = gf_GetDataTable(sSQL, cnGlobal)
            cmbCG.ValueMember = "Group_ID"
            cmbCG.DataSource = dt

            ' IsVendorGroup splits employee groups: rows not equal to -1 go to cmbEG, and rows
            ' equal to -1 go to cmbVG in the next query.
            sSQL = "SELECT EGID as Group_ID,EGName as Group_Name FROM EmployeeGroup WHERE IsVendorGroup<>-1 ORDER BY EGID;"
            dt = gf_GetDataTable(sSQL, cnGlobal)
            cmbEG.ValueMember = "Group_ID"
            cmbEG.DataSource = dt

            sSQL = "SELECT EGID as Group_ID,EGName as Group_Name FROM EmployeeGroup WHERE IsVendorGroup=-1 ORDER BY EGID;"
            dt = gf_GetDataTable(sSQL, cnGlobal)
            cmbVG.ValueMember = "Group_ID"
            cmbVG.DataSource = dt

            ' These operators are the only comparisons offered for the alert's compare value.
            asOperators = New String() {"=", ">", "<", ">=", "<=", "<>"}
            cmbOperator.DataSource = asOperators

            utbMan = UTBManagerAgentAlert
            ' Cancel starts disabled, and nothing in this load enables it.
            utbMan.Tools("kCancel").SharedProps.Enabled = False
            utbMan = Nothing

            ' The first alert is selected and activated only when the table exists and has rows.
            ' An empty table leaves the grid with no selection.
            If Not dsAlertDetail.Tables("AlertDetails") Is Nothing Then
                If dsAlertDetail.Tables("AlertDetails").Rows.Count > 0 Then
                    gdViewAlerts.Rows(0).Selected = True
                    gdViewAlerts.Rows(0).Activated = True
                End If
            End If

            ' The form is shown first. Then the alert type text is cleared and set back, so any
            ' reaction to a change of that text runs again for the current type while the form is
            ' visible.
            Me.Show()
            sAlertType = cmbAlertType.Text
            cmbAlertType.Text = ""
            cmbAlertType.Text = sAlertType

        Catch ex As Exception
            ' The message carries the source and stack trace. The Finally refresh runs whether or
            ' not loading failed.
            Dim strMessage As String
            strMessage = "An Error Occurred in  frmAgentAlert_Load  : " & ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace & vbCrLf
            MessageBox.Show(strMessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Me.Refresh()
        End Try


        'This code fire when the form is instantiated
        'This code will update usage tracking data
        If Not objBQInstrumentGlobal Is Nothing Then
            ' This sits outside the Try, so tracking starts even when the load hit an error.
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub

End Class
