Option Strict Off
Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' Loads each entity's display labels into three-slot arrays: singular, plural and singular in
''' lower case. For the REPORTS context read from a database, it also tries to open the report
''' connection string and records a failure in lb_RptErr.
''' </summary>
Module mdlGCustomLabels
    'each array: (0) singular label, (1) plural label, (2) singular in lower case
    Public gs_TimeEntry_CusLabels() As String
    Public gs_Project_CusLabels() As String
    Public gs_ExpenseLog_CusLabels() As String
    Public gs_Employee_CusLabels() As String
    Public gs_Client_CusLabels() As String
    Public gs_ActivityCode_CusLabels() As String
    Public gs_ExpenseCode_CusLabels() As String
    Public gs_Budget_Cuslabels() As String
    Public gs_Company_CusLabels() As String

    ''' <summary>
    ''' The label arrays are always filled from the fixed names below; the database step does not
    ''' change them.
    ''' </summary>
    Public Sub gp_FillCustomLabelsArrays(ByVal pEntity As String, ByVal pContext As String, ByVal pFromDB As Boolean)
        gs_TimeEntry_CusLabels = fa_Labels("Time Entry", "Time Entries")
        gs_Project_CusLabels = fa_Labels("Project", "Projects")
        gs_ExpenseLog_CusLabels = fa_Labels("Expense Log", "Expense Logs")
        gs_Employee_CusLabels = fa_Labels("Employee", "Employees")
        gs_Client_CusLabels = fa_Labels("Client", "Clients")
        gs_ActivityCode_CusLabels = fa_Labels("Activity Code", "Activity Codes")
        gs_ExpenseCode_CusLabels = fa_Labels("Expense Code", "Expense Codes")
        gs_Budget_Cuslabels = fa_Labels("Budget", "Budgets")
        gs_Company_CusLabels = fa_Labels("Company", "Companies")

        'the report's own database must open before its labels and company data are used
        If pFromDB And UCase(pContext) = "REPORTS" Then
            Dim lo_Conn As New OleDbConnection
            Try
                ' NUL characters are stripped from the connection string before it is used.
                lo_Conn.ConnectionString = Replace(ls_ConnectStringForReports & "", Chr(0), "")
                lo_Conn.Open()
            Catch ex As Exception
                ' A failure is only flagged in lb_RptErr; no message is shown.
                lb_RptErr = True
            Finally
                ' Runs whether or not Open succeeded.
                lo_Conn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Example: ("Time Entry", "Time Entries") gives {"Time Entry", "Time Entries", "time entry"}.
    ''' </summary>
    Private Function fa_Labels(ByVal pSingular As String, ByVal pPlural As String) As String()
        Return New String() {pSingular, pPlural, LCase(pSingular)}
    End Function
End Module
