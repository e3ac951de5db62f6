' Turns one numbered filter slot of a report-definition row into a Crystal Reports
' record-selection clause. The clause is returned as a string. The method walks the rows of the
' Tab_Report table and reads the filter slot chosen by FilterNum. It jumps to one of two builder
' sections: slots 1 and 2 build date ranges, and slots 3 to 6 build value ranges.
' ff_CheckFilterCrystal then checks the clause against the print job. Only a clause that passes
' that check is kept, and it may be given a leading AND/OR connector.
#Region "Imports"
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports AgentAlertDll2008.modUtilities
Imports System.Data.SqlClient
Imports BQTimeLock90Net
Imports Agent2008.modGeneral
#End Region

Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FirstFilled = -1 asks for a leading " AND " or " OR " so the clause can follow an earlier
    ''' one. Any other value returns the bare clause. The result is "" when no row has a complete
    ''' filter in the slot or the check rejects the clause. When the table has no rows, the return
    ''' value is never assigned and stays Nothing.
    ''' </summary>
    Public Function gf_CheckFilterStringTimer(ByVal l_dtSet_Report As DataSet, ByVal printJob As Short, ByVal FilterNum As Short, ByVal FirstFilled As Short) As String
        Dim l_strCrystalStr As String
        Dim l_strSQLStr As String
        Dim l_strSQL As String
        Dim l_strField As String
        Dim l_strFrom As String
        Dim l_strTo As String
        Dim l_bIsBoolean As Boolean
        Dim l_strRangeType As String
        Dim l_nIsBoolean As Short
        Dim l_bRangeon As Boolean
        Dim FinYear As String
        Dim FinMonth As String
        Dim FinDay As String

        Dim FromYear As String
        Dim FromMonth As String
        Dim FromDay As String

        Dim l_nDataTypeVal As Short
        Dim l_nCheckResult As Short
        Dim l_RowCount As Integer

        Try
            Dim bAddAND As Boolean = True

            ' These flags are set only in the value-range section, so they start at 0 to mean a
            ' plain quoted text comparison.
            l_nIsBoolean = 0
            l_nDataTypeVal = 0

            With l_dtSet_Report.Tables("Tab_Report")
                ' The first row whose slot has a field, a From and a To jumps out of this loop to
                ' a builder section. Later rows are never read, so each call yields the clause for
                ' at most one row.
                For l_RowCount = 0 To .Rows.Count - 1
                    l_strCrystalStr = .Rows(l_RowCount)("QueryReportpath") & .Rows(l_RowCount)("QueryReportName")
                    ' Cleared on every pass, so rows that have no complete filter leave "" as the
                    ' result.
                    gf_CheckFilterStringTimer = ""
                    'Reset l_strSQLStr in case there is many print jobs
                    l_strSQLStr = ""

                    ' Each slot lives in its own set of columns named Q<n>RangeType, Q<n>Field,
                    ' Q<n>From, Q<n>To and Q<n>And. Only slots 1 and 2 also read a range type and
                    ' the range-on flag.
                    Select Case FilterNum
                        Case 1
                            l_strRangeType = Trim(.Rows(l_RowCount)("Q1RangeType")) & ""
                            l_strField = Trim(.Rows(l_RowCount)("Q1Field")) & ""
                            l_strFrom = .Rows(l_RowCount)("Q1From")
                            l_strTo = Trim(.Rows(l_RowCount)("Q1To")) & ""
                            ' The Q1And value (Q<n>And in the other slots) decides the connector
                            ' later. In the date section a False value also replaces the range
                            ' with a fixed wide span.
                            l_bIsBoolean = .Rows(l_RowCount)("Q1And")
                            l_bRangeon = .Rows(l_RowCount)("Q1RAngeOn")

                            ' A range type other than the "Select..." placeholder goes to
                            ' gp_selStaticDate with the From and To strings. That call comes
                            ' before the emptiness test below, so the test sees whatever From and
                            ' To hold after it.
                            If l_strRangeType <> "Select..." Then
                                Call gp_selStaticDate(l_strRangeType, l_strFrom, l_strTo)
                            End If

                            ' All three values must be non-empty. Otherwise the slot is skipped
                            ' for this row and the loop moves on.
                            If l_strField <> "" And l_strFrom <> "" And l_strTo <> "" Then
                                GoTo CheckSinglePageFilter1
                            Else
                                Exit Select
                            End If
                        Case 2
                            l_strRangeType = Trim(.Rows(l_RowCount)("Q2RangeType")) & ""
                            l_strField = Trim(.Rows(l_RowCount)("Q2Field")) & ""
                            l_strFrom = Trim(.Rows(l_RowCount)("Q2From"))
                            l_strTo = Trim(.Rows(l_RowCount)("Q2To"))
                            l_bIsBoolean = .Rows(l_RowCount)("Q2And")
                            l_bRangeon = .Rows(l_RowCount)("Q1RAngeOn")

                            If l_strRangeType <> "Select..." Then
                                Call gp_selStaticDate(l_strRangeType, l_strFrom, l_strTo)
                            End If

                            If l_strField <> "" And l_strFrom <> "" And l_strTo <> "" Then
                                GoTo CheckSinglePageFilter1
                            Else
                                Exit Select
                            End If
                        Case 3
                            l_strField = Trim(.Rows(l_RowCount)("Q3Field")) & ""
                            l_strFrom = Trim(.Rows(l_RowCount)("Q3From"))
                            l_strTo = Trim(.Rows(l_RowCount)("Q3To"))
                            ' Trim returns a string here, so the assignment converts text such as
                            ' "True" or "False" to a Boolean.
                            l_bIsBoolean = Trim(.Rows(l_RowCount)("Q3And"))
                            If l_strField <> "" And l_strFrom <> "" And l_strTo <> "" Then
                                GoTo CheckSinglePageFilter2
                            Else
                                Exit Select
                            End If
                        Case 4
                            l_strField = Trim(.Rows(l_RowCount)("Q4Field")) & ""
                            l_strFrom = Trim(.Rows(l_RowCount)("Q4From"))
                            l_strTo = Trim(.Rows(l_RowCount)("Q4To"))
                            l_bIsBoolean = Trim(.Rows(l_RowCount)("Q4And"))
                            If l_strField <> "" And l_strFrom <> "" And l_strTo <> "" Then
                                GoTo CheckSinglePageFilter2
                            Else
                                Exit Select
                            End If
                        Case 5
                            l_strField = Trim(.Rows(l_RowCount)("Q5Field")) & ""
                            l_strFrom = Trim(.Rows(l_RowCount)("Q5From"))
                            l_strTo = Trim(.Rows(l_RowCount)("Q5To"))
                            l_bIsBoolean = Trim(.Rows(l_RowCount)("Q5And"))
                            If l_strField <> "" And l_strFrom <> "" And l_strTo <> "" Then
                                GoTo CheckSinglePageFilter2
                            Else
                                Exit Select
                            End If
                        Case 6
                            l_strField = Trim(.Rows(l_RowCount)("Q6Field")) & ""
                            l_strFrom = Trim(.Rows(l_RowCount)("Q6From"))
                            l_strTo = Trim(.Rows(l_RowCount)("Q6To"))
                            l_bIsBoolean = Trim(.Rows(l_RowCount)("Q6And"))
                            If l_strField <> "" And l_strFrom <> "" And l_strTo <> "" Then
                                GoTo CheckSinglePageFilter2
                            Else
                                Exit Select
                            End If
                    End Select
                Next
            End With

            ' Reached only when no row had a complete filter in the slot, so the result is "" from
            ' the last pass.
            Exit Function

