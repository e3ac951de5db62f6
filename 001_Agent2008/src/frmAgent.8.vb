' Checks each monitored employee's time entries against the hours they are expected to work, and
' lists those who logged too few hours or none. One pass reads every Agent row. Each row is
' checked for the previous working day, for a whole week, or for both, depending on its frequency
' code. Shortfalls become rows in the shared Daily_AgentMsg and Weekly_AgentMsg tables, which are
' bound to the grids on frmAgentMsg. That form is then shown and can optionally send e-mail for
' every listed row.
Imports BQTimeLock90Net
Imports BQInstrument90
Imports BQUserManagment90
Imports System.Security.Cryptography
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

    Private Sub fp_RunTCQuery()
        Dim rsTC_MySQL As OleDb.OleDbDataReader
        Dim rsCommand_MySQL As OleDb.OleDbCommand
        Dim cmdAgent As OleDb.OleDbCommand

        Dim daTemp_MySQL As OleDb.OleDbDataAdapter
        Dim daEmp_MySQL As OleDb.OleDbDataAdapter
        Dim dsEmp_MySQL As DataSet
        Dim dsGrid_MySQL As DataSet
        Dim s_DB As String
        Dim rowGrid As DataRow
        Dim l_counter As Integer
        Dim l_counter_email As Integer
        Dim s_TempMsg As String
        Dim s_TempMsgFreq As String
        Dim s_TempMsgFreqVal As Short
        Dim s_TCFreq As String
        Dim sSQL As String
        Dim d_Grace As Object
        Dim i_Loop As Integer
        Dim b_Found As Boolean
        Dim dblHrs As Double
        Dim sCFDC As Short
        Dim iDoW As Short
        Dim s_UsDate As String
        Dim d_StartWeek As Date
        Dim d_EndWeek As Date
        Dim s_StartWk As String
        Dim s_EndWk As String
        Dim cmdDaily As OleDb.OleDbCommand
        Dim rdrDaily As OleDb.OleDbDataReader

        ' The provider name read here decides later whether date literals in the TimeEntry queries
        ' are wrapped in apostrophes (when it is "SQL") or in # signs (any other value).
        GenDeclerations.gs_DataProvider = regDeclarations.gf_GetfromReg("software\BRINOMEX\AG90", "DataProvider")

        daTemp_MySQL = New OleDb.OleDbDataAdapter
        dsGrid_MySQL = New DataSet
        rsCommand_MySQL = New OleDb.OleDbCommand
        daEmp_MySQL = New OleDb.OleDbDataAdapter
        dsEmp_MySQL = New DataSet


        'Necessary global variables
        Daily_AgentMsg.Clear()
        ' Both message tables are emptied first, so the grids show only the shortfalls found in
        ' this pass.
        Weekly_AgentMsg.Clear()
        b_Found = False

        'Reset connection
        gp_cnGlobal(True, "")
        gp_FillCustomLabelsArrays("ALL", "MAIN", True)

        Try
            ' Maps the configured week day to the numbering Weekday() uses with
            ' FirstDayOfWeek.Sunday (Sunday = 1 to Saturday = 7) and highlights the matching
            ' checkbox. An empty setting falls back to Monday (2). iDoW later fixes which weekday
            ' each weekly window is measured from.
            Select Case UCase(GenDeclerations.gs_WeekDay)
                Case "SUNDAY"
                    iDoW = 1
                    Me.chkDaySun.FlatStyle = FlatStyle.Popup
                Case "MONDAY"
                    iDoW = 2
                    Me.chkDayMon.FlatStyle = FlatStyle.Popup
                Case "TUESDAY"
                    iDoW = 3
                    Me.chkDayTue.FlatStyle = FlatStyle.Popup
                Case "WEDNESDAY"
                    iDoW = 4
                    Me.chkDayWed.FlatStyle = FlatStyle.Popup
                Case "THURSDAY"
                    iDoW = 5
                    Me.chkDayThur.FlatStyle = FlatStyle.Popup
                Case "FRIDAY"
                    iDoW = 6
                    Me.chkDayFri.FlatStyle = FlatStyle.Popup
                Case "SATURDAY"
                    iDoW = 7
                    Me.chkDaySat.FlatStyle = FlatStyle.Popup
                Case 0, ""
                    iDoW = 2
                    Me.chkDayMon.FlatStyle = FlatStyle.Popup
            End Select

            ' The Agent reader stays open on ConAG for the whole loop, while each per-employee
            ' query runs on cnGlobal.
            cmdAgent = New OleDb.OleDbCommand("SELECT * FROM Agent", ConAG)
            If ConAG.State <> ConnectionState.Open Then ConAG.Open()
            rsTC_MySQL = cmdAgent.ExecuteReader
            While rsTC_MySQL.Read

                ' b_Found is reset for each Agent row so a shortfall found for one employee is
                ' never posted for the next.
                b_Found = False

                ' A blank EmployeeID skips all checks and jumps to the posting step, where b_Found
                ' is False, so nothing is added.
                If Trim(rsTC_MySQL.Item("EmployeeID")) = "" Then GoTo SkipWeeks

                s_DB = Trim(rsTC_MySQL.Item("EmployeeID"))

                ' A null or zero chkEmployee means the employee is not monitored. The value is
                ' concatenated to a string and converted to Short, so a non-numeric value raises
                ' an exception that the outer Catch handles, ending the whole pass.
                If IsDBNull(rsTC_MySQL.Item("chkEmployee")) Then
                    s_TempMsgFreqVal = 0
                Else
                    s_TempMsgFreqVal = (rsTC_MySQL.Item("chkEmployee") & "")
                End If

                If s_TempMsgFreqVal = 0 Then GoTo SkipWeeks

                ' Frequency "1" takes the daily path and "2" the weekly path. "3" takes the daily
                ' path first and is then switched to "2" further down, so both checks run. Any
                ' other value matches no case and nothing is checked.
                s_TempMsgFreq = UCase(rsTC_MySQL.Item("frequency"))


                Select Case s_TempMsgFreq
                    Case "1", "3"
                        ' The grace value is in hours added to midnight today. For example,
                        ' DailyGrace 10 gives today 10:00, and before that time this employee is
                        ' skipped.
                        d_Grace = DateTime.FromOADate(Today.ToOADate + Double.Parse(rsTC_MySQL.Item("DailyGrace")) / 24)
                        If Not (Now > d_Grace) Then GoTo SkipWeeks
                        d_StartWeek = Today
                        ' The daily check starts from yesterday and keeps only the date part.
                        d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                        sCFDC = Weekday(d_StartWeek, FirstDayOfWeek.Sunday)

                        dblHrs = 0
                        ' Tries up to seven days, letting fp_CheckDailyDay supply each candidate
                        ' date. It stops at the first date whose weekday has its working flag
                        ' (wdsunday to wdsaturday) set to 1, and takes that day's expected hours.
                        For i_Loop = 1 To 7
                            d_StartWeek = fp_CheckDailyDay(sCFDC, rsTC_MySQL, d_StartWeek)
                            sCFDC = Weekday(d_StartWeek, FirstDayOfWeek.Sunday)
                            If sCFDC = 1 And rsTC_MySQL.Item("wdsunday") = 1 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)
                                dblHrs = 0
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnSun"))
                                Exit For
                            ElseIf sCFDC = 2 And rsTC_MySQL.Item("wdmonday") = 1 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)
                                dblHrs = 0
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnMon"))
                                Exit For
                            ElseIf sCFDC = 3 And rsTC_MySQL.Item("wdtuesday") = 1 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)
                                dblHrs = 0
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnTue"))
                                Exit For
                            ElseIf sCFDC = 4 And rsTC_MySQL.Item("wdwednesday") = 1 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)
                                dblHrs = 0
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnWed"))
                                Exit For
                            ElseIf sCFDC = 5 And rsTC_MySQL.Item("wdthursday") = 1 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)
                                dblHrs = 0
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnThu"))
                                Exit For
                            ElseIf sCFDC = 6 And rsTC_MySQL.Item("wdfriday") = 1 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)
                                dblHrs = 0
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnFri"))
                                Exit For
                            ElseIf sCFDC = 7 And rsTC_MySQL.Item("wdsaturday") = 1 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)
                                dblHrs = 0
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnSat"))
                                Exit For
                            End If
                        Next i_Loop
                        ' If no working day was found in seven tries, dblHrs is still 0, so the
                        ' shortfall test below is skipped and no daily message is produced.
                        d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate), DateFormat.ShortDate)

                        s_UsDate = MakeUSDATE(d_StartWeek)


                        sSQL = "SELECT SUM(aHours) AS SumofHours FROM TimeEntry WHERE "
                        sSQL = sSQL & "(EmployeeID = ?) AND "

                        If UCase(GenDeclerations.gs_DataProvider) = "SQL" Then
                            sSQL = sSQL & "(TEDate = '" & s_UsDate & "');"
                        Else
                            sSQL = sSQL & "(TEDate = #" & s_UsDate & "#);"
                        End If

                        daTemp_MySQL = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
                        daTemp_MySQL.SelectCommand.Parameters.AddWithValue("@EmployeeID", Trim(rsTC_MySQL.Item("EmployeeID")))
                        ' Fill adds rows to an existing table, so the TE table is cleared first.
                        ' Otherwise the previous employee's sum would be tested again.
                        If dsGrid_MySQL.Tables("TE") IsNot Nothing Then dsGrid_MySQL.Tables("TE").Clear()
                        daTemp_MySQL.Fill(dsGrid_MySQL, "TE")

                        daTemp_MySQL.Dispose()

                        With dsGrid_MySQL.Tables("TE")
                            For l_counter = 0 To .Rows.Count - 1

                                ' A day expecting zero hours never produces a message. A null sum
                                ' means there are no entries at all, which is reported as
                                ' "Missing". A sum below the target is reported as "Incomplete",
                                ' showing the logged and expected hours, for example "(4/8)".
                                If dblHrs > 0 Then
                                    If Not IsDBNull(.Rows(l_counter).Item("SumofHours")) Then

                                        If .Rows(l_counter).Item("SumofHours") < dblHrs Then
                                            s_TCFreq = "Daily"
                                            s_TempMsg = "Incomplete  - (" & .Rows(l_counter).Item("SumofHours") & "/" & dblHrs & ") for " & d_StartWeek
                                            b_Found = True
                                        End If
                                    Else
                                        s_TCFreq = "Daily"
                                        s_TempMsg = "Missing for " & d_StartWeek
                                        b_Found = True
                                    End If
                                End If
                            Next
                        End With
                        dsGrid_MySQL.Dispose()
                        ' The daily check is finished, so control jumps to the posting step. For
                        ' frequency "3", that step then re-enters at GoNextWk to run the weekly
                        ' check.
                        GoTo SkipWeeks
                    Case "2"

