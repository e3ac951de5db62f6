' Startup and navigation code for the main agent window. frmAgent_Load restores saved window and
' option settings from the registry and opens the company database. It then normalises the stored
' timer date, builds the in-memory notification tables, fills the employee list and shows the
' login dialog. CustomLabels renames captions using the customisable labels before the user sees
' them. The explorer-bar handlers keep the master group's header image in step with the expansion
' of groups 1 and 2, and route item clicks to tabs, alerts, reports or help.
#Region " Imports "

Imports System.IO
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports BQInstrument90
Imports System.Runtime.InteropServices.Marshal
Imports Infragistics.Win.UltraWinExplorerBar

#End Region

Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

#Region " Controls "

#End Region

#Region " VB.Net Declerations "

#End Region

#Region " Win32 Declerations "

    'Declerations For Loading The CrystalReports DLL 
    'End Of Declerations For CrystalReports

#End Region

#Region " Form Load Procedures "

    Public Sub frmAgent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dlglogin As frmLogin
        Dim ls_CommonProgsPath As String
        Try
            ' Set first, before any control or setting is touched, so code reached during the rest
            ' of the load can test it.
            gb_AgentLoad = True


            gp_SetTabs(ssTabAP1)

            'Setting the reminders
            CustomLabels()

            'Loading the crystal report dll.
            Try
                ' Any failure loading the report engine DLLs or opening the engine is swallowed,
                ' so the form still loads without reporting.
                ls_CommonProgsPath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)
                hCRPEMod = LoadLibrary(ls_CommonProgsPath & "\Crystal Decisions\2.0\bin\crpe32.dll")
                hCRWRAPMod = LoadLibrary(ls_CommonProgsPath & "\Crystal Decisions\2.0\bin\crwrap32.dll")
                crwrap.PEOpenEngine()
            Catch Excep As Exception
            End Try
            'end

            fi_formLoadCompleted = 0
            'update url
            Me.lblUpdate.Tag = "http://updates.example/UserService/Agent2007Updates.txt?version=" & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
            ' Window state is stored as the string form of the enum (Maximized is "2", Normal
            ' "0"). With no stored value the default is Normal, so the geometry branch runs.
            If gf_GetRegSetting("AG90", Me.Name, "State", CStr(FormWindowState.Normal)) <> CStr(FormWindowState.Maximized) Then
                ' Mono centres a CenterScreen window after Load, over a position restored here.
                If gf_GetRegSetting("AG90", Me.Name, "Top", "") <> "" Then Me.StartPosition = FormStartPosition.Manual
                ' Each registry default is the form's current value, so a missing key leaves that
                ' dimension unchanged. A non-numeric stored value makes CInt throw, and the outer
                ' Catch then skips everything after this point.
                Me.Top = CInt(gf_GetRegSetting("AG90", Me.Name, "Top", CStr(Me.Top)))
                Me.Left = CInt(gf_GetRegSetting("AG90", Me.Name, "Left", CStr(Me.Left)))
                Me.Width = CInt(gf_GetRegSetting("AG90", Me.Name, "Width", CStr(Me.Width)))
                Me.Height = CInt(gf_GetRegSetting("AG90", Me.Name, "Height", CStr(Me.Height)))
                Application.DoEvents()
            Else
                'If the last wind state is maximise then make it maximized
                Me.WindowState = FormWindowState.Maximized
            End If

            ' The notify interval is restored as text with a default of 60 and is not validated
            ' here.
            Me.txtNotifyMinutes.Text = gf_GetRegSetting("AG90", Me.Name, "NotifyMinutes", "60")
            'Send auto email on time card submission
            If CDbl(gf_GetRegSetting("AG90", "GENERAL", "SendAutoEmail", "0")) = 1 Then
                chkSendAutoEmail.CheckState = CheckState.Checked
            Else
                chkSendAutoEmail.CheckState = CheckState.Unchecked
            End If

            Lblmonitor.Text = "00:00"
            ' Both ends of the date range start at today's date with no time part.
            dateto.Value = Now.Date
            datefrom.Value = Now.Date
            'First remember which Company database to use
            gp_GetCompanyInfo()

            ' The connection is closed before its ConnectionString is replaced, because an open
            ' ADO.NET connection does not accept a new connection string.
            With ConAG
                If .State = ConnectionState.Open Then .Close()

                .ConnectionString = gs_ConnectAgent
                .Open()
            End With

            ' Only the Jet provider derives paths from gs_DBDir. If that directory is empty, Exit
            ' Sub skips all remaining setup, including the tables and the login dialog, though the
            ' Finally block still runs.
            If UCase(gs_DataProvider) = "JET" Then
                If gs_DBDir = "" Then
                    Exit Sub
                End If

                'In case they answered other than a complete path to
                'database we fill in the blanks.
                gs_DBName = Trim(Dir(gs_DBDir, FileAttribute.Normal))
                gs_SecurityOn = True

                'In case they stopped short of specifying a
                'drive, directory, or file name, we fill in the
                'blanks.
                gs_DBName = MyTrim(gs_DBName)
                ' Example: if gs_DBDir is C:\Data\Co.mdb and the name stays Co.mdb, the directory
                ' becomes C:\Data\ by cutting the name's length off the end.
                gs_Directory = Strings.Left(gs_DBDir, Len(Trim(gs_DBDir)) - Len(Trim(gs_DBName)))

                ' The last three characters of the file name are replaced with BQS, so Co.mdb
                ' gives C:\Data\Co.BQS for the settings file.
                gs_SettingsPath = gs_Directory & Strings.Left(Trim(gs_DBName), Len(Trim(gs_DBName)) - 3) & "BQS"

            End If

            'Set the WeekDay
            gs_WeekDay = gf_GetSettings("WEEK", "WEEKBEGINDAY")

            Application.DoEvents()

            ' Only the exact stored value MAPI selects MAPI. Anything else, including a missing
            ' key, falls back to SMTP, and the two option buttons are set explicitly so they
            ' always agree with gs_EmailUsing.
            If gf_GetRegSetting("AG90", "GENERAL", "EmailUsing", "") = "MAPI" Then
                optUseMAPI.Checked = True
                optUseSMTP.Checked = False
                gs_EmailUsing = "MAPI"
            Else
                optUseSMTP.Checked = True
                optUseMAPI.Checked = False
                gs_EmailUsing = "SMTP"
            End If

            ' The startup checkbox reflects whether an AG90 entry exists under the current-version
            ' Run key, not a value the program stores itself.
            If gf_GetfromReg1("Software\Microsoft\Windows\CurrentVersion\Run", "AG90") = "" Then
                chkStartup.CheckState = CheckState.Unchecked
            Else
                chkStartup.CheckState = CheckState.Checked
            End If
            ' The default here is "1", so the exit warning is skipped unless a 0 has been stored.
            If CDbl(gf_GetRegSetting("AG90", "GENERAL", "SkipWarning", "1")) = 1 Then
                chkSkipWarning.CheckState = CheckState.Checked
            Else
                chkSkipWarning.CheckState = CheckState.Unchecked
            End If

            'Update Program Files
            If CDbl(gf_GetRegSetting("AG90", "GENERAL", "Auto_Update", "0")) = 1 Then
                chkAutoUpdate.CheckState = CheckState.Checked
            Else
                chkAutoUpdate.CheckState = CheckState.Unchecked
            End If

            If CDbl(gf_GetRegSetting("AG90", "GENERAL", "chkAutoUpdateLoc", "0")) = 1 Then
                chkAutoUpdateLoc.CheckState = CheckState.Checked
            Else
                chkAutoUpdateLoc.CheckState = CheckState.Unchecked
            End If
            ' The update folder is shown as stored, or blank when no value exists.
            txtAutoUpdatefolder.Text = gf_GetRegSetting("AG90", "GENERAL", "UPDATE_FOLDER", "")


            Me.ssTabAP1.SelectedTab = Me.ssTabAP1.Tabs("General")
            Application.DoEvents()

            ' OLE Automation dates count in days, so subtracting 10 puts the last query time ten
            ' days before now, which makes the first query window cover that span.
            fv_lastQueryTime = DateTime.FromOADate(Now.ToOADate - 10)

            Application.DoEvents()

            ' The default is the 1900 sentinel, which the normalisation below also uses for blank
            ' or unparseable values.
            gs_LastTmrProcCall = gf_GetRegSetting("AG90", Me.Name, "LastTmrProcCall", "01/01/1900")
            ' ''If the last time you process the tymer was a previous month then change it to a blank string
            ' ''to process for desired month(previous month).

            lblRegister.Enabled = True
            gi_EvalCopy = False

            If gf_CheckLicensing(cnGlobal, gs_CoName, "AG08", "BillQuick Agent", "2008V900") = -1 Then
            End If

            Try
                ' A stored value dated before the first day of the current month is cleared,
                ' and the blank is turned into 01/01/1900 below.
                If DateValue(gs_LastTmrProcCall) < DateSerial(Now.Year, Now.Month, 1) Then
                    ' A value from an earlier month is cleared and becomes the 1900 sentinel, so
                    ' the timer treats the period as unprocessed.
                    gs_LastTmrProcCall = ""   ' ''change it to a blank string
                End If
            Catch ex As Exception
                Try
                    ' This fallback runs when DateValue cannot parse the text under the current
                    ' culture. It splits on "/" as month/day/year and reformats the result as a
                    ' culture short date. This path skips the earlier-month check.
                    Dim larr_DateParts As String() = gs_LastTmrProcCall.Split("/"c)
                    Dim ld_Date As Date = CDate(DateSerial(Integer.Parse(larr_DateParts(2)), Integer.Parse(larr_DateParts(0)), Integer.Parse(larr_DateParts(1))).ToShortDateString)
                    gs_LastTmrProcCall = FormatDateTime(ld_Date, DateFormat.ShortDate)
                Catch ex1 As Exception
                    ' Text that cannot be split into three numeric parts ends up as the 1900
                    ' sentinel.
                    gs_LastTmrProcCall = "01/01/1900"
                End Try
            End Try

            ' This catches the blank set by the earlier-month branch, so gs_LastTmrProcCall is
            ' never left empty.
            If gs_LastTmrProcCall.Trim = "" Then
                gs_LastTmrProcCall = "01/01/1900"
            End If


            'Now go paint the screen
            Me.Visible = True
            Application.DoEvents()

            'Code for Emailing the I/O notification the Employee

            'Daily transaction msg table declearation 
            Daily_AgentMsg = New DataTable("f_AgentMsg")
            ' Daily_AgentMsg and Weekly_AgentMsg get identical string-only schemas and the same
            ' table name, so rows built for one fit the other.
            Daily_AgentMsg.Columns.Add("EmpLName", Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("EmpFName", Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("Status", Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("EmployeeID", Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("Frequency", Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("EmpEmail", Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("IsSub", Type.GetType("System.String"))

            'Weekely transaction msg table declearation 
            Weekly_AgentMsg = New DataTable("f_AgentMsg")
            Weekly_AgentMsg.Columns.Add("EmpLName", Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("EmpFName", Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("Status", Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("EmployeeID", Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("Frequency", Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("EmpEmail", Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("IsSub", Type.GetType("System.String"))

            'Employee's email table declearation
            gtb_AgentUser = New DataTable("f_AgentUser")
            ' gtb_AgentUser links each EmployeeID to its agent user name and the employee's name
            ' and IsSub flag. All columns are strings.
            gtb_AgentUser.Columns.Add("EmployeeID", Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("AgentUser", Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("EmpLName", Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("EmpFName", Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("IsSub", Type.GetType("System.String"))


            ' The combo must be filled first, because fp_AgentDisplay reads the employee currently
            ' selected in it.
            fs_populatecombo()
            fp_AgentDisplay(cmbEmp.Text.Trim)


            'Last thing we do is set the ok to proceed flag 
            Me.Refresh()
            Me.Show()

            ' The login dialog is modal and shown only after the main form is visible.
            ' gb_Logindialogshown is set only once that dialog has closed.
            dlglogin = New frmLogin
            frmLogin.ShowDialog()

            gb_Logindialogshown = True

        Catch ex As Exception

            ' Any exception in the load above ends up here, so the steps after the failing one are
            ' skipped and the form may be only partly set up.
            If ex.Message = "Could not find file '" & gs_AgentDir & "'." Then
                gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            End If

        Finally
            ' Runs on success, on failure and on the early Jet Exit Sub alike, so the cursor is
            ' always reset and usage tracking starts whenever the global tracker exists.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If
        End Try
    End Sub

#End Region

#Region " Detecting Expanding And Collapse Of Items "


#Region " Changing text of Explorer bar when it expands and collapses "
    Private Sub epbMain_GroupCollapsed(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles epbMain.GroupCollapsed
        ' Thanks to Infragistics Components

        Select Case CType(e.Group, Infragistics.Shared.KeyedSubObjectBase).Key
            Case "Explorer Bar"
                ' Collapsing the master group collapses groups 1 and 2 as well and shows image 2
                ' on the master header.
                Me.epbMain.Groups(0).Settings.AppearancesSmall.HeaderAppearance.Image = Me.ImageList1.Images(2)
                Me.epbMain.Groups(1).Expanded = False
                Me.epbMain.Groups(2).Expanded = False
            Case Else
                ' For any other group, the master header switches to image 2 only once groups 1
                ' and 2 are both collapsed.
                If Me.epbMain.Groups(1).Expanded = False And Me.epbMain.Groups(2).Expanded = False Then
                    Me.epbMain.Groups(0).Settings.AppearancesSmall.HeaderAppearance.Image = Me.ImageList1.Images(2)
                End If
        End Select
    End Sub

    Private Sub epbMain_GroupExpanded(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles epbMain.GroupExpanded
        ' Thanks to Infragistics Components
        Select Case CType(e.Group, Infragistics.Shared.KeyedSubObjectBase).Key
            Case "Explorer Bar"
                ' Expanding the master group mirrors the collapse: it expands groups 1 and 2 and
                ' shows image 1.
                Me.epbMain.Groups(0).Settings.AppearancesSmall.HeaderAppearance.Image = Me.ImageList1.Images(1)
                Me.epbMain.Groups(1).Expanded = True
                Me.epbMain.Groups(2).Expanded = True
            Case Else
                ' The master header shows image 1 only when groups 1 and 2 are both expanded, so a
                ' mixed state keeps the image it had.
                If Me.epbMain.Groups(1).Expanded = True And Me.epbMain.Groups(2).Expanded = True Then
                    Me.epbMain.Groups(0).Settings.AppearancesSmall.HeaderAppearance.Image = Me.ImageList1.Images(1)
                End If
        End Select
    End Sub

#End Region

#End Region

#Region " Custom Labels Procedures "

    'Set the labels with Customized names
    Private Sub CustomLabels()
        'Employe
        gp_FillCustomLabelsArrays("ALL", "MAIN", True)
        ' Index 0 of each custom label array is read, which relies on gp_FillCustomLabelsArrays
        ' having filled them just before.
        Me.lblEmpID.Text = gs_Employee_CusLabels(0) & " ID"
        Me.Frame1.Text = gs_Employee_CusLabels(0) & " Settings "
        Me.chkSendAutoEmail.Text = "Automatically send " & gs_TimeEntry_CusLabels(0) & " notifications via email"
        Me.chkEmpID.Text = "Enable " & gs_Employee_CusLabels(0) & "'s " & gs_TimeEntry_CusLabels(0) & " monitoring"
        Me.Label5.Text = "Monitor my " & gs_Company_CusLabels(0)


        'Setting the navigation pane item.
        'MAIN
        epbMain.Groups("Main").Items("Monitor Time Card").Text = "Monitor " & gs_TimeEntry_CusLabels(0)
        ' Only the Text of explorer-bar items changes. Their keys stay fixed, so epbMain_ItemClick
        ' still matches on the original key strings.
        epbMain.Groups("Main").Items("View Employee Hours").Text = "View " & gs_Employee_CusLabels(0) & " Hours"


        'HOW DO I 
        epbMain.Groups("How Do I").Items("HDI4").Text = "Monitor " & gs_Company_CusLabels(0) & " File"
        epbMain.Groups("How Do I").Items("HDI5").Text = "Send " & gs_TimeEntry_CusLabels(0) & " Notification"

        'Toolbar Caption
        TB.Tools("mnuTimeEntry").SharedProps.Caption = "&" & gs_TimeEntry_CusLabels(0)
        ' The ampersand in each caption marks the mnemonic letter, such as H in the hours caption.
        TB.Tools("mnuEmployeeHrs").SharedProps.Caption = gs_Employee_CusLabels(0) & " &Hours"
        TB.Tools("mnuSendTE").SharedProps.Caption = gs_TimeEntry_CusLabels(0) & " &Monitoring"
        TB.Tools("mnuTENotify").SharedProps.Caption = gs_TimeEntry_CusLabels(0) & " &Notification"
        TB.Tools("mnuSelectCompany").SharedProps.Caption = "&Select " & gs_Company_CusLabels(0)


    End Sub

#End Region

#Region " Application Exit Procedures "

    'Set up a warning if you want it this way.
    Private Sub fp_Exit()
        ' While a timer pass is running, the exit is skipped and gi_EndApp keeps its previous
        ' value, so callers must check that flag rather than assume the app will close.
        If gi_TimerinProgress Then Exit Sub
        If chkSkipWarning.CheckState = CheckState.Checked Then
            gi_EndApp = True
        End If
        ' The prompt appears only when the skip-warning box is unticked, gi_EndApp is not already
        ' set and the database has not changed. Otherwise gi_EndApp is set to True with no
        ' question.
        If gi_EndApp = False And gb_DBChanged = False Then
            Dim ls_Msg As String
            ls_Msg = "Are you sure you want to exit BillQuick Agent?" & vbCrLf & vbCrLf

            ls_Msg = ls_Msg & "To disable this message in future check the" & vbCrLf
            ls_Msg = ls_Msg & "'Skip Warning on Exit' option located in" & vbCrLf
            ls_Msg = ls_Msg & "the 'Application Info' tab under 'Settings'." & vbCrLf
            ' Answering No resets gi_EndApp to False, which keeps the application running.
            If MessageBox.Show(ls_Msg, "BillQuick Agent", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                gi_EndApp = False
            Else
                gi_EndApp = True
            End If
        Else
            gi_EndApp = True
        End If
    End Sub

#End Region

#Region " Application Help Procedures "

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

    End Sub

#End Region

#Region " Monitor Time Card Tab "

    'ACTIVITY CENTER (EPB) ITEMS MAIN
    Private Sub epbMain_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles epbMain.ItemClick
        ' Thanks to Infragistics Components
        Dim ls_key As String = CType(e.Item, Infragistics.Shared.KeyedSubObjectBase).Key
        ' Matching uses the item keys, not the captions changed by CustomLabels. The three tab
        ' cases select the tab by key and then call gp_SetTabs for that selection.
        Select Case ls_key
            Case "Monitor Time Card"
                ssTabAP1.SelectedTab = ssTabAP1.Tabs("Time Card Monitoring")
                gp_SetTabs(ssTabAP1)
            Case "View Employee Hours"
                ssTabAP1.SelectedTab = ssTabAP1.Tabs("Employee Hours")
                gp_SetTabs(ssTabAP1)
            Case "Application Info"
                ssTabAP1.SelectedTab = ssTabAP1.Tabs("Application Info")
                gp_SetTabs(ssTabAP1)
            Case "View Alerts"
                fp_RunAlerts()
            Case "Set Alerts"
                fp_Alerts()

                'REPORT CENTER (EPB) ITEMS
            Case "View Scheduled Reports"
                ' The same fp_Reports routine serves both items: True for viewing scheduled
                ' reports and False for setting up the schedule.
                fp_Reports(True)
            Case "Set Report Scheduling"
                fp_Reports(False)

                'HOW DO I ACTIVITY CENTER (EPB) ITEMS
            Case "HDI1"
                gp_ShowHelp(26, Me)
            Case "HDI2"
                gp_ShowHelp(27, Me)
            Case "HDI3"
                gp_ShowHelp(28, Me)
            Case "HDI4"
                gp_ShowHelp(29, Me)
            Case "HDI5"
                gp_ShowHelp(30, Me)
            Case "HDI6"
                gp_ShowHelp(31, Me)


        End Select

    End Sub

#End Region

End Class