' Date-range builder for slots 1 and 2. The caption is matched against labels built from the
' custom-label arrays plus a fixed suffix. The match is mapped to a Crystal field reference in
' {Table.Field} form.
CheckSinglePageFilter1:
            Select Case l_strField
                Case gs_Employee_CusLabels(0) & " Date Hired"
                    l_strSQL = "{Employee.EmpDateHired}"
                Case gs_ExpenseLog_CusLabels(0) & " Date"
                    l_strSQL = "{ExpenseLog.ELDate}"
                Case "Payment Date"
                    l_strSQL = "{Payment.PayDate}"
                Case gs_Project_CusLabels(0) & " Start Date"
                    l_strSQL = "{Project.ProjectStartDate}"
                Case gs_TimeEntry_CusLabels(0) & " Date"
                    l_strSQL = "{TimeEntry.TEDate}"
                Case "Transaction Date"
                    l_strSQL = "{TransactionTable.TransactionDate}"
                Case "Invoice Date"
                    l_strSQL = "{TransactionTable.InvoiceDate}"
                Case "Time Expense Date"
                    l_strSQL = "{TimeExpense.TEDate}"
            End Select

            ' When the slot's And flag is False, the stored From/To are ignored and the fixed wide
            ' span below is used instead, so the clause matches nearly any date.
            If l_bIsBoolean = True Then
            Else
                l_strFrom = "01/01/1900"
                l_strTo = "01/01/2099"
            End If

            ' CDate parses the text using the current culture's date format. Year, month and day
            ' are then inserted unpadded into Crystal's Date(y, m, d) function, giving a clause
            ' like ({TimeEntry.TEDate} >= Date(Y, M, D) AND {TimeEntry.TEDate} <= Date(Y, M, D)).
            FromYear = CDate(l_strFrom).Year
            FromMonth = CDate(l_strFrom).Month
            FromDay = CDate(l_strFrom).Day

            FinYear = CDate(l_strTo).Year
            FinMonth = CDate(l_strTo).Month
            FinDay = CDate(l_strTo).Day

            l_strSQLStr = "("

            l_strSQLStr = l_strSQLStr & l_strSQL & " >= Date(" & FromYear & ", " & FromMonth & ", " & FromDay & ") "
            l_strSQLStr = l_strSQLStr & "AND " & l_strSQL & " <= Date(" & FinYear & ", " & FinMonth & ", " & FinDay & ")"

            l_strSQLStr = l_strSQLStr & ")"

            ' The print job, the clause and the caption go to ff_CheckFilterCrystal. Only a return
            ' of -1 keeps the clause.
            l_nCheckResult = ff_CheckFilterCrystal(printJob, l_strSQLStr, l_strField)

            If l_nCheckResult = -1 Then
                ' The connector is added only when the caller asked for one and there is a clause
                ' to join.
                If FirstFilled = -1 And l_strSQLStr <> "" Then
                    ' If the And flag is True, this branch always yields " AND ". If it is False,
                    ' the range-on flag read for the slot chooses: False gives " OR " and True
                    ' gives " AND ".
                    If l_bIsBoolean = True Then
                        If l_bIsBoolean = False Then
                            l_strSQLStr = " OR " & l_strSQLStr
                        ElseIf l_bIsBoolean = True Then
                            l_strSQLStr = " AND " & l_strSQLStr
                        End If
                    Else
                        If l_bRangeon = False Then
                            l_strSQLStr = " OR " & l_strSQLStr
                        ElseIf l_bRangeon = True Then
                            l_strSQLStr = " AND " & l_strSQLStr
                        End If
                    End If
                End If
            Else
                ' A rejected clause gives "", so the caller receives nothing to append for this
                ' filter.
                l_strSQLStr = ""
            End If
            ' The function returns here. The value-range section below runs only when reached by
            ' its own jump.
            gf_CheckFilterStringTimer = l_strSQLStr

            Exit Function

