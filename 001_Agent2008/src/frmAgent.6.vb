' Fills the employee balance boxes on frmAgent for the employee ID typed in cmbEmp. It reads the
' vacation, sick and holiday entitlements and the hire date, works out a start date for the
' period, then sums TimeEntry hours by category to show remaining and accrued totals. Each of the
' seven queries runs on the shared connection cnGlobal with its own reader, which a Finally block
' closes before the next query starts. The first query must succeed and return a row, because it
' sets the period start that the later date-filtered queries use. Option Strict Off lets Object
' reader values flow into arithmetic and Text assignments without explicit casts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports AgentAlertDll2008
Partial Public Class frmAgent
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only the employee lookup can abort the method. The later queries have empty Catch blocks, so
    ''' a failing query leaves its text box showing whatever it held before, and the remaining
    ''' queries still run.
    ''' </summary>
    Private Sub fp_GetVacSicBill()
        Dim cmEmp As System.Data.OleDb.OleDbCommand
        Dim clsRs As System.Data.OleDb.OleDbDataReader
        Dim clsRsVac As System.Data.OleDb.OleDbDataReader
        Dim clsRsOT As System.Data.OleDb.OleDbDataReader
        Dim clsRsET As System.Data.OleDb.OleDbDataReader
        Dim clsRsSick As System.Data.OleDb.OleDbDataReader
        Dim clsRsHol As System.Data.OleDb.OleDbDataReader
        Dim clsRsCompTimeA As System.Data.OleDb.OleDbDataReader
        Dim clsRsCompTimeU As System.Data.OleDb.OleDbDataReader
        Dim strSQL As String
        Dim strEmp As String
        Dim dtDateTo As Date
        ' Held as Object because it receives either a Date or a short-date string. It stays
        ' Nothing when the employee query returns no row, and the method then stops before
        ' computing any totals.
        Dim varDateFrom As Object
        Dim varDateHired As Date
        Dim varDateTo As Object

        ' Runs before any query, ahead of the gs_Default* activity IDs being bound as parameters
        ' below.
        mdlStandard.gp_GetActivityDefaults()
        strEmp = Trim(cmbEmp.Text)
        strSQL = "SELECT EmpSick, EmpVac,EmpHol, EmpDateHired FROM Employee WHERE EmployeeID = ?"

        'Get the activities to date
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            ' OleDb binds ? placeholders by position, not by name, so the parameter name is only a
            ' label. This holds for every command below, where ActivityID must be added before
            ' EmployeeID to match the placeholder order.
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRs = cmEmp.ExecuteReader
            ' If several Employee rows share the ID, each row overwrites the boxes and the last
            ' row read wins. With no row, this loop body never runs and varDateFrom stays Nothing.
            While clsRs.Read = True
                ' A NULL balance shows as 0, so the later subtraction through Val starts from a
                ' number.
                If IsDBNull((clsRs.Item("EmpVac"))) Then
                    txtVAC.Text = "0"
                Else
                    txtVAC.Text = clsRs.Item("EmpVac") & ""
                End If
                If IsDBNull((clsRs.Item("EmpSick"))) Then
                    txtSic.Text = "0"
                Else
                    txtSic.Text = clsRs.Item("EmpSick") & ""
                End If
                If IsDBNull((clsRs.Item("EmpHol"))) Then
                    txtHol.Text = "0"
                Else
                    txtHol.Text = clsRs.Item("EmpHol") & ""
                End If
                ' Plain And evaluates both sides, and IsDate is False for DBNull, so a NULL or
                ' unparseable hire date falls to the Else branch.
                If Not IsDBNull((clsRs.Item("EmpDateHired"))) And IsDate(clsRs.Item("EmpDateHired")) Then
                    If Not IsDBNull((clsRs.Item("EmpDateHired"))) Then
                        varDateHired = CDate(clsRs.Item("EmpDateHired") & "")
                    Else
                        varDateHired = DateAdd(DateInterval.DayOfYear, -1 * DatePart(DateInterval.DayOfYear, Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1, Now())
                    End If
                    txtHireDate.Text = FormatDateTime(varDateHired, DateFormat.ShortDate)
                    ' Clamps the period start to the hire date. When the picker's year is not
                    ' after the hire year, the start is the later of the picker date and the hire
                    ' date.
                    If Year(datefrom.Value) <= Year(varDateHired) Then
                        If datefrom.Value <= varDateHired Then
                            varDateFrom = varDateHired
                        Else
                            varDateFrom = datefrom.Value.Date
                        End If
                    Else
                        ' The DateAdd expression adds one minus the day-of-year to Now, giving the
                        ' first day of the current year at today's time of day; on day 69, for
                        ' example, it adds -68 days. A hire later than that moment starts the
                        ' period at the hire date.
                        If varDateHired > DateAdd(DateInterval.DayOfYear, -1 * DatePart(DateInterval.DayOfYear, Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1, Now()) Then
                            varDateFrom = FormatDateTime(varDateHired, DateFormat.ShortDate)
                        Else
                            ' The same arithmetic applied to the hire date gives the first day of
                            ' the hire year. For example, a hire on day 171 adds -170 days.
                            varDateFrom = FormatDateTime(DateAdd(DateInterval.DayOfYear, -1 * DatePart(DateInterval.DayOfYear, varDateHired, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1, varDateHired), DateFormat.ShortDate)
                        End If
                    End If

                Else
                    ' Without a usable hire date, the period starts on the first day of the
                    ' current year and today's date is shown as the hire date.
                    varDateFrom = FormatDateTime(DateAdd(DateInterval.DayOfYear, -1 * DatePart(DateInterval.DayOfYear, Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1, Now()), DateFormat.ShortDate)
                    txtHireDate.Text = FormatDateTime(Now(), DateFormat.ShortDate)
                End If


            End While
            cmEmp.Dispose()
            cmEmp = Nothing
        Catch ex As Exception
            ' A failing employee lookup ends the method before any total is computed. The Finally
            ' block still closes the reader.
            Exit Sub
        Finally
            If clsRs IsNot Nothing Then clsRs.Close()
            clsRs = Nothing
        End Try


        ' The end date is set before the Nothing check. So when the filter is off, the to-date
        ' picker is reset to today even if the method then exits.
        If chkDateFilter.CheckState = CheckState.Checked Then
            dtDateTo = dateto.Value
            ' Trim turns the Date into a string, and the CDate calls in the filtered SQL convert
            ' it back.
            varDateTo = Trim(dtDateTo.Date)
        Else
            dtDateTo = Now()
            varDateTo = dtDateTo.Date
            dateto.Value = Now.Date
        End If
        If varDateFrom Is Nothing Then Exit Sub
        ' Writes the clamped start back to the picker, so the user sees the date the filtered
        ' queries actually use.
        datefrom.Value = CDate(varDateFrom.ToString)
        ' With the date filter off, no TEDate condition is added and the totals cover all of the
        ' employee's entries. The SQL provider wraps the MakeUSDATE text in single quotes; any
        ' other provider uses # delimiters. Both bounds are inclusive.
        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS VacTime  FROM TimeEntry" & " WHERE ActivityID=? AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS VacTime  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= '" & MakeUSDATE(CDate(varDateFrom)) & "' AND TEDate <='" & MakeUSDATE(CDate(varDateTo)) & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS VacTime  FROM TimeEntry" & " WHERE ActivityID=? AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS VacTime  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= #" & MakeUSDATE(CDate(varDateFrom)) & "# AND TEDate <=#" & MakeUSDATE(CDate(varDateTo)) & "#;"
            End If


        End If
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            ' gs_DefaultGENVAC & "" turns a Nothing setting into an empty string, so a parameter
            ' value is always supplied.
            cmEmp.Parameters.AddWithValue("@ActivityID", gs_DefaultGENVAC & "")
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRsVac = cmEmp.ExecuteReader
            While clsRsVac.Read = True
                If IsDBNull((clsRsVac.Item("VacTime"))) Then
                    txtAVac.Text = txtVAC.Text
                Else
                    ' Remaining vacation is the entitlement minus the hours booked under the
                    ' vacation activity. Because - binds tighter than &, the subtraction happens
                    ' before the string append: an entitlement of 80 and 24 booked hours give
                    ' "56". A NULL sum, meaning no matching entries, leaves the full entitlement.
                    txtAVac.Text = Val(txtVAC.Text) - clsRsVac.Item("VacTime") & ""
                End If
            End While
            cmEmp.Dispose()
            cmEmp = Nothing
        Catch ex As Exception
        Finally
            If clsRsVac IsNot Nothing Then clsRsVac.Close()
            clsRsVac = Nothing
        End Try

        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS SicTime  FROM TimeEntry WHERE ActivityID=? AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS SicTime  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= '" & MakeUSDATE(CDate(varDateFrom)) & "' AND TEDate <='" & MakeUSDATE(CDate(varDateTo)) & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS SicTime  FROM TimeEntry WHERE ActivityID=? AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS SicTime  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= #" & MakeUSDATE(CDate(varDateFrom)) & "# AND TEDate <=#" & MakeUSDATE(CDate(varDateTo)) & "#;"
            End If
        End If
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            ' Same pattern as vacation, using the sick activity and the sick entitlement already
            ' placed in txtSic.
            cmEmp.Parameters.AddWithValue("@ActivityID", gs_DefaultGENSICK & "")
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRsSick = cmEmp.ExecuteReader
            While clsRsSick.Read = True
                If IsDBNull((clsRsSick.Item("SicTime"))) Then
                    txtASic.Text = txtSic.Text
                Else
                    ' Val reads the entitlement back from the text box, so an empty box counts as
                    ' 0 and 40 entitled with 8 used shows 32.
                    txtASic.Text = Val(txtSic.Text) - clsRsSick.Item("SicTime") & ""
                End If
            End While
            cmEmp.Dispose()
            cmEmp = Nothing

        Catch ex As Exception
        Finally
            If clsRsSick IsNot Nothing Then clsRsSick.Close()
            clsRsSick = Nothing
        End Try


        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS HolTime  FROM TimeEntry WHERE ActivityID=? AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS HolTime  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= '" & MakeUSDATE(CDate(varDateFrom)) & "' AND TEDate <='" & MakeUSDATE(CDate(varDateTo)) & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS HolTime  FROM TimeEntry WHERE ActivityID=? AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS HolTime  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= #" & MakeUSDATE(CDate(varDateFrom)) & "# AND TEDate <=#" & MakeUSDATE(CDate(varDateTo)) & "#;"
            End If
        End If
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            ' Holiday follows the same pattern, subtracting booked holiday hours from the
            ' entitlement in txtHol.
            cmEmp.Parameters.AddWithValue("@ActivityID", gs_DefaultGENHOL & "")
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRsHol = cmEmp.ExecuteReader
            While clsRsHol.Read = True
                If IsDBNull((clsRsHol.Item("HolTime"))) Then
                    txtAHol.Text = txtHol.Text
                Else
                    txtAHol.Text = Val(txtHol.Text) - clsRsHol.Item("HolTime") & ""
                End If
            End While
            cmEmp.Dispose()
            cmEmp = Nothing

        Catch ex As Exception
        Finally
            If clsRsHol IsNot Nothing Then clsRsHol.Close()
            clsRsHol = Nothing
        End Try

        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                ' Comp time available sums every entry whose TECompTime flag equals -1, with no
                ' activity filter, so the command takes only the EmployeeID parameter.
                strSQL = "SELECT SUM(AHours) AS CompTimeA  FROM TimeEntry WHERE TECompTime=" & CStr(-1) & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS CompTimeA  FROM TimeEntry WHERE TECompTime=" & CStr(-1) & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= '" & MakeUSDATE(CDate(varDateFrom)) & "' AND TEDate <='" & MakeUSDATE(CDate(varDateTo)) & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS CompTimeA  FROM TimeEntry WHERE TECompTime=" & CStr(-1) & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS CompTimeA  FROM TimeEntry WHERE TECompTime=" & CStr(-1) & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= #" & MakeUSDATE(CDate(varDateFrom)) & "# AND TEDate <=#" & MakeUSDATE(CDate(varDateTo)) & "#;"
            End If
        End If
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRsCompTimeA = cmEmp.ExecuteReader
            While clsRsCompTimeA.Read = True
                If IsDBNull((clsRsCompTimeA.Item("CompTimeA"))) Then
                    txtComAvail.Text = "0"
                Else
                    ' The accrued total is shown as is, not netted against comp time used; a NULL
                    ' sum shows 0.
                    txtComAvail.Text = clsRsCompTimeA.Item("CompTimeA")
                End If
            End While
            cmEmp.Dispose()
            cmEmp = Nothing
        Catch ex As Exception
        Finally
            If clsRsCompTimeA IsNot Nothing Then clsRsCompTimeA.Close()
            clsRsCompTimeA = Nothing
        End Try

        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS CompTimeU  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS CompTimeU  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= '" & MakeUSDATE(CDate(varDateFrom)) & "' AND TEDate <='" & MakeUSDATE(CDate(varDateTo)) & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS CompTimeU  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS CompTimeU  FROM TimeEntry "
                strSQL = strSQL & " WHERE ActivityID=?"
                strSQL = strSQL & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= #" & MakeUSDATE(CDate(varDateFrom)) & "# AND TEDate <=#" & MakeUSDATE(CDate(varDateTo)) & "#;"
            End If
        End If
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            ' Comp time used is the hours booked under the comp activity ID. ActivityID is added
            ' first to match the first placeholder.
            cmEmp.Parameters.AddWithValue("@ActivityID", gs_DefaultGENCOMP & "")
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRsCompTimeU = cmEmp.ExecuteReader
            While clsRsCompTimeU.Read = True
                If IsDBNull((clsRsCompTimeU.Item("CompTimeU"))) Then
                    txtComUsed.Text = "0"
                Else
                    ' The used and available totals go to separate boxes, and neither is
                    ' subtracted from the other here.
                    txtComUsed.Text = clsRsCompTimeU.Item("CompTimeU")
                End If
            End While
            cmEmp.Dispose()
            cmEmp = Nothing
        Catch ex As Exception
        Finally
            If clsRsCompTimeU IsNot Nothing Then clsRsCompTimeU.Close()
            clsRsCompTimeU = Nothing
        End Try

        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                ' Overtime follows the comp-available pattern: a -1 flag on TEOT, with only the
                ' employee parameter bound.
                strSQL = "SELECT SUM(AHours) AS OverTime  FROM TimeEntry WHERE TEOT=" & CStr(-1) & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS OverTime  FROM TimeEntry WHERE TEOT=" & CStr(-1) & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= '" & MakeUSDATE(CDate(varDateFrom)) & "' AND TEDate <='" & MakeUSDATE(CDate(varDateTo)) & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS OverTime  FROM TimeEntry WHERE TEOT=" & CStr(-1) & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS OverTime  FROM TimeEntry WHERE TEOT=" & CStr(-1) & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= #" & MakeUSDATE(CDate(varDateFrom)) & "# AND TEDate <=#" & MakeUSDATE(CDate(varDateTo)) & "#;"
            End If
        End If
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRsOT = cmEmp.ExecuteReader
            While clsRsOT.Read = True
                If IsDBNull((clsRsOT.Item("OverTime"))) Then
                    txtOTime.Text = "0"
                Else
                    ' The raw sum is shown. Under Option Strict Off the Object value converts to
                    ' text implicitly.
                    txtOTime.Text = clsRsOT.Item("OverTime")
                End If
            End While
            cmEmp.Dispose()
            cmEmp = Nothing
        Catch ex As Exception
        Finally
            If clsRsOT IsNot Nothing Then clsRsOT.Close()
            clsRsOT = Nothing
        End Try

        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                ' Extra work sums entries flagged -1 in TEXtraWork, with the same date handling as
                ' the other totals.
                strSQL = "SELECT SUM(AHours) AS ExtraWork  FROM TimeEntry WHERE TEXtraWork=" & CStr(-1) & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS ExtraWork  FROM TimeEntry WHERE TEXtraWork=" & CStr(-1) & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= '" & MakeUSDATE(CDate(varDateFrom)) & "' AND TEDate <='" & MakeUSDATE(CDate(varDateTo)) & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSQL = "SELECT SUM(AHours) AS ExtraWork  FROM TimeEntry WHERE TEXtraWork=" & CStr(-1) & " AND  EmployeeID=?"
            Else
                strSQL = "SELECT SUM(AHours) AS ExtraWork  FROM TimeEntry WHERE TEXtraWork=" & CStr(-1) & " AND  EmployeeID=?"
                strSQL = strSQL & " AND TEDate >= #" & MakeUSDATE(CDate(varDateFrom)) & "# AND TEDate <=#" & MakeUSDATE(CDate(varDateTo)) & "#;"
            End If
        End If
        Try
            cmEmp = New System.Data.OleDb.OleDbCommand(strSQL, cnGlobal)
            cmEmp.Parameters.AddWithValue("@EmployeeID", strEmp)
            clsRsET = cmEmp.ExecuteReader
            While clsRsET.Read = True
                If IsDBNull((clsRsET.Item("ExtraWork"))) Then
                    txtXTime.Text = "0"
                Else
                    ' The last total written; a NULL sum shows 0, and an empty result set leaves
                    ' the box unchanged.
                    txtXTime.Text = clsRsET.Item("ExtraWork")
                End If
            End While
            cmEmp.Dispose()
            cmEmp = Nothing
        Catch ex As Exception
        Finally
            If clsRsET IsNot Nothing Then clsRsET.Close()
            clsRsET = Nothing
        End Try
    End Sub
End Class
