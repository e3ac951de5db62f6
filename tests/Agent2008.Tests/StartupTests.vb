Imports System.IO
Imports System.Reflection

Public Class StartupTests
    ''' <summary>
    ''' Private instance fields are read through reflection; Pick uses these flags to reach inside
    ''' Mono's file dialog.
    ''' </summary>
    Private Const NonPublic As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Writes to the AG90 key itself (empty section), where the program keeps Database, CHKPWD,
    ''' UserID and the other values these tests set; Load_Wizard lives in the GENERAL section
    ''' instead.
    ''' </summary>
    Private Shared Sub Ag90(ByVal as_Name As String, ByVal as_Value As String)
        gf_SaveRegSetting("AG90", "", as_Name, as_Value)
    End Sub

    ' Answers Mono's file dialog as a user does: types the file name and clicks Open.
    Private Shared Sub Pick(ByVal ao_Form As Form, ByVal as_File As String)
        ' The form handed to OnDialog is the dialog's inner window; its private "owner" field
        ' holds the FileDialog object whose controls are driven below. If Mono's private field
        ' names differ, GetField returns Nothing and this throws.
        Dim lo_Dialog As Object = ao_Form.GetType().GetField("owner", NonPublic).GetValue(ao_Form)
        CType(GetType(FileDialog).GetField("fileNameComboBox", NonPublic).GetValue(lo_Dialog), ComboBox).Text = as_File
        ' Setting the combo text before clicking Open makes the dialog take the typed path, just
        ' as a user typing it would.
        CType(GetType(FileDialog).GetField("openSaveButton", NonPublic).GetValue(lo_Dialog), Button).PerformClick()
    End Sub

    ' Security on, with the SUPERVISOR password as the billing program stores it.
    Private Shared Sub SecurityOn(ByVal as_Billing As String, ByVal as_Password As String)
        ' Settings holds the encrypted password followed by three pipe-separated fields set to 1;
        ' only the SUPERVISOR row is changed. The same DoEncrypt is used for the remembered
        ' UserPWD, so both sides compare equal.
        Query(as_Billing, "UPDATE SecurityTable SET Settings = '" & DoEncrypt(as_Password) & "|1|1|1|' WHERE EmployeeID = 'SUPERVISOR'")
    End Sub

    ' A new Agent database for the company, in a folder of its own.
    Private Shared Sub NewAgentDB(ByVal as_Folder As String)
        ' gf_CreateNewFile creates Agent.mdb under AppPath, so AppPath points at the new folder
        ' only for this call and is then set back to ProgramDir for the code that follows.
        AppPath = Path.Combine(Root, as_Folder)
        Directory.CreateDirectory(AppPath)
        Assert.True(gf_CreateNewFile())
        AppPath = ProgramDir
    End Sub

    ' main as the restart runs it (gb_settings): its checks, then frmAgent_Load, past the login.
    Private Shared Sub Restart()
        ' Both flags must be set before main runs: gb_settings selects the restart path, and
        ' gb_ClickedFromLoginMenu is set alongside it for the login path.
        gb_settings = True
        gb_ClickedFromLoginMenu = True
        Try
            mdlMain.main()
        Finally
            gb_settings = False
            AppPath = ProgramDir
        End Try
    End Sub

    ' The program, started as a process on a known company, logs the remembered
    ' SUPERVISOR in with the password security asks for, writes the remembered login back and
    ' logs the user on; the licence check then refuses and its message box holds the process.
    <Fact>
    Public Sub TheProgramStartsLogsInAndStopsAtTheLicenceCheck()
        Dim ls_Billing As String = MakeBilling("startup")
        SecurityOn(ls_Billing, "secret")
        Ui(Sub()
               UseCompany(ls_Billing)
               ' The old Agent.mdb in the program folder is removed so gf_CreateNewFile, with
               ' AppPath at ProgramDir, makes a fresh one there.
               File.Delete(Path.Combine(ProgramDir, "Agent.mdb"))
               Assert.True(gf_CreateNewFile())
               gf_SaveRegSetting("AG90", "GENERAL", "Load_Wizard", "1")
               Ag90("CHKSQLSERVER", "0")
               Ag90("Database", ls_Billing)
               ' CHKPWD 1 with a remembered user and encrypted password lets the started program
               ' log in without the dialog; the UserID is lowercase here, and the values file is
               ' later expected to hold it uppercase.
               Ag90("CHKPWD", "1")
               Ag90("UserID", "supervisor")
               Ag90("UserPWD", DoEncrypt("secret"))
           End Sub)
        ' The settings are written inside Ui before this point, so the separate mono process reads
        ' them from disk when it starts in ProgramDir.
        Dim lo_Info As New ProcessStartInfo("mono", "Agent2008.exe") With {.UseShellExecute = False, .WorkingDirectory = ProgramDir}
        Using lo_Program As Process = Process.Start(lo_Info)
            Dim lb_LoggedOn As Boolean
            ' Polls up to 120 times at 500 ms, about 60 seconds; the login is seen as a BQUsers
            ' row for SUPERVISOR, and the loop also stops if the process has exited.
            For li_Try As Integer = 1 To 120
                Threading.Thread.Sleep(500)
                lb_LoggedOn = Query(ls_Billing, "SELECT * FROM BQUsers WHERE EmployeeID = 'SUPERVISOR'").Rows.Count = 1
                If lb_LoggedOn Or lo_Program.HasExited Then Exit For
            Next
            ' After a further second, a process that is still running is taken to be held by the
            ' licence message box; it is killed before the asserts so a failing assert does not
            ' leave it behind.
            Threading.Thread.Sleep(1000)
            Dim lb_Waiting As Boolean = Not lo_Program.HasExited
            If lb_Waiting Then lo_Program.Kill()
            Assert.True(lb_LoggedOn)
            Assert.True(lb_Waiting)
        End Using
        ' Picks the AG90 key's values.xml from the registry files kept under the home folder;
        ' First throws if the key was never written.
        Dim ls_Values As String = Directory.GetFiles(Path.Combine(Root, "home"), "values.xml", SearchOption.AllDirectories).First(Function(f) f.EndsWith("/ag90/values.xml"))
        Assert.Contains(">SUPERVISOR<", File.ReadAllText(ls_Values))
    End Sub

    ' The wizard from the main window takes another billing file; the program restarts on
    ' it (main again, without the wizard even though it is to show at the next start).
    <Fact>
    Public Sub TheWizardChangesTheDatabaseAndTheProgramRestartsOnIt()
        Dim ls_Old As String = MakeBilling("wizold")
        Dim ls_New As String = MakeBilling("wiznew")
        ' The new file's company name differs from the old one, so gs_CoName shows which database
        ' the restart loaded.
        Query(ls_New, "UPDATE Company SET CoName = 'New Co'")
        Dim lb_Again As Boolean
        Ui(Sub()
               UseCompany(ls_Old)
               NewAgentDB("wiz")
               Ag90("CHKSQLSERVER", "0")
               Ag90("Database", ls_Old)
               Ag90("CHKPWD", "0")
               gb_ClickedFromLoginMenu = True
               OnDialog = Sub(f)
                              ' Disposing the login form skips it, and "DialogForm" is Mono's file
                              ' dialog window, answered with the new billing file.
                              If TypeOf f Is frmLogin Then f.Dispose()
                              If f.GetType().Name = "DialogForm" Then Pick(f, ls_New)
                              If TypeOf f Is FrmStartUp Then
                                  Dim lo_Wizard As FrmStartUp = f
                                  ' BeginInvoke defers the clicks until the wizard's modal loop is
                                  ' running; clicking directly here would act before ShowDialog
                                  ' has started.
                                  f.BeginInvoke(Sub()
                                                    lo_Wizard.optAccess.Checked = True
                                                    lo_Wizard.cmdBilling.PerformClick()
                                                    lo_Wizard.chkShowWizard.Checked = True
                                                    lo_Wizard.cmdFinish.PerformClick()
                                                End Sub)
                              End If
                          End Sub
               frmAgent.DefInstance.Show()
               ' Every 200 ms, any non-modal FrmStartUp, that is a wizard shown by the restart
               ' rather than the one opened from the menu, is closed and recorded in lb_Again; the
               ' test expects none.
               Dim lo_Timer As New Timer With {.Interval = 200, .Enabled = True}
               AddHandler lo_Timer.Tick, Sub()
                                             For Each lo_Form As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is FrmStartUp AndAlso Not f.Modal).ToList()
                                                 lb_Again = True
                                                 lo_Form.Close()
                                             Next
                                         End Sub
               Try
                   ' The click runs the wizard, the file dialog and the restart to completion
                   ' before returning; the Finally stops the timer and restores AppPath even if
                   ' something throws.
                   frmAgent.DefInstance.MnuRunSet.PerformClick()
               Finally
                   lo_Timer.Dispose()
                   AppPath = ProgramDir
               End Try
               Assert.False(lb_Again)
               Assert.Equal("New Co", gs_CoName)
               Assert.Equal(ls_New, gf_GetRegSetting("AG90", "", "Database", ""))
               ' Load_Wizard is expected back at "0" after the restart although chkShowWizard was
               ' checked before Finish.
               Assert.Equal("0", gf_GetRegSetting("AG90", "GENERAL", "Load_Wizard", ""))
               Assert.True(frmAgent.DefInstance.Visible)
               frmAgent.DefInstance.Dispose()
           End Sub)
    End Sub

    ' The wizard's SQL choice: frmOpenSQL connects to the server, lists the databases the
    ' program's login is a user of (not the archive), and the chosen one is validated.
    <Fact>
    Public Sub TheWizardOpensASqlDatabaseTheServerLists()
        ' Three databases on server SRV6: Sales, its archive SalesArk, and Other.
        MakeBilling("sqlsales", "SRV6", "Sales")
        MakeBilling("sqlark", "SRV6", "SalesArk")
        MakeBilling("sqlother", "SRV6", "Other")
        Dim ls_Server As String = Path.Combine(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_DIR"), "SRV6")
        ' Removing the sysusers rows named like '%SQL' from Other takes away the program's login
        ' there, so the list is expected to hold only SALES: Other is dropped for that reason and
        ' SalesArk as the archive.
        Query(Path.Combine(ls_Server, "Other.db"), "DELETE FROM sysusers WHERE name LIKE '%SQL'")
        Dim ls_Listed As String = ""
        Dim ls_Shown As String = "", ls_Refused As String = ""
        Ui(Sub()
               Ag90("UseWinAuth", "0")
               Ag90("SQLsaPwd", "")
               ' Reset so the connect status form is shown again; its instance is taken first so
               ' its text and disposal can be checked after the wizard closes.
               gbSQLConnectStatusDispalyed = False
               Dim lo_Status As frmSQLConnStatus = frmSQLConnStatus.DefInstance
               OnDialog = Sub(f)
                              If TypeOf f Is FrmStartUp Then
                                  Dim lo_Wizard As FrmStartUp = f
                                  f.BeginInvoke(Sub()
                                                    lo_Wizard.optSQL.Checked = True
                                                    lo_Wizard.cmdBilling.PerformClick()
                                                    ls_Shown = lo_Wizard.txtBillingDB.Text
                                                    lo_Wizard.cmdCancel.PerformClick()
                                                End Sub)
                              ElseIf TypeOf f Is frmOpenSQL Then
                                  Dim lo_Open As frmOpenSQL = f
                                  lo_Open.txtServerName.Text = "SRV6"
                                  ' Raises the combo's OnDropDown as opening the list would, which
                                  ' makes frmOpenSQL query the server and fill the names.
                                  Raise(lo_Open.cmbDatabaseNames, "OnDropDown", EventArgs.Empty)
                                  ls_Listed = String.Join(",", lo_Open.cmbDatabaseNames.Items.Cast(Of Object))
                                  ' "NOPE" is entered first so the first OK is refused with a
                                  ' message; the second OK with "SALES" is then accepted and
                                  ' closes the form.
                                  lo_Open.cmbDatabaseNames.Text = "NOPE"
                                  f.BeginInvoke(Sub()
                                                    lo_Open.cmdOK.PerformClick()
                                                    ls_Refused = TakeMessages()
                                                    lo_Open.cmbDatabaseNames.Text = "SALES"
                                                    lo_Open.cmdOK.PerformClick()
                                                End Sub)
                              End If
                          End Sub
               Using lo_Wizard As New FrmStartUp
                   lo_Wizard.ShowDialog()
               End Using
               ' Cleared so the state left by the wizard does not carry into later tests.
               gb_restart = False
               Assert.Equal("", TakeMessages())
               Assert.Equal("SALES", ls_Listed)
               Assert.Contains("Cannot open database ""NOPE""", ls_Refused)
               ' The wizard shows the chosen SQL database as "server / database".
               Assert.Equal("SRV6 / SALES", ls_Shown)
               Assert.Equal("1", gf_GetRegSetting("AG90", "", "CHKSQLSERVER", ""))
               Assert.Equal("Connecting to SQL Server please wait...", lo_Status.lblStatus.Text)
               Assert.True(lo_Status.IsDisposed)
           End Sub)
    End Sub

    ' Another version or a missing Miscellaneous table is refused with its message, on the
    ' Access path (which then asks for another file: cancelled) and on the SQL path.
    <Fact>
    Public Sub AnotherVersionOrAMissingTableIsRefused()
        Dim ls_Old As String = MakeBilling("v8")
        ' Three refusal cases: a wrong version number and a missing Miscellaneous table on the
        ' Access path, and a wrong version on the SQL server.
        Query(ls_Old, "UPDATE Miscellaneous SET VersionNum = '8.00'")
        Dim ls_NoTable As String = MakeBilling("notable")
        Query(ls_NoTable, "DROP TABLE Miscellaneous")
        MakeBilling("v8sql", "SRV6", "Old")
        Query(Path.Combine(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_DIR"), "SRV6", "Old.db"), "UPDATE Miscellaneous SET VersionNum = '8.00'")
        Ui(Sub()
               gb_settings = True
               TakeMessages()
               ' Every dialog is cancelled, so the Access path's request for another file ends
               ' without a new choice.
               OnDialog = Sub(f) f.DialogResult = DialogResult.Cancel
               gs_DataProvider = "JET"
               Assert.False(gf_CheckValidDB(ls_Old))
               Assert.Contains("has version number: 8.00", TakeMessages())
               Assert.False(gf_CheckValidDB(ls_NoTable))
               Assert.Contains("File Name: " & ls_NoTable, TakeMessages())
               gs_DataProvider = "SQL"
               gs_ServerName = "SRV6"
               gs_InitialCatalog = "Old"
               ' The return status is cleared before the SQL check, so its result depends on this
               ' call only.
               gi_ReturnStatus = 0
               Ag90("UseWinAuth", "0")
               Assert.False(gf_CheckValidDB("Old"))
               gb_settings = False
               Dim ls_Messages As String = TakeMessages()
               Assert.Contains("Unknown Version: Database indicates version number: 8.00", ls_Messages)
               Assert.Contains("could not be loaded", ls_Messages)
               ' After the SQL refusal, CHKSQLSERVER is expected back at "0".
               Assert.Equal("0", gf_GetRegSetting("AG90", "", "CHKSQLSERVER", ""))
           End Sub)
    End Sub

    ' A 2007 Agent database is copied in (the Agent.mdb there kept as a backup), its
    ' Agent table rebuilt with the rows carried over (a weekly minimum split over the working days).
    ' main, with no billing database saved, asks for one and keeps the file located, then adds the
    ' 2008 columns to the Agent database's Report table.
    <Fact>
    Public Sub AnEarlierAgentDatabaseIsConvertedAndUpgraded()
        Dim ls_Billing As String = MakeBilling("conv")
        Dim ls_Dir As String = Path.Combine(Root, "conv")
        Directory.CreateDirectory(ls_Dir)
        ' A plain text file stands where Agent.mdb goes; its text "former" lets the backup be
        ' found after the conversion.
        File.WriteAllText(Path.Combine(ls_Dir, "Agent.mdb"), "former")
        Dim ls_2007 As String = Path.Combine(Root, "agent2007.mdb")
        Query(ls_2007, "CREATE TABLE Agent (EmployeeID TEXT(15) PRIMARY KEY, Frequency LONG, GracePeriod DOUBLE, MinHrs DOUBLE, chkEmployee SHORT, " &
              "wdSunday SHORT, wdMonday SHORT, wdTuesday SHORT, wdWednesday SHORT, wdThursday SHORT, wdFriday SHORT, wdSaturday SHORT)")
        Query(ls_2007, "INSERT INTO Agent VALUES ('ADAMS', 1, 2, 8, 1, 0, 1, 1, 1, 1, 1, 0), ('BAKER', 2, 4, 30, 0, 0, 1, 1, 1, 0, 1, 0)")
        Query(ls_2007, "CREATE TABLE Report (QueryID INTEGER PRIMARY KEY AUTOINCREMENT, QueryName TEXT(50))")
        ' The path is passed in a variable that ConvertAgentDBTo2008 updates to the converted
        ' file's location, which the assert after the call checks.
        Dim ls_Agent As String = ls_2007
        Ui(Sub()
               UseCompany(ls_Billing)
               AppPath = ls_Dir
               Assert.True(ConvertAgentDBTo2008(ls_Agent))
               AppPath = ProgramDir
               ' The new path is built with a backslash separator, so it is compared as such.
               Assert.Equal(ls_Dir & "\Agent.mdb", ls_Agent)
           End Sub)
        Dim ls_File As String = Path.Combine(ls_Dir, "Agent.mdb")
        Dim lo_Rows As DataTable = Query(ls_File, "SELECT EmployeeID, Frequency, DailyGrace, WeeklyGrace, HrsOnMon, HrsOnThu, HrsOnSun, chkEmployee FROM Agent ORDER BY EmployeeID")
        ' ADAMS (Frequency 1) keeps its grace 2 as DailyGrace and its 8 hours on each working day,
        ' with Sunday 0. BAKER (Frequency 2) gets its grace 4 as WeeklyGrace and its 30 hours
        ' split over its four working days (Monday, Tuesday, Wednesday, Friday): 30 / 4 = 7.5 on
        ' Monday, and 0 on Thursday and Sunday.
        Assert.Equal("ADAMS 1 2 0 8 8 0 1|BAKER 2 0 4 7.5 0 0 0", String.Join("|", lo_Rows.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))))
        ' Exactly one other Agent*.mdb must exist, and it must hold the former file's text.
        Assert.Equal("former", File.ReadAllText(Directory.GetFiles(ls_Dir, "Agent*.mdb").Single(Function(f) f <> ls_File)))
        Ui(Sub()
               Ag90("CHKSQLSERVER", "0")
               ' With no billing database saved, main asks to locate one; the empty Version lets
               ' the run record its own.
               Ag90("Database", "")
               Ag90("AgentDatabase", ls_Agent)
               Ag90("Version", "")
               OnDialog = Sub(f)
                              If TypeOf f Is frmLogin Then f.Dispose() Else Pick(f, ls_Billing)
                          End Sub
               TakeMessages()
               ' Queued answer for main's Yes/No question; the other dialogs are answered by
               ' OnDialog.
               Answers.Enqueue(DialogResult.Yes)
               Restart()
               Assert.StartsWith("Locate Existing", TakeMessages())
               Assert.Equal(ls_Billing, gf_GetRegSetting("AG90", "", "Database", ""))
               Assert.Equal("5.1", gf_GetRegSetting("AG90", "", "Version", ""))
               frmAgent.DefInstance.Dispose()
           End Sub)
        Dim ls_Columns As String = String.Join(",", Query(ls_File, "PRAGMA table_info(Report)").Rows.Cast(Of DataRow).Select(Function(r) r("name")))
        Assert.Equal("QueryID,QueryName,DBName,ISBQDB,DBPwd", ls_Columns)
    End Sub

    ' "create" makes the Agent database with its tables and main's first Agent row (the
    ' billing program's first Agent user, the default rules); "locate" takes only an Agent database.
    <Fact>
    Public Sub TheAgentDatabaseIsCreatedWithItsFirstRowOrLocated()
        Dim ls_Billing As String = MakeBilling("create")
        Ui(Sub()
               UseCompany(ls_Billing)
               NewAgentDB("create")
               ' Saving stores gs_AgentDir as the AgentDatabase setting.
               gp_SaveData()
               Assert.Equal(gs_AgentDir, gf_GetRegSetting("AG90", "", "AgentDatabase", ""))
           End Sub)
        Dim ls_File As String = Path.Combine(Root, "create", "Agent.mdb")
        ' SQLite's internal tables are left out, so exactly these three tables are expected.
        Assert.Equal("Agent,AutoRunSettings,Report", String.Join(",", Query(ls_File, "SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' ORDER BY name").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        Dim lo_Row As DataRow = Query(ls_File, "SELECT EmployeeID, Frequency, WeeklyGrace, HrsOnMon, wdSaturday, chkEmployee FROM Agent").Rows.Cast(Of DataRow).Single()
        ' The first row is for ADAMS, the billing program's first Agent user, with Frequency 2,
        ' WeeklyGrace 24, 8 hours on Monday, Saturday not a working day, and chkEmployee 1.
        Assert.Equal("ADAMS 2 24 8 0 1", String.Join(" ", lo_Row.ItemArray))
        Ui(Sub()
               TakeMessages()
               gs_AgentDir = ls_Billing
               ' Three cases in turn: the billing file, which is a database but not an Agent one;
               ' a path that does not exist; and the new Agent database, which is the only one
               ' accepted.
               Assert.False(CheckAgentDB("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_AgentDir))
               Assert.StartsWith("Message: Incorrect Database selected!", TakeMessages())
               gs_AgentDir = Path.Combine(Root, "none.mdb")
               Assert.False(CheckAgentDB("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_AgentDir))
               Assert.Contains("could not locate '" & gs_AgentDir & "'", TakeMessages())
               gs_AgentDir = ls_File
               Assert.True(CheckAgentDB("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_AgentDir))
           End Sub)
    End Sub

    ' An unknown user and a wrong SUPERVISOR password (security on) are refused; nobody is
    ' logged on and the dialog stays.
    <Fact>
    Public Sub TheLoginRefusesAnUnknownUserAndAWrongPassword()
        Dim ls_Billing As String = MakeBilling("login")
        SecurityOn(ls_Billing, "secret")
        Dim ls_Messages As String = ""
        Ui(Sub()
               UseCompany(ls_Billing)
               ' CHKPWD 0 leaves the dialog's fields to be typed, so each click tests only what
               ' was entered.
               Ag90("CHKPWD", "0")
               gb_ClickedFromLoginMenu = True
               TakeMessages()
               OnDialog = Sub(f)
                              Dim lo_Login As frmLogin = f
                              ' The clicks run once the dialog's modal loop has started; Dispose
                              ' then closes it so ShowDialog returns.
                              f.BeginInvoke(Sub()
                                                lo_Login.txtUserID.Text = "NOBODY"
                                                lo_Login.cmdok.PerformClick()
                                                lo_Login.txtUserID.Text = "SUPERVISOR"
                                                lo_Login.txtPwd.Text = "wrong"
                                                lo_Login.cmdok.PerformClick()
                                                ls_Messages = TakeMessages()
                                                lo_Login.Dispose()
                                            End Sub)
                          End Sub
               Call New frmLogin().ShowDialog()
           End Sub)
        ' Splitting on line feed must give exactly two pieces, one message per refused click.
        Assert.Equal(2, ls_Messages.Split(CChar(vbLf)).Length)
        Assert.Contains("Login is denied to this user.", ls_Messages)
        Assert.Contains("The password does not match the User ID.", ls_Messages)
        ' Neither refused attempt may leave a logged-on row for SUPERVISOR.
        Assert.Equal(0, Query(ls_Billing, "SELECT * FROM BQUsers WHERE EmployeeID = 'SUPERVISOR'").Rows.Count)
    End Sub
End Class
