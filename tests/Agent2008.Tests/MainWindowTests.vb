Imports System.IO

' The main window's jobs behind the licence check: the window as
' frmAgent_Load loads it, past the login, then its own menus, toolbar, tabs, buttons and tray menu.
' Exit closes it for good and saves its settings.
<Collection("Main window")>
Public Class MainWindowTests
    ''' <summary>
    ''' Opens the main window on a fresh data set named as_Name. It then puts back, on the UI
    ''' thread, the shared globals that other tests in the collection change: the program path, the
    ''' database-changed flag, the temporary password and the end-of-application flag. Every dialog
    ''' is closed by default until a test sets its own OnDialog. It returns what OpenMain returns,
    ''' which the tests pass to Query.
    ''' </summary>
    Private Shared Function LoadMain(ByVal as_Name As String) As String
        Dim ls_Billing As String = OpenMain(as_Name)
        Ui(Sub()
               AppPath = ProgramDir
               gb_DBChanged = False
               gs_TempPassword = ""
               gi_EndApp = 0
               OnDialog = Sub(f) f.Close()
           End Sub)
        Return ls_Billing
    End Function

    ' A new main window, loaded as Sub main loads it.
    Private Shared Sub Reload()
        ShowMain()
        ' The default of closing every dialog is put back after the reload.
        OnDialog = Sub(f) f.Close()
    End Sub

    Private Shared Sub Click(ByVal as_Key As String)
        ClickTool(Main, as_Key)
    End Sub

    Private Shared Function Combo() As Infragistics.Win.UltraWinGrid.UltraCombo
        ' Find with True searches all nested containers for cmbEmp. Indexing 0 fails at once if
        ' the combo is missing.
        Return Main.Controls.Find("cmbEmp", True)(0)
    End Function

    ''' <summary>
    ''' The window is made to load the employee by raising OnDropDownClosed after the value is set,
    ''' as a user's pick from the list would.
    ''' </summary>
    Private Shared Sub Choose(ByVal as_Emp As String)
        Combo().Value = as_Emp
        Raise(Combo(), "OnDropDownClosed", EventArgs.Empty)
    End Sub

    ' Runs the action from the message queue once no message box is open (a dialog's Load may show one).
    Private Shared Sub WhenFree(ByVal ao_Action As Action)
        ' The check repeats every 150 ms on the UI thread's message queue.
        Dim lo_Timer As New Timer With {.Interval = 150}
        AddHandler lo_Timer.Tick, Sub()
                                      ' While a message box is still open, this tick does nothing
                                      ' and the next one tries again.
                                      If Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Exit Sub
                                      ' The timer is disposed before the action runs, so the
                                      ' action runs once even if it opens another message box.
                                      lo_Timer.Dispose()
                                      ao_Action()
                                  End Sub
        lo_Timer.Start()
    End Sub

    Private Shared Function Reg(ByVal as_Name As String) As String
        ' Reads a value straight from the program's registry key, the same key CHKSQLSERVER is
        ' written to in the tests.
        Return gf_GetfromReg("Software\BRINOMEX\AG90", as_Name)
    End Function

    Private Shared Function OpenForm(Of T As Form)() As T
        ' Only a visible form counts, and the result is Nothing when no form of type T is shown.
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ' Billable, non-billable, unbilled, % billable, % non-billable, vacation left, sick left, holiday left,
    ' comp earned, comp used, overtime, extra.
    Private Shared Function Hours() As String
        ' The twelve values are in the order listed above, joined by spaces so one string
        ' comparison checks them all.
        With Main
            Return String.Join(" ", .txtBillHrs.Text, .txtNBTime.Text, .lblUnBilledHrs.Text, .txtpBillHrs.Text, .txtpNBTime.Text,
                               .txtAVac.Text, .txtASic.Text, .txtAHol.Text, .txtComAvail.Text, .txtComUsed.Text, .txtOTime.Text, .txtXTime.Text)
        End With
    End Function

    <Fact>
    Public Sub OpenCompanyAccessFileReloadsTheWindowOnIt()
        LoadMain("open-mdb")
        Dim ls_Other As String = MakeBilling("open-mdb-other")
        ' With ADAMS inactive in the other file, the combo reloaded from it starts at BAKER, which
        ' tells the two data files apart.
        Query(ls_Other, "UPDATE Employee SET Status = 'Inactive' WHERE EmployeeID = 'ADAMS'")
        Ui(Sub()
               ' CHKSQLSERVER is set to 1 beforehand so its reset to 0 after the Access file opens
               ' can be seen.
               gp_WritetoReg("Software\BRINOMEX\AG90", "CHKSQLSERVER", "1")
               gf_SaveRegSetting("AG90", "GENERAL", "Load_Wizard", "1")
               gf_SaveRegSetting("AG90", "GENERAL", "Auto_Update", "0")
               ' Only the open-database dialog is answered. The other file is typed in, and Open
               ' is pressed through BeginInvoke so it runs once the dialog is shown. Every other
               ' dialog is closed.
               OnDialog = Sub(f)
                              If f.Text <> "Open BillQuick Agent Database" Then
                                  f.Close()
                                  Exit Sub
                              End If
                              f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = ls_Other
                              f.BeginInvoke(New MethodInvoker(AddressOf f.Controls.OfType(Of Button)().First(Function(c) c.Text = "Open").PerformClick))
                          End Sub
               ' The flag is a shared global, so it is set only around the click and cleared right
               ' after.
               gb_ClickedFromLoginMenu = True
               Click("mnuSelectBQStandard")
               gb_ClickedFromLoginMenu = False
               ' The reloaded window's time-card timer is switched off so it cannot tick during
               ' the checks that follow.
               Main.tmrTC.Enabled = False
               Assert.True(Main.Visible)
               Assert.Equal("BAKER", Combo().Text)
               ' After the reload, both the global and the registry hold the other file.
               Assert.Equal(ls_Other, gs_DBDir)
               Assert.Equal(ls_Other, Reg("Database"))
               Assert.Equal("0", Reg("CHKSQLSERVER"))
           End Sub)
    End Sub

    <Fact>
    Public Sub OpenCompanySqlListsTheCatalogsAndRefusesAnOldOne()
        LoadMain("open-sql")
        MakeBilling("open-sql-co", "srv6", "Riverside")
        ' Two catalogs now exist on server srv6. The next line lowers Old's VersionNum to 8.00, a
        ' version the open dialog refuses.
        MakeBilling("open-sql-old", "srv6", "Old")
        Query(Path.Combine(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_DIR"), "srv6", "Old.db"), "UPDATE Miscellaneous SET VersionNum = '8.00'")
        Dim ls_Catalogs As String = "", ls_Ok As String = "", lb_Open As Boolean, lb_Login As Boolean, ls_Start As String = ""
        Ui(Sub()
               ' Notes whether the login dialog appears and closes every dialog except
               ' frmOpenDataBase. That dialog is driven from WhenFree because its Load may show a
               ' message box first.
               OnDialog = Sub(f)
                              If TypeOf f Is frmLogin Then lb_Login = True
                              If Not TypeOf f Is frmOpenDataBase Then
                                  f.Close()
                                  Exit Sub
                              End If
                              Dim lo_Dialog As frmOpenDataBase = f
                              WhenFree(Sub()
                                           ' Messages raised while the dialog loaded are dropped,
                                           ' so ls_Ok holds only those from the OK click.
                                           TakeMessages()
                                           lo_Dialog.txtServerName.Text = "srv6"
                                           lo_Dialog.txtSQLUserID.Text = "BillQuickSQL"
                                           ' Raising OnDropDown makes the dialog list the catalogs
                                           ' of the server named above.
                                           Raise(lo_Dialog.cmbDatabase, "OnDropDown", EventArgs.Empty)
                                           ls_Catalogs = String.Join(",", lo_Dialog.cmbDatabase.Items.Cast(Of Object))
                                           lo_Dialog.cmbDatabase.Text = "Old"
                                           ' OK on the old catalog is refused. Yet the checks
                                           ' below show the server and catalog already stored and
                                           ' the dialog still open. Cancel then closes it.
                                           lo_Dialog.cmdOk.PerformClick()
                                           ls_Ok = TakeMessages()
                                           ' What the next start reads (mdlMain): the server and catalog picked here.
                                           ls_Start = Reg("CHKSQLSERVER") & " " & Reg("SERVERNAME") & " " & Reg("Database")
                                           lb_Open = lo_Dialog.Visible
                                           lo_Dialog.cmdCancel.PerformClick()
                                       End Sub)
                          End Sub
               gb_ClickedFromLoginMenu = True
               Click("mnuBQSQL")
               gb_ClickedFromLoginMenu = False
           End Sub)
        Assert.Equal("Old,Riverside", ls_Catalogs)
        Assert.Contains("Database indicates version number: 8.00", ls_Ok)
        Assert.Contains("The BillQuick Database file could not be loaded!", ls_Ok)
        Assert.Equal("1 srv6 Old", ls_Start)
        Assert.True(lb_Open)
        Assert.True(lb_Login)
    End Sub

    <Fact>
    Public Sub LicensingConsoleOpensOnlyWithTheSupervisorPassword()
        Dim ls_Billing As String = LoadMain("licensing")
        ' SUPERVISOR's settings now begin with the encrypted password.
        Query(ls_Billing, "UPDATE SecurityTable SET Settings = '" & DoEncrypt("Secret") & "|0|1|' WHERE EmployeeID = 'SUPERVISOR'")
        Dim ls_Opened As String = ""
        Ui(Sub()
               OnDialog = Sub(f)
                              ls_Opened &= f.GetType().Name
                              f.Close()
                          End Sub
               ' A wrong password is refused with a message and opens nothing. "secret" then
               ' matches the stored "Secret" despite the capital, so the comparison ignores case,
               ' and the user becomes SUPERVISOR.
               gs_TempPassword = "guess"
               Click("mnuLicUsr")
               Assert.Equal("BillQuick Agent: Please login as Supervisor!", TakeMessages())
               Assert.Equal("", ls_Opened)
               gs_TempPassword = "secret"
               Click("mnuLicUsr")
               Assert.Equal("frmUserManagment", ls_Opened)
               Assert.Equal("SUPERVISOR", gs_UserID)
           End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationIsRefusedWithoutALicence()
        LoadMain("registration")
        Ui(Sub()
               Click("mnuRegistration")
               ' The menu item and the Register label give the same refusal. TakeMessages joins
               ' the two messages with a line feed.
               Raise(Main.lblRegister, "OnClick", EventArgs.Empty)
           End Sub)
        Dim ls_Refused As String = "BillQuick Agent Registration: Licensing cannot be validated! To Register product needs to be licensed."
        Assert.Equal(ls_Refused & vbLf & ls_Refused, TakeMessages())
    End Sub

    <Fact>
    Public Sub TimeCardRulesShowDefaultsAndSaveAsInsertThenUpdate()
        LoadMain("rules")
        Ui(Sub()
               Click("mnuSendTE")
               Assert.Equal("Time Card Monitoring", Main.ssTabAP1.SelectedTab.Key)
               Choose("BAKER")
               With Main
                   ' A new employee's defaults are no hours on Sunday or Saturday, 8 on each
                   ' weekday, daily grace 0, weekly grace 24, and the weekly check only.
                   Assert.Equal("0 8 8 8 8 8 0 0 24 False True", String.Join(" ", .txtSunHrs.Text, .txtMonHrs.Text, .txtTueHrs.Text, .txtWedHrs.Text, .txtThuHrs.Text, .txtFriHrs.Text, .txtSatHrs.Text, .txtDailyGrace.Text, .txtWeeklyGrace.Text, .chkDaily.Checked, .chkWeekly.Checked))
                   .txtMonHrs.Text = "7"
                   .chkDaily.Checked = True
                   ' The first save inserts BAKER's row and the second updates it. The query at
                   ' the end finds one row holding both edits.
                   Click("kSave")
                   Assert.Equal("Message: Data Update was successful.", TakeMessages())
                   .txtTueHrs.Text = "6.5"
                   Click("kSave")
                   Assert.Equal("Message: Data Update was successful.", TakeMessages())
                   ' ADAMS, never saved, shows the defaults. Going back to BAKER reloads the saved
                   ' values.
                   Choose("ADAMS")
                   Assert.Equal("8", .txtMonHrs.Text)
                   Choose("BAKER")
                   Assert.Equal("7 6.5 True True", String.Join(" ", .txtMonHrs.Text, .txtTueHrs.Text, .chkDaily.Checked, .chkWeekly.Checked))
               End With
           End Sub)
        Dim lo_Rows As DataTable = Query(gs_AgentDir, "SELECT EmployeeID, Frequency, HrsOnMon, HrsOnTue, wdSunday, wdMonday FROM Agent")
        ' With both daily and weekly checked, Frequency is stored as 3. Sunday is off and Monday
        ' on.
        Assert.Equal("BAKER 3 7 6.5 0 1", String.Join(" ", lo_Rows.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))))
    End Sub

    <Fact>
    Public Sub SaveAsCopiesOneEmployeesRulesToOthers()
        LoadMain("save-as")
        Ui(Sub()
               Click("mnuSendTE")
               ' Save As is refused until one employee's rules have been saved.
               Click("kSaveAs")
               Assert.StartsWith("BillQuick Agent: Please save the setting of atleast one employee", TakeMessages())
               Choose("BAKER")
               Main.txtWeeklyGrace.Text = "12"
               Click("kSave")
               TakeMessages()
               OnDialog = Sub(f)
                              Dim lo_Rules As frmEmpRules = f
                              lo_Rules.cmbFrom.Text = "BAKER"
                              ' Items 0 and 2 of the target list are ADAMS and CHEN in this data,
                              ' as the query at the end shows. OK is pressed through BeginInvoke
                              ' so it runs after the dialog is shown.
                              lo_Rules.lstTo.SetItemChecked(0, True)
                              lo_Rules.lstTo.SetItemChecked(2, True)
                              f.BeginInvoke(New MethodInvoker(AddressOf lo_Rules.cmdOK.PerformClick))
                          End Sub
               Click("kSaveAs")
           End Sub)
        Assert.Equal("Copy Employee Rules: The rules of BAKER were copied to 2 employee(s).", TakeMessages())
        Dim lo_Rows As DataTable = Query(gs_AgentDir, "SELECT EmployeeID, WeeklyGrace FROM Agent ORDER BY EmployeeID")
        ' BAKER's weekly grace of 12 now holds for all three employees.
        Assert.Equal("ADAMS 12,BAKER 12,CHEN 12", String.Join(",", lo_Rows.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))))
    End Sub

    <Fact>
    Public Sub EmployeeHoursFillFromTimeEntriesAndTheDateRange()
        LoadMain("hours")
        Ui(Sub()
               Click("mnuEmployeeHrs")
               Choose("ADAMS")
               ' Without a date filter, billable 90 and non-billable 32 give 90/122, about 73.8,
               ' shown as 74. They also give 32/122, about 26.2, shown as 26.
               Assert.Equal("90 32 58 74 26 80 40 56 0 0 2 0", Hours())
               Assert.Equal("03/15/2004", Main.txtHireDate.Text)
               Main.datefrom.Value = #1/12/2009#
               Main.dateto.Value = #1/16/2009#
               ' Closing the second date picker is what turns the date filter on.
               Raise(Main.dateto, "OnCloseUp", EventArgs.Empty)
               Assert.True(Main.chkDateFilter.Checked)
               Click("kRefresh")
               ' Within the range, billable 32 and non-billable 8 give 32/40 = 80 and 20. Holiday
               ' left also changes, from 56 to 64.
               Assert.Equal("32 8 32 80 20 80 40 64 0 0 0 0", Hours())
           End Sub)
        Assert.Equal("", TakeMessages())
    End Sub

    ' The SQL path sends its leave queries' dates quoted, as T-SQL reads an unquoted 1/1/2009 as a division.
    <Fact>
    Public Sub EmployeeHoursOnTheSqlPathCountLeaveInTheDateRange()
        LoadMain("hours-sql")
        MakeBilling("hours-sql-co", "srv7", "Hours")
        Ui(Sub()
               gp_cnGlobal(False)
               ' From here the window reads from catalog Hours on server srv7 through SQLOLEDB.
               gs_DataProvider = "SQL"
               gs_ConnectString = "Provider=SQLOLEDB;Data Source=srv7;Initial Catalog=Hours;User ID=BillQuickSQL;Password=pw"
               Click("mnuEmployeeHrs")
               Choose("ADAMS")
               Main.datefrom.Value = #1/12/2009#
               Main.dateto.Value = #1/23/2009#
               ' The filter is ticked directly here, not by closing the picker.
               Main.chkDateFilter.Checked = True
               Click("kRefresh")
               ' Billable 58 and non-billable 24 give 58/82, about 70.7, shown as 71, and 24/82,
               ' about 29.3, shown as 29.
               Assert.Equal("58 24 58 71 29 80 40 56 0 0 2 0", Hours())
           End Sub)
        Assert.Equal("", TakeMessages())
    End Sub

    <Fact>
    Public Sub ApplicationOptionsAreSavedAndReadBackAtTheNextLoad()
        LoadMain("options")
        Ui(Sub()
               ' These values are written to the registry, then read by the reload on the next
               ' line.
               gf_SaveRegSetting("AG90", "GENERAL", "SkipWarning", "1")
               gf_SaveRegSetting("AG90", "GENERAL", "EmailUsing", "SMTP")
               Reload()
               Click("mnuApplicationInfo")
               With Main
                   Assert.True(.chkSkipWarning.Checked)
                   Assert.True(.optUseSMTP.Checked)
                   .chkSkipWarning.Checked = False
                   .chkAutoUpdate.Checked = True
                   .chkAutoUpdateLoc.Checked = True
                   .optUseMAPI.PerformClick()
                   Assert.False(.cmdSMTPSettings.Enabled)
                   ' Leaving the box drops the leading zeros, so "0015" becomes "15".
                   .txtNotifyMinutes.Text = "0015"
                   Raise(.txtNotifyMinutes, "OnLeave", EventArgs.Empty)
                   Assert.Equal("15", .txtNotifyMinutes.Text)
               End With
               ' The second reload shows that the changes above were saved and read back.
               ' gs_EmailUsing follows the MAPI option.
               Reload()
               With Main
                   Assert.Equal("False True True True 15", String.Join(" ", .chkSkipWarning.Checked, .chkAutoUpdate.Checked, .chkAutoUpdateLoc.Checked, .optUseMAPI.Checked, .txtNotifyMinutes.Text))
               End With
               Assert.Equal("MAPI", gs_EmailUsing)
               ' Put back to SMTP so later tests in the collection start from it.
               gf_SaveRegSetting("AG90", "GENERAL", "EmailUsing", "SMTP")
           End Sub)
        Assert.Equal("", TakeMessages())
    End Sub

    <Fact>
    Public Sub SmtpEmailSettingsButtonOpensTheDialogThatWritesTheKeys()
        LoadMain("smtp")
        Ui(Sub()
               Click("mnuApplicationInfo")
               Main.optUseSMTP.PerformClick()
               ' The dialog is filled and OK is pressed through BeginInvoke. Once PerformClick
               ' returns, both values are in the registry under frmEmailSettings.
               OnDialog = Sub(f)
                              Dim lo_Settings As frmEmailSettings = f
                              lo_Settings.txtEmailFrom.Text = "agent@example.com"
                              lo_Settings.txtSMTPServer.Text = "mail.example.com"
                              f.BeginInvoke(New MethodInvoker(AddressOf lo_Settings.cmdOK.PerformClick))
                          End Sub
               Main.cmdSMTPSettings.PerformClick()
               Assert.Equal("mail.example.com", gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", ""))
               Assert.Equal("agent@example.com", gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", ""))
           End Sub)
    End Sub

    <Fact>
    Public Sub UsersButtonListsBillingUsersOrSaysNoneWork()
        Dim ls_Billing As String = LoadMain("users")
        Ui(Sub()
               Click("mnuApplicationInfo")
               ' The Application Info tab shows 4 working users, the same count as the grid's
               ' rows.
               Assert.Equal("4", Main.txtUsers.Text)
               Main.cmdUsers.PerformClick()
               Dim lo_Users As bqusers = OpenForm(Of bqusers)()
               Assert.Equal(4, CType(lo_Users.grdUsers.DataSource, DataTable).Rows.Count)
               lo_Users.Close()
           End Sub)
        ' With every BQUsers row deleted, switching to another tab and back shows 0. The Users
        ' button then answers with a message instead of the list.
        Query(ls_Billing, "DELETE FROM BQUsers")
        Ui(Sub()
               Click("mnuSendTE")
               Click("mnuApplicationInfo")
               Assert.Equal("0", Main.txtUsers.Text)
               Main.cmdUsers.PerformClick()
           End Sub)
        Assert.Equal("BillQuick Agent: No user is currently working on BillQuick.", TakeMessages())
    End Sub

    ' Agent2008Updates.txt: a label line before each value (version, download, what changed, ... log, what's new).
    Private Shared Function UpdateFolder(ByVal ai_Build As Integer, Optional ByVal ai_Minor As Integer = 0) As String
        ' The offered version is the program's own file version, with ai_Minor added to the minor
        ' part and ai_Build to the build. So (1) offers one build higher, (0, 1) one minor version
        ' higher, and (0) the same version.
        Dim lo_Version As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(frmAgent).Assembly.Location)
        ' The folder is named by both arguments, so calls with (1), (0, 1) and (0) write to
        ' updates01, updates10 and updates00.
        Dim ls_Dir As String = Path.Combine(Root, "updates" & ai_Minor & ai_Build)
        Directory.CreateDirectory(ls_Dir)
        ' A small file whose text names the build, so a copy can be traced back to its folder.
        File.WriteAllText(Path.Combine(ls_Dir, "AgentUpdate.exe"), "update " & ai_Build)
        File.WriteAllText(Path.Combine(ls_Dir, "Agent2008Updates.txt"), String.Join(vbCrLf, "Major", lo_Version.FileMajorPart, "Minor", lo_Version.FileMinorPart + ai_Minor,
            "Build", lo_Version.FileBuildPart + ai_Build, "Download", "", "WhatsChanged", "0", "Upgrade", "", "Current", "", "Date", "",
            "Log", "changes.txt", "New1", "Faster checks", "New2", "", "New3", ""))
        ' RunUpdate starts at 0 so its change to 1 after a copy can be seen.
        gf_SaveRegSetting("AG90", "GENERAL", "RunUpdate", "0")
        ' gs_AutoUpdateFolder points the update check at this folder.
        gs_AutoUpdateFolder = ls_Dir
        Return ls_Dir
    End Function

    <Fact>
    Public Sub UpdatesFromTheUpdateFolderAreShownAndCopied()
        LoadMain("updates")
        Ui(Sub()
               UpdateFolder(1)
               gp_GetUpdates(True)
               Dim lo_Update As frmUpdate = OpenForm(Of frmUpdate)()
               Assert.Contains("Upgrade Version available = 1.0.1", lo_Update.txtMessage.Text)
               Assert.Contains("Faster checks", lo_Update.txtMessage.Text)
               Assert.Equal("changes.txt", lo_Update.lblLink.Tag)
               lo_Update.Close()
               ' The copy next to the program is deleted first, so the text read afterwards proves
               ' the menu copied it from the folder.
               Dim ls_Copy As String = Path.Combine(Path.GetDirectoryName(GetType(frmAgent).Assembly.Location), "AgentUpdate.exe")
               File.Delete(ls_Copy)
               Click("mnuCheckUpdates")
               Assert.Equal("Message: Download from Network completed successfully!", TakeMessages())
               Assert.Equal("update 1", File.ReadAllText(ls_Copy))
               ' RunUpdate is set to 1 once the copy is made.
               Assert.Equal("1", gf_GetRegSetting("AG90", "GENERAL", "RunUpdate", ""))
               ' A higher minor version is offered though its build number is not higher.
               UpdateFolder(0, 1)
               gp_GetUpdates(True)
               lo_Update = OpenForm(Of frmUpdate)()
               Assert.Contains("Upgrade Version available = 1.1.0", lo_Update.txtMessage.Text)
               lo_Update.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub UpdateOfTheSameVersionSaysItIsTheLatest()
        LoadMain("no-update")
        Ui(Sub()
               UpdateFolder(0)
               ' Clicking lblUpdate with an equal version gives only a message. RunUpdate stays 0
               ' and no update window opens.
               Raise(Main.lblUpdate, "OnClick", EventArgs.Empty)
               Assert.Equal("Message: You are using the latest version of Agent 2008.", TakeMessages())
               Assert.Equal("0", gf_GetRegSetting("AG90", "GENERAL", "RunUpdate", ""))
               Assert.Null(OpenForm(Of frmUpdate)())
           End Sub)
    End Sub

    <Fact>
    Public Sub HelpAndAboutShowTheVersion()
        LoadMain("about")
        Ui(Sub()
               Click("mnuHelpIndex")
               Click("mnuAbout")
               Dim lo_About As frmsplash = OpenForm(Of frmsplash)()
               ' The version label shows the assembly's file version, and the close button is
               ' shown and disposes the window.
               Assert.Equal("Version: " & FileVersionInfo.GetVersionInfo(GetType(frmAgent).Assembly.Location).FileVersion, lo_About.lblVersion.Text)
               Assert.True(lo_About.cmdClose.Visible)
               lo_About.cmdClose.PerformClick()
               Assert.True(lo_About.IsDisposed)
           End Sub)
        Assert.Equal("", TakeMessages())
    End Sub

    <Fact>
    Public Sub TrayHidesRestoresAndStartsItsJobs()
        LoadMain("tray")
        Dim ls_Opened As String = ""
        Ui(Sub()
               ' Closing hides the window but does not dispose it. The tray's restore item and a
               ' double-click on the icon bring it back.
               Main.Close()
               Assert.False(Main.Visible)
               Assert.False(Main.IsDisposed)
               Main.mpoprestore.PerformClick()
               Assert.True(Main.Visible)
               Main.Close()
               Raise(Main.NotifyIcon1, "OnDoubleClick", EventArgs.Empty)
               Assert.True(Main.Visible)
               ' A double-click on the icon opens the General tab.
               Assert.Equal("General", Main.ssTabAP1.SelectedTab.Key)
               ' Each tray item shows the hidden window on its own tab.
               For Each lo_Item As KeyValuePair(Of MenuItem, String) In {New KeyValuePair(Of MenuItem, String)(Main.MnuMonitor, "Time Card Monitoring"),
                       New KeyValuePair(Of MenuItem, String)(Main.MNuEmployee, "Employee Hours"), New KeyValuePair(Of MenuItem, String)(Main.mnuApplicationInfo, "Application Info")}
                   Main.Close()
                   lo_Item.Key.PerformClick()
                   Assert.True(Main.Visible)
                   Assert.Equal(lo_Item.Value, Main.ssTabAP1.SelectedTab.Key)
               Next
               OnDialog = Sub(f)
                              ls_Opened &= f.GetType().Name
                              f.Close()
                          End Sub
               ' Only frmUserManagment passes through OnDialog. The about window opens without it
               ' and is found and closed by its own button.
               Main.MnuLicense.PerformClick()
               Main.MnuAbout.PerformClick()
               Assert.NotNull(OpenForm(Of frmsplash)())
               OpenForm(Of frmsplash)().cmdClose.PerformClick()
           End Sub)
        Assert.Equal("frmUserManagment", ls_Opened)
        Assert.Equal("", TakeMessages())
    End Sub

    <Fact>
    Public Sub ExitAsksUnlessSkipWarningIsSetAndNotWhileTheTimerRuns()
        LoadMain("exit")
        Ui(Sub()
               ' With SkipWarning off, both the menu exit and the tray exit ask first. Answering
               ' No keeps the window, and gi_EndApp stays 0.
               Main.chkSkipWarning.Checked = False
               Answers.Enqueue(DialogResult.No)
               Click("mnuExit")
               Assert.StartsWith("BillQuick Agent: Are you sure you want to exit BillQuick Agent?", TakeMessages())
               Answers.Enqueue(DialogResult.No)
               Main.mpopexit.PerformClick()
               Assert.StartsWith("BillQuick Agent: Are you sure you want to exit BillQuick Agent?", TakeMessages())
               Assert.True(Main.Visible)
               Assert.Equal(0, gi_EndApp)
               ' While gi_TimerinProgress is set, kExit neither asks nor closes.
               gi_TimerinProgress = True
               Click("kExit")
               gi_TimerinProgress = False
               Assert.Equal("", TakeMessages())
               Assert.True(Main.Visible)
               ' Exit for good: the window closes and writes its settings, read back at the next start.
               Dim lo_Bounds As Rectangle = Main.Bounds
               ' SkipWarning on lets the final exit go without a question. The bounds are moved
               ' and resized so their saving can be checked.
               Main.chkSkipWarning.Checked = True
               Main.chkSendAutoEmail.Checked = True
               Main.chkStartup.Checked = True
               Main.SetBounds(lo_Bounds.X + 20, lo_Bounds.Y + 10, lo_Bounds.Width + 30, lo_Bounds.Height + 40)
               ConAG.Close() : cnGlobal.Close()
               Click("mnuExit")
               ' -1 marks the end of the application. It is reset to 0 for the rest of this test
               ' and those after it.
               Assert.Equal(-1, gi_EndApp)
               Assert.True(Main.IsDisposed)
               gi_EndApp = 0
               ' The startup box wrote the program path under the Windows Run key as AG90.
               Assert.Equal(AppPath & "\Agent2008", gf_GetfromReg("Software\Microsoft\Windows\CurrentVersion\Run", "AG90"))
               ' The reload reads back the auto-e-mail choice and the moved bounds.
               Reload()
               Assert.True(Main.chkSendAutoEmail.Checked)
               Assert.Equal(New Rectangle(lo_Bounds.X + 20, lo_Bounds.Y + 10, lo_Bounds.Width + 30, lo_Bounds.Height + 40), Main.Bounds)
               ' Everything is put back: the boxes, the bounds, and the four position values
               ' written to the registry. Each position value is read from lo_Bounds by name with
               ' CallByName.
               Main.chkSendAutoEmail.Checked = False
               Main.chkStartup.Checked = False
               Main.SetBounds(lo_Bounds.X, lo_Bounds.Y, lo_Bounds.Width, lo_Bounds.Height)
               For Each ls_Name As String In {"Top", "Left", "Width", "Height"}
                   gf_SaveRegSetting("AG90", "frmAgent", ls_Name, CStr(CallByName(lo_Bounds, ls_Name, CallType.Get)))
               Next
               gf_SaveRegSetting("AG90", "GENERAL", "SendAutoEmail", "0")
           End Sub)
        Assert.Equal("", TakeMessages())
    End Sub

    <Fact>
    Public Sub SaveIsRefusedWithoutEmployeeFrequencyOrDays()
        LoadMain("check-data")
        Ui(Sub()
               Click("mnuSendTE")
               ' Three refusals come in turn: a blank employee, then no frequency once weekly is
               ' off for CHEN, then no weekdays once all five are cleared.
               Combo().Text = ""
               Click("kSave")
               Assert.Equal("BillQuick Agent: EmployeeID cannot be left blank.", TakeMessages())
               Choose("CHEN")
               Main.chkWeekly.Checked = False
               Click("kSave")
               Assert.Equal("BillQuick Agent: You have not selected a frequency for Time Card Check!", TakeMessages())
               Main.chkWeekly.Checked = True
               For Each lo_Day As CheckBox In {Main.chkDayMon, Main.chkDayTue, Main.chkDayWed, Main.chkDayThur, Main.chkDayFri}
                   lo_Day.Checked = False
               Next
               Click("kSave")
               Assert.Equal("Check Data: Please select days for Time Card Check!", TakeMessages())
           End Sub)
        ' None of the attempts wrote a row.
        Assert.Equal(0, Query(gs_AgentDir, "SELECT * FROM Agent").Rows.Count)
    End Sub

    <Fact>
    Public Sub HourBoxesTakeOnlyNumbersUpTo24()
        LoadMain("hour-boxes")
        Ui(Sub()
               Click("mnuSendTE")
               ' Handled set to True means the key is swallowed, which happens for "x" but not for
               ' "7".
               Dim lo_Key As New KeyPressEventArgs("x"c)
               Raise(Main.txtMonHrs, "OnKeyPress", lo_Key)
               Assert.True(lo_Key.Handled)
               lo_Key = New KeyPressEventArgs("7"c)
               Raise(Main.txtMonHrs, "OnKeyPress", lo_Key)
               Assert.False(lo_Key.Handled)
               ' 30 is refused on leaving the box and replaced by 24. An empty grace box becomes
               ' 0.
               Main.txtMonHrs.Text = "30"
               Raise(Main.txtMonHrs, "OnLeave", EventArgs.Empty)
               Assert.Equal("BillQuick Agent: Daily Hours cannot exceed 24!", TakeMessages())
               Assert.Equal("24", Main.txtMonHrs.Text)
               Main.txtDailyGrace.Text = ""
               Raise(Main.txtDailyGrace, "OnLeave", EventArgs.Empty)
               Assert.Equal("0", Main.txtDailyGrace.Text)
           End Sub)
    End Sub

    ' Rounded percentages, leave left from a missing allowance, comp time used and extra work, and an
    ' employee without time entries (no division by zero).
    <Fact>
    Public Sub HoursArithmeticOnTheStandInData()
        Dim ls_Billing As String = LoadMain("hours-rules")
        ' GREEN is added with leave allowances of 40, 16 and 24 but no time entries.
        Query(ls_Billing, "INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, Status, EmpVac, EmpSick, EmpHol) VALUES ('GREEN', 'Gail', 'Green', 'Active', 40, 16, 24)")
        Ui(Sub()
               Click("mnuEmployeeHrs")
               Choose("DIAZ")
               ' For DIAZ, 102 billable and 12 non-billable give 102/114, about 89.47, shown as
               ' 89, and 12/114, about 10.53, shown as 11. Comp time used is 4 and extra work is
               ' 2.
               Assert.Equal("102 12 60 89 11 0 40 56 0 4 0 2", Hours())
               ' GREEN was inserted after the window loaded, so the combo is entered before GREEN
               ' is picked.
               Raise(Combo(), "OnEnter", EventArgs.Empty)
               Choose("GREEN")
               ' Without time entries, the hours and percentages are 0 with no division error, and
               ' leave left equals the full allowances.
               Assert.Equal("0 0 0 0 0 40 16 24 0 0 0 0", Hours())
           End Sub)
        Assert.Equal("", TakeMessages())
    End Sub
End Class
