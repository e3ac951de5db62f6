Imports System.IO
Imports Infragistics.Win.UltraWinToolbars

''' <summary>The main window loaded as frmAgent_Load loads it, past the login, on a company of its own.</summary>
Friend Module MainWindow
    Public Main As frmAgent

    ''' <summary>
    ''' Makes the billing file (then runs the SQL given on it), a program folder with a new Agent
    ''' database, and loads the main window there with that e-mail method.
    ''' </summary>
    Public Function OpenMain(ByVal as_Name As String, Optional ByVal as_Mail As String = "SMTP", Optional ByVal as_Sql As String = "") As String
        Dim ls_Billing As String = MakeBilling(as_Name)
        If as_Sql <> "" Then Query(ls_Billing, as_Sql)
        Dim ls_Dir As String = Path.Combine(Root, as_Name)
        Directory.CreateDirectory(ls_Dir)
        Ui(Sub()
               gb_AgentMsgLoad = False
               gi_TimerinProgress = False
               gb_AfterLoad = True
               UseCompany(ls_Billing)
               AppPath = ls_Dir
               Assert.True(gf_CreateNewFile())
               gs_ConnectAgent = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_AgentDir & ";Jet OLEDB:Database Password=" & gs_DBAPpwd
               gp_WritetoReg("Software\BRINOMEX\AG90", "CHKPWD", "0")
               gp_WritetoReg("Software\BRINOMEX\AG90", "DataProvider", "JET")
               gf_SaveRegSetting("AG90", "GENERAL", "EmailUsing", as_Mail)
               gf_SaveRegSetting("AG90", "frmAgent", "NotifyMinutes", "60")
               ShowMain()
           End Sub)
        TakeMessages()
        Return ls_Billing
    End Function

    ''' <summary>A new main window on the company in use, loaded past the login; the windows of the last one go.</summary>
    Public Sub ShowMain()
        For Each lo_Form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf lo_Form Is frmAgent Or TypeOf lo_Form Is frmAgentMsg Or TypeOf lo_Form Is AgentAlertDll2008.frmAlertMsg Then lo_Form.Dispose()
        Next
        gb_ClickedFromLoginMenu = True
        Agent2008.My.MyProject.Forms.frmLogin = Nothing
        OnDialog = Sub(f) If TypeOf f Is frmLogin Then f.Close()
        Main = frmAgent.DefInstance
        Main.Show()
        gb_ClickedFromLoginMenu = False
        Main.tmrTC.Enabled = False
    End Sub

    ''' <summary>Clicks the tool with this key on a window's toolbars or menus, as the user does.</summary>
    Public Sub ClickTool(ByVal ao_Form As Form, ByVal as_Key As String)
        Dim lo_Item As ToolStripItem = fp_Items(ao_Form.Controls).First(Function(i) TypeOf i.Tag Is ToolBase AndAlso CType(i.Tag, ToolBase).Key = as_Key)
        lo_Item.PerformClick()
    End Sub

    Private Function fp_Items(ByVal ao_Controls As Control.ControlCollection) As IEnumerable(Of ToolStripItem)
        Dim lo_All As New List(Of ToolStripItem)
        For Each lo_Control As Control In ao_Controls
            If TypeOf lo_Control Is ToolStrip Then lo_All.AddRange(fp_Sub(CType(lo_Control, ToolStrip).Items))
            lo_All.AddRange(fp_Items(lo_Control.Controls))
        Next
        Return lo_All
    End Function

    Private Function fp_Sub(ByVal ao_Items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        Dim lo_All As New List(Of ToolStripItem)
        For Each lo_Item As ToolStripItem In ao_Items
            lo_All.Add(lo_Item)
            If TypeOf lo_Item Is ToolStripDropDownItem Then lo_All.AddRange(fp_Sub(CType(lo_Item, ToolStripDropDownItem).DropDownItems))
        Next
        Return lo_All
    End Function

    ''' <summary>Types into a toolbar's text box tool.</summary>
    Public Sub TypeTool(ByVal ao_Manager As UltraToolbarsManager, ByVal as_Key As String, ByVal as_Text As String)
        CType(ao_Manager.Tools(as_Key), TextBoxTool).Text = as_Text
    End Sub

    ''' <summary>Waits, with the UI thread free, until the condition (checked on it) holds.</summary>
    Public Sub WaitFor(ByVal ao_Condition As Func(Of Boolean), Optional ByVal ai_Seconds As Integer = 20)
        For li_Try As Integer = 1 To ai_Seconds * 10
            Dim lb_Done As Boolean
            Ui(Sub() lb_Done = ao_Condition())
            If lb_Done Then Return
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException()
    End Sub

    ''' <summary>Adds a monitored employee: frequency 1 daily, 2 weekly, 3 both; days Sun..Sat, "0" off.</summary>
    Public Sub AddRule(ByVal as_Emp As String, ByVal ai_Freq As Integer, Optional ByVal ad_Grace As Double = 0, Optional ByVal as_Days As String = "1111111")
        Dim ls_Days As String = String.Join(",", as_Days.Select(Function(c) c.ToString()))
        Dim ls_Hrs As String = String.Join(",", as_Days.Select(Function(c) If(c = "1"c, "8", "0")))
        Query(gs_AgentDir, "INSERT INTO Agent VALUES ('" & as_Emp & "'," & ai_Freq & "," & ad_Grace & "," & ad_Grace & ",1," & ls_Days & "," & ls_Hrs & ")")
    End Sub

    ''' <summary>The days string with these days off.</summary>
    Public Function DaysOff(ByVal ParamArray ad_Off() As Date) As String
        Return New String(Enumerable.Range(0, 7).Select(Function(i) If(ad_Off.Any(Function(d) d.DayOfWeek = i), "0"c, "1"c)).ToArray())
    End Function

    Public Sub AddHours(ByVal as_Billing As String, ByVal as_Emp As String, ByVal ad_Date As Date, ByVal ai_Hours As Integer)
        Query(as_Billing, "INSERT INTO TimeEntry (EmployeeID, TEDate, ProjectID, ActivityID, TEHours, AHours) VALUES ('" & as_Emp & "','" & ad_Date.ToString("yyyy-MM-dd") & "','ACME-01','DESIGN'," & ai_Hours & "," & ai_Hours & ")")
    End Sub

    ''' <summary>Status of each listed employee: ID => status.</summary>
    Public Function Listed(ByVal ao_Table As DataTable) As Dictionary(Of String, String)
        Return ao_Table.Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("EmployeeID")), Function(r) CStr(r("Status")))
    End Function

    ''' <summary>Sets the keys frmEmailSettings writes, for delivery into a pickup folder; returns the folder.</summary>
    Public Function UseSmtpPickup(ByVal as_Name As String) As String
        Dim ls_Dir As String = Path.Combine(Root, as_Name, "mail")
        Directory.CreateDirectory(ls_Dir)
        For Each lo_Pair As String() In {({"EmailFrom", "agent@example.com"}), ({"SMTPServer", "localhost"}), ({"Authenticate", "True"}), ({"DeliveryMethod", "SPECIFIED PICKUP DIRECTORY"}), ({"PickupDirectory", ls_Dir}), ({"Authentication", "ANONYMOUS"}), ({"UseSSL", "False"})}
            gf_SaveRegSetting("AG90", "frmEmailSettings", lo_Pair(0), lo_Pair(1))
        Next
        Return ls_Dir
    End Function

    ''' <summary>The messages written to a folder, as text.</summary>
    Public Function Mails(ByVal as_Dir As String) As String()
        Return Directory.GetFiles(as_Dir, "*.eml").Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    ''' <summary>Puts AlertDB.mdb into a folder, with the templates of AlertBaseTable.xml loaded by the library's own routine.</summary>
    Public Function PutAlertDB(ByVal as_Dir As String) As String
        Dim ls_File As String = Path.Combine(as_Dir, "AlertDB.mdb")
        Directory.CreateDirectory(as_Dir)
        File.Copy(Path.Combine(ProgramDir, "AlertDB.mdb"), ls_File)
        Ui(Sub()
               AgentAlertDll2008.clsBQAlert.pConnectStringAG = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_File
               AgentAlertDll2008.clsBQAlert.InitializeVariables()
               AgentAlertDll2008.regDeclarations.AppPath = ProgramDir
               AgentAlertDll2008.regDeclarations.gf_SaveRegSetting("AL90", "GENERAL", "XMLLastUpdated", "01/01/2008")
               Using lo_Form As New AgentAlertDll2008.frmAgentAlert
                   lo_Form.fp_UpdateAlertBaseTable()
               End Using
               AgentAlertDll2008.gp_cnAGGlobal(False)
           End Sub)
        Return ls_File
    End Function

    ''' <summary>Adds an active on-screen alert on a template, with the form's defaults, then sets more columns ("Col = value, ...").</summary>
    Public Sub AddAlert(ByVal as_DB As String, ByVal as_Name As String, ByVal ai_Type As Integer, ByVal as_Op As String, ByVal as_Value As String, Optional ByVal as_Set As String = "")
        Query(as_DB, "INSERT INTO AlertDetails (Active, HasOnScreenAlert, HasEmailAddressAlert, HasCGAlert, HasEGAlert, HasVGAlert, HasOtherEmailAlert, IgnoreLastScanDate, MaxMessages, " & _
              "DateOn, DateAnd, FilterOn1, FilterAnd1, FilterOn2, FilterAnd2, FilterOn3, FilterAnd3, FilterOn4, FilterAnd4, AlertName, AlertID, CompFieldOperator, CompValue) " & _
              "VALUES (1, 1, 0, 0, 0, 0, 0, 0, 5, 0, 1, 0, 1, 0, 1, 0, 1, 0, 1, '" & as_Name & "', " & ai_Type & ", '" & as_Op & "', '" & as_Value & "')")
        If as_Set <> "" Then Query(as_DB, "UPDATE AlertDetails SET " & as_Set & " WHERE AlertName = '" & as_Name & "'")
    End Sub

    ''' <summary>The alert pop-ups open now: alert name => listed items.</summary>
    Public Function PopUps() As Dictionary(Of String, String)
        Return Application.OpenForms.OfType(Of AgentAlertDll2008.frmAlertMsg).ToDictionary(Function(f) f.lblAlertMessage.Text, Function(f) String.Join(",", f.ItemsListBox.Items.Cast(Of Object)))
    End Function

    ''' <summary>Starts the monitoring timer as the window's activation does after the login.</summary>
    Public Sub StartTimer()
        Ui(Sub()
               fi_formLoadCompleted = -1
               Main.tmrTC.Enabled = True
           End Sub)
    End Sub

    ''' <summary>Types the answer into an InputBox and clicks OK.</summary>
    Public Sub Answer(ByVal ao_Box As Form, ByVal as_Text As String)
        ao_Box.Controls.OfType(Of TextBox).First().Text = as_Text
        ao_Box.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    Public DialogError As Exception

    ''' <summary>Answers the next modal windows with these actions in turn, run once each window's own loop runs.</summary>
    Public Sub OnDialogs(ByVal ParamArray ao_Actions() As Action(Of Form))
        Dim lo_Queue As New Queue(Of Action(Of Form))(ao_Actions)
        DialogError = Nothing
        OnDialog = Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                              Try
                                                                  lo_Queue.Dequeue()(f)
                                                              Catch ex As Exception
                                                                  DialogError = ex
                                                                  f.Close()
                                                              End Try
                                                          End Sub))
    End Sub

    ''' <summary>Clicks a link of the explorer bar.</summary>
    Public Sub ClickLink(ByVal ao_Bar As Control, ByVal as_Text As String)
        Raise(ao_Bar.Controls.OfType(Of LinkLabel).First(Function(l) l.Text = as_Text), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises a control's own event as the user's action would (OnClick, OnLeave, OnDropDownClosed...).</summary>
    Public Sub Raise(ByVal ao_Control As Object, ByVal as_On As String, ByVal ao_Args As EventArgs)
        Dim lo_Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly
        Dim lo_Type As Type = ao_Control.GetType()
        While lo_Type.GetMethod(as_On, lo_Flags) Is Nothing
            lo_Type = lo_Type.BaseType
        End While
        lo_Type.GetMethod(as_On, lo_Flags).Invoke(ao_Control, {ao_Args})
    End Sub
End Module

<Collection("Main window")>
Public Class MonitoringTests
    Private ReadOnly fd_Day1 As Date = Today.AddDays(-1)

    Private Sub fp_Notify()
        Ui(Sub() ClickTool(Main, "kTCNotify"))
    End Sub

    ' The Notify tool checks every monitored employee's time card now and lists the late ones.
    <Fact>
    Public Sub NotifyListsMissingAndShortTimeCards()
        Dim ls_Billing As String = OpenMain("notify")
        For Each ls_Emp As String In {"ADAMS", "BAKER", "CHEN", "EVANS", "FOSTER"}
            AddRule(ls_Emp, 1)
        Next
        AddHours(ls_Billing, "ADAMS", fd_Day1, 6)
        AddHours(ls_Billing, "CHEN", fd_Day1, 8)
        fp_Notify()
        Ui(Sub()
               Dim lo_Listed = Listed(Daily_AgentMsg)
               Assert.Equal({"ADAMS", "BAKER", "EVANS"}, lo_Listed.Keys.OrderBy(Function(k) k))
               Assert.Equal("Incomplete  - (6/8) for " & CStr(fd_Day1), lo_Listed("ADAMS"))
               Assert.Equal("Missing for " & CStr(fd_Day1), lo_Listed("BAKER"))
               Assert.Equal("True", Daily_AgentMsg.Select("EmployeeID='EVANS'")(0)("IsSub"))
               Assert.True(frmAgentMsg.DefInstance.Visible)
               Assert.Equal(3, frmAgentMsg.DefInstance.DailymsgGrid.Rows.Count)
               Assert.Equal(0, Weekly_AgentMsg.Rows.Count)
           End Sub)
        Assert.Equal("", TakeMessages())
    End Sub

    ' Daily rule: the check waits for the grace hours, and skips back over non-working days to
    ' the last working day, whose hours alone count.
    <Fact>
    Public Sub DailyRuleWaitsForGraceAndSkipsDaysOff()
        Dim ld_Day2 As Date = Today.AddDays(-2), ld_Day3 As Date = Today.AddDays(-3)
        Dim ls_Billing As String = OpenMain("daily")
        AddRule("ADAMS", 1, 24)
        AddRule("BAKER", 1, 0, DaysOff(fd_Day1))
        AddRule("CHEN", 1, 0, DaysOff(fd_Day1, ld_Day2))
        AddHours(ls_Billing, "BAKER", fd_Day1, 8)
        AddHours(ls_Billing, "CHEN", ld_Day3, 4)
        fp_Notify()
        Ui(Sub()
               Dim lo_Listed = Listed(Daily_AgentMsg)
               Assert.Equal(2, lo_Listed.Count)
               Assert.Equal("Missing for " & CStr(ld_Day2), lo_Listed("BAKER"))
               Assert.Equal("Incomplete  - (4/8) for " & CStr(ld_Day3), lo_Listed("CHEN"))
           End Sub)
    End Sub

    ' Weekly rule: the week ends the day before the latest WEEK_WEEKBEGINDAY, its seven days' hours
    ' are summed against the week's hours, grace hours delay it; frequency 3 runs both rules.
    <Theory>
    <InlineData(1)>
    <InlineData(6)>
    Public Sub WeeklyRuleChecksTheLastWeekFromItsFirstDay(ByVal ai_Back As Integer)
        Dim ld_Last As Date = Today.AddDays(-ai_Back - 1), ld_First As Date = Today.AddDays(-ai_Back - 7)
        Dim ls_Day As String = Today.AddDays(-ai_Back).DayOfWeek.ToString().ToUpper()
        Dim ls_Billing As String = OpenMain("weekly" & ai_Back, "SMTP", "UPDATE BQSTable SET ParamValue = '" & ls_Day & "' WHERE ParamName = 'WEEK_WEEKBEGINDAY'")
        AddRule("ADAMS", 2)
        AddRule("BAKER", 2, 24 * (ai_Back + 1))
        AddRule("DIAZ", 3)
        For Each ld_Day As Date In {ld_First.AddDays(-1), ld_First, ld_Last, ld_Last.AddDays(1)}
            AddHours(ls_Billing, "ADAMS", ld_Day, 8)
        Next
        fp_Notify()
        Ui(Sub()
               Dim ls_Week As String = " for " & CStr(ld_First) & " to " & CStr(ld_Last)
               Dim lo_Listed = Listed(Weekly_AgentMsg)
               Assert.Equal(2, lo_Listed.Count)
               Assert.Equal("Incomplete  - (16/56)" & ls_Week, lo_Listed("ADAMS"))
               Assert.Equal("Missing" & ls_Week, lo_Listed("DIAZ"))
               Assert.Equal("Missing for " & CStr(fd_Day1), Listed(Daily_AgentMsg)("DIAZ"))
           End Sub)
    End Sub

    ' After the interval the timer checks the time cards, runs the due reports and the
    ' alerts, then counts the next interval down without running them again.
    <Fact>
    Public Sub TheTimerRunsTheCheckReportsAndAlertsOncePerInterval()
        gf_SaveRegSetting("AG90", "frmAgent", "LastTmrProcCall", "")
        Dim ls_Billing As String = OpenMain("cycle")
        AddRule("BAKER", 1)
        Dim ls_DB As String = PutAlertDB(AppPath)
        AddAlert(ls_DB, "Big projects", 1, ">", "10000")
        Dim lo_Titles As New List(Of String)
        Ui(Sub() AddHandler Main.TextChanged, Sub() lo_Titles.Add(Main.Text))
        StartTimer()
        WaitFor(Function() PopUps().Count > 0)
        Threading.Thread.Sleep(2500)
        Ui(Sub()
               Assert.Equal({"BAKER"}, Listed(Daily_AgentMsg).Keys)
               Assert.True(frmAgentMsg.DefInstance.Visible)
               Assert.Equal(Today.Month & "/" & Today.Day & "/" & Today.Year, gf_GetRegSetting("AG90", "frmAgent", "LastTmrProcCall", ""))
               Assert.Equal("ACME-01,ACME-01.1,GLX-07", PopUps()("Big projects"))
               Assert.Matches("^59:5\d$", Main.Lblmonitor.Text)
               Assert.Equal("BillQuick Agent", Main.Text)
           End Sub)
        Assert.Equal({"BillQuick Agent is checking for Employee time card(busy)", "BillQuick Agent is checking for scheduled reports(busy)", "BillQuick Agent is checking for scheduled Alerts(busy)", "BillQuick Agent"}, lo_Titles.Distinct())
        Assert.Equal("1", Query(ls_DB, "SELECT SendCount FROM AlertDetails").Rows(0)(0).ToString())
        Assert.Equal("", TakeMessages())
    End Sub

    ' The notification window selects, searches and fits its rows, resets the message,
    ' and e-mails the selected rows of the tab shown by SMTP with the e-mail settings' keys.
    <Fact>
    Public Sub NotificationWindowSelectsSearchesAndMailsReminders()
        Dim ls_Billing As String = OpenMain("window")
        For Each ls_Emp As String In {"ADAMS", "BAKER", "CHEN"}
            AddRule(ls_Emp, 1)
        Next
        AddRule("DIAZ", 2)
        Dim ls_Mail As String = UseSmtpPickup("window")
        fp_Notify()
        Ui(Sub()
               Dim lo_Msg As frmAgentMsg = frmAgentMsg.DefInstance
               lo_Msg.UltraTabControl1.Tabs("Daily").Selected = True
               ClickTool(lo_Msg, "kSelNone")
               Assert.Equal(0, lo_Msg.DailymsgGrid.Selected.Rows.Count)
               ClickTool(lo_Msg, "kEmail")
               Assert.Equal("BillQuick Agent: Nothing is selected.", TakeMessages())
               TypeTool(lo_Msg.TB, "kSearch", "chen")
               ClickTool(lo_Msg, "kGo")
               Assert.Equal("CHEN", lo_Msg.DailymsgGrid.ActiveRow.Cells("EmployeeID").Text)
               TypeTool(lo_Msg.TB, "kSearch", "nobody")
               ClickTool(lo_Msg, "kGo")
               Assert.Equal("BillQuick Agent: No matching record exists for that Employee.", TakeMessages())
               Dim lo_Fit = lo_Msg.DailymsgGrid.DisplayLayout.AutoFitStyle
               ClickTool(lo_Msg, "kAutofit")
               Assert.NotEqual(lo_Fit, lo_Msg.DailymsgGrid.DisplayLayout.AutoFitStyle)
               lo_Msg.MessageTextBox.Text = "Please fill in your time card: "
               ClickTool(lo_Msg, "kSelectAll")
               Assert.Equal(3, lo_Msg.DailymsgGrid.Selected.Rows.Count)
               ClickTool(lo_Msg, "kEmail")
               Assert.Equal("Email notification sent successfully", lo_Msg.lblstsBar.Text)
               lo_Msg.ResetButton.PerformClick()
               Assert.StartsWith("Hello:", lo_Msg.MessageTextBox.Text)
               lo_Msg.UltraTabControl1.Tabs("Weekly").Selected = True
               ClickTool(lo_Msg, "kSelectAll")
               ClickTool(lo_Msg, "kEmail")
           End Sub)
        Dim lo_Mails As String() = Mails(ls_Mail)
        Assert.Equal(4, lo_Mails.Length)
        For Each ls_To As String In {"alice.adams", "brian.baker", "carol.chen", "daniel.diaz"}
            Dim ls_One As String = lo_Mails.Single(Function(m) m.Contains("To: " & ls_To & "@example.com"))
            Assert.Contains("Subject: Reminder - Your BillQuick Time Card", ls_One)
            Assert.Contains(If(ls_To = "daniel.diaz", "STATUS OF YOUR TIME CARD: Missing for ", "Please fill in your time card: Missing for "), ls_One)
        Next
        Assert.Equal("", TakeMessages())
    End Sub

    ' Recipients: a row without an address asks for one and refuses a malformed answer; a failing
    ' address and a missing sender address are reported.
    <Fact>
    Public Sub RemindersAskForMissingAddressesAndReportFailures()
        Dim ls_Billing As String = OpenMain("recipients", "SMTP", "UPDATE Employee SET EmpEmail = NULL WHERE EmployeeID IN ('ADAMS','BAKER'); UPDATE Employee SET EmpEmail = 'carol.chen at example' WHERE EmployeeID = 'CHEN'")
        For Each ls_Emp As String In {"ADAMS", "BAKER", "CHEN"}
            AddRule(ls_Emp, 1)
        Next
        Dim ls_Mail As String = UseSmtpPickup("recipients")
        fp_Notify()
        Dim lo_Asked As New List(Of String)
        Dim lo_Answers As New Queue(Of String)({"alice@example.com", "brian"})
        OnDialog = Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                              lo_Asked.Add(f.Controls.OfType(Of Label).First().Text)
                                                              Answer(f, lo_Answers.Dequeue())
                                                          End Sub))
        Ui(Sub()
               Dim lo_Msg As frmAgentMsg = frmAgentMsg.DefInstance
               lo_Msg.UltraTabControl1.Tabs("Daily").Selected = True
               Dim lo_Rows = lo_Msg.DailymsgGrid.Rows
               For li_Row As Integer = 0 To lo_Rows.Count - 1
                   lo_Rows(li_Row).Selected = lo_Rows(li_Row).Cells("EmployeeID").Text <> "CHEN"
               Next
               ClickTool(lo_Msg, "kEmail")
               Assert.Equal(2, lo_Asked.Count)
               Assert.StartsWith("Please enter the Email address of the Employee ADAMS.", lo_Asked(0))
               Assert.Equal("Information: E-mail address must be valid e-mail address format." & vbCr & "For example 'someone@company.example'", TakeMessages())
               For li_Row As Integer = 0 To lo_Rows.Count - 1
                   lo_Rows(li_Row).Selected = lo_Rows(li_Row).Cells("EmployeeID").Text = "CHEN"
               Next
               ClickTool(lo_Msg, "kEmail")
               Assert.StartsWith("Billquick Agent: Email to carol.chen at example failed!", TakeMessages())
               gf_SaveRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")
               ClickTool(lo_Msg, "kEmail")
               Assert.Equal("BillQuick Agent: Please specify the Outgoing Email Address in the SMTP Settings form!", TakeMessages())
           End Sub)
        Assert.Contains("To: alice@example.com", Mails(ls_Mail).Single())
    End Sub

    ' Auto e-mail: with "send e-mail automatically" on, the check e-mails its reminders by itself,
    ' here by the MAPI method into the mail client's outbox.
    <Fact>
    Public Sub AutoEmailSendsTheRemindersByItself()
        Dim ls_Billing As String = OpenMain("auto", "MAPI")
        AddRule("BAKER", 1)
        Dim ls_Outbox As String = Environment.GetEnvironmentVariable("MAPI_OUTBOX_DIR")
        Dim lo_Before As String() = Directory.GetFiles(ls_Outbox)
        Ui(Sub() Main.chkSendAutoEmail.Checked = True)
        fp_Notify()
        Dim ls_Sent As String = File.ReadAllText(Directory.GetFiles(ls_Outbox).Except(lo_Before).Single())
        Assert.Contains("To: brian.baker@example.com", ls_Sent)
        Assert.Contains("Subject: Reminder - Your BillQuick Time Card", ls_Sent)
        Assert.Contains("STATUS OF YOUR TIME CARD: Missing for " & CStr(fd_Day1), ls_Sent)
        Ui(Sub() Assert.Equal("Email notification sent successfully", frmAgentMsg.DefInstance.lblstsBar.Text))
    End Sub

    ' Never twice at once: while a cycle waits (here for an address its auto e-mail asks for),
    ' Notify from the tray starts no second check, the window stays busy, the alerts go out once.
    <Fact>
    Public Sub ACycleInProgressIsNotStartedAgain()
        Dim ls_Billing As String = OpenMain("guard", "SMTP", "UPDATE Employee SET EmpEmail = NULL WHERE EmployeeID = 'BAKER'")
        AddRule("BAKER", 1)
        UseSmtpPickup("guard")
        Dim ls_DB As String = PutAlertDB(AppPath)
        AddAlert(ls_DB, "Big projects", 1, ">", "10000")
        Dim lo_Seen As New List(Of String)
        OnDialog = Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                              lo_Seen.Add(Main.Text)
                                                              If lo_Seen.Count = 1 Then
                                                                  Main.MnuTimeCard.PerformClick()
                                                                  Main.MnuTimeCard.PerformClick()
                                                              End If
                                                              Answer(f, "brian@example.com")
                                                          End Sub))
        Ui(Sub() Main.chkSendAutoEmail.Checked = True)
        StartTimer()
        WaitFor(Function() PopUps().Count > 0)
        Threading.Thread.Sleep(1500)
        Assert.Equal({"BillQuick Agent is checking for Employee time card(busy)"}, lo_Seen)
        Assert.Equal("1", Query(ls_DB, "SELECT SendCount FROM AlertDetails").Rows(0)(0).ToString())
        Ui(Sub() Assert.Equal(1, PopUps().Count))
    End Sub
End Class