' Reached either from frequency "2" or, via the GoTo further down, from frequency "3" after its
' daily result has been posted.
GoNextWk:
                        ' Finds the day before the most recent occurrence of weekday iDoW. Example
                        ' with iDoW = 2 (Monday): on a Wednesday (sCFDC = 4) this is Today - (4 -
                        ' 2) - 1, the Sunday just past. On a Sunday (sCFDC = 1) it is Today - 1 -
                        ' (7 - 2) - 1, seven days back.
                        sCFDC = Weekday(Now.Date, FirstDayOfWeek.Sunday)
                        If sCFDC >= iDoW Then
                            d_StartWeek = FormatDateTime(DateTime.FromOADate(Today.ToOADate - (sCFDC - iDoW) - 1), DateFormat.ShortDate)
                        Else
                            d_StartWeek = FormatDateTime(DateTime.FromOADate(Today.ToOADate - sCFDC - (7 - iDoW) - 1), DateFormat.ShortDate)

                        End If

                        ' d_EndWeek is six days before d_StartWeek, so it is the earlier bound.
                        ' For the Sunday above it is the preceding Monday, giving a seven-day
                        ' range.
                        d_EndWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 6), DateFormat.ShortDate)

                        ' Adds WeeklyGrace hours and then cuts back to a date, so only whole days
                        ' of grace move it. For example, 48 hours moves it two days and 12 hours
                        ' moves it none.
                        d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate + Double.Parse(rsTC_MySQL.Item("WeeklyGrace")) / 24), DateFormat.ShortDate)


                        ' The weekly check runs only once today's date is past the grace-adjusted
                        ' date.
                        If Now.Date > d_StartWeek Then

                            ' If the grace-adjusted date falls on a weekday whose working flag is
                            ' 0, it is stepped back one day. Only one step is made, and that
                            ' shifted date becomes the upper bound of the query.
                            sCFDC = Weekday(d_StartWeek, FirstDayOfWeek.Sunday)

                            If sCFDC = 1 And rsTC_MySQL.Item("wdsunday") = 0 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                            End If
                            If sCFDC = 2 And rsTC_MySQL.Item("wdmonday") = 0 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                            End If
                            If sCFDC = 3 And rsTC_MySQL.Item("wdtuesday") = 0 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                            End If
                            If sCFDC = 4 And rsTC_MySQL.Item("wdwednesday") = 0 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                            End If
                            If sCFDC = 5 And rsTC_MySQL.Item("wdthursday") = 0 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                            End If
                            If sCFDC = 6 And rsTC_MySQL.Item("wdfriday") = 0 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                            End If
                            If sCFDC = 7 And rsTC_MySQL.Item("wdsaturday") = 0 Then
                                d_StartWeek = FormatDateTime(DateTime.FromOADate(d_StartWeek.ToOADate - 1), DateFormat.ShortDate)
                            End If

                            ' s_StartWk comes from the earlier date (d_EndWeek) and s_EndWk from
                            ' the later one (d_StartWeek), so the BETWEEN-style range is in
                            ' ascending order.
                            s_StartWk = MakeUSDATE(d_EndWeek)
                            s_EndWk = MakeUSDATE(d_StartWeek)

                            sSQL = "SELECT SUM(aHours) as SumofHours FROM TimeEntry WHERE "
                            sSQL = sSQL & "(EmployeeID = ?) AND "
                            If UCase(gs_DataProvider) = "SQL" Then
                                sSQL = sSQL & "(TEDate >= '" & s_StartWk & "'  AND TEDate <= '" & s_EndWk & "');"
                            Else
                                sSQL = sSQL & "(TEDate >= #" & s_StartWk & "#  AND TEDate <= #" & s_EndWk & "#);"
                            End If


                            cmdDaily = New OleDb.OleDbCommand(sSQL, cnGlobal)
                            ' OleDb binds ? placeholders by position, so the parameter name is
                            ' only a label.
                            cmdDaily.Parameters.AddWithValue("@EmployeeID", Trim(rsTC_MySQL.Item("EmployeeID")))
                            rdrDaily = cmdDaily.ExecuteReader


                            While rdrDaily.Read

                                ' The weekly target is the sum of all seven daily hour columns,
                                ' whatever the working-day flags say.
                                dblHrs = Double.Parse(rsTC_MySQL.Item("HrsOnSun")) + Double.Parse(rsTC_MySQL.Item("HrsOnMon")) + Double.Parse(rsTC_MySQL.Item("HrsOnTue")) + _
                                        Double.Parse(rsTC_MySQL.Item("HrsOnWed")) + Double.Parse(rsTC_MySQL.Item("HrsOnThu")) + Double.Parse(rsTC_MySQL.Item("HrsOnFri")) + _
                                        Double.Parse(rsTC_MySQL.Item("HrsOnSat"))


                                If dblHrs > 0 Then
                                    If Not IsDBNull(rdrDaily.Item("SumofHours")) Then

                                        ' Like the daily test: a null sum is "Missing", and a sum
                                        ' below the weekly target is "Incomplete". The message
                                        ' gives the earlier date first.
                                        If rdrDaily.Item("SumofHours") < dblHrs Then
                                            s_TCFreq = "Weekly"
                                            s_TempMsg = "Incomplete  - (" & rdrDaily.Item("SumofHours") & "/" & dblHrs & ") for " & d_EndWeek & " to " & d_StartWeek
                                            b_Found = True
                                        End If

                                    Else
                                        s_TCFreq = "Weekly"
                                        s_TempMsg = "Missing for " & d_EndWeek & " to " & d_StartWeek
                                        b_Found = True
                                    End If

                                End If
                            End While
                            ' The reader is closed before the next Agent row, so cnGlobal is free
                            ' for the next query.
                            rdrDaily.Close()
                            rdrDaily = Nothing

                        End If
                End Select

