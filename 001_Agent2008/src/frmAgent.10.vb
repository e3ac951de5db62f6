' Runs the scheduled report job for one query. It reads that query's Report rows and, for each
' row, decrypts the database password, builds ls_ConnectStringForReports for a Jet file or a SQL
' Server database, and fills the custom labels. It then opens a Crystal print job so the six
' optional filters can be read through gf_CheckFilterStringTimer, and closes the job after polling
' its status. After the loop, the report file and filter left by the last row processed are sent
' to gp_PrintReportBQ40. A missing database file or a set lb_RptErr ends the run with a message,
' and nothing is printed.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.IO
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class frmAgent
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ls_PRorPV chooses the modes passed to gp_PrintReportBQ40: "PR", "PV", or "PRPV" for both in
    ''' that order. Any other value reaches the end without printing anything.
    ''' </summary>
    Public Sub gp_PrintFromTimer(ByVal li_QueryID As Integer, ByVal ls_PRorPV As String)
        Dim i As Integer
        Dim lb_IsBQDB As Boolean
        Dim ls_Sql As String
        Dim ls_UDDB As String
        Dim ls_AliasPath As String
        Dim ls_Pwd As String

        Dim lb_CompOK As Boolean

        Dim lb_Filter As Boolean
        Dim ls_Filter As String
        Dim ls_EachFilter As String
        Dim ls_PwdNew As String
        Dim ls_WhereClause As String
        Dim li_PrintJob As Short
        Dim ls_RptFileName As String
        Dim ls_ReportName As String
        Dim li_FilterEach As Short
        ' Print engine status structure. It is reused for every row and only gets its size field
        ' set before polling.
        Dim l_JobInfo As crwrap.PEJobInfo
        Try
            lb_IsBQDB = False
            ls_PwdNew = ""
            ls_Filter = ""
            lb_CompOK = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ls_Sql = "SELECT * FROM Report" &
                " WHERE QueryID=" & CStr(li_QueryID)

            ' QueryID is an Integer turned into text, so the WHERE clause only ever holds a
            ' number.
            dAdapter_Report = New OleDbDataAdapter(ls_Sql, ConAG)
            ' Fill appends to an existing table, so rows left from an earlier call are cleared
            ' first.
            If Not l_dtSet_Report Is Nothing Then l_dtSet_Report.Clear()
            dAdapter_Report.Fill(l_dtSet_Report, "Tab_Report")
            Dim l_dtRow As DataTable
            l_dtRow = l_dtSet_Report.Tables("Tab_Report")

            ' Each row is processed in full, but ls_RptFileName and ls_Filter are overwritten per
            ' row, so only the last row's values are printed after the loop.
            For i = 0 To l_dtRow.Rows.Count - 1

                ' A blank report name jumps straight to LeaveMe. Rows after it are skipped, and
                ' whatever an earlier row left in the variables is printed.
                ls_ReportName = Trim(l_dtRow.Rows(i).Item("QueryReportName")) & ""
                If ls_ReportName = "" Then
                    'no report in that row so leave the loop
                    GoTo LeaveMe
                End If

                ' No separator is inserted, so QueryReportpath must already end with one for the
                ' combined file path to be valid.
                ls_RptFileName = l_dtRow.Rows(i).Item("QueryReportpath") & ls_ReportName

                'Check if the database was converted

                Select Case l_dtRow.Rows(i).Item("IsBQDB")
                    ' Values 0 and 3 clear lb_IsBQDB and values 1 and 2 set it. Any other value
                    ' keeps the flag from the previous row, which starts as False.
                    Case 0
                        ls_Pwd = l_dtRow.Rows(i).Item("DBPwd") & ""

                        If ls_Pwd <> "" Then
                            ls_PwdNew = DoDecrypt(ls_Pwd) : System.Windows.Forms.Application.DoEvents()
                        Else
                            ls_PwdNew = "" : System.Windows.Forms.Application.DoEvents()
                        End If

                        lb_IsBQDB = False

                    Case 1
                        ls_Pwd = l_dtRow.Rows(i).Item("DBPwd") & ""

                        If ls_Pwd <> "" Then
                            ls_PwdNew = DoDecrypt(ls_Pwd) : System.Windows.Forms.Application.DoEvents()
                        Else
                            ls_PwdNew = "" : System.Windows.Forms.Application.DoEvents()
                        End If

                        lb_IsBQDB = True
                    ' This case leaves the password untouched. The step after the Select decrypts
                    ' DBPwd anyway.
                    Case 2
                        lb_IsBQDB = True
                    Case 3
                        ls_Pwd = l_dtRow.Rows(i).Item("DBPwd") & ""

                        If ls_Pwd <> "" Then
                            ls_PwdNew = DoDecrypt(ls_Pwd) : System.Windows.Forms.Application.DoEvents()
                        Else
                            ls_PwdNew = "" : System.Windows.Forms.Application.DoEvents()
                        End If

                        lb_IsBQDB = False
                End Select

                ' The password is decrypted again here for every row, so the connection strings
                ' below always use this value, whatever IsBQDB held.
                ls_Pwd = l_dtRow.Rows(i).Item("DBPwd") & ""
                If ls_Pwd <> "" Then
                    ls_PwdNew = DoDecrypt(ls_Pwd)
                Else
                    ls_PwdNew = ""
                End If

                ls_UDDB = l_dtRow.Rows(i).Item("DBName") & ""
                ' With no DBName, the agent-wide gs_ConnectString is used and IsBQDB plays no part
                ' in the connection.
                If ls_UDDB = "" Then
                    'userdefinedDB hasn't been mapped so use DBDir key in the agent.ini file
                    ls_AliasPath = gs_DBDir
                    ls_ConnectStringForReports = gs_ConnectString

                Else
                    Select Case l_dtRow.Rows(i).Item("IsBQDB")

                        ' Values 0 and 1 mean DBName is a Jet database file path, opened with the
                        ' decrypted database password.
                        Case 0, 1
                            ls_ConnectStringForReports = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                        "Data Source=" & l_dtRow.Rows(i).Item("DBName") & "" & ";" &
                        "Jet OLEDB:Database Password=" & ls_PwdNew

                        Case 2, 3

                            Dim ls_KeySQL As String = "Software\BRINOMEX\AG90"
                            Dim ls_KeyStringSQL As String = "UseWinAuth"
                            ' Any registry result other than "0" selects Windows integrated
                            ' security. Only a "0" builds a login from DBSQLUserID and the
                            ' decrypted password.
                            If gf_GetfromReg(ls_KeySQL, ls_KeyStringSQL) <> "0" Then
                                ls_ConnectStringForReports = "Provider=SQLOLEDB;" & "Data Source=" & l_dtRow.Rows(i).Item("DBSQLServerName") & ";" &
                                 "Initial Catalog=" & l_dtRow.Rows(i).Item("DBName") & ";" & "Integrated Security = SSPI;"
                            Else
                                ls_ConnectStringForReports = "Provider=SQLOLEDB;" & "Data Source=" & l_dtRow.Rows(i).Item("DBSQLServerName") & "" & ";" &
                                "Initial Catalog=" & l_dtRow.Rows(i).Item("DBName") & "" & ";" & "User ID=" & l_dtRow.Rows(i).Item("DBSQLUserID") & "" & ";" &
                                "Password=" & ls_PwdNew
                            End If

                    End Select

                End If

                ' The file check only applies to Jet databases (IsBQDB 0 or 1). Exit Sub here
                ' abandons every remaining row and the print step, while Finally still restores
                ' the cursor.
                If ls_UDDB <> "" AndAlso (Not (System.IO.File.Exists(l_dtRow.Rows(i).Item("DBName"))) And (l_dtRow.Rows(i).Item("IsBQDB") = 0 Or l_dtRow.Rows(i).Item("IsBQDB") = 1)) Then
                    MessageBox.Show("Agent could not found the database: (" & l_dtRow.Rows(i).Item("DBName") & ")" & vbNewLine & "selected for the report: (" & ls_ReportName & ")" & vbNewLine & "Please make sure database selected in Reports Scheduler database options section for this report is not relocated or deleted", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Rows flagged by lb_IsBQDB get labels filled with True plus company and activity
                ' defaults. Other rows only get the labels filled with False.
                If lb_IsBQDB Then
                    'fill company data
                    'fill Company All fields values use them when we want 
                    'fill crystal variables
                    gp_FillCustomLabelsArrays("ALL", "REPORTS", True)

                    ' lb_RptErr is checked right after the label fill. If it is set, the whole run
                    ' stops with a message and no report is printed.
                    If lb_RptErr Then
                        MessageBox.Show("Agent was unable to connect to the database selected for the Report: (" & ls_ReportName & ")" & vbNewLine & _
                                        "Please make sure all database credentials are correct in Reports Scheduler database options section for this report", _
                                        "BillQuick Agent 2008", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    gp_GetCompanyInfo()
                    gp_GetActivityDefaults()

                Else
                    gp_FillCustomLabelsArrays("ALL", "REPORTS", False)  'fill array with labels information and other information 

                End If

                ' Len of the structure gives its byte size, which the print engine reads from
                ' StructSize before PEGetJobStatus fills it.
                l_JobInfo.StructSize = Len(l_JobInfo)

                ' The job handle is passed to each filter call below and is closed once the status
                ' loop ends.
                li_PrintJob = crwrap.PEOpenPrintJob(ls_RptFileName)

                'Filters-----------------
                ls_Filter = ""
                ' The filter restarts empty for each row, so filters from earlier rows never carry
                ' over.
                lb_Filter = False
                ' Q1On is compared with True while Q2On to Q6On are compared with -1, the numeric
                ' value of True in VB.
                If l_dtRow.Rows(i).Item("Q1On") = True Then  'Filter is on
                    ls_EachFilter = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 1, li_FilterEach)
                    If ls_EachFilter <> "" Then
                        If ls_Filter <> "" Then
                            ls_Filter = ls_Filter & " " & ls_EachFilter
                        Else
                            ls_Filter = ls_EachFilter
                        End If
                        ' li_FilterEach starts at 0 and is never reset between rows. Once any
                        ' filter returns text, later calls receive -1 instead of 0.
                        li_FilterEach = -1
                    End If
                End If

                ' Non-empty pieces are joined with a single space and no AND or OR is added here.
                ' For example, pieces A and B become "A B".
                If l_dtRow.Rows(i).Item("Q2On") = -1 Then   'Filter is on
                    ls_EachFilter = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 2, li_FilterEach)
                    If ls_EachFilter <> "" Then
                        If ls_Filter <> "" Then
                            ls_Filter = ls_Filter & " " & ls_EachFilter
                        Else
                            ls_Filter = ls_EachFilter
                        End If
                        li_FilterEach = -1
                    End If
                End If

                If l_dtRow.Rows(i).Item("Q3On") = -1 Then   'Filter is on
                    ls_EachFilter = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 3, li_FilterEach)
                    If ls_EachFilter <> "" Then
                        If ls_Filter <> "" Then
                            ls_Filter = ls_Filter & " " & ls_EachFilter
                        Else
                            ls_Filter = ls_EachFilter
                        End If
                        li_FilterEach = -1
                    End If
                End If

                If l_dtRow.Rows(i).Item("Q4On") = -1 Then   'Filter is on
                    ls_EachFilter = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 4, li_FilterEach)
                    If ls_EachFilter <> "" Then
                        If ls_Filter <> "" Then
                            ls_Filter = ls_Filter & " " & ls_EachFilter
                        Else
                            ls_Filter = ls_EachFilter
                        End If
                        li_FilterEach = -1
                    End If
                End If

                If l_dtRow.Rows(i).Item("Q5On") = -1 Then   'Filter is on
                    ls_EachFilter = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 5, li_FilterEach)
                    If ls_EachFilter <> "" Then
                        If ls_Filter <> "" Then
                            ls_Filter = ls_Filter & " " & ls_EachFilter
                        Else
                            ls_Filter = ls_EachFilter
                        End If
                        li_FilterEach = -1
                    End If
                End If

                If l_dtRow.Rows(i).Item("Q6On") = -1 Then   'Filter is on
                    ls_EachFilter = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 6, li_FilterEach)
                    If ls_EachFilter <> "" Then
                        If ls_Filter <> "" Then
                            ls_Filter = ls_Filter & " " & ls_EachFilter
                        Else
                            ls_Filter = ls_EachFilter
                        End If
                        li_FilterEach = -1
                    End If
                End If

                ' The stored QueryString is only used when QueryAppend is TriState.True. A null
                ' QueryString counts as empty.
                If l_dtRow.Rows(i).Item("QueryAppend") = TriState.True Then
                    If Not IsDBNull(l_dtRow.Rows(i).Item("QueryString")) Then
                        ls_WhereClause = Trim(l_dtRow.Rows(i).Item("QueryString")) & ""
                    Else
                        ls_WhereClause = ""
                    End If
                Else
                    ls_WhereClause = ""
                End If

                ' Example: filter "A B" and clause W give "A B AND (W)" when QSAnd is True and "A
                ' B OR (W)" when it is False. With no filter the result is just "(W)".
                If ls_WhereClause <> "" Then
                    If Len(Trim(ls_Filter)) > 0 Then

                        ' If QSAnd matches neither True nor False, the filter is left without the
                        ' clause.
                        Select Case l_dtRow.Rows(i).Item("QSAnd")
                            Case True
                                ls_Filter = ls_Filter & " AND (" & ls_WhereClause & ")"
                            Case False
                                ls_Filter = ls_Filter & " OR (" & ls_WhereClause & ")"
                        End Select

                    Else
                        ls_Filter = "(" & ls_WhereClause & ")"

                    End If

                End If


                ' The loop keeps polling while the status is 2, and DoEvents keeps the form
                ' responsive between polls.
                Dim lvar_JobStat As Object = 2
                While lvar_JobStat = 2

                    lvar_JobStat = crwrap.PEGetJobStatus(li_PrintJob, l_JobInfo)
                    System.Windows.Forms.Application.DoEvents()
                End While
                ' The job is closed before the next row opens its own job.
                crwrap.PEClosePrintJob(li_PrintJob)

            Next
            l_dtRow = Nothing
