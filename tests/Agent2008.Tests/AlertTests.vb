Imports System.IO
Imports AgentAlertDll2008

<Collection("Main window")>
Public Class AlertTests
    ' Alerts finds no AlertDB.mdb in the program folder, has it located and moves it there,
    ' hands the program's settings to the library and opens the set-up window, where an alert is
    ' made, saved, searched, run and deleted; the menu, tray and explorer items open it too.
    <Fact>
    Public Sub AlertsOpenTheSetUpWhereAlertsAreMadeSearchedRunAndDeleted()
        Dim ls_Billing As String = OpenMain("setup")
        Dim ls_Dir As String = Agent2008.AppPath
        ' The database is put in a subfolder, not the program folder, so the alert window reports
        ' it missing and asks for it. The path returned here is the one typed into the file dialog
        ' below.
        Dim ls_Chosen As String = PutAlertDB(Path.Combine(ls_Dir, "elsewhere"))
        ' This row is added before the move. The query at the end reads it back from AlertDB.mdb
        ' in the program folder, which shows that the file moved with its contents.
        AddAlert(ls_Chosen, "Aged invoices", 24, ">", "100")
        ' The sender written here must reach clsBQAlert.pSMTPFromEmailAddress, the last field of
        ' the settings string checked after the window closes.
        Agent2008.gf_SaveRegSetting("AG90", "frmEmailSettings", "EmailFrom", "agent@example.com")
        Dim ls_Settings As String = "", ls_Located As String = ""
        ' The first handler answers the file dialog by typing the chosen path into its empty combo
        ' box and pressing Open. The second handler drives the alert window itself.
        OnDialogs(Sub(f)
                      f.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = ls_Chosen
                      f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                  End Sub,
                  Sub(f)
                      Dim lo_Alert As frmAgentAlert = f
                      ' The missing-database message came before the alert window opened, so it is
                      ' collected here and compared only after the click on kAlerts returns.
                      ls_Located = TakeMessages()
                      ' Read the moment the window opens. The Contains test is True only when
                      ' pConnectStringAG names AlertDB.mdb in the program folder rather than the
                      ' chosen subfolder path. The whole string is then checked against the main
                      ' window's own connect string.
                      ls_Settings = String.Join("|", clsBQAlert.pDataProvider, clsBQAlert.pConnectString, clsBQAlert.pConnectStringAG.Contains(ls_Dir & "\AlertDB.mdb"), clsBQAlert.EmployeeCustomLabel, clsBQAlert.pSMTPFromEmailAddress)
                      ClickTool(lo_Alert, "kNew")
                      lo_Alert.txtAlertName.Text = "Big projects"
                      lo_Alert.cmbAlertType.Value = 1
                      lo_Alert.cmbOperator.Text = ">"
                      lo_Alert.txtValue.Text = "10000"
                      ClickTool(lo_Alert, "kSave")
                      Assert.Equal("Agent Alert 2008: Data Saved Successfully!", TakeMessages())
                      ' The lower-case text "big" still finds "Big projects", which kGo makes the
                      ' active row.
                      TypeTool(lo_Alert.UTBManagerAgentAlert, "kSearch", "big")
                      ClickTool(lo_Alert, "kGo")
                      Assert.Equal("Big projects", lo_Alert.gdViewAlerts.ActiveRow.Cells("AlertName").Text)
                      ClickTool(lo_Alert, "kRun")
                      ' PopUps maps each alert name to its matching values joined by commas.
                      ' Running the new alert gives the three rows its "> 10000" rule picks.
                      Assert.Equal("ACME-01,ACME-01.1,GLX-07", PopUps()("Big projects"))
                      ' Yes is queued before kDelete so the confirmation box is answered at once.
                      ' Its text is still collected and checked on the next line.
                      Answers.Enqueue(DialogResult.Yes)
                      ClickTool(lo_Alert, "kDelete")
                      Assert.Equal("BillQuick Agent: Are you sure you want to delete the selected Alert?", TakeMessages())
                      ' The first row, when found, stays selected for the next action.
                      TypeTool(lo_Alert.UTBManagerAgentAlert, "kSearch", "aged")
                      ClickTool(lo_Alert, "kGo")
                      Assert.True(lo_Alert.gdViewAlerts.Rows(0).Selected)
                      ClickTool(lo_Alert, "kClose")
                  End Sub)
        ' The handlers above run while this click is inside the alert window, which kClose ends.
        ' Only then are the captured values compared.
        Ui(Sub() ClickTool(Main, "kAlerts"))
        ' Anything left in DialogError while the dialogs ran is rethrown here, before the captured
        ' values are compared.
        If DialogError IsNot Nothing Then Throw New Exception(DialogError.ToString())
        Assert.Equal("BillQuick Agent Alert: The Alert Database could not be located." & vbCrLf & "Please select the AlertDB for Agent Alert to function.", ls_Located)
        Assert.Equal("JET|" & Agent2008.gs_ConnectString & "|True|Employee|agent@example.com", ls_Settings)
        ' The chosen file is gone because the database was moved, not copied, into the program
        ' folder.
        Assert.False(File.Exists(ls_Chosen))
        Dim lo_Rows As DataTable = Query(Path.Combine(ls_Dir, "AlertDB.mdb"), "SELECT AlertName, SendCount FROM AlertDetails")
        Assert.Equal("Aged invoices", lo_Rows.Rows.Cast(Of DataRow).Single()(0))
        Dim li_Opened As Integer
        ' Each dialog is closed through BeginInvoke so the close runs after it has finished
        ' opening. Only frmAgentAlert windows are counted.
        OnDialog = Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                              li_Opened += If(TypeOf f Is frmAgentAlert, 1, 0)
                                                              ClickTool(f, "kClose")
                                                          End Sub))
        Ui(Sub()
               ClickTool(Main, "mnuAlert")
               Main.mnuViewAlertUI.PerformClick()
               ClickLink(Main.epbMain, "Set Alerts")
           End Sub)
        ' The count is three because the alert menu, the view menu item and the explorer link each
        ' opened the alert window once.
        Assert.Equal(3, li_Opened)
    End Sub

    ' Run Alerts makes the next tick run the alerts, not the time-card check: the matching
    ' rows pop up, the e-mail goes out, AlertDetails records the sending; inactive alerts wait.
    <Fact>
    Public Sub RunAlertsSendsThemOnTheNextTick()
        OpenMain("dispatch")
        ' A time-card rule exists for BAKER, yet Daily_AgentMsg stays empty below. The tick that
        ' runs the alerts does not also run the time-card check.
        AddRule("BAKER", 1)
        ' The folder returned here receives the sent mail, which Mails reads back.
        Dim ls_Mail As String = UseSmtpPickup("dispatch")
        Dim ls_DB As String = PutAlertDB(Agent2008.AppPath)
        AddAlert(ls_DB, "Big projects", 1, ">", "10000", "HasEmailAddressAlert = 1, HasOtherEmailAlert = 1, OtherEmailAddresses = 'boss@example.com', EmailSubject = 'Big projects', EmailMessageBody = 'See the list.'")
        ' Its "> 0" value would match every row, so its absence from the pop-ups shows that Active
        ' = 0 holds an alert back.
        AddAlert(ls_DB, "Switched off", 1, ">", "0", "Active = 0")
        Ui(Sub() ClickTool(Main, "kRunAlerts"))
        StartTimer()
        ' The first pop-up shows the tick has reached the alerts. The pause after it gives the
        ' same tick time to send mail and update AlertDetails before they are read.
        WaitFor(Function() PopUps().Count > 0)
        Threading.Thread.Sleep(1500)
        Ui(Sub()
               Assert.Equal("Big projects=ACME-01,ACME-01.1,GLX-07", String.Join(";", PopUps().Select(Function(p) p.Key & "=" & p.Value)))
               Assert.Equal(0, Daily_AgentMsg.Rows.Count)
           End Sub)
        Dim ls_Sent As String = Mails(ls_Mail).Single()
        Assert.Contains("To: boss@example.com", ls_Sent)
        Assert.Contains("Subject: Big projects", ls_Sent)
        Assert.Contains("See the list.", ls_Sent)
        ' SendCount 1 and today's LastAlertSentOn record this one sending.
        Dim lo_Row As DataRow = Query(ls_DB, "SELECT SendCount, LastAlertSentOn FROM AlertDetails WHERE AlertName = 'Big projects'").Rows(0)
        Assert.Equal("1", lo_Row(0).ToString())
        Assert.Equal(Today, CDate(lo_Row(1)))
        Assert.Equal("", TakeMessages())
    End Sub

    ''' <summary>Runs every active alert as the scheduled dispatch does, mailing by that method.</summary>
    Private Sub fp_SendAlerts(ByVal as_DB As String, Optional ByVal as_Mail As String = "SMTP")
        ' Every call sets the five shared clsBQAlert settings the main window would hand over,
        ' since shared values persist between calls. SendAlerts then runs once, with no timer.
        ' pConnectStringAG is built from as_DB, so each test points at its own AlertDB copy.
        Ui(Sub()
               clsBQAlert.pUseForEmail = as_Mail
               clsBQAlert.pSMTPFromEmailAddress = "agent@example.com"
               clsBQAlert.pDataProvider = "JET"
               clsBQAlert.pConnectString = Agent2008.gs_ConnectString
               clsBQAlert.pConnectStringAG = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & as_DB
               clsBQAlert.SendAlerts("")
           End Sub)
    End Sub

    ' Daily limit: an alert sent MaxMessages times today waits for tomorrow, also when it ignores
    ' the last scan date; on a new day its count starts again.
    <Fact>
    Public Sub AlertsKeepToTheirDailyLimit()
        OpenMain("limit")
        Dim ls_DB As String = PutAlertDB(Agent2008.AppPath)
        ' Dates go into the SET clause as yyyy-MM-dd text.
        Dim ls_Today As String = "LastAlertSentOn = '" & Today.ToString("yyyy-MM-dd") & "'"
        ' With SendCount 5 sent today, this alert is held back and keeps its count of 5. The next
        ' alert, which also ignores the last scan date, is held back the same way.
        AddAlert(ls_DB, "Full today", 1, ">", "10000", "SendCount = 5, " & ls_Today)
        AddAlert(ls_DB, "Full today, all history", 1, ">", "10000", "SendCount = 5, IgnoreLastScanDate = 1, " & ls_Today)
        ' Five sends dated yesterday no longer count, so this alert is sent and its count restarts
        ' at 1.
        AddAlert(ls_DB, "Full yesterday", 1, ">", "10000", "SendCount = 5, LastAlertSentOn = '" & Today.AddDays(-1).ToString("yyyy-MM-dd") & "'")
        ' MaxMessages 3 raises this alert's limit. With 2 sent today, it goes out once more and
        ' reaches 3.
        AddAlert(ls_DB, "Twice today", 1, ">", "10000", "SendCount = 2, MaxMessages = 3, " & ls_Today)
        fp_SendAlerts(ls_DB)
        ' The keys are sorted so the check does not depend on the order in which alerts pop up.
        Ui(Sub() Assert.Equal({"Full yesterday", "Twice today"}, PopUps().Keys.OrderBy(Function(k) k)))
        ' In insertion order the four alerts are held, held, restarted and raised.
        Assert.Equal("5,5,1,3", String.Join(",", Query(ls_DB, "SELECT SendCount FROM AlertDetails ORDER BY AlertDetailsID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString())))
    End Sub

    ' Filters: the date range and the field ranges of an alert narrow its query, in WHERE or in
    ' HAVING as its template says.
    <Fact>
    Public Sub AlertFiltersNarrowTheMatches()
        OpenMain("filters")
        Dim ls_DB As String = PutAlertDB(Agent2008.AppPath)
        ' Filter1a and Filter1b both set to ACME make a range of one client. That leaves its two
        ' projects out of the three the rule alone matches.
        AddAlert(ls_DB, "By client", 1, ">", "10000", "FilterOn1 = 1, Filter1a = 'ACME', Filter1b = 'ACME'")
        ' The date range, with a "> 0" rule, yields GLX-07 and INI-02.
        AddAlert(ls_DB, "By start", 1, ">", "0", "DateOn = 1, DateFrom = '2008-10-01', DateTo = '2009-12-31'")
        ' The BAKER to CHEN range limits this alert's results to those two employees, both ends
        ' included.
        AddAlert(ls_DB, "Idle staff", 14, ">", "30", "FilterOn3 = 1, Filter3a = 'BAKER', Filter3b = 'CHEN'")
        fp_SendAlerts(ls_DB)
        Ui(Sub()
               Dim lo_Shown = PopUps()
               Assert.Equal("ACME-01,ACME-01.1", lo_Shown("By client"))
               Assert.Equal("GLX-07,INI-02", lo_Shown("By start"))
               Assert.Equal("BAKER,CHEN", lo_Shown("Idle staff"))
           End Sub)
        ' None of the three runs raised a message box.
        Assert.Equal("", TakeMessages())
    End Sub

    ' Recipients: the client, employee and vendor groups' addresses and the other addresses make
    ' one message, by SMTP and by MAPI.
    <Fact>
    Public Sub AlertMailGoesToGroupsAndOtherAddresses()
        OpenMain("groups")
        Dim ls_Mail As String = UseSmtpPickup("groups")
        Dim ls_DB As String = PutAlertDB(Agent2008.AppPath)
        ' HasOnScreenAlert = 0 leaves no pop-up. The client, employee and vendor groups KEY, MGMT
        ' and SUBS and the other address all feed one message.
        AddAlert(ls_DB, "Groups", 24, ">", "0", "HasOnScreenAlert = 0, HasEmailAddressAlert = 1, HasCGAlert = 1, CGID = 'KEY', HasEGAlert = 1, EGID = 'MGMT', " & _
                 "HasVGAlert = 1, VGID = 'SUBS', HasOtherEmailAlert = 1, OtherEmailAddresses = 'boss@example.com', EmailSubject = 'Balances'")
        ' Files already in the MAPI outbox folder are noted, so the single file the MAPI run adds
        ' can be picked out.
        Dim ls_Outbox As String = Environment.GetEnvironmentVariable("MAPI_OUTBOX_DIR")
        Dim lo_Before As String() = Directory.GetFiles(ls_Outbox)
        fp_SendAlerts(ls_DB)
        ' The same alert runs again on the same database, now mailed by MAPI.
        fp_SendAlerts(ls_DB, "MAPI")
        ' The expected To line lists the group addresses first, then the other address, and it is
        ' identical for SMTP and MAPI.
        Dim ls_To As String = "To: ap@acme.example.com, billing@globex.example.com, alice.adams@example.com, carol.chen@example.com, erin.evans@example.com, boss@example.com"
        Assert.Contains(ls_To, Mails(ls_Mail).Single())
        Assert.Contains(ls_To, File.ReadAllText(Directory.GetFiles(ls_Outbox).Except(lo_Before).Single()))
        Assert.Equal("", TakeMessages())
    End Sub
End Class
