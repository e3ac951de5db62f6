' Saves the employee's monitoring settings from the form into the Agent table, builds
' comma-separated email lists from job titles, employee groups or client groups, updates toolbar
' tools when the tab changes, and drives the periodic time card, report and alert checks from a
' timer. Settings flow from the form controls into a DataRow, and the OleDb adapter writes them
' back using commands generated by a command builder. The email functions and the tab handler
' query through the shared cnGlobal connection. The timer shares fv_lastQueryTime and the
' gi_TimerinProgress flag between ticks, so one run finishes before the next check starts.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System
Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the Agent row for the employee in cmbEmp and copies the grace values, frequency, and
    ''' each weekday's flag and hours from the form into it. If no row exists, a new one is built
    ''' instead. The result is written back only when a row was modified or added.
    ''' </summary>
    Public Sub fp_UpdateData()

        Dim cb As OleDb.OleDbCommandBuilder
        Dim Data_Set As New DataSet
        Dim SQL As String
        Dim ls_empid As String
        Dim adapter As OleDb.OleDbDataAdapter
        Dim myRow As DataRow

        Try
            ls_empid = Trim(cmbEmp.Text)
            ' A blank employee saves nothing and shows no message, though the Finally block still
            ' runs.
            If ls_empid = "" Then Exit Sub

            ' OleDb binds "?" placeholders by position, so the parameter name added below does not
            ' matter.
            SQL = "SELECT * FROM Agent WHERE EmployeeID = ?"
            adapter = New OleDb.OleDbDataAdapter(SQL, ConAG)
            adapter.SelectCommand.Parameters.AddWithValue("@EmployeeID", ls_empid)
            ' The command builder generates the UPDATE and INSERT commands that adapter.Update
            ' uses, based on this SELECT.
            cb = New OleDb.OleDbCommandBuilder(adapter)
            adapter.Fill(Data_Set, "Agent")

            ' Filters the filled table in memory, with apostrophes doubled so the filter string
            ' stays valid: an ID of A'B becomes 'A''B'.
            Dim foundRows As DataRow() = Data_Set.Tables("Agent").Select("EmployeeID='" & ls_empid.Replace("'", "''") & "'")

            ' Only the first match is edited, since the SQL already limits the rows to this
            ' employee.
            If foundRows.Length > 0 Then

                foundRows(0).BeginEdit()

                ' A blank box stores 0. Non-numeric text makes Double.Parse raise a
                ' FormatException, which the general Catch handles rather than the
                ' ArithmeticException one.
                If txtDailyGrace.Text.Trim <> "" Then
                    foundRows(0)("DailyGrace") = Double.Parse(txtDailyGrace.Text)
                Else
                    foundRows(0)("DailyGrace") = 0
                End If

                If txtWeeklyGrace.Text.Trim <> "" Then
                    foundRows(0)("WeeklyGrace") = Double.Parse(txtWeeklyGrace.Text)
                Else
                    foundRows(0)("WeeklyGrace") = 0
                End If

                ' Frequency codes are 3 for both boxes, 1 for daily only and 2 for weekly only.
                ' When neither box is checked, no branch matches and the stored value stays as it
                ' was.
                If chkDaily.Checked And chkWeekly.Checked Then
                    foundRows(0)("frequency") = 3
                ElseIf chkDaily.Checked And chkWeekly.Checked = False Then
                    foundRows(0)("frequency") = 1
                ElseIf chkDaily.Checked = False And chkWeekly.Checked Then
                    foundRows(0)("frequency") = 2
                End If
                ' CheckState is stored as its enum value: 0 unchecked, 1 checked, 2 indeterminate.
                foundRows(0)("chkEmployee") = chkEmpID.CheckState

                ' Each weekday repeats the same pair: a working-day flag from its checkbox, then
                ' hours from its text box, with blank meaning 0.
                foundRows(0)("wdSunday") = chkDaySun.CheckState

                If txtSunHrs.Text.Trim <> "" Then
                    foundRows(0)("HrsOnSun") = Double.Parse(txtSunHrs.Text)
                Else
                    foundRows(0)("HrsOnSun") = 0
                End If

                foundRows(0)("wdMonday") = chkDayMon.CheckState
                If txtMonHrs.Text.Trim <> "" Then
                    foundRows(0)("HrsOnMon") = Double.Parse(txtMonHrs.Text)
                Else
                    foundRows(0)("HrsOnMon") = 0
                End If

                foundRows(0)("wdTuesday") = chkDayTue.CheckState
                If txtTueHrs.Text.Trim <> "" Then
                    foundRows(0)("HrsOnTue") = Double.Parse(txtTueHrs.Text)
                Else
                    foundRows(0)("HrsOnTue") = 0
                End If

                foundRows(0)("wdWednesday") = chkDayWed.CheckState
                If txtWedHrs.Text.Trim <> "" Then
                    foundRows(0)("HrsOnWed") = Double.Parse(txtWedHrs.Text)
                Else
                    foundRows(0)("HrsOnWed") = 0
                End If

                foundRows(0)("wdThursday") = chkDayThur.CheckState
                If txtThuHrs.Text.Trim <> "" Then
                    foundRows(0)("HrsOnThu") = Double.Parse(txtThuHrs.Text)
                Else
                    foundRows(0)("HrsOnThu") = 0
                End If

                foundRows(0)("wdFriday") = chkDayFri.CheckState
                If txtFriHrs.Text.Trim <> "" Then
                    foundRows(0)("HrsOnFri") = Double.Parse(txtFriHrs.Text)
                Else
                    foundRows(0)("HrsOnFri") = 0
                End If

                foundRows(0)("wdSaturday") = chkDaySat.CheckState
                If txtSatHrs.Text.Trim <> "" Then
                    foundRows(0)("HrsOnSat") = Double.Parse(txtSatHrs.Text)
                Else
                    foundRows(0)("HrsOnSat") = 0
                End If

                ' EndEdit commits the proposed values, so the row counts as Modified for the
                ' HasChanges test below.
                foundRows(0).EndEdit()
                ' This clears only the array slot; the row itself stays in the table.
                foundRows(0) = Nothing

            Else

                ' New-row branch: the grace boxes are parsed without the blank check, so an empty
                ' grace box raises an exception here and nothing is saved.
                myRow = Data_Set.Tables("Agent").NewRow
                ' The untrimmed combo text is stored, unlike the trimmed value used for the
                ' lookup.
                myRow("EmployeeID") = cmbEmp.Text
                myRow("DailyGrace") = Double.Parse(txtDailyGrace.Text)
                myRow("WeeklyGrace") = Double.Parse(txtWeeklyGrace.Text)
                ' When neither box is checked, frequency is not assigned on the new row.
                If chkDaily.Checked And chkWeekly.Checked Then
                    myRow("frequency") = 3
                ElseIf chkDaily.Checked And chkWeekly.Checked = False Then
                    myRow("frequency") = 1
                ElseIf chkDaily.Checked = False And chkWeekly.Checked Then
                    myRow("frequency") = 2
                End If

                myRow("chkEmployee") = chkEmpID.CheckState
                myRow("wdSunday") = chkDaySun.CheckState
                If txtSunHrs.Text.Trim <> "" Then
                    myRow("HrsOnSun") = Double.Parse(txtSunHrs.Text)
                Else
                    myRow("HrsOnSun") = 0
                End If

                myRow("wdMonday") = chkDayMon.CheckState
                If txtMonHrs.Text.Trim <> "" Then
                    myRow("HrsOnMon") = Double.Parse(txtMonHrs.Text)
                Else
                    myRow("HrsOnMon") = 0
                End If
                myRow("wdTuesday") = chkDayTue.CheckState
                If txtTueHrs.Text.Trim <> "" Then
                    myRow("HrsOnTue") = Double.Parse(txtTueHrs.Text)
                Else
                    myRow("HrsOnTue") = 0
                End If
                myRow("wdWednesday") = chkDayWed.CheckState
                If txtWedHrs.Text.Trim <> "" Then
                    myRow("HrsOnWed") = Double.Parse(txtWedHrs.Text)
                Else
                    myRow("HrsOnWed") = 0
                End If

                myRow("wdThursday") = chkDayThur.CheckState
                If txtThuHrs.Text.Trim <> "" Then
                    myRow("HrsOnThu") = Double.Parse(txtThuHrs.Text)
                Else
                    myRow("HrsOnThu") = 0
                End If
                myRow("wdFriday") = chkDayFri.CheckState
                If txtFriHrs.Text.Trim <> "" Then
                    myRow("HrsOnFri") = Double.Parse(txtFriHrs.Text)
                Else
                    myRow("HrsOnFri") = 0
                End If
                myRow("wdSaturday") = chkDaySat.CheckState
                If txtSatHrs.Text.Trim <> "" Then
                    myRow("HrsOnSat") = Double.Parse(txtSatHrs.Text)
                Else
                    myRow("HrsOnSat") = 0
                End If

                ' Rows.Add marks the row Added, so Update issues an INSERT for it.
                Data_Set.Tables("Agent").Rows.Add(myRow)
                myRow = Nothing

            End If

            ' The success message appears only on this path, after Update returns without an
            ' exception.
            If Data_Set.HasChanges(DataRowState.Modified) Or Data_Set.HasChanges(DataRowState.Added) Then
                adapter.Update(Data_Set.Tables("Agent"))
                MessageBox.Show("Data Update was successful.", "Message", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If

        Catch ex As ArithmeticException
            ' OverflowException derives from ArithmeticException, so an out-of-range number is
            ' reported here.
            gp_ExceptionHandler(ex, False, "Invalid Values!")
            Exit Sub
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            Exit Sub
        Finally
            ' Data_Set is created at its declaration, so it exists even after the early exit.
            Data_Set.Dispose()

            Data_Set = Nothing

            ' cb and adapter are still Nothing when the method exits early for a blank employee,
            ' hence the checks.
            If cb IsNot Nothing Then cb.Dispose()

            cb = Nothing

            If adapter IsNot Nothing Then adapter.Dispose()
            adapter = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Splits the input on commas and runs one query per title. Each non-empty employee email is
    ''' appended to a comma-separated list. The result is Nothing for blank input or after an error.
    ''' </summary>
    Public Function ff_titleEmpAddresses(ByVal ls_EmailGroups As String) As String

        Dim lrdr_Rdr As OleDb.OleDbDataReader
        Dim lcmd_gCmd As OleDb.OleDbCommand
        Dim li_gCount As Short
        Dim ls_Email As String
        Dim ls_gEmailList() As String
        Try
            If MyTrim(ls_EmailGroups) = "" Then
                Exit Function
            End If

            ' For example, "Manager, Clerk" gives two passes, bound as "Manager" and "Clerk" after
            ' Trim.
            ls_gEmailList = Split(ls_EmailGroups, ",")
            lcmd_gCmd = New OleDb.OleDbCommand("", cnGlobal)

            For li_gCount = 0 To ls_gEmailList.Length - 1
                ' With a single placeholder, IN (?) matches exactly one title per query.
                lcmd_gCmd.CommandText = "SELECT  Employee.EmpEmail FROM Employee " & _
                                        "where EmpTitle in (?);"
                ' Parameters are cleared on every pass so that only the current title is bound.
                lcmd_gCmd.Parameters.Clear()
                lcmd_gCmd.Parameters.AddWithValue("@EmpTitle", Trim(ls_gEmailList(li_gCount)))
                lrdr_Rdr = lcmd_gCmd.ExecuteReader()
                Do While lrdr_Rdr.Read()
                    ' The first non-empty email starts the list and later ones get a comma prefix,
                    ' so null or empty rows never leave stray commas: rows A, null, B give "A,B".
                    If ls_Email = "" Then
                        If Not IsDBNull(lrdr_Rdr("EmpEmail")) Then
                            If lrdr_Rdr("EmpEmail") <> "" Then
                                ls_Email = lrdr_Rdr("EmpEmail") & ""
                            End If
                        End If
                    Else
                        If Not IsDBNull(lrdr_Rdr("EmpEmail")) Then
                            If lrdr_Rdr("EmpEmail") <> "" Then
                                ' Duplicates are kept, so a title listed twice adds its addresses
                                ' twice.
                                ls_Email = (ls_Email & ",") & lrdr_Rdr("EmpEmail") & ""
                            End If
                        End If
                    End If
                Loop
                ' The reader is closed before the next pass calls ExecuteReader on the same
                ' command and connection.
                lrdr_Rdr.Close()
            Next
            lcmd_gCmd.Dispose()
            lcmd_gCmd = Nothing

            ' Reached only when no exception occurred; the Catch path leaves the return value as
            ' Nothing.
            ff_titleEmpAddresses = ls_Email

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")

        Finally
            ' This covers the case where an exception left the reader open in the middle of the
            ' loop.
            If lrdr_Rdr IsNot Nothing Then lrdr_Rdr.Close()
            lrdr_Rdr = Nothing

        End Try

    End Function

#Region " Obtain email addreses for a specified Employee groups "
    ''' <summary>
    ''' Runs a single query that joins Employee to EmployeeGroupDetail, with one placeholder per
    ''' comma-separated group ID. It returns the non-empty emails as a comma-separated list.
    ''' </summary>
    Public Function ff_groupEmailAddresses(ByVal ls_EmailGroups As String) As String

        Dim ls_SqlStmt As String
        Dim lcmd_gCmd As OleDb.OleDbCommand
        Dim lrdr_Rdr As OleDb.OleDbDataReader
        Dim ls_Email As String
        Dim ls_gEmailList() As String
        Dim ls_EgID As String
        Dim li_gCount As Short

        Try


            If MyTrim(ls_EmailGroups) <> "" Then
                ls_EgID = "("
                ls_gEmailList = Split(ls_EmailGroups, ",")

                ' Builds the placeholder list: three IDs give "(?,?,?)" once Substring drops the
                ' trailing comma, and one ID gives "(?)".
                If ls_gEmailList.Length > 1 Then
                    For li_gCount = 0 To ls_gEmailList.Length - 1
                        ls_EgID &= "?,"
                    Next
                    ls_EgID = ls_EgID.Substring(0, ls_EgID.Length - 1)
                Else
                    ls_EgID &= "?"
                End If
                ls_EgID &= ")"

                ls_SqlStmt = "SELECT Employee.EmpEmail FROM Employee INNER JOIN "
                ls_SqlStmt &= "EmployeeGroupDetail ON Employee.EmployeeID = EmployeeGroupDetail.EmployeeID "
                ls_SqlStmt &= "WHERE EmployeeGroupDetail.EGID IN " & ls_EgID & ";"
                lcmd_gCmd = New OleDb.OleDbCommand(ls_SqlStmt, cnGlobal)
                For li_gCount = 0 To ls_gEmailList.Length - 1
                    ' The names are unique, but OleDb binds by position, so the values follow the
                    ' order of the split list.
                    lcmd_gCmd.Parameters.AddWithValue("@EGID" & li_gCount, ls_gEmailList(li_gCount).Trim())
                Next
                lrdr_Rdr = lcmd_gCmd.ExecuteReader()
                ' An employee who belongs to several listed groups is returned once per matching
                ' group row, so their address repeats.
                Do While lrdr_Rdr.Read()
                    If ls_Email = "" Then
                        If Not IsDBNull(lrdr_Rdr("EmpEmail")) Then
                            If lrdr_Rdr("EmpEmail") <> "" Then
                                ls_Email = lrdr_Rdr("EmpEmail") & ""
                            End If
                        End If
                    Else
                        If Not IsDBNull(lrdr_Rdr("EmpEmail")) Then
                            If lrdr_Rdr("EmpEmail") <> "" Then
                                ls_Email = (ls_Email & ",") & lrdr_Rdr("EmpEmail") & ""
                            End If
                        End If
                    End If
                Loop
                ' Assigned only for non-blank input when the query succeeds; otherwise the
                ' function returns Nothing.
                ff_groupEmailAddresses = ls_Email

                lcmd_gCmd.Dispose()
                lcmd_gCmd = Nothing

            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")

        Finally
            If lrdr_Rdr IsNot Nothing AndAlso lrdr_Rdr.IsClosed = False Then
                lrdr_Rdr.Close()
            End If
            If lrdr_Rdr IsNot Nothing AndAlso lrdr_Rdr.IsClosed = False Then
                lrdr_Rdr = Nothing
            End If
        End Try

    End Function
#End Region

#Region " Obtain email addreses for a specified Client groups "
    ''' <summary>
    ''' Works like ff_groupEmailAddresses, but joins Client to ClientGroupDetail on the CGID values
    ''' and collects ClientEmail.
    ''' </summary>
    Public Function ff_groupClientAddresses(ByVal ls_EmailGroups As String) As String

        Dim ls_SqlStmt As String
        Dim lcmd_gCmd As OleDb.OleDbCommand
        Dim lrdr_Rdr As OleDb.OleDbDataReader
        Dim ls_Email As String
        Dim ls_gEmailList() As String
        Dim ls_EgID As String
        Dim li_gCount As Short

        Try

            If MyTrim(ls_EmailGroups) <> "" Then
                ls_EgID = "("
                ls_gEmailList = Split(ls_EmailGroups, ",")

                ' Three IDs give "(?,?,?)", and one ID gives "(?)".
                If ls_gEmailList.Length > 1 Then
                    For li_gCount = 0 To ls_gEmailList.Length - 1
                        ls_EgID &= "?,"
                    Next
                    ls_EgID = ls_EgID.Substring(0, ls_EgID.Length - 1)
                Else
                    ls_EgID &= "?"
                End If
                ls_EgID &= ")"

                ls_SqlStmt = "SELECT Client.ClientEmail FROM Client INNER JOIN "
                ls_SqlStmt &= "ClientGroupDetail ON Client.ClientID = ClientGroupDetail.ClientID "
                ls_SqlStmt &= "WHERE ClientGroupDetail.CGID IN " & ls_EgID & ";"
                lcmd_gCmd = New OleDb.OleDbCommand(ls_SqlStmt, cnGlobal)
                For li_gCount = 0 To ls_gEmailList.Length - 1
                    lcmd_gCmd.Parameters.AddWithValue("@CGID" & li_gCount, ls_gEmailList(li_gCount).Trim())
                Next
                lrdr_Rdr = lcmd_gCmd.ExecuteReader()
                Do While lrdr_Rdr.Read()
                    ' The first non-null email is accepted even when empty. An empty value leaves
                    ' ls_Email empty, so the next row is treated as the first again and no leading
                    ' comma appears.
                    If ls_Email = "" Then
                        If Not IsDBNull(lrdr_Rdr("ClientEmail")) Then
                            ls_Email = lrdr_Rdr("ClientEmail") & ""
                        End If
                    Else
                        If Not IsDBNull(lrdr_Rdr("ClientEmail")) Then
                            If lrdr_Rdr("ClientEmail") <> "" Then
                                ls_Email = (ls_Email & ",") & lrdr_Rdr("ClientEmail") & ""
                            End If
                        End If
                    End If
                Loop
                ' Nothing is returned for blank input or after an error.
                ff_groupClientAddresses = ls_Email

                lcmd_gCmd.Dispose()
                lcmd_gCmd = Nothing

            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")

        Finally
            If lrdr_Rdr IsNot Nothing AndAlso lrdr_Rdr.IsClosed = False Then
                lrdr_Rdr.Close()
            End If
            If lrdr_Rdr IsNot Nothing AndAlso lrdr_Rdr.IsClosed = False Then
                lrdr_Rdr = Nothing
            End If
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Disables the toolbar tools first, then enables only those that belong to the newly selected
    ''' tab, matched by the tab's Key. It also loads that tab's data.
    ''' </summary>
    Private Sub ssTabAP1_SelectedTabChanged(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles ssTabAP1.SelectedTabChanged

        fp_DisableButtons()

        Dim lsKey As String
        Dim Last As Integer
        Dim cmd As OleDb.OleDbCommand

        lsKey = Me.ssTabAP1.SelectedTab.Key

        If lsKey = "Time Card Monitoring" Then
            TB1.Tools("kSaveAs").SharedProps.Enabled = True
            TB1.Tools("kSave").SharedProps.Enabled = True

            ' Redisplays the settings for the employee currently shown in the combo.
            fp_AgentDisplay(cmbEmp.Text)

        ElseIf lsKey = "Employee Hours" Then
            TB1.Tools("kRefresh").SharedProps.Enabled = True
            Call fp_Refresh()

        ElseIf lsKey = "Application Info" Then
            TB1.Tools("kAbout").SharedProps.Enabled = True

            ' Called before the count query that runs on cnGlobal.
            gp_cnGlobal(True, "")
            cmd = New OleDb.OleDbCommand()
            Try
                With cmd
                    .Connection = cnGlobal
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT Count(*) FROM BQUsers WHERE Misc1 IN ('BQ08E','BQ08B','BQ08L','BQ08P');"

                    ' Count(*) returns a single number, which CInt converts.
                    Last = CInt(.ExecuteScalar)
                End With

                ' Any result that is not positive is shown as 0.
                If Last > 0 Then
                    gi_BQUserCount = Last
                    txtUsers.Text = CStr(gi_BQUserCount)
                Else
                    gi_BQUserCount = 0
                    txtUsers.Text = CStr(0)
                End If

            Catch er As Exception
            Finally
                cmd.Dispose()
                cmd = Nothing
                Cursor = Cursors.Default
            End Try

        End If

    End Sub

    ''' <summary>
    ''' On each tick, shows a countdown to the next check based on fv_lastQueryTime and the minute
    ''' interval in txtNotifyMinutes. Once the interval has elapsed, it runs the time card query
    ''' and, unless fb_TimeNotificationOnly is set, the scheduled reports when due and then the
    ''' alerts. gi_TimerinProgress makes ticks that arrive during a run, such as through DoEvents,
    ''' return at once.
    ''' </summary>
    Private Sub tmrTC_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrTC.Tick
        Dim llDiffMin As Object
        Dim llDiffSec As Object
        Dim llTmrDif As Object
        Dim ls_tmrNotify As Object
        ' Checked before Try, so the Finally below does not clear the flag of the run in progress.
        If gi_TimerinProgress = True Then
            Exit Sub

        End If
        Try

            ' A non-numeric, blank or zero interval stops checking. These exits sit inside Try, so
            ' the Finally still resets the flag and titles.
            If Not IsNumeric(txtNotifyMinutes.Text) Then
                Exit Sub

            End If

            ls_tmrNotify = Trim(txtNotifyMinutes.Text)
            If (ls_tmrNotify = "") Or (ls_tmrNotify = "0") Then
                Exit Sub
            End If

            llDiffMin = VB.DateAndTime.DateDiff(VB.DateInterval.Minute, CDate(fv_lastQueryTime), VB.DateAndTime.Now)
            llDiffSec = VB.DateAndTime.DateDiff(VB.DateInterval.Second, CDate(fv_lastQueryTime), VB.DateAndTime.Now)
            ' Late binding under Option Strict Off turns the text into a number. For example, with
            ' an interval of 5 and 130 seconds elapsed, 300-130=170 shows "2:50". Seconds are not
            ' padded, so 125 shows "2:5".
            llTmrDif = (ls_tmrNotify * 60) - llDiffSec
            ' Once the interval is overdue, the countdown stays at 00:00 and gb_DBChanged is
            ' cleared.
            If llTmrDif < 0 Then
                gb_DBChanged = False
                Lblmonitor.Text = "00:00"
            Else
                ' gb_AfterLoad is set on every tick that still has time left, which lets the time
                ' card query run when the interval is reached.
                gb_AfterLoad = True
                Lblmonitor.Text = (CStr(llTmrDif \ 60) & ":") & (llTmrDif Mod 60)
            End If

            If llDiffMin >= CInt(ls_tmrNotify) Then
                ' The start of the next interval is stamped before the checks run, so the
                ' countdown restarts even if they fail.
                fv_lastQueryTime = VB.DateAndTime.Now
                frmAgent.DefInstance.Text = "BillQuick Agent is checking for " & gs_Employee_CusLabels(0) & " time card(busy)"
                NotifyIcon1.Text = "BillQuick Agent is checking for " & gs_Employee_CusLabels(0) & " time card(busy)"
                gi_TimerinProgress = True
                Cursor.Current = Cursors.WaitCursor

                ' The time stamp is taken again after the query, so the time the query takes does
                ' not count toward the next interval.
                If fb_TimeNotificationOnly = True Or gb_AfterLoad = True Then
                    gb_AfterLoad = False
                    Call fp_RunTCQuery()
                    Cursor.Current = Cursors.Default
                    fv_lastQueryTime = VB.DateAndTime.Now
                End If

                ' In notification-only mode, the run ends after the time card check; the Finally
                ' still restores the titles and the flag.
                If fb_TimeNotificationOnly = True Then Exit Sub
                ' Reports run when the stored last-call date is earlier than today, or when
                ' gi_IsCurrentReport is -1. It is reset to 0 afterwards, so it triggers one run.
                If (DateValue(gs_LastTmrProcCall) < DateValue(CStr(VB.DateAndTime.Now))) Or _
                   (gi_IsCurrentReport = -1) Then
                    frmAgent.DefInstance.Text = "BillQuick Agent is checking for scheduled reports(busy)"
                    NotifyIcon1.Text = "BillQuick Agent is checking for scheduled reports(busy)"
                    ' Lets the new title repaint; gi_TimerinProgress is already set, so any tick
                    ' processed here returns at once.
                    System.Windows.Forms.Application.DoEvents()
                    gi_TimerinProgress = True
                    Cursor.Current = Cursors.WaitCursor
                    Call fp_AutoReport()
                    Cursor.Current = Cursors.Default
                    gi_IsCurrentReport = 0
                    System.Windows.Forms.Application.DoEvents()
                End If

                gi_TimerinProgress = True
                ' Alerts are sent after the time card and report steps on each run that reaches
                ' the interval.
                Call fp_SendAlterts()
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            ' Restores the cursor, the flag and the default titles on every path, including the
            ' early exits and errors.
            Cursor.Current = Cursors.Default
            gi_TimerinProgress = False
            frmAgent.DefInstance.Text = "BillQuick Agent"
            NotifyIcon1.Text = "BillQuick Agent"
        End Try
    End Sub
End Class
