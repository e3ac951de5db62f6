' Runs the automated reports that are due: it reads every report marked for automation with its
' AutoRunSettings row, works out from the row's last ProcessOn date and Frequency whether enough
' days or months have passed, and if so prints or previews it, emails it to the addresses
' collected from several sources, and stamps ProcessOn with today's date. The flag fi_InProcess
' and the timer tmrTC are shared with the rest of the form. The flag blocks re-entry while a run
' is under way, and the timer is off during the run and back on only once fi_formLoadCompleted is
' true. Each run ends by saving the call date to the registry.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class frmAgent
	Inherits System.Windows.Forms.Form
	
	Private Sub fp_AutoReport()
		
		Dim lda_PrintAuto As New OleDbDataAdapter
		Dim lobj_PrintListingCmd As New OleDbCommand
		Dim ldst_AutoRunSettings As New DataSet
		Dim ldt_AutoRunSettings As DataTable
		Dim ls_Frequency As String
		Dim ls_SQLString As String
		Dim ls_frequency_dd_mm As String
		Dim ldt_lastProcessDate As DateTime
		Dim lvar_lastprocessDate As Object
		Dim ldlg_SelectReportID As DataRow()
		Dim li_Rowcount As Integer
		Dim SQLString As String
		Dim ls_password As String
		Dim li_LoopNdx As Integer
		Dim li_Years_Now As Integer
		Dim li_Months_Now As Integer
		Dim li_Days_Now As Integer
		Dim li_ReportID As Integer
		Dim lvar_PrintMethod As Object
		Dim lstr_TempMsg As String
		Dim lstr_EmailText As String
		Dim lstr_EmailBody As String
		Dim lstr_EmailList As String
		Dim cmdCom As OleDbCommand
		Dim ls_groups As String
		Dim ldt_LastCallDate As DateTime
		Dim ls_LastCallDate As String
		Dim ldtlast As DateTime
		Dim ls_strLastTmrProcCall As String
		Dim s_datetime As DateTime
		
		Try
			
			' The timer is stopped and the flag raised before any database work, so a new tick
			' cannot start a second run over the same rows.
			If fi_InProcess = 0 Then
				tmrTC.Enabled = False
				fi_InProcess = True
				
				' Every QueryID in Report is loaded so that each automated setting can be checked
				' against an existing report row below.
				ls_SQLString = "SELECT QueryID FROM Report;"
				lda_PrintAuto = New OleDbDataAdapter(ls_SQLString, ConAG)
				If ldst_AutoRunSettings.Tables("QueryID") Is Nothing = False Then ldst_AutoRunSettings.Tables("QueryID").Clear()
				lda_PrintAuto.Fill(ldst_AutoRunSettings, "QueryID")
				lda_PrintAuto.Dispose()
				
				' Only settings whose report has QueryAutomate set to True are returned, because
				' of the inner join.
				ls_SQLString = "SELECT AutoRunSettings.* "
				ls_SQLString = ls_SQLString & "FROM Report INNER JOIN AutoRunSettings ON Report.QueryID = AutoRunSettings.QueryID "
				ls_SQLString = ls_SQLString & "WHERE Report.QueryAutomate=True;  "
				lda_PrintAuto = New OleDbDataAdapter(ls_SQLString, ConAG)
				
				If ldst_AutoRunSettings.Tables("AutoSetng") Is Nothing = False Then ldst_AutoRunSettings.Tables("AutoSetng").Clear()
				lda_PrintAuto.Fill(ldst_AutoRunSettings, "AutoSetng")
				lda_PrintAuto.Dispose()
				
				
				ldt_AutoRunSettings = ldst_AutoRunSettings.Tables("AutoSetng")
				
				For li_LoopNdx = 0 To ldt_AutoRunSettings.Rows.Count - 1
					
					' The filter compares QueryID as a quoted literal. A setting with no matching
					' report sends control to PROC_ERR, which ends the loop for all remaining
					' rows.
					ldlg_SelectReportID = ldst_AutoRunSettings.Tables("QueryID").Select("QueryID='" & ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID") & "'")
					
					If ldlg_SelectReportID.Length > 0 Then
						ldlg_SelectReportID = Nothing
						
						' A missing ProcessOn becomes yesterday's midnight, so the day difference
						' is 1 and a DAILY report runs on the first pass.
						If Not IsDBNull(ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ProcessOn")) Then
							ldt_lastProcessDate = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ProcessOn")
						Else
							ldt_lastProcessDate = DateAdd(DateInterval.Day, -1, Now.Date)
						End If
						
						If Not IsDBNull(ldt_AutoRunSettings.Rows(li_LoopNdx).Item("Frequency")) Then
							ls_Frequency = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("Frequency")
						Else
							ls_Frequency = "DAILY"
						End If
						
						If Not IsDBNull(ldt_lastProcessDate) Then
							' DateDiff counts calendar boundaries crossed, not elapsed time. From
							' the last day of one month to the first of the next gives 1 day and
							' also 1 month, so a MONTHLY report can fire after a single day.
							li_Days_Now = DateDiff(DateInterval.Day, ldt_lastProcessDate, Now())
							li_Months_Now = DateDiff(DateInterval.Month, ldt_lastProcessDate, Now())
							li_Years_Now = DateDiff(DateInterval.Year, ldt_lastProcessDate, Now())
						End If
						
						' Frequency may be stored as a word or a digit; SEMI-ANNUALLY has no
						' digit. NEVER and any unknown value always skip the row. Example: WEEKLY
						' last processed 6 days ago gives 6 < 7, so the row is skipped until day
						' 7.
						Select Case UCase(ls_Frequency)
							Case "DAILY", "1"
								If li_Days_Now < 1 Then
									Continue For
								End If
							Case "WEEKLY", "2"
								If li_Days_Now < 7 Then
									Continue For
								ElseIf li_Days_Now > 7 Then
								End If
							Case "BI-WEEKLY", "3"
								If li_Days_Now < 14 Then
									Continue For
								ElseIf li_Days_Now > 14 Then
								End If
							Case "HALF-MONTH", "4"
								If li_Days_Now < 15 Then
									Continue For
								ElseIf li_Months_Now >= 15 Then
								End If
								
							Case "MONTHLY", "5"
								If li_Months_Now < 1 Then
									Continue For
								ElseIf li_Months_Now > 1 Then
								End If
							Case "BI-MONTHLY", "6"
								If li_Months_Now < 2 Then
									Continue For
								ElseIf li_Months_Now > 2 Then
								End If
							Case "QUARTERLY", "7"
								If li_Months_Now < 3 Then
									Continue For
								ElseIf li_Months_Now > 3 Then
								End If
								
							Case "SEMI-ANNUALLY"
								If li_Months_Now < 6 Then
									Continue For
								ElseIf li_Months_Now > 6 Then
								End If
								
							Case "YEARLY", "8"
								If li_Months_Now < 12 Then
									Continue For
								ElseIf li_Months_Now > 12 Then
								End If
							Case "NEVER", "9"
								Continue For
							Case Else
								Continue For
						End Select
						
						
						' ActionPrint and ActionPreview are both tested against -1. The method
						' string ends up as "PR", "PV" or "PRPV" when both are set.
						If ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ActionPrint") = TriState.True Then
							li_ReportID = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID")
							lvar_PrintMethod = "PR"
						End If
						
						If ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ActionPreview") = -1 Then
							li_ReportID = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID")
							lvar_PrintMethod = lvar_PrintMethod & "PV"
						End If
						
						' The method is cleared after printing so the next row does not inherit
						' this row's print or preview action.
						If lvar_PrintMethod <> "" Then
							gp_PrintFromTimer(li_ReportID, lvar_PrintMethod)
							lvar_PrintMethod = ""
						End If
						
						' A report error skips the ProcessOn update. This report stays due until
						' the next timer tick.
						If lb_RptErr Then
							lb_RptErr = False
							Continue For
						End If
						
						' Appending "" turns a DBNull Emailto into an empty string, so null and
						' blank addresses are both ignored.
						If ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ActionEmail") = -1 And ldt_AutoRunSettings.Rows(li_LoopNdx).Item("Emailto") & "" <> "" Then
							lstr_EmailList = Trim(ldt_AutoRunSettings.Rows(li_LoopNdx).Item("Emailto"))
							li_ReportID = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID")
						End If
						
						If ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ActionEmpGps") = -1 And ldt_AutoRunSettings.Rows(li_LoopNdx).Item("EmailEmpGps") & "" <> "" Then
							ls_groups = Trim(ldt_AutoRunSettings.Rows(li_LoopNdx).Item("EmailEmpGps"))
							lstr_TempMsg = ff_groupEmailAddresses(ls_groups)
							li_ReportID = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID")
							' Each address source is comma-joined onto the list. The empty check
							' prevents a leading comma when the explicit Emailto list was not
							' used.
							If Trim(lstr_EmailList) = "" Then
								lstr_EmailList = lstr_TempMsg
							Else
								lstr_EmailList = lstr_EmailList & "," & lstr_TempMsg
							End If
						End If
						
						If ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ActionclientGps") = -1 And ldt_AutoRunSettings.Rows(li_LoopNdx).Item("EmailclientGps") & "" <> "" Then
							ls_groups = Trim(ldt_AutoRunSettings.Rows(li_LoopNdx).Item("EmailclientGps"))
							lstr_TempMsg = ff_groupClientAddresses(ls_groups)
							li_ReportID = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID")
							If Trim(lstr_EmailList) = "" Then
								lstr_EmailList = lstr_TempMsg
							Else
								lstr_EmailList = lstr_EmailList & "," & lstr_TempMsg
							End If
						End If
						
						If ldt_AutoRunSettings.Rows(li_LoopNdx).Item("ActionEmailEmplTitle") = -1 And ldt_AutoRunSettings.Rows(li_LoopNdx).Item("EmailEmplTitles") & "" <> "" Then
							ls_groups = Trim(ldt_AutoRunSettings.Rows(li_LoopNdx).Item("EmailEmplTitles"))
							lstr_TempMsg = ff_titleEmpAddresses(ls_groups)
							li_ReportID = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID")
							If Trim(lstr_EmailList) = "" Then
								lstr_EmailList = lstr_TempMsg
							Else
								lstr_EmailList = lstr_EmailList & "," & lstr_TempMsg
							End If
						End If
						
						' The report row is loaded into the shared Tab_Report table and handed to
						' gp_EmailInvoices. The list is then emptied so the next row starts fresh.
						If Trim(lstr_EmailList) <> "" Then
							lstr_EmailBody = ldt_AutoRunSettings.Rows(li_LoopNdx).Item("Emailbody") & ""
							If l_dtSet_Report.Tables("Tab_Report") Is Nothing = False Then l_dtSet_Report.Tables("Tab_Report").Clear()
							SQLString = "SELECT * FROM Report WHERE QueryID=" & li_ReportID
							dAdapter_Report = New OleDbDataAdapter(SQLString, ConAG)
							dAdapter_Report.Fill(l_dtSet_Report, "Tab_Report")
							
							gp_EmailInvoices(l_dtSet_Report, lstr_EmailList, True, lstr_EmailBody)
							lstr_EmailList = ""
						End If
						
						' ProcessOn becomes today's date with no time part, and the next due check
						' counts from it. The date is written as a quoted string in the SQL text.
						ls_SQLString = "UPDATE AutoRunSettings SET ProcessOn ='" & Now.Date & "' WHERE QueryID = " & ldt_AutoRunSettings.Rows(li_LoopNdx).Item("QueryID") & ""
						cmdCom = New OleDbCommand(ls_SQLString, ConAG)
						
						cmdCom.CommandText = ls_SQLString
						cmdCom.ExecuteNonQuery()
						cmdCom = Nothing
						
					Else
						GoTo PROC_ERR
					End If
				Next 
				ldt_AutoRunSettings = Nothing
			End If
			
' Reached after the loop finishes or when a setting has no report. From here the run is closed out
' and the call date is recorded.
PROC_ERR: 
			
			ldst_AutoRunSettings.Dispose()
			
			fi_InProcess = False
			
			ldt_LastCallDate = Now.Date
			
			gs_LastTmrProcCall = ldt_LastCallDate.ToString
			
			' The stored call date is converted by MakeUSDATE before being written under the AG90
			' registry key for this form.
			ls_LastCallDate = MakeUSDATE(DateValue(gs_LastTmrProcCall))
			
			gf_SaveRegSetting("AG90", Me.Name, "LastTmrProcCall", ls_LastCallDate)
			
			' The timer restarts only once the form has finished loading, so ticks cannot fire
			' during startup.
			If fi_formLoadCompleted = True Then
				tmrTC.Enabled = True
			End If
			
			
			Exit Sub
			
			
		Catch ex As Exception
			
			' Errors are passed to the shared handler rather than raised, so a failing run leaves
			' the form running.
			gp_ExceptionHandler(ex, False, "BillQuick Agent AutoReport")
			dsGeneral.Dispose()
			
		Finally
			
			' Finally runs after Exit Sub as well as after an exception, so the flag is always
			' cleared and the timer restored even when a report or update throws.
			fi_InProcess = False
			
			If fi_formLoadCompleted = True Then
				tmrTC.Enabled = True
			End If
			
			Windows.Forms.Cursor.Current = Cursors.Default
			
		End Try
		
		
	End Sub
End Class