' Reached after all rows, or from the blank-name jump.
LeaveMe:
            ' Single-element arrays, passed unchanged to each gp_PrintReportBQ40 call.
            Dim ls_TmpPrn(0) As String
            Dim ls_TmpPrnDri(0) As String
            '****************************************************

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor      'show cursor and doevents to allow processing of pending events 

            ' With no rows, or a blank name in the first row, ls_RptFileName is still Nothing. VB
            ' treats that as equal to "", so the sub exits here.
            If ls_RptFileName = "" Then Exit Sub
			' 01/31/08 needed the exception to carry on reports
			Select Case ls_PRorPV
				Case "PR"
                    ' The "PR" call is skipped while Err.Number is 48.
                    If Err.Number <> 48 Then gp_PrintReportBQ40("PR", ls_RptFileName, ls_Filter, 0, ls_TmpPrn, ls_TmpPrnDri, "", lb_CompOK)
                Case "PV"
                    gp_PrintReportBQ40("PV", ls_RptFileName, ls_Filter, 0, ls_TmpPrn, ls_TmpPrnDri, "", lb_CompOK)
                ' "PRPV" runs the "PR" call first, subject to the same Err.Number check, and then
                ' always runs the "PV" call.
                Case "PRPV"
                    If Err.Number <> 48 Then gp_PrintReportBQ40("PR", ls_RptFileName, ls_Filter, 0, ls_TmpPrn, ls_TmpPrnDri, "", lb_CompOK)
                    gp_PrintReportBQ40("PV", ls_RptFileName, ls_Filter, 0, ls_TmpPrn, ls_TmpPrnDri, "", lb_CompOK)
            End Select

			Exit Sub
		Catch ex As Exception
			' Exceptions from any row or from printing are passed to the shared handler with False
			' and end the run.
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			' Finally also runs on the Exit Sub paths above, so the wait cursor is always reset.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
	End Sub
End Class