' Value-range builder for slots 3 to 6. Each caption maps to a Crystal field reference, and some
' captions also set the flags that choose the comparison style.
CheckSinglePageFilter2:

            ' Captions are compared in order, and the first matching Case wins. Several captions
            ' join two custom labels, such as the expense-log label followed by the employee label
            ' and " ID".
            Select Case l_strField
                Case gs_ActivityCode_CusLabels(0) & " ID"
                    l_strSQL = "{Activity.ActivityID}"
                Case gs_ActivityCode_CusLabels(0) & " Billable"
                    ' Assigning True to a Short stores -1. Any non-zero value sends the build to
                    ' the Boolean comparison below.
                    l_nIsBoolean = True
                    l_strSQL = "{Activity.ActivityBillable}"
                Case gs_ActivityCode_CusLabels(0) & " Group"
                    l_strSQL = "{ActivityGroup.AGID}"
                Case gs_Budget_Cuslabels(0) & " ID"
                    l_strSQL = "{Budget.BudgetID}"
                Case gs_Client_CusLabels(0) & " ID"
                    l_strSQL = "{Client.ClientID}"
                Case gs_Client_CusLabels(0) & " Zip Code"
                    l_strSQL = "{Client.ClientZip}"
                Case gs_Client_CusLabels(0) & " Group"
                    l_strSQL = "{ClientGroup.CGID}"
                Case gs_Employee_CusLabels(0) & " ID"
                    l_strSQL = "{Employee.EmployeeID}"
                Case gs_Employee_CusLabels(0) & " Department"
                    l_strSQL = "{Employee.EmpDepartment}"
                Case gs_Employee_CusLabels(0) & " Title"
                    l_strSQL = "{Employee.EmpTitle}"
                Case gs_Employee_CusLabels(0) & " Group"
                    l_strSQL = "{EmployeeGroup.EGID}"
                Case gs_ExpenseCode_CusLabels(0) & " ID"
                    l_strSQL = "{Expense.ExpID}"
                Case gs_ExpenseCode_CusLabels(0) & " Group"
                    l_strSQL = "{ExpenseGroup.XGID}"
                Case gs_ExpenseLog_CusLabels(0) & " Billable"
                    l_nIsBoolean = True
                    l_strSQL = "{ExpenseLog.ELBillable}"
                Case gs_ExpenseLog_CusLabels(0) & " Billed"
                    l_strSQL = "{ExpenseLog.ELBill}"
                Case gs_ExpenseLog_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID"

                    l_strSQL = "{ExpenseLog.EmployeeID}"
                Case gs_ExpenseLog_CusLabels(0) & " " & gs_ExpenseCode_CusLabels(0) & " ID"
                    l_strSQL = "{ExpenseLog.ExpID}"
                Case gs_ExpenseLog_CusLabels(0) & " Flag 1"
                    l_nIsBoolean = True
                    l_strSQL = "{ExpenseLog.ELFlag1}"
                Case gs_ExpenseLog_CusLabels(0) & " Flag 2"
                    l_nIsBoolean = True
                    l_strSQL = "{ExpenseLog.ELFlag2}"
                Case gs_ExpenseLog_CusLabels(0) & " Flag 3"
                    l_nIsBoolean = True
                    l_strSQL = "{ExpenseLog.ELFlag3}"
                Case gs_ExpenseLog_CusLabels(0) & " Posted"
                    l_nIsBoolean = True
                    l_strSQL = "{ExpenseLog.ELPosted}"
                Case gs_ExpenseLog_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID"
                    l_strSQL = "{ExpenseLog.ProjectID}"
                Case "Fee Schedule ID"
                    l_strSQL = "{FeeSchedule.FSID}"
                Case "Payment ID"
                    ' The payment ID fields set this flag so their bounds are written without
                    ' quotes, as numbers.
                    l_nDataTypeVal = -1
                    l_strSQL = "{Payment.PayID}"
                Case "Payment " & gs_Client_CusLabels(0) & " ID"
                    l_strSQL = "{Payment.ClientID}"
                Case "Payment Retainer"
                    l_nIsBoolean = True
                    l_strSQL = "{Payment.PayRetainer}"
                Case gs_Project_CusLabels(0) & " ID"
                    l_strSQL = "{Project.ProjectID}"
                Case gs_Project_CusLabels(0) & " " & gs_Budget_Cuslabels(0) & " ID"
                    l_strSQL = "{Project.BudgetID}"
                Case gs_Project_CusLabels(0) & " " & gs_Client_CusLabels(0) & " ID"
                    l_strSQL = "{Project.ClientID}"
                Case gs_Project_CusLabels(0) & " Contract Type"
                    l_strSQL = "{Project.ProjectConType}"
                Case gs_Project_CusLabels(0) & " Fee Schedule"
                    l_strSQL = "{Project.FSID}"
                Case gs_Project_CusLabels(0) & " Manager"
                    l_strSQL = "{Project.EmployeeID}"
                Case gs_Project_CusLabels(0) & " Status"
                    l_strSQL = "{Project.ProjectStatus}"
                Case gs_Project_CusLabels(0) & " Group"
                    l_strSQL = "{ProjectGroup.PGID}"
                Case gs_TimeEntry_CusLabels(0) & " " & gs_ActivityCode_CusLabels(0) & " ID"
                    l_strSQL = "{TimeEntry.ActivityID}"
                Case gs_TimeEntry_CusLabels(0) & " Bill"
                    l_nIsBoolean = True
                    l_strSQL = "{TimeEntry.TEBill}"
                Case gs_TimeEntry_CusLabels(0) & " Bill Status"
                    l_strSQL = "{TimeEntry.TEBillStatus}"
                Case gs_TimeEntry_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID"
                    l_strSQL = "{TimeEntry.EmployeeID}"
                Case gs_TimeEntry_CusLabels(0) & " Extra Work"
                    l_nIsBoolean = True
                    l_strSQL = "{TimeEntry.TEXtraWork}"
                Case gs_TimeEntry_CusLabels(0) & " Posted"
                    l_nIsBoolean = True
                    l_strSQL = "{TimeEntry.TEPosted}"
                Case gs_TimeEntry_CusLabels(0) & " Flag 1"
                    l_nIsBoolean = True
                    l_strSQL = "{TimeEntry.TEFlag1}"
                Case gs_TimeEntry_CusLabels(0) & " Flag 2"
                    l_nIsBoolean = True
                    l_strSQL = "{TimeEntry.TEFlag2}"
                Case gs_TimeEntry_CusLabels(0) & " Flag 3"
                    l_nIsBoolean = True
                    l_strSQL = "{TimeEntry.TEFlag3}"
                Case gs_TimeEntry_CusLabels(0) & " OT"
                    l_nIsBoolean = True
                    l_strSQL = "{TimeEntry.TEOT}"
                Case gs_TimeEntry_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID"
                    l_strSQL = "{TimeEntry.ProjectID}"
                Case gs_TimeEntry_CusLabels(0) & " Posted"
                    l_strSQL = "{TimeEntry.TEPosted}"
                Case "Transaction Inv Num"
                    l_strSQL = "{TransactionTable.TransactionInvNum}"
                Case "Transaction Pay ID"
                    l_nDataTypeVal = -1
                    l_strSQL = "{TransactionTable.PayID}"
                Case "Transaction " & gs_Project_CusLabels(0) & " ID"
                    l_strSQL = "{TransactionTable.ProjectID}"
                Case "Parent " & gs_Project_CusLabels(0) & " ID"
                    l_strSQL = "{Project.ParentProjectID}"


            End Select


            ' A caption that set neither flag gets a quoted range. For a client ID slot with From
            ' "A" and To "M" the clause is ({Client.ClientID} >= 'A' AND {Client.ClientID} <=
            ' 'M').
            If l_nIsBoolean = 0 Then

                If l_nDataTypeVal = 0 Then

                    l_strSQLStr = "("
                    l_strSQLStr = l_strSQLStr & l_strSQL & " >= '" & l_strFrom & "' "
                    l_strSQLStr = l_strSQLStr & "AND " & l_strSQL & " <= '" & l_strTo & "'"
                    l_strSQLStr = l_strSQLStr & ")"
                Else
                    l_strSQLStr = "("
                    ' Same range without quotes. For Payment ID with From 10 and To 50 the clause
                    ' is ({Payment.PayID} >= 10 AND {Payment.PayID} <= 50).
                    l_strSQLStr = l_strSQLStr & l_strSQL & " >= " & l_strFrom & " "
                    l_strSQLStr = l_strSQLStr & "AND " & l_strSQL & " <= " & l_strTo & ""
                    l_strSQLStr = l_strSQLStr & ")"

                End If
            Else
                ' Boolean fields are tested for equality with either bound joined by OR, not for a
                ' range. CBool turns the stored text into a Boolean, and concatenation writes it
                ' as True or False. With From "True" and To "False" the clause is
                ' ({TimeEntry.TEBill} = True OR {TimeEntry.TEBill} = False).
                l_strSQLStr = "("
                l_strSQLStr = l_strSQLStr & l_strSQL & " = " & CBool(l_strFrom) & " "
                l_strSQLStr = l_strSQLStr & "OR " & l_strSQL & " = " & CBool(l_strTo) & ""
                l_strSQLStr = l_strSQLStr & ")"
            End If

            ' The same acceptance rule as the date section applies: a result other than -1
            ' discards the clause.
            l_nCheckResult = ff_CheckFilterCrystal(printJob, l_strSQLStr, l_strField)

            If l_nCheckResult = -1 Then
                If FirstFilled = -1 And l_strSQLStr <> "" Then
                    ' Here the slot's And flag alone picks the connector: False prefixes " OR "
                    ' and True prefixes " AND ".
                    If l_bIsBoolean = False Then
                        l_strSQLStr = " OR " & l_strSQLStr
                    ElseIf l_bIsBoolean = True Then
                        l_strSQLStr = " AND " & l_strSQLStr
                    End If
                End If
            Else
                l_strSQLStr = ""
            End If

            gf_CheckFilterStringTimer = l_strSQLStr

        Catch ex As Exception
            ' After an exception the error is passed to the shared handler. The function then
            ' returns whatever had been assigned to it before the failure, which is "" if the row
            ' loop had already started.
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Function
End Class
