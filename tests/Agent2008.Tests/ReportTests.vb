' The Reports Scheduler, memorized reports, database options, print and preview,
' scheduled auto-run and its marker, begun from the main window past the login.
Imports System.IO
Imports System.Reflection

''' <summary>
''' xUnit makes a new instance for each test, so the constructor below runs before every test. The
''' Shared fields hold the folders, the Agent database and the billing file that all tests reuse, so
''' the costly setup happens only once per test run.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' Flat report folder holding Hours.rpt. Before each test the registry's Reports key is reset
    ''' to it, so every test opens the scheduler on this folder.
    ''' </summary>
    Private Shared ReadOnly Flat As String = Path.Combine(Root, "reports")
    ''' <summary>
    ''' Folder whose Time and Clients subfolders the scheduler lists as groups. Its empty
    ''' WordTemplate folder does not appear in the listing the tests expect.
    ''' </summary>
    Private Shared ReadOnly Grouped As String = Path.Combine(Root, "grouped")
    ''' <summary>
    ''' Holds Account Transaction and Gone. One test moves Gone.rpt out for a moment to see the
    ''' missing-file warning.
    ''' </summary>
    Private Shared ReadOnly Accounts As String = Path.Combine(Root, "accounts")
    ''' <summary>
    ''' The Agent database is created once and kept under this fixed name. The constructor points
    ''' the AgentDatabase registry key at it and empties its Report and AutoRunSettings tables.
    ''' </summary>
    Private Shared ReadOnly AgentDb As String = Path.Combine(Root, "reports-Agent.mdb")
    ''' <summary>
    ''' SMTP pickup folder into which the auto-run writes each due report's e-mails as files.
    ''' </summary>
    Private Shared ReadOnly Pickup As String = Path.Combine(Root, "pickup")
    ''' <summary>
    ''' Nothing until the first setup finishes. It is both the path from MakeBilling and the flag
    ''' that says the one-time setup is done.
    ''' </summary>
    Private Shared fs_Billing As String

    ' Once: the billing file (and a SQL catalog), report files and an Agent database. Before each test:
    ' the main window on them, no memorized reports, no open report windows, the flat report folder.
    Public Sub New()
        ' fs_Billing is assigned only after the last setup step, so a setup that throws leaves it
        ' Nothing and the next test's constructor tries the whole setup again.
        If fs_Billing Is Nothing Then
            ' The extra server and catalog arguments match what the database-options test later
            ' expects, srv1 and a drop-down listing Books.
            Dim ls_Billing As String = MakeBilling("reports", "srv1", "Books")
            ' These fields span TimeEntry and Employee, so fp_Report writes two table lines. The
            ' scheduler offers TEDate in the date list and the other four fields in the filter
            ' lists.
            fp_Report(Flat, "Hours", "{TimeEntry.EmployeeID}", "{TimeEntry.ProjectID}", "{TimeEntry.TEDate}", "{TimeEntry.TEBill}", "{Employee.EmpTitle}")
            fp_Report(Path.Combine(Grouped, "Time"), "Weekly", "{TimeEntry.EmployeeID}")
            fp_Report(Path.Combine(Grouped, "Clients"), "Clients", "{Client.ClientID}")
            fp_Report(Accounts, "Account Transaction", "{Payment.PayID}", "{Payment.ClientID}", "{Payment.PayDate}")
            fp_Report(Accounts, "Gone", "{Payment.PayID}")
            ' Left empty; only Clients and Time should show as groups.
            Directory.CreateDirectory(Path.Combine(Grouped, "WordTemplate"))
            Directory.CreateDirectory(Pickup)
            Ui(Sub()
                   ' gf_CreateNewFile creates the Agent database under AppPath and leaves its path
                   ' in gs_AgentDir, which the next line moves to AgentDb.
                   AppPath = Path.GetDirectoryName(AgentDb)
                   Assert.True(gf_CreateNewFile())
                   File.Move(gs_AgentDir, AgentDb)
               End Sub)
            fs_Billing = ls_Billing
        End If
        ' Runs before every test, on the UI thread, where the program's globals and windows live.
        Ui(Sub()
               UseCompany(fs_Billing)
               gf_SaveRegSetting("AG90", "frmAgent", "NotifyMinutes", "0")
               ' The flag and the OnDialog hook together take the window past the login: any
               ' frmLogin that shows is closed at once.
               gb_ClickedFromLoginMenu = True
               OnDialog = Sub(f) If TypeOf f Is frmLogin Then f.Close()
               ' DefInstance hands back the same main window while one is open, so tests may share
               ' it.
               frmAgent.DefInstance.Show()
               frmAgent.DefInstance.txtNotifyMinutes.Text = "0"
               ' The connection is closed before its string is changed and then reopened, so it
               ' opens the current Agent database.
               ConAG.Close() : ConAG.ConnectionString = gs_ConnectAgent : ConAG.Open()
               gp_cnGlobal(False) : gp_cnGlobal(True)
               ' ToList takes a snapshot, because closing forms changes Application.OpenForms
               ' while the loop walks it.
               For Each lo_Form As Form In Application.OpenForms.Cast(Of Form).ToList()
                   ' Preview windows left by earlier tests are closed, so fp_Previews().Single()
                   ' finds only the one the current test makes.
                   If TypeOf lo_Form Is Child Then lo_Form.Close()
                   ' The scheduler is closed through its own Close tool, as a user would. The
                   ' scheduler test shows that this enables the main window again.
                   If TypeOf lo_Form Is frmReports Then fp_Click(lo_Form, "kClose")
               Next
               gp_WritetoReg("Software\BRINOMEX\AG90", "AgentDatabase", AgentDb)
               ' With gs_ReportDir cleared, the scheduler's list comes from the Reports key
               ' written below. Report connections go back to the billing database, undoing any
               ' database-options test that ran earlier.
               gs_ReportDir = ""
               ls_ConnectStringForReports = gs_ConnectString
               ' The scheduler's Browse writes this key (Grouped plus a backslash), so it is reset
               ' to Flat for each test.
               gp_WritetoReg("Software\BRINOMEX\AG90", "Reports", Flat)
           End Sub)
        ' Each test starts with no memorized reports and no schedules, so tests can read Rows(0)
        ' and order rows by QueryID.
        Query(AgentDb, "DELETE FROM Report")
        Query(AgentDb, "DELETE FROM AutoRunSettings")
        ' Drops message-box answers left queued by an earlier test, so they cannot answer this
        ' test's boxes.
        Answers.Clear()
        TakeMessages()
    End Sub

    ''' <summary>
    ''' Writes a text .rpt file: one "table" line for each distinct table, then the field lines,
    ''' then two formula lines. For "{TimeEntry.EmployeeID}", IndexOf(".") is 10 and Substring(1, 9)
    ''' gives "TimeEntry". Distinct keeps the tables in first-seen order, so Hours gets TimeEntry
    ''' before Employee, the order its preview lists the tables in.
    ''' </summary>
    Private Shared Sub fp_Report(ByVal as_Folder As String, ByVal as_Name As String, ByVal ParamArray as_Fields() As String)
        Directory.CreateDirectory(as_Folder)
        Dim ls_Tables = as_Fields.Select(Function(s) "table " & s.Substring(1, s.IndexOf(".") - 1)).Distinct()
        File.WriteAllLines(Path.Combine(as_Folder, as_Name & ".rpt"), ls_Tables.Concat(as_Fields).Concat({"formula CoName", "formula LABEL_EMPLOYEE"}))
    End Sub

    ' Clicks a toolbar tool of the window by its key, as the user does.
    Private Shared Sub fp_Click(ByVal ao_Parent As Control, ByVal as_Key As String)
        ' Looks at every ToolStrip at any depth under the parent, but only at each strip's
        ' top-level items; drop-down items are not searched.
        For Each lo_Strip As ToolStrip In fp_All(ao_Parent).OfType(Of ToolStrip)()
            For Each lo_Item As ToolStripItem In lo_Strip.Items
                ' An item whose Tag is Nothing gives Nothing through ?., and the If is then false.
                ' The loop stops at the first item whose key matches, so only one tool is clicked.
                If CType(lo_Item.Tag, Infragistics.Win.UltraWinToolbars.ToolBase)?.Key = as_Key Then lo_Item.PerformClick() : Return
            Next
        Next
        ' Raised when no top-level tool carries the key.
        Throw New Exception("no tool " & as_Key)
    End Sub

    ''' <summary>
    ''' Lazy depth-first walk: each control is yielded before all of its descendants.
    ''' </summary>
    Private Shared Iterator Function fp_All(ByVal ao_Parent As Control) As IEnumerable(Of Control)
        For Each lo_Child As Control In ao_Parent.Controls
            Yield lo_Child
            For Each lo_Sub As Control In fp_All(lo_Child)
                Yield lo_Sub
            Next
        Next
    End Function

    ' Selects a report in the file list with the grid focused, as a click does.
    Private Shared Sub fp_Pick(ByVal ao_Grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal as_Text As String)
        ' Reaches the grid control the code expects as the UltraGrid's first child control,
        ' because that control holds the rows and the selection.
        Dim lo_Grid As DataGridView = CType(ao_Grid.Controls(0), DataGridView)
        ' Trim lets the match ignore padding in the cell text. First throws if no row has that
        ' text.
        Dim lo_Row As DataGridViewRow = lo_Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).Trim = as_Text)
        ' The steps follow a user's click: activate the form, focus the grid, then move the
        ' current cell and select the row. The handlers that load the report's fields then run as
        ' they do for a click. DoEvents lets the queued messages run before the caller asserts.
        ao_Grid.FindForm().Activate()
        lo_Grid.Focus()
        lo_Grid.ClearSelection()
        lo_Grid.CurrentCell = lo_Row.Cells(0)
        lo_Row.Selected = True
        Application.DoEvents()
    End Sub

    ' Drops a combo down, takes the entry and closes it up.
    Private Shared Sub fp_Choose(ByVal ao_Combo As ComboBox, ByVal as_Text As String)
        ao_Combo.Focus()
        ao_Combo.DroppedDown = True
        ao_Combo.Text = as_Text
        ao_Combo.DroppedDown = False
    End Sub

    ''' <summary>
    ''' Clicks the main window's Reports tool on the UI thread. The scheduler then disables the main
    ''' window until its Close tool is used.
    ''' </summary>
    Private Shared Function fp_OpenReports() As frmReports
        Ui(Sub() fp_Click(frmAgent.DefInstance, "kReports"))
        Return frmReports.DefInstance
    End Function

    ' Saves the window's settings as a new memorized report through frmReportPanel.
    Private Shared Sub fp_New(ByVal ao_Form As frmReports, ByVal as_Name As String, Optional ByVal as_Tool As String = "kNew")
        ' Hooks the next dialog, which must be frmReportPanel. It fills in the name and posts the
        ' OK click with BeginInvoke, so the click runs once the modal dialog's own message loop is
        ' running.
        OnDialog = Sub(d)
                       Dim lo_Panel As frmReportPanel = CType(d, frmReportPanel)
                       lo_Panel.txtNewQueryName.Text = as_Name
                       d.BeginInvoke(New MethodInvoker(AddressOf lo_Panel.cmdOK.PerformClick))
                   End Sub
        ' kNew saves a new memorized report; kSaveAs saves the loaded settings as a copy under the
        ' new name.
        fp_Click(ao_Form, as_Tool)
        ' Also takes the confirmation out of the message queue, so later TakeMessages checks start
        ' empty.
        Assert.Equal("Confirmation: Memorized Report Settings were saved successfully", TakeMessages())
    End Sub

    Private Shared Function fp_Row(ByVal as_Sql As String) As DataRow
        ' Rows(0) throws on an empty result instead of returning Nothing.
        Return Query(AgentDb, as_Sql).Rows(0)
    End Function

    Private Shared Sub fp_AutoReport()
        ' Calls the private scheduled-report pass directly, so tests need not wait for the
        ' monitoring timer. Reflection wraps any exception from it in a TargetInvocationException.
        GetType(frmAgent).GetMethod("fp_AutoReport", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmAgent.DefInstance, Nothing)
    End Sub

    Private Shared Function fp_Previews() As List(Of String)
        ' The text of each preview window's first control, in OpenForms order; tests take Single
        ' or Last.
        Return Application.OpenForms.OfType(Of Child).Select(Function(c) c.Controls(0).Text).ToList()
    End Function

    ' The Reports tool opens the scheduler over a disabled main window: the registry's report
    ' folder listed flat, the fields the chosen report accepts, value lists from the billing tables,
    ' date presets; Load Reports... lists a folder with subfolders in groups; Close gives the main window back.
    <Fact>
    Public Sub TheSchedulerListsReportsFieldsAndValues()
        Dim f As frmReports = fp_OpenReports()
        Ui(Sub()
               Assert.False(frmAgent.DefInstance.Enabled)
               Assert.Equal("Hours.rpt", f.gridFileList.Rows(0).Cells(0).Text)
               fp_Pick(f.gridFileList, "Hours.rpt")
               Assert.Equal("Hours.rpt", f.lblReport.Text)
               ' Date fields go to the date list. The other four fields are listed under their
               ' display names in alphabetical order.
               Assert.Equal({"Time Entry Date"}, f.cmbField1.DataSource)
               Assert.Equal({"Employee Title", "Time Entry Bill", "Time Entry Employee ID", "Time Entry Project ID"}, f.cmbField3.DataSource)
               ' Choosing a field in filter 6 checks its box and loads the value lists: six
               ' employee rows, ADAMS first.
               fp_Choose(f.cmbField6, "Time Entry Employee ID")
               Assert.True(f.chk6.Checked)
               Assert.Equal(6, f.cmbFrom6.Rows.Count)
               Assert.Equal("ADAMS", f.cmbTo6.Rows(0).Cells("EmployeeID").Text)
               ' Leaving the From box copies its value into the To box.
               f.cmbFrom6.Focus() : f.cmbFrom6.Text = "BAKER" : f.cmbField5.Focus()
               Assert.Equal("BAKER", f.cmbTo6.Text)
               ' Preset 9 is the whole previous calendar year, 1 January to 31 December.
               f.cmbDate1.SelectedIndex = 9
               Assert.Equal(New Date(Today.Year - 1, 1, 1), f.dateFrom1.Value.Date)
               Assert.Equal(New Date(Today.Year - 1, 12, 31), f.dateTo1.Value.Date)

               OnDialog = Sub(d) fp_PickFolder(d, Grouped)
               f.cmdBrowse.PerformClick()
               ' A folder with subfolders is listed by group names, not by files.
               Assert.Equal({"Clients", "Time"}, Enumerable.Range(0, f.gridFileList.Rows.Count).Select(Function(i) f.gridFileList.Rows(i).Cells(0).Text).OrderBy(Function(s) s))
               fp_Pick(f.gridFileList, "Weekly.rpt")
               Assert.Equal("Time\Weekly.rpt", f.lblReport.Text)
               Assert.Equal({"Time Entry Employee ID"}, f.cmbField3.DataSource)
               fp_Click(f, "kClose")
               Assert.True(frmAgent.DefInstance.Enabled)
               ' Browsing writes the chosen folder, with a trailing backslash, back to the Reports
               ' key.
               Assert.Equal(Grouped & "\", gf_GetfromReg("Software\BRINOMEX\AG90", "Reports"))
               Assert.Equal("", TakeMessages())
           End Sub)
    End Sub

    ' Walks the folder dialog's tree down to the folder and presses OK.
    Private Shared Sub fp_PickFolder(ByVal ao_Dialog As Form, ByVal as_Path As String)
        ' Walks the folder dialog's tree from its first root node down to the target and posts the
        ' OK click.
        Dim lo_Tree As TreeView = fp_All(ao_Dialog).OfType(Of TreeView)().First()
        Dim lo_Node As TreeNode = lo_Tree.Nodes(0)
        ' At each level the node is expanded before its children are read. The walk takes the
        ' first child whose Tag is "/", equals the path, or is a prefix of it ending at a "/":
        ' "/a" leads toward "/a/b", but "/ab" does not. First throws if no child fits.
        Do Until CStr(lo_Node.Tag) = as_Path
            lo_Node.Expand()
            lo_Node = lo_Node.Nodes.Cast(Of TreeNode).First(Function(n) CStr(n.Tag) = "/" OrElse as_Path = CStr(n.Tag) OrElse as_Path.StartsWith(CStr(n.Tag) & "/"))
        Loop
        lo_Tree.SelectedNode = lo_Node
        Dim lo_OK As Button = fp_All(ao_Dialog).OfType(Of Button)().First(Function(b) b.Text = "OK")
        ' The click is posted so it runs inside the dialog's modal loop.
        ao_Dialog.BeginInvoke(New MethodInvoker(AddressOf lo_OK.PerformClick))
    End Sub

    ' New through frmReportPanel writes the Report and AutoRunSettings rows; Load shows them
    ' again; Save keeps changes (frequency, message body); Save As adds a copy; Delete asks, then removes it.
    <Fact>
    Public Sub MemorizedReportsAreSavedLoadedAndDeleted()
        Dim f As frmReports = fp_OpenReports()
        Dim ld_On As Date = Today.AddDays(3)
        Ui(Sub()
               fp_Pick(f.gridFileList, "Hours.rpt")
               f.chk2.Checked = True : f.cmbField2.Text = "Time Entry Date" : f.opt2o.Checked = True
               fp_Choose(f.cmbField3, "Time Entry Employee ID")
               f.cmbFrom3.Text = "ADAMS" : f.cmbTo3.Text = "BAKER"
               f.chkQueryAutomate.Checked = True
               f.cmbFreq.Text = "Weekly" : f.cmbProcessOn.Value = ld_On
               f.chkprint.Checked = True : f.chkPreview.Checked = False : f.cmbPrinterName.Text = "Office"
               f.chkEmail.Checked = True : f.txtEmailAddresses.Text = "boss@example.com"
               f.chkEmpGps.Checked = True : fp_Choose(f.cmbEmpGps, "MGMT") : fp_Choose(f.cmbEmpGps, "ENG")
               f.chkClientGps.Checked = True : fp_Choose(f.cmbClientGps, "KEY")
               f.chktitle.Checked = True : fp_Choose(f.cmbEmpTitles, "Engineer")
               fp_New(f, "Weekly hours")
           End Sub)
        Dim lo_Report As DataRow = fp_Row("SELECT * FROM Report")
        Assert.Equal({"Weekly hours", "Hours.rpt", Flat & "\", "Time Entry Date", "Time Entry Employee ID", "ADAMS", "BAKER", fs_Billing},
                     {"QueryName", "QueryReportName", "QueryReportpath", "Q2Field", "Q3Field", "Q3From", "Q3To", "DBName"}.Select(Function(c) CStr(lo_Report(c))))
        Assert.Equal({True, True, False, True}, {"QueryAutomate", "Q2On", "Q2And", "Q3On"}.Select(Function(c) CBool(lo_Report(c))))
        Dim lo_Auto As DataRow = fp_Row("SELECT * FROM AutoRunSettings WHERE QueryID = " & lo_Report("QueryID"))
        ' Weekly is stored as frequency 2 and Monthly as 5. Dates are compared by their short
        ' form, and the other columns as text.
        Assert.Equal({"2", ld_On.AddDays(-7).ToShortDateString, "True", "False", "Office", "boss@example.com", "MGMT, ENG", "KEY", "Engineer"},
                     {"Frequency", "ProcessOn", "ActionPrint", "ActionPreview", "PrinterName", "EmailTo", "EmailEmpGps", "EmailClientGps", "EmailEmplTitles"}.Select(Function(c) If(TypeOf lo_Auto(c) Is Date, CDate(lo_Auto(c)).ToShortDateString, CStr(lo_Auto(c)))))

        Ui(Sub()
               ' Clear empties the form, so the Load below must fill every field from the saved
               ' rows.
               fp_Click(f, "kClear")
               Assert.Equal("", f.cmbField3.Text & f.txtEmailAddresses.Text)
               fp_Choose(f.cmbQueryName, "Weekly hours")
               Assert.Equal({"Hours.rpt", "Time Entry Date", "Time Entry Employee ID", "ADAMS", "BAKER", "Weekly", "Office", "boss@example.com", "MGMT, ENG", "KEY", "Engineer"},
                            {f.lblReport.Text, f.cmbField2.Text, f.cmbField3.Text, f.cmbFrom3.Text, f.cmbTo3.Text, f.cmbFreq.Text, f.cmbPrinterName.Text, f.txtEmailAddresses.Text, f.txtEmailEmpGps.Text, f.txtEmailClientGps.Text, f.txtEmailTitles.Text})
               Assert.Equal({True, True, True, True, True, False, True}, {f.chk2.Checked, f.opt2o.Checked, f.chk3.Checked, f.chkQueryAutomate.Checked, f.chkprint.Checked, f.chkPreview.Checked, f.chkClientGps.Checked})
               f.cmbFreq.Text = "Monthly" : f.txtEmailbody.Text = "Hours attached."
               fp_Click(f, "kSave")
               Assert.Equal("BillQuick Agent 2008: Report scheduling settings for Hours.rpt were saved successfully.", TakeMessages())
               ' Unscheduled and scheduled again in the same session, the report keeps a schedule.
               f.chkQueryAutomate.Checked = False : f.cmbFreq.Text = ""
               fp_Click(f, "kSave")
               f.chkQueryAutomate.Checked = True : f.cmbFreq.Text = "Monthly"
               fp_Click(f, "kSave")
               TakeMessages()
               ' Save As leaves the copy as the loaded report. Delete, with Yes queued for its
               ' confirmation, removes that copy, so only "Weekly hours" is left.
               fp_New(f, "Copy of hours", "kSaveAs")
               Answers.Enqueue(DialogResult.Yes)
               fp_Click(f, "kDelete")
               Assert.Equal("Message: Are you sure you want to Delete?", TakeMessages())
           End Sub)
        ' The frequency and the message body kept through the unschedule and reschedule above.
        Assert.Equal({"5", "Hours attached."}, fp_Row("SELECT Frequency, Emailbody FROM AutoRunSettings WHERE QueryID = " & lo_Report("QueryID")).ItemArray.Select(Function(x) CStr(x)))
        Assert.Equal("Weekly hours", CStr(fp_Row("SELECT group_concat(QueryName) FROM Report")(0)))
    End Sub

    ' Apply (Access) and Apply (SQL, with the catalogs the drop-down lists) write the Report
    ' row's database; the report then runs on that database.
    <Fact>
    Public Sub DatabaseOptionsPointTheReportAtAnotherDatabase()
        Dim ls_Other As String = MakeBilling("other")
        Dim f As frmReports = fp_OpenReports()
        Ui(Sub()
               fp_Pick(f.gridFileList, "Hours.rpt")
               fp_New(f, "Elsewhere")
               f.ssTab.SelectedTab = f.ssTab.Tabs("Database Options")
               f.rbUseAccessDB.Checked = True
               ' The password goes into the Access connection string that the preview shows, and
               ' is stored encrypted; DoDecrypt reads it back below.
               f.txtDBName.Text = ls_Other : f.txtPwd.Text = "secret"
               f.ApplyAccess.PerformClick()
               fp_Click(f, "kPreview")
               Assert.Contains("Table TimeEntry: Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_Other & ";Jet OLEDB:Database Password=secret", fp_Previews().Single())
           End Sub)
        Dim lo_Report As DataRow = fp_Row("SELECT DBName, IsBQDB, DBPwd FROM Report")
        ' IsBQDB is 0 for an Access database and 3 for SQL Server, as the second check shows.
        Assert.Equal({ls_Other, "0", "secret"}, {CStr(lo_Report(0)), CStr(lo_Report(1)), DoDecrypt(CStr(lo_Report(2)))})

        Ui(Sub()
               f.rbUseSQLDB.Checked = True
               f.txtDBSQLServerName.Text = "srv1" : f.txtSQLUserID.Text = "BillQuickSQL" : f.txtSQLUserPwd.Text = "pw"
               ' Dropping the list down fills it with the server's catalogs: here only Books.
               f.cmbSQLDB.DroppedDown = True
               f.cmbSQLDB.DroppedDown = False
               Assert.Equal({"Books"}, f.cmbSQLDB.Items.Cast(Of String))
               f.cmbSQLDB.Text = "Books"
               f.cmdApplySQLDB.PerformClick()
               ' Loading the memorized report again makes the preview use its saved database.
               fp_Choose(f.cmbQueryName, "Elsewhere")
               fp_Click(f, "kPreview")
               Assert.Contains("Table Employee: Provider=SQLOLEDB;Data Source=srv1;Initial Catalog=Books;", fp_Previews().Last())
               Assert.Equal("", TakeMessages())
           End Sub)
        lo_Report = fp_Row("SELECT DBName, IsBQDB, DBSQLServerName, DBSQLUserID FROM Report")
        ' Trim lets padding in the stored values leave the comparison unaffected.
        Assert.Equal({"Books", "3", "srv1", "BillQuickSQL"}, lo_Report.ItemArray.Select(Function(x) CStr(x).Trim))
    End Sub

    ' Preview renders the report into a Child window with the selection formula from the
    ' filters, the company and label formulas and the table locations; Print takes the copies from
    ' the print dialog and renders the job for the printer.
    <Fact>
    Public Sub PrintAndPreviewRenderTheReport()
        ' Printing writes Hours.txt to the temp folder; it is deleted first so the check reads
        ' only this run's output.
        Dim ls_Printed As String = Path.Combine(Path.GetTempPath(), "Hours.txt")
        File.Delete(ls_Printed)
        Dim f As frmReports = fp_OpenReports()
        Ui(Sub()
               fp_Pick(f.gridFileList, "Hours.rpt")
               fp_Choose(f.cmbField3, "Time Entry Employee ID")
               f.cmbFrom3.Text = "ADAMS" : f.cmbTo3.Text = "BAKER"
               fp_Click(f, "kPreview")
               ' A preview renders the report path, both formulas, the selection formula and each
               ' table's connection, in that order. The range filter appears as IN 'ADAMS' TO
               ' 'BAKER'.
               Assert.Equal("Report: " & Flat & "\Hours.rpt" & vbLf & "Formula CoName = ""Riverside Engineering Group""" & vbLf & "Formula LABEL_EMPLOYEE = ""Employee""" & vbLf &
                            "Selection formula: ({TimeEntry.EmployeeID} IN 'ADAMS' TO 'BAKER')" & vbLf &
                            "Table TimeEntry: " & gs_ConnectString & vbLf & "Table Employee: " & gs_ConnectString & vbLf, fp_Previews().Single())
               ' Sets the print dialog's only numeric box to two copies and posts OK.
               OnDialog = Sub(d)
                              fp_All(d).OfType(Of NumericUpDown).Single().Value = 2
                              d.BeginInvoke(New MethodInvoker(AddressOf fp_All(d).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick))
                          End Sub
               fp_Click(f, "kPrint")
               Assert.Equal("", TakeMessages())
           End Sub)
        Assert.EndsWith("Printer: (default printer), portrait, copies: 2" & vbLf, File.ReadAllText(ls_Printed))
    End Sub

    ' The selection formula built from the saved filters keeps each filter's own AND/OR, now and when
    ' scheduled; a field the report does not use is warned about and left out; Append adds the
    ' typed query with OR.
    <Fact>
    Public Sub SelectionFormulasKeepEachFiltersConnector()
        Dim f As frmReports = fp_OpenReports()
        Ui(Sub()
               fp_Pick(f.gridFileList, "Hours.rpt")
               fp_Choose(f.cmbField3, "Time Entry Employee ID") : f.cmbFrom3.Text = "ADAMS" : f.cmbTo3.Text = "BAKER"
               fp_Choose(f.cmbField4, "Time Entry Project ID") : f.cmbFrom4.Text = "ACME-01" : f.cmbTo4.Text = "INI-02" : f.opt4o.Checked = True
               fp_Choose(f.cmbField5, "Time Entry Bill") : f.cmbFrom5.Text = "True" : f.cmbTo5.Text = "True"
               f.chk6.Checked = True : f.cmbField6.Text = "Client ID" : f.cmbFrom6.Text = "ACME" : f.cmbTo6.Text = "ACME"
               f.chkAppend.Checked = True : f.optQSo.Checked = True : f.txtQuery.Text = "{Employee.EmpTitle} = ""Engineer"""
               ' Filter 4's OR and filter 5's default AND each come before their own clause. True
               ' to True becomes two equalities. Client ID is not in the report, so it is left out
               ' with a warning. The appended query joins with OR.
               fp_Click(f, "kPreview")
               Assert.Contains("Selection formula: ({TimeEntry.EmployeeID} IN 'ADAMS' TO 'BAKER')  OR ({TimeEntry.ProjectID} IN 'ACME-01' TO 'INI-02')  AND ({TimeEntry.TEBill} = True OR {TimeEntry.TEBill} = True) or ({Employee.EmpTitle} = ""Engineer"")" & vbLf, fp_Previews().Single())
               Assert.Equal("WARNING: The report can not be filtered by 'Client ID' field. This filter will be ignored.", TakeMessages())
               ' Unchecked before saving, so the saved report holds only the filters the formula
               ' used.
               f.chk6.Checked = False
               ' Preview only, so the auto-run below leaves a Child window to read.
               f.chkQueryAutomate.Checked = True : f.cmbFreq.Text = "Daily" : f.chkPreview.Checked = True : f.chkprint.Checked = False
               fp_New(f, "Connectors")
               fp_Click(f, "kClose")
               fp_AutoReport()
               ' A scheduled run writes ranges as >= and <= pairs and the appended OR in upper
               ' case, and keeps each connector.
               Assert.Contains("Selection formula: ({TimeEntry.EmployeeID} >= 'ADAMS' AND {TimeEntry.EmployeeID} <= 'BAKER')  OR ({TimeEntry.ProjectID} >= 'ACME-01' AND {TimeEntry.ProjectID} <= 'INI-02')  AND ({TimeEntry.TEBill} = True OR {TimeEntry.TEBill} = True) OR ({Employee.EmpTitle} = ""Engineer"")" & vbLf, fp_Previews().Last())
           End Sub)
    End Sub

    ' The monitoring cycle's auto-run prints, previews and e-mails a due report (PDF over
    ' SMTP to a pickup folder) to its addresses, groups and titles, stamps ProcessOn and
    ' LastTmrProcCall; with MAPI the export goes to the MAPI outbox; a moved Access database is reported.
    <Fact>
    Public Sub DueReportsArePrintedPreviewedAndMailed()
        Dim ls_Printed As String = Path.Combine(Path.GetTempPath(), "Hours.txt")
        File.Delete(ls_Printed)
        Dim f As frmReports = fp_OpenReports()
        Ui(Sub()
               fp_Pick(f.gridFileList, "Hours.rpt")
               fp_Choose(f.cmbField3, "Time Entry Employee ID") : f.cmbFrom3.Text = "ADAMS" : f.cmbTo3.Text = "ADAMS"
               f.chkQueryAutomate.Checked = True : f.cmbFreq.Text = "Daily"
               f.chkprint.Checked = True : f.chkPreview.Checked = True
               f.chkEmail.Checked = True : f.txtEmailAddresses.Text = "boss@example.com"
               f.chkEmpGps.Checked = True : f.txtEmailEmpGps.Text = "MGMT"
               f.chkClientGps.Checked = True : f.txtEmailClientGps.Text = "KEY"
               f.chktitle.Checked = True : f.txtEmailTitles.Text = "Designer"
               fp_New(f, "Daily hours")
               fp_Click(f, "kClose")
               ' Split at "=" splits "UseSSL=False" into "UseSSL" and "False", but a value holding
               ' another "=" would be cut there.
               For Each ls_Key As String In {"EmailFrom=agent@example.com", "Authenticate=True", "DeliveryMethod=SPECIFIED PICKUP DIRECTORY", "PickupDirectory=" & Pickup, "UseSSL=False"}
                   gf_SaveRegSetting("AG90", "frmEmailSettings", ls_Key.Split("="c)(0), ls_Key.Split("="c)(1))
               Next
               gs_EmailUsing = "SMTP"
               fp_AutoReport()
               Assert.Contains("Selection formula: ({TimeEntry.EmployeeID} >= 'ADAMS' AND {TimeEntry.EmployeeID} <= 'ADAMS')", fp_Previews().Single())
               Assert.Equal("", TakeMessages())
           End Sub)
        Assert.Contains("Printer:", File.ReadAllText(ls_Printed))
        Dim ls_Mails As String() = Directory.GetFiles(Pickup).Select(Function(s) File.ReadAllText(s)).ToArray()
        ' Six mails: the typed address, the MGMT employees, the KEY clients and the Designers.
        ' Duplicates are kept, so one address appears twice.
        Assert.Equal({"alice.adams@example.com", "ap@acme.example.com", "billing@globex.example.com", "boss@example.com", "carol.chen@example.com", "carol.chen@example.com"},
                     ls_Mails.Select(Function(m) m.Split({vbCrLf}, StringSplitOptions.None).First(Function(l) l.StartsWith("To: ")).Substring(4)).OrderBy(Function(s) s))
        Assert.All(ls_Mails, Sub(m) Assert.Contains("content-disposition: attachment; filename=Hours.pdf", m))
        ' The PDF made for the mails is not left in the report folder.
        Assert.False(File.Exists(Path.Combine(Flat, "Hours.pdf")))
        Assert.Equal(Today, CDate(fp_Row("SELECT ProcessOn FROM AutoRunSettings")(0)))
        ' The marker is written as month/day/year without leading zeros.
        Assert.Equal(Today.Month & "/" & Today.Day & "/" & Today.Year, gf_GetRegSetting("AG90", "frmAgent", "LastTmrProcCall", ""))

        ' Yesterday makes the report due again. Print, preview, groups and titles are off, so only
        ' the typed address receives a mail.
        Query(AgentDb, "UPDATE AutoRunSettings SET ProcessOn = '" & Today.AddDays(-1).ToString("yyyy-MM-dd") & "', ActionPrint = 0, ActionPreview = 0, ActionEmpGps = 0, ActionClientGps = 0, ActionEmailEmplTitle = 0")
        Ui(Sub()
               gs_EmailUsing = "MAPI"
               fp_AutoReport()
           End Sub)
        ' With MAPI the export goes to the outbox as Hours.txt, not a PDF.
        Dim ls_Mapi As String = Directory.GetFiles(Environment.GetEnvironmentVariable("MAPI_OUTBOX_DIR")).Select(Function(s) File.ReadAllText(s)).Single(Function(m) m.Contains("filename=Hours.txt"))
        Assert.Contains("To: boss@example.com", ls_Mapi)

        ' A report whose extension is upper case is e-mailed as its own PDF and kept.
        File.Copy(Path.Combine(Flat, "Hours.rpt"), Path.Combine(Flat, "Upper.RPT"), True)
        ' An upper-case .RPT extension is still treated as a report; its PDF is mailed and the
        ' report file is kept.
        Query(AgentDb, "UPDATE Report SET QueryReportName = 'Upper.RPT'")
        Query(AgentDb, "UPDATE AutoRunSettings SET ProcessOn = '" & Today.AddDays(-1).ToString("yyyy-MM-dd") & "'")
        Ui(Sub()
               gs_EmailUsing = "SMTP"
               fp_AutoReport()
           End Sub)
        Assert.True(File.Exists(Path.Combine(Flat, "Upper.RPT")))

        ' Points the report at an Access file that does not exist. -1 is the stored true value, so
        ' it prints and sends no e-mail.
        Query(AgentDb, "UPDATE Report SET DBName = '" & Path.Combine(Root, "moved.mdb") & "', IsBQDB = 0")
        Query(AgentDb, "UPDATE AutoRunSettings SET ProcessOn = '" & Today.AddDays(-1).ToString("yyyy-MM-dd") & "', ActionPrint = -1, ActionEmail = 0")
        Ui(Sub() fp_AutoReport())
        Assert.StartsWith("BillQuick Agent 2008: Agent could not found the database: (" & Path.Combine(Root, "moved.mdb") & ")", TakeMessages())
    End Sub

    ' A scheduled report is due on the process-on day chosen for it by its frequency, not before;
    ' Never is never due. Due reports get today's date as ProcessOn.
    <Fact>
    Public Sub ReportsAreDueByTheirFrequency()
        Dim f As frmReports = fp_OpenReports()
        ' Each tuple holds a frequency, the chosen process-on day as an offset from today, and
        ' whether the report should be due. A due row is stamped with today; the others keep their
        ' stored day. Daily at +2 stays ahead of today and Never at −3 stays behind, so both
        ' compare as False.
        Dim lo_Plan = {Tuple.Create("Daily", 0, True), Tuple.Create("Daily", 2, False), Tuple.Create("Weekly", 0, True), Tuple.Create("Weekly", 1, False),
                       Tuple.Create("Half-Month", 0, True), Tuple.Create("Monthly", 0, True), Tuple.Create("Monthly", 62, False),
                       Tuple.Create("Quarterly", 0, True), Tuple.Create("Yearly", 0, True), Tuple.Create("Never", -3, False)}
        Ui(Sub()
               fp_Pick(f.gridFileList, "Hours.rpt")
               f.chkQueryAutomate.Checked = True : f.chkprint.Checked = True : f.chkPreview.Checked = False
               For li_Plan As Integer = 0 To lo_Plan.Length - 1
                   f.cmbFreq.Text = lo_Plan(li_Plan).Item1 : f.cmbProcessOn.Value = Today.AddDays(lo_Plan(li_Plan).Item2)
                   ' Saved in plan order, so ORDER BY QueryID below lines the rows up with the
                   ' plan.
                   fp_New(f, "Plan " & li_Plan)
               Next
               fp_Click(f, "kClose")
               fp_AutoReport()
           End Sub)
        Dim lo_Rows As DataTable = Query(AgentDb, "SELECT QueryName, ProcessOn FROM Report JOIN AutoRunSettings USING (QueryID) ORDER BY QueryID")
        Assert.Equal(lo_Plan.Select(Function(p) p.Item3), lo_Rows.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(1)) = Today))
    End Sub

    ' Recipients: the e-mails of the employees in the listed groups, of the clients in the listed
    ' client groups and of the employees with the listed titles; nothing for an empty list.
    <Fact>
    Public Sub RecipientsComeFromGroupsAndTitles()
        Ui(Sub()
               Dim lo_Main As frmAgent = frmAgent.DefInstance
               ' Spaces after the commas are allowed. An employee in both groups is listed twice.
               Assert.Equal("alice.adams@example.com,alice.adams@example.com,brian.baker@example.com,carol.chen@example.com,daniel.diaz@example.com",
                            String.Join(",", lo_Main.ff_groupEmailAddresses("ENG, MGMT").Split(","c).OrderBy(Function(s) s)))
                Assert.Equal("ap@acme.example.com,billing@globex.example.com,accounts@initech.example.com".Split(","c).OrderBy(Function(s) s),
                            lo_Main.ff_groupClientAddresses("KEY,NEW").Split(","c).OrderBy(Function(s) s))
               Assert.Equal("brian.baker@example.com,carol.chen@example.com,daniel.diaz@example.com,frank.foster@example.com",
                            String.Join(",", lo_Main.ff_titleEmpAddresses("Engineer, Designer").Split(","c).OrderBy(Function(s) s)))
               ' A blank list gives Nothing, not an empty string.
               Assert.Null(lo_Main.ff_groupEmailAddresses(" "))
           End Sub)
    End Sub

    ' Filter fields are those the engine accepts for the report (the account transaction report never
    ' offers its payment client and date); a report file that is gone is named in a warning.
    <Fact>
    Public Sub FilterFieldsAreThoseTheReportUses()
        Dim f As frmReports = fp_OpenReports()
        Ui(Sub()
               OnDialog = Sub(d) fp_PickFolder(d, Accounts)
               f.cmdBrowse.PerformClick()
               fp_Pick(f.gridFileList, "Account Transaction.rpt")
               ' Only Payment ID is offered, although the file also names the payment's client and
               ' date. With no date field, the date list has no source.
               Assert.Equal({"Payment ID"}, f.cmbField3.DataSource)
               Assert.Null(f.cmbField1.DataSource)
               ' The file list was loaded before the move, so Gone.rpt is still listed. Finally
               ' puts the file back even if the pick throws, so later tests and reruns still find
               ' it.
               File.Move(Path.Combine(Accounts, "Gone.rpt"), Path.Combine(Root, "Gone.rpt"))
               Try
                   fp_Pick(f.gridFileList, "Gone.rpt")
               Finally
                   File.Move(Path.Combine(Root, "Gone.rpt"), Path.Combine(Accounts, "Gone.rpt"))
               End Try
               Assert.StartsWith("WARNING:  BillQuick Agent could not locate the following file" & vbLf & vbLf & Accounts & "\Gone.rpt", TakeMessages())
           End Sub)
    End Sub

    ' The link resets LastTmrProcCall so the scheduler runs today's reports again.
    <Fact>
    Public Sub TheLinkClearsTheAutoRunMarker()
        Dim f As frmReports = fp_OpenReports()
        Ui(Sub()
               ' Any marker set first shows that the link overwrites it with a fixed early marker
               ' rather than leaving it alone.
               gf_SaveRegSetting("AG90", "frmAgent", "LastTmrProcCall", "12/1/2026")
               ' Raise calls the label's own OnClick, as a click on the link does.
               Raise(f.lblClearAutoRunSetting, "OnClick", EventArgs.Empty)
               Assert.Equal("01/01/1900", gf_GetRegSetting("AG90", "frmAgent", "LastTmrProcCall", ""))
               Assert.StartsWith("Message: Auto run report setting is cleared.", TakeMessages())
           End Sub)
    End Sub
End Class