SkipWeeks:
                ' Posts the shortfall held in s_TempMsg and s_TCFreq for the current employee,
                ' using details from the Employee table.
                If b_Found Then

                    With rsCommand_MySQL
                        .CommandType = CommandType.Text
                        .Connection = cnGlobal
                    End With


                    ' Only employees with Status 'Active' are returned. An inactive or unknown ID
                    ' yields no rows, so no message is added even though a shortfall was found.
                    sSQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpEmail, IsSub FROM Employee WHERE Status='Active' AND EmployeeID=?;"

                    rsCommand_MySQL.CommandText = sSQL
                    rsCommand_MySQL.Parameters.Clear()
                    rsCommand_MySQL.Parameters.AddWithValue("@EmployeeID", s_DB)
                    daEmp_MySQL.SelectCommand = rsCommand_MySQL
                    ' The Employee table is cleared for the same reason as TE: Fill would
                    ' otherwise add to the previous employee's rows.
                    If dsEmp_MySQL.Tables("Employee") IsNot Nothing Then dsEmp_MySQL.Tables("Employee").Clear()
                    daEmp_MySQL.Fill(dsEmp_MySQL, "Employee")

                    ' Frequency "3" is still "3" here on its first visit, so its daily result goes
                    ' to the daily table. The weekly result arrives on the second visit, when the
                    ' code is "2".
                    If s_TempMsgFreq = "1" Or s_TempMsgFreq = "3" Then
                        frmAgentMsg.DefInstance.DailymsgGrid.DataSource = Daily_AgentMsg
                        frmAgentMsg.DefInstance.DailymsgGrid.Refresh()
                        rowGrid = Daily_AgentMsg.NewRow
                    ElseIf s_TempMsgFreq = "2" Then
                        frmAgentMsg.DefInstance.WeeklymsgGrid.DataSource = Weekly_AgentMsg
                        frmAgentMsg.DefInstance.WeeklymsgGrid.Refresh()
                        rowGrid = Weekly_AgentMsg.NewRow
                    End If

                    With dsEmp_MySQL.Tables("Employee")
                        For l_counter_email = 0 To .Rows.Count - 1

                            rowGrid.Item("EmpLName") = (dsEmp_MySQL.Tables("Employee").Rows(l_counter_email).Item("EmpLName") & "")
                            rowGrid("EmpFName") = (dsEmp_MySQL.Tables("Employee").Rows(l_counter_email).Item("EmpFName") & "")
                            rowGrid("Status") = s_TempMsg & ""
                            rowGrid("EmployeeID") = (dsEmp_MySQL.Tables("Employee").Rows(l_counter_email).Item("EmployeeID") & "")
                            rowGrid("Frequency") = s_TCFreq & ""
                            rowGrid("EmpEmail") = (dsEmp_MySQL.Tables("Employee").Rows(l_counter_email).Item("EmpEmail") & "")
                            ' An IsSub value of -1 is treated as true; any other value, including
                            ' empty, is treated as false.
                            If Val(dsEmp_MySQL.Tables("Employee").Rows(l_counter_email).Item("IsSub") & "") = -1 Then
                                rowGrid("IsSub") = True
                            Else
                                rowGrid("IsSub") = False
                            End If

                            If s_TempMsgFreq = "1" Or s_TempMsgFreq = "3" Then
                                Daily_AgentMsg.Rows.Add(rowGrid)
                            ElseIf s_TempMsgFreq = "2" Then
                                Weekly_AgentMsg.Rows.Add(rowGrid)
                            End If
                            ' rowGrid is cleared after each add, so each message needs a fresh
                            ' NewRow.
                            rowGrid = Nothing
                        Next
                    End With
                End If

                ' Switches a combined-frequency employee to the weekly check. b_Found is reset so
                ' the daily message is not posted a second time. On the next visit here the code
                ' is "2", so this jump happens only once per employee.
                If s_TempMsgFreq = "3" Then
                    s_TempMsgFreq = "2"
                    b_Found = False
                    GoTo GoNextWk
                End If

            End While
            rsTC_MySQL.Close()
            rsTC_MySQL = Nothing

            If Not Daily_AgentMsg Is Nothing Then
                If Daily_AgentMsg.Rows.Count > 0 Then
                    frmAgentMsg.DefInstance.DailymsgGrid.DataSource = Daily_AgentMsg
                    ' The first time there are messages, the form is shown and then hidden, and
                    ' gb_AgentMsgLoad records this so later passes skip the step.
                    If gb_AgentMsgLoad = False Then
                        frmAgentMsg.DefInstance.Show()
                        frmAgentMsg.DefInstance.UltraTabControl1.Tabs("Daily").Selected = True
                        frmAgentMsg.DefInstance.Visible = False
                        gb_AgentMsgLoad = True
                        fi_ShowForm = -1
                    End If
                    frmAgentMsg.DefInstance.DailymsgGrid.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    fi_IsFormLoaded = -1
                    ' fi_ShowForm is set here unconditionally, so the form is always made visible,
                    ' and restored if minimised, whenever daily rows exist.
                    fi_ShowForm = -1
                    rsCommand_MySQL = Nothing

                    Cursor.Current = Cursors.Default
                    If fi_ShowForm = -1 Then
                        frmAgentMsg.DefInstance.Visible = True
                        frmAgentMsg.DefInstance.Show()
                        frmAgentMsg.DefInstance.UltraTabControl1.Tabs("Daily").Selected = True
                        If frmAgentMsg.DefInstance.WindowState = FormWindowState.Minimized Then
                            frmAgentMsg.DefInstance.WindowState = FormWindowState.Normal
                        End If
                    End If

                End If
            End If

            'Perform weekly process

            If Not Weekly_AgentMsg Is Nothing Then

                If Weekly_AgentMsg.Rows.Count > 0 Then
                    ' The Weekly tab is selected whenever weekly rows exist, so weekly rows take
                    ' the selected tab over daily ones in the same pass.
                    frmAgentMsg.DefInstance.UltraTabControl1.Tabs("Weekly").Selected = True
                    frmAgentMsg.DefInstance.WeeklymsgGrid.DataSource = Weekly_AgentMsg
                    If gb_AgentMsgLoad = False Then
                        frmAgentMsg.DefInstance.Show()
                        frmAgentMsg.DefInstance.Visible = False
                        gb_AgentMsgLoad = True
                        fi_ShowForm = -1
                    End If
                    frmAgentMsg.DefInstance.WeeklymsgGrid.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    fi_IsFormLoaded = -1
                    fi_ShowForm = -1
                    rsCommand_MySQL = Nothing

                    Cursor.Current = Cursors.Default
                    If fi_ShowForm = -1 Then
                        frmAgentMsg.DefInstance.Visible = True
                        frmAgentMsg.DefInstance.Show()
                        If frmAgentMsg.DefInstance.WindowState = FormWindowState.Minimized Then
                            frmAgentMsg.DefInstance.WindowState = FormWindowState.Normal
                        End If
                    End If

                End If

                ' With auto e-mail on, every row in both grids is selected and fp_EmailClick is
                ' called if either grid has rows. This block is reached only when Weekly_AgentMsg
                ' is not Nothing, even for daily-only results.
                If chkSendAutoEmail.Checked Then

                    If frmAgentMsg.DefInstance.WeeklymsgGrid.Rows.Count > 0 Then
                        Dim rowGrid_Grid As UltraGridRow
                        Dim rowEnumGrid As RowEnumerator

                        rowEnumGrid = frmAgentMsg.DefInstance.WeeklymsgGrid.Rows.GetEnumerator
                        While rowEnumGrid.MoveNext
                            rowGrid_Grid = rowEnumGrid.Current
                            rowGrid_Grid.Selected = True
                        End While
                    End If

                    If frmAgentMsg.DefInstance.DailymsgGrid.Rows.Count > 0 Then
                        Dim rowGrid_Grid As UltraGridRow
                        Dim rowEnumGrid As RowEnumerator

                        rowEnumGrid = frmAgentMsg.DefInstance.DailymsgGrid.Rows.GetEnumerator
                        While rowEnumGrid.MoveNext
                            rowGrid_Grid = rowEnumGrid.Current
                            rowGrid_Grid.Selected = True
                        End While
                    End If



                    If frmAgentMsg.DefInstance.WeeklymsgGrid.Rows.Count > 0 Or frmAgentMsg.DefInstance.DailymsgGrid.Rows.Count > 0 Then
                        frmAgentMsg.DefInstance.fp_EmailClick()
                    End If

                End If


            End If

        Catch ex As Exception
            ' Any error in the pass, including unparsable hour or grace values, ends the remaining
            ' rows and is reported under this caption without rethrowing.
            gp_ExceptionHandler(ex, False, "Time Card Notify Error")
        Finally
            ' Releases the adapters and datasets and closes any reader still open, whether the
            ' pass finished or failed.
            If Not daTemp_MySQL Is Nothing Then daTemp_MySQL.Dispose()
            If Not daEmp_MySQL Is Nothing Then daEmp_MySQL.Dispose()
            If Not dsGrid_MySQL Is Nothing Then dsGrid_MySQL.Dispose()
            If Not dsEmp_MySQL Is Nothing Then dsEmp_MySQL.Dispose()
            If Not rdrDaily Is Nothing Then rdrDaily.Close()
            If Not rsTC_MySQL Is Nothing Then rsTC_MySQL.Close()

            ' Restores the normal cursor, since the form's cursor may have been changed while the
            ' pass ran.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
