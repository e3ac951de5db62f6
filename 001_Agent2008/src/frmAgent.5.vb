' Shows one employee's time totals from the TimeEntry table: hours not flagged billable, hours
' flagged billable, and billable hours whose bill status is empty or 'N'. An optional date range
' limits all three totals. Three queries run in order on the shared cnGlobal connection, and each
' fills one display field. The billable and non-billable totals then give a percentage split. The
' query text depends on the provider: "SQL" uses quoted date literals, and any other provider uses
' #-delimited ones. The employee is always passed as the single positional ? parameter.
Option Strict Off
Option Explicit On 
Imports System.Data.OleDb
Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

    Private Sub fp_FiltersDate()
        Dim rstTime1 As OleDbDataReader
        Dim rstTime3 As OleDbDataReader
        Dim rstTime11 As OleDbDataReader
        Dim iTotBillHrs As Double
        Dim sFirstDate, sLastDate As Object
        Dim empWhere, strSqlBill, strSqlBilled, strSqlNBill As String
        ' Only the date part of each picker is used. After MakeUSDATE, the dates are spliced into
        ' the SQL text, but only when the date filter is checked.
        sFirstDate = Trim(CStr(datefrom.Value.Date))
        sLastDate = Trim(CStr(dateto.Value.Date))
        ' The trimmed combo text is the value bound to EmployeeID in all three queries.
        empWhere = Trim(cmbEmp.Text)
        sFirstDate = MakeUSDATE(sFirstDate)
        sLastDate = MakeUSDATE(sLastDate)
        ' The comparison ignores case, so "sql" also selects the quoted-date form.
        If UCase(gs_DataProvider) = "SQL" Then
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSqlBill = "SELECT SUM(TEHours) AS UnBilledHours FROM TimeEntry WHERE EmployeeID= ? AND TEBIll = 0;"
                strSqlBilled = "SELECT SUM(TEHours) AS BillableHours FROM TimeEntry WHERE EmployeeID= ? AND TEBill = -1;"
                ' This counts billable rows with no status or status 'N', so it measures part of
                ' the billable total.
                strSqlNBill = "SELECT SUM(TEHours) AS UnBilledHrs FROM TimeEntry WHERE EmployeeID= ? AND TEBill = -1 AND (TEBillStatus IS NULL OR TEBillStatus='N');"
            Else
                ' Both date bounds are inclusive.
                strSqlBill = "SELECT SUM(TEHours) AS UnBilledHours FROM TimeEntry WHERE EmployeeID= ? AND  TEBill = 0 AND TEDate >= '" & sFirstDate & "' AND TEDate <='" & sLastDate & "';"
                strSqlBilled = "SELECT SUM(TEHours) AS BillableHours FROM TimeEntry WHERE EmployeeID= ? AND  TEBill = -1 AND TEDate >= '" & sFirstDate & "' AND TEDate <='" & sLastDate & "';"
                strSqlNBill = "SELECT SUM(TEHours) AS UnBilledHrs FROM TimeEntry WHERE EmployeeID= ? AND TEBill = -1 AND (TEBillStatus IS NULL OR TEBillStatus='N') AND TEDate >= '" & sFirstDate & "' AND TEDate <='" & sLastDate & "';"
            End If
        Else
            If chkDateFilter.CheckState = CheckState.Unchecked Then
                strSqlBill = "SELECT SUM(TEHours) AS UnBilledHours FROM TimeEntry WHERE EmployeeID= ? AND TEBIll = 0;"
                strSqlBilled = "SELECT SUM(TEHours) AS BillableHours FROM TimeEntry WHERE EmployeeID= ? AND TEBill = -1;"
                strSqlNBill = "SELECT SUM(TEHours) AS UnBilledHrs FROM TimeEntry WHERE EmployeeID= ? AND TEBill = -1 AND (TEBillStatus IS NULL OR TEBillStatus='N');"
            Else
                strSqlBill = "SELECT SUM(TEHours) AS UnBilledHours FROM TimeEntry WHERE EmployeeID= ? AND  TEBill = 0 AND TEDate >= #" & sFirstDate & "# AND tedate <=#" & sLastDate & "#;"
                strSqlBilled = "SELECT SUM(TEHours) AS BillableHours FROM TimeEntry WHERE EmployeeID= ? AND  TEBill = -1 AND TEDate >= #" & sFirstDate & "# AND tedate <=#" & sLastDate & "#;"
                strSqlNBill = "SELECT SUM(TEHours) AS UnBilledHrs FROM TimeEntry WHERE EmployeeID= ? AND TEBill = -1 AND (TEBillStatus IS NULL OR TEBillStatus='N') AND TEDate >= #" & sFirstDate & "# AND TEDate <=#" & sLastDate & "#;"
            End If
        End If

        ' The outputs are cleared first, so a failed query leaves blanks rather than stale
        ' figures.
        txtNBTime.Text = ""
        txtBillHrs.Text = ""
        lblUnBilledHrs.Text = ""
        txtpBillHrs.Text = ""
        txtpNBTime.Text = ""
        ' This is called so that cnGlobal is ready before the commands below use it.
        gp_cnGlobal(True, "")
        ' If this query fails, the error is shown and the totals stay blank. The
        ' later queries do not run.
        Try
            Dim getUnBilledHours1 As OleDbCommand = New OleDbCommand(strSqlBill, cnGlobal)
            getUnBilledHours1.Parameters.AddWithValue("@EmployeeID", empWhere)
            rstTime1 = getUnBilledHours1.ExecuteReader
            ' SUM returns one row. Its value is NULL when no rows match, and that is shown as "0".
            Do While rstTime1.Read
                If IsDBNull(rstTime1.Item("UnBilledHours")) Then
                    txtNBTime.Text = "0"
                Else
                    txtNBTime.Text = (rstTime1.Item("UnBilledHours")) & ""
                End If
            Loop
            getUnBilledHours1.Dispose()
            getUnBilledHours1 = Nothing
        Catch eW As Exception
            MsgBox(eW.Message)
            Exit Sub
        Finally
            If Not rstTime1 Is Nothing Then rstTime1.Close()
            rstTime1 = Nothing
        End Try
        ' The billable total follows the same pattern. If it fails, the method exits before the
        ' third query and the percentage step.
        Try
            Dim getUnBilledHours1 As OleDbCommand = New OleDbCommand(strSqlBilled, cnGlobal)
            getUnBilledHours1.Parameters.AddWithValue("@EmployeeID", empWhere)
            rstTime3 = getUnBilledHours1.ExecuteReader
            Do While rstTime3.Read
                If IsDBNull(rstTime3.Item("BillableHours")) Then
                    txtBillHrs.Text = "0"
                Else
                    txtBillHrs.Text = (rstTime3.Item("BillableHours")) & ""
                End If
            Loop
            getUnBilledHours1.Dispose()
            getUnBilledHours1 = Nothing
        Catch eW As Exception
            MsgBox(eW.Message)
            Exit Sub
        Finally
            If Not rstTime3 Is Nothing Then rstTime3.Close()
            rstTime3 = Nothing
        End Try
        Try
            Dim getUnBilledHours11 As OleDbCommand = New OleDbCommand(strSqlNBill, cnGlobal)
            getUnBilledHours11.Parameters.AddWithValue("@EmployeeID", empWhere)
            rstTime11 = getUnBilledHours11.ExecuteReader
            Do While rstTime11.Read
                If IsDBNull(rstTime11.Item("UnBilledHrs")) Then
                    lblUnBilledHrs.Text = "0"
                Else
                    lblUnBilledHrs.Text = (rstTime11.Item("UnBilledHrs")) & ""
                End If
            Loop
            getUnBilledHours11.Dispose()
            getUnBilledHours11 = Nothing
        Catch eW As Exception
            ' Unlike the two earlier blocks, a failure here does not exit, so the percentages are
            ' still computed.
            MsgBox(eW.Message)
        Finally
            If Not rstTime11 Is Nothing Then rstTime11.Close()
            rstTime11 = Nothing
        End Try
        ' When both totals are "0", both percentages are set to 0 instead of dividing by a zero
        ' total.
        If txtBillHrs.Text = "0" And txtNBTime.Text = "0" Then
            txtpBillHrs.Text = "0"
            txtpNBTime.Text = "0"
            Exit Sub
        Else
            iTotBillHrs = CDbl(txtBillHrs.Text) + CDbl(txtNBTime.Text)
            Dim iCalc As Short
            ' iCalc is a Short, so the implicit conversion (allowed by Option Strict Off) rounds.
            ' Example: 1 billable and 2 non-billable hours give 100*1/3 = 33.33, stored as 33.
            iCalc = 100 * CDbl(txtBillHrs.Text) / iTotBillHrs
            txtpBillHrs.Text = CStr(iCalc)
            ' The non-billable share is the remainder, so the two shares always add to 100. In the
            ' example above that is 100 - 33 = 67.
            txtpNBTime.Text = 100 - (iCalc)
        End If
    End Sub

End Class
