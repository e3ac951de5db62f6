' Saves the current report and scheduling settings from this form into a memorised report record
' and its automatic-run record. cmdSave_Click checks the inputs, marks fs_SaveType as "SAVE" and
' hands off to fp_SaveQuery. fp_SaveQuery reloads the Qry table of the shared GenDeclerations.dSet
' and copies the filter, date and database-connection controls into the row whose QueryName
' matches the combo. It writes that row through OleDbDataAdapter1, then adds, edits or deletes the
' matching Autorunstng row. When no query name is entered, fp_NewQ opens frmReportPanel modally
' instead, with fs_SaveType set to "NEW".
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Public Class frmReports
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Click handler for saving. Both checks show a message and return before the wait cursor is
	''' set, so nothing is written when the report or the repeat type is blank.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		Try
			'Save current report information
			If GenDeclerations.fs_ReportWanted = "" Then
				MessageBox.Show("Report name cannot be left blank." & vbCrLf & "Please select it from the list.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			If cmbFreq.Text.Trim.Length = 0 Then
				MessageBox.Show("Repeat type cannot be left blank." & vbCrLf & "Please select it from the list.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			' fs_SaveType is form state shared with fp_NewQ, which sets it to "NEW". It records
			' which kind of save is under way.
			fs_SaveType = "SAVE"
			fp_SaveQuery()
			' After a successful save the name combo is re-enabled, but only if it still lists at
			' least one memorised report.
			If cmbQueryName.Rows.Count > 0 Then cmbQueryName.Enabled = True
		Catch ex As Exception
			' Errors from validation or from fp_SaveQuery go to the shared handler. The Finally
			' block restores the normal cursor either way.
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Writes every setting on the form into the Qry row for the chosen memorised report, then
	''' brings the matching Autorunstng row into line with the repeat settings. It stops with a
	''' message if the list is empty or the name does not match a loaded row.
	''' </summary>
	Private Sub fp_SaveQuery()
		Try
			Dim ls_QueryName As String
			Dim msg As String
			Dim strSQL As String
			Dim daView As DataRow()
			Dim lv_Fr1 As String
			Dim lv_To1 As String
			Dim lv_Fr2 As String
			Dim lv_To2 As String
			Dim aRows As DataRow()
			Dim OleCmd As System.Data.OleDb.OleDbCommand
			Dim RowCount As Integer
			Dim lv_QueryID As String
			
			If cmbQueryName.Rows.Count <= 0 Then
				MessageBox.Show("Create a Memorised Report prior to saving the current report settings!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			' Appending "" turns a Nothing text into an empty string, so the blank-name test below
			' behaves the same in both cases.
			ls_QueryName = Trim(cmbQueryName.Text) & ""
			
			If ls_QueryName = "" Then
				' A blank name means a new memorised report. The naming dialog in fp_NewQ takes
				' over and nothing is saved here.
				fp_NewQ()
				Exit Sub
				
			End If
			
			strSQL = "SELECT * FROM [Report] ORDER BY [QueryName];"
			' FillSchema loads the table's primary key before Fill. Because of that key, repeated
			' saves refresh the existing rows in "Qry" instead of adding duplicate copies of the
			' same query.
			OleDbDataAdapter1.FillSchema(GenDeclerations.dSet, SchemaType.Source, "Qry")
			OleDbDataAdapter1.Fill(GenDeclerations.dSet, "Qry")
			Windows.Forms.Application.DoEvents()
            ''''''''''''''''''enter report master data
			If ls_QueryName <> "" Then
				
				' Single quotes are doubled for the DataTable filter expression. A name such as
				' O'Neil becomes the filter QueryName='O''Neil'.
				daView = GenDeclerations.dSet.Tables("Qry").Select("QueryName='" & Replace(ls_QueryName, "'", "''") & "'")
				If daView.Length = 0 Then
					MessageBox.Show("Select a Memorised Report from the list prior to saving the current report settings!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
				' The QueryID is kept as a string. It is quoted in the Autorunstng filter below
				' and left unquoted in the DELETE statement.
				lv_QueryID = daView(0)("QueryID")
				
				If daView.Length > 0 Then
                    ' BeginEdit and EndEdit group the column changes. The row is then marked
                    ' Modified once, which the HasChanges test before the adapter update looks
                    ' for.
                    daView(0).BeginEdit()
                    daView(0)("QueryName") = cmbQueryName.Text
                    daView(0)("QueryString") = gf_CleanString(txtQuery.Text & "".Trim)
                    ' CInt on a Boolean gives -1 for True and 0 for False. The On, And and
                    ' automate flags are therefore stored as -1 or 0, not 1 or 0.
                    daView(0)("QueryAutomate") = CInt(chkQueryAutomate.Checked)
                    daView(0)("QueryAppend") = CInt(chkAppend.Checked)

                    daView(0)("Q1On") = CInt(chk1.Checked)
                    daView(0)("Q1And") = CInt(opt1a.Checked)

                    daView(0)("QueryReportPath") = GenDeclerations.gs_ReportDir
                    daView(0)("Q1RangeType") = cmbDate1.Text
                    daView(0)("Q1Rangeon") = opt1a.Checked

                    ' A range that is switched on but has no range type chosen is saved as
                    ' switched off.
                    If opt1a.Checked = True And Trim(cmbDate1.Text) = "" Then
                        daView(0)("Q1Rangeon") = False
                    End If

                    daView(0)("Q1Field") = Trim(cmbField1.Text) & ""

                    ' The dates are stored as month/day/year text with no zero padding, so month 3
                    ' and day 5 begin the string as "3/5/". Anything reading Q1From or Q1To back
                    ' must parse that order.
                    lv_Fr1 = dateFrom1.Value.Month.ToString() + "/" + dateFrom1.Value.Day.ToString() + "/" + dateFrom1.Value.Year.ToString()
                    lv_To1 = dateTo1.Value.Month.ToString() + "/" + dateTo1.Value.Day.ToString() + "/" + dateTo1.Value.Year.ToString()
                    daView(0)("Q1From") = lv_Fr1
                    daView(0)("Q1To") = lv_To1
                    daView(0)("Q2On") = CInt(chk2.Checked)
                    daView(0)("Q2And") = CInt(opt2a.Checked)
                    daView(0)("Q2Field") = Trim(cmbField2.Text) & ""
                    lv_Fr2 = dateFrom2.Value.Month.ToString() + "/" + dateFrom2.Value.Day.ToString() + "/" + dateFrom2.Value.Year.ToString()
                    lv_To2 = dateTo2.Value.Month.ToString() + "/" + dateTo2.Value.Day.ToString() + "/" + dateTo2.Value.Year.ToString()
                    daView(0)("Q2From") = lv_Fr2
                    daView(0)("Q2To") = lv_To2
                    daView(0)("Q2RangeType") = cmbDate2.Text
                    daView(0)("Q2Rangeon") = opt2a.Checked

                    If opt2a.Checked = True And Trim(cmbDate2.Text) = "" Then
                        daView(0)("Q2Rangeon") = False
                    End If
                    ' Conditions 3 to 6 keep only text for their From and To values, taken from
                    ' combos. Only conditions 1 and 2 use date pickers.
                    daView(0)("Q3On") = CInt(chk3.Checked)
                    daView(0)("Q4On") = CInt(chk4.Checked)
                    daView(0)("Q5On") = CInt(chk5.Checked)
                    daView(0)("Q6On") = CInt(chk6.Checked)
                    daView(0)("Q3And") = CInt(opt3a.Checked)
                    daView(0)("Q4And") = CInt(opt4a.Checked)
                    daView(0)("Q5And") = CInt(opt5a.Checked)
                    daView(0)("Q6And") = CInt(opt6a.Checked)
                    daView(0)("Q3Field") = Trim(cmbField3.Text) & ""
                    daView(0)("Q4Field") = Trim(cmbField4.Text) & ""
                    daView(0)("Q5Field") = Trim(cmbField5.Text) & ""
                    daView(0)("Q6Field") = Trim(cmbField6.Text) & ""
                    daView(0)("Q3From") = Trim(cmbFrom3.Text) & ""
                    daView(0)("Q4From") = Trim(cmbFrom4.Text) & ""
                    daView(0)("Q5From") = Trim(cmbFrom5.Text) & ""
                    daView(0)("Q6From") = Trim(cmbFrom6.Text) & ""
                    daView(0)("Q3To") = Trim(cmbTo3.Text) & ""
                    daView(0)("Q4To") = Trim(cmbTo4.Text) & ""
                    daView(0)("Q5To") = Trim(cmbTo5.Text) & ""
                    daView(0)("Q6To") = Trim(cmbTo6.Text) & ""
                    daView(0)("QueryReportName") = Trim(GenDeclerations.fs_ReportWanted)
                    daView(0)("QSand") = CInt(optQSa.Checked)
                    daView(0)("QSOn") = CInt(optQSo.Checked)

                    ' The four radio buttons map to IsBQDB codes: 1 for rbUseBQAccessDB, 0 for
                    ' rbUseAccessDB, 2 for rbUseBQSQLDB and 3 for rbUseSQLDB. Each block fills
                    ' DBName, and DBPwd where relevant, for its own source.
                    If rbUseBQAccessDB.Checked = True Then
                        If txtDBName.Text <> "" Then
                            daView(0)("DBName") = Trim(txtDBName.Text) & ""
                            daView(0)("IsBQDB") = 1
                            If txtPwd.Text <> "" Then
                                ' Passwords are stored through DoEncrypt. An empty password is
                                ' stored as an empty string rather than encrypted.
                                daView(0)("DBPwd") = DoEncrypt(txtPwd.Text)
                            Else
                                daView(0)("DBPwd") = ""
                            End If
                        Else
                            ' With no file name typed, this source falls back to the shared
                            ' gs_DBDir value.
                            daView(0)("DBName") = GenDeclerations.gs_DBDir
                            daView(0)("IsBQDB") = 1
                        End If
                    End If

                    If rbUseAccessDB.Checked = True Then
                        If txtDBName.Text <> "" Then
                            daView(0)("DBName") = Trim(txtDBName.Text) & ""
                            daView(0)("IsBQDB") = 0

                            If txtPwd.Text <> "" Then
                                daView(0)("DBPwd") = DoEncrypt(txtPwd.Text)
                            Else
                                daView(0)("DBPwd") = ""
                            End If

                        Else
                            daView(0)("DBName") = ""
                            daView(0)("IsBQDB") = 0
                        End If
                    End If
                    ' The SQL choices also store the server name and user ID. When no database is
                    ' picked, the name, server, user and password are all cleared, but the IsBQDB
                    ' code is still set.
                    If rbUseBQSQLDB.Checked = True Then

                        'Make sure the combo box is not blank
                        If cmbSQLDB.Text.Trim <> "" Then
                            daView(0)("DBName") = Trim(cmbSQLDB.Text) & ""
                            daView(0)("IsBQDB") = 2
                            daView(0)("DBSQLServerName") = txtDBSQLServerName.Text
                            daView(0)("DBSQLUserID") = txtSQLUserID.Text
                            If txtSQLUserPwd.Text <> "" Then
                                daView(0)("DBPwd") = DoEncrypt(txtSQLUserPwd.Text)
                            Else
                                daView(0)("DBPwd") = ""
                            End If
                        Else
                            daView(0)("DBName") = ""
                            daView(0)("IsBQDB") = 2
                            daView(0)("DBSQLServerName") = ""
                            daView(0)("DBSQLUserID") = ""
                            daView(0)("DBPwd") = ""
                        End If
                    End If
                    If rbUseSQLDB.Checked = True Then
                        If cmbSQLDB.Text.Trim <> "" Then
                            daView(0)("DBName") = Trim(cmbSQLDB.Text) & ""
                            daView(0)("IsBQDB") = 3
                            daView(0)("DBSQLServerName") = txtDBSQLServerName.Text
                            daView(0)("DBSQLUserID") = txtSQLUserID.Text
                            If txtSQLUserPwd.Text <> "" Then
                                daView(0)("DBPwd") = DoEncrypt(txtSQLUserPwd.Text)
                            Else
                                daView(0)("DBPwd") = ""
                            End If
                        Else
                            daView(0)("DBName") = ""
                            daView(0)("IsBQDB") = 3
                            daView(0)("DBSQLServerName") = ""
                            daView(0)("DBSQLUserID") = ""
                            daView(0)("DBPwd") = ""
                        End If
                    End If
                   
                    daView(0).EndEdit()
                    '''SAVE
                    If GenDeclerations.dSet.HasChanges(DataRowState.Modified) Then
                        OleDbDataAdapter1.Update(GenDeclerations.dSet.Tables("Qry"))
                    End If
                End If
                ' Finds the scheduling row for this query in the in-memory Autorunstng table of
                ' the shared dataset.
                aRows = GenDeclerations.dSet.Tables("Autorunstng").Select("QueryID='" + lv_QueryID + "'")
                If aRows.Length > 0 Then
					If chkQueryAutomate.CheckState = CheckState.Checked Then 'if repeat saved is checked, save record
						aRows(0).BeginEdit()


                        ' Frequency codes run from 1 (DAILY) to 9 (NEVER). ProcessOn stores the
                        ' chosen date stepped back by one period. For example, with WEEKLY and a
                        ' chosen day of the 15th, the stored day is the 8th. Text that matches no
                        ' case leaves both columns as they were.
                        Select Case UCase(cmbFreq.Text)
                            Case "DAILY"
                                aRows(0)("Frequency") = 1
                                ' Subtracting from the OLE Automation value removes whole days,
                                ' because its unit is one day.
                                aRows(0)("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 1)
                            Case "WEEKLY"
                                aRows(0)("Frequency") = 2
                                aRows(0)("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 7)
                            Case "BI-WEEKLY"
                                aRows(0)("Frequency") = 3
                                aRows(0)("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 14)
                            Case "HALF-MONTH"
                                aRows(0)("Frequency") = 4
                                aRows(0)("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 15)
                            Case "MONTHLY"
                                aRows(0)("Frequency") = 5
                                ' Month steps use DateAdd, which clamps to the end of a shorter
                                ' month. For example, the 31st stepped back one month lands on the
                                ' last day of the previous month.
                                aRows(0)("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, DateValue(CStr(cmbProcessOn.Value)))
                            Case "BI-MONTHLY"
                                aRows(0)("Frequency") = 6
                                aRows(0)("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -2, DateValue(CStr(cmbProcessOn.Value)))
                            Case "QUARTERLY"
                                aRows(0)("Frequency") = 7
                                aRows(0)("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -3, DateValue(CStr(cmbProcessOn.Value)))
                            Case "YEARLY"
                                aRows(0)("Frequency") = 8
                                aRows(0)("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -12, DateValue(CStr(cmbProcessOn.Value)))
                            Case "NEVER"
                                aRows(0)("Frequency") = 9
                                ' NEVER keeps the chosen date unchanged. An empty repeat type is
                                ' stored as code 9 with the date moved back 365 days.
                                aRows(0)("ProcessOn") = DateValue(CStr(cmbProcessOn.Value))
                            Case ""
                                aRows(0)("Frequency") = 9
                                aRows(0)("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 365)
                        End Select

                        aRows(0)("ActionPrint") = chkprint.CheckState
						aRows(0)("ActionClientGps") = chkClientGps.CheckState
						aRows(0)("PrinterName") = Trim(cmbPrinterName.Text) & ""
						aRows(0)("ActionEmaiLEmplTitle") = chktitle.CheckState
						aRows(0)("EmailEmplTitles") = Trim(txtEmailTitles.Text) & ""
						aRows(0)("ActionEmail") = chkEmail.CheckState
						aRows(0)("EmailTo") = Trim(txtEmailAddresses.Text)
						aRows(0)("ActionPreview") = chkPreview.CheckState
						aRows(0)("ActionEmpGps") = chkEmpGps.CheckState
						aRows(0)("EmailEmpGps") = Trim(txtEmailEmpGps.Text)
						aRows(0)("ActionClientGps") = chkClientGps.CheckState
						aRows(0)("EmailClientGps") = Trim(txtEmailClientGps.Text)
						aRows(0)("ActionEmaiLEmplTitle") = chktitle.CheckState
						aRows(0)("EmailEmplTitles") = Trim(txtEmailTitles.Text)
						' QueryID is copied from the Qry row just saved, which has the same value
						' used in the filter above.
						aRows(0)("QueryID") = daView(0).Item("QueryID")
						aRows(0)("Emailbody") = txtEmailbody.Text
						aRows(0).EndEdit()
						' Both Modified and Added rows are checked, so the update also sends any
						' rows added elsewhere in the dataset.
						If GenDeclerations.dSet.HasChanges(DataRowState.Modified) Or GenDeclerations.dSet.HasChanges(DataRowState.Added) Then
							GenDeclerations.fa_Autorunstng.Update(GenDeclerations.dSet.Tables("Autorunstng"))
						End If
					Else 'if repeat saved is unchecked then delete from autorunsettings
						' This delete runs straight against the database through ConAG. The
						' matching row in the in-memory Autorunstng table is then removed locally.
						strSQL = "DELETE FROM AutoRunSettings "
						strSQL = strSQL & "WHERE QueryID = " & lv_QueryID.ToString & ""
						OleCmd = New OleDbCommand(strSQL, GenDeclerations.ConAG)
						RowCount = OleCmd.ExecuteNonQuery()
						OleCmd.Dispose()
						' After the database delete, the local row is deleted and then accepted.
						' Accepting a deleted row drops it from the table, so a later adapter
						' update does not send a second DELETE for it.
						aRows(0).Delete()
						aRows(0).AcceptChanges()
					End If
				Else 'when no recoed in autorunsettings
					' This branch does not look at chkQueryAutomate. Whenever no scheduling row
					' exists for the query, one is built from the form and saved.
					Dim row As DataRow = GenDeclerations.dSet.Tables("Autorunstng").NewRow
                    Select Case UCase(cmbFreq.Text)
                        Case "DAILY"
                            row.Item("Frequency") = 1
                            row.Item("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 1)
                        Case "WEEKLY"
                            row.Item("Frequency") = 2
                            row.Item("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 7)
                        Case "BI-WEEKLY"
                            row.Item("Frequency") = 3
                            row.Item("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 14)
                        Case "HALF-MONTH"
                            row.Item("Frequency") = 4
                            row.Item("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 15)
                        Case "MONTHLY"
                            row.Item("Frequency") = 5
                            row.Item("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, DateValue(CStr(cmbProcessOn.Value)))
                        Case "BI-MONTHLY"
                            row.Item("Frequency") = 6
                            row.Item("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -2, DateValue(CStr(cmbProcessOn.Value)))
                        Case "QUARTERLY"
                            row.Item("Frequency") = 7
                            row.Item("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -3, DateValue(CStr(cmbProcessOn.Value)))
                        Case "YEARLY"
                            row.Item("Frequency") = 8
                            row.Item("ProcessOn") = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -12, DateValue(CStr(cmbProcessOn.Value)))
                        Case "NEVER"
                            row.Item("Frequency") = 9
                            row.Item("ProcessOn") = DateValue(CStr(cmbProcessOn.Value))
                        ' Here Case Else covers an empty value and any unrecognised text alike.
                        ' Both give code 9 with the date moved back 365 days.
                        Case Else
                            row.Item("Frequency") = 9
                            row.Item("ProcessOn") = Date.FromOADate(DateValue(CStr(cmbProcessOn.Value)).ToOADate - 365)
                    End Select
                    row.Item("QueryID") = lv_QueryID
                    row.Item("ActionPrint") = chkprint.CheckState
					row.Item("ActionClientGps") = chkClientGps.CheckState
					row.Item("PrinterName") = Trim(cmbPrinterName.Text) & ""
					row.Item("ActionEmaiLEmplTitle") = chktitle.CheckState
					row.Item("EmailEmplTitles") = Trim(txtEmailTitles.Text) & ""
					row.Item("ActionEmail") = chkEmail.CheckState
					row.Item("EmailTo") = Trim(txtEmailAddresses.Text)
					row.Item("ActionPreview") = chkPreview.CheckState
					row.Item("ActionEmpGps") = chkEmpGps.CheckState
					row.Item("EmailEmpGps") = Trim(txtEmailEmpGps.Text)
					row.Item("ActionClientGps") = chkClientGps.CheckState
					row.Item("EmailClientGps") = Trim(txtEmailClientGps.Text)
					row.Item("ActionEmaiLEmplTitle") = chktitle.CheckState
					row.Item("EmailEmplTitles") = Trim(txtEmailTitles.Text)
					row.Item("Emailbody") = txtEmailbody.Text
					' The row is added to the table before the update, so it has the Added state
					' that the HasChanges test detects.
					GenDeclerations.dSet.Tables("Autorunstng").Rows.Add(row)
					If GenDeclerations.dSet.HasChanges(DataRowState.Added) Or GenDeclerations.dSet.HasChanges(DataRowState.Modified) Then
						GenDeclerations.fa_Autorunstng.Update(GenDeclerations.dSet.Tables("Autorunstng"))
					End If
				End If

				' The confirmation is shown after the Qry save and whichever scheduling branch
				' ran. Any exception before this point goes to the handler instead.
				msg = "Report scheduling settings for " & Trim(GenDeclerations.fs_ReportWanted) & " were saved successfully."
				MessageBox.Show(msg, "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
	End Sub
	''' <summary>
	''' Opens frmReportPanel modally so a name can be entered for a new memorised report. Its
	''' properties tell the panel which form called it and which mode to use.
	''' </summary>
	Private Sub fp_NewQ()
		Dim oDialog As frmReportPanel
        Try
            fs_SaveType = "NEW"


            oDialog = New frmReportPanel
            With oDialog
                .callingForm = "frmReports"
                .newStatus = "Save"
                .errMessage = "Cannot change"
                ' The panel's top edge goes at the vertical middle of this form, and it is centred
                ' across the form's width. For example, with Left 100, Width 800 and a dialog
                ' width of 400, dialogLeft is 100 + 400 - 200 = 300.
                .dialogTop = Me.Top + (Me.Height / 2)
                .dialogLeft = Me.Left + (Me.Width / 2) - (oDialog.Width / 2)
            End With
            ' ShowDialog blocks until the panel closes. The Finally block then disposes it,
            ' because a form shown modally is not disposed when it closes.
            oDialog.ShowDialog(Me)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            oDialog.Dispose()
        End Try
	End Sub
End Class
