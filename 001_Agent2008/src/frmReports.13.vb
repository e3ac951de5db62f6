' Handles the report selection form: its filter-range combos, the report file grid, the date-range
' presets, the group dropdowns and the toolbar commands. Choosing a file in gridFileList stores
' its path in fs_ReportWanted, mirrors it into lblReport, clears every filter control and reloads
' the filter list. lblReport's TextChanged handler then filters the grid. Leave handlers keep each
' From/To pair and its checkbox in step, and fs_GotFocusText carries a combo's text from Enter to
' Leave. Toolbar keys call the New, Save, Save As, Delete, Print and Preview routines, and both
' print paths end in fp_Print2 with a mode code.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmReports
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' When only the upper bound is typed, the lower bound copies its trimmed value, so To "ABC"
	''' with From empty gives a single-value range "ABC" to "ABC". The checkbox then shows whether
	''' either end holds non-blank text. To "  " copies "" into From and leaves chk4 unchecked.
	''' </summary>
	Private Sub cmbTo4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTo4.Leave
		If cmbTo4.Text <> "" And cmbFrom4.Text = "" Then cmbFrom4.Text = Trim(cmbTo4.Text)
		If Trim(cmbFrom4.Text) <> "" Or Trim(cmbTo4.Text) <> "" Then
			chk4.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chk4.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	''' <summary>
	''' Same rule as row 4: fill a blank From from To, then check chk5 only if either end is
	''' non-blank after trimming.
	''' </summary>
	Private Sub cmbTo5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTo5.Leave
		If cmbTo5.Text <> "" And cmbFrom5.Text = "" Then cmbFrom5.Text = Trim(cmbTo5.Text)
		If Trim(cmbFrom5.Text) <> "" Or Trim(cmbTo5.Text) <> "" Then
			chk5.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chk5.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	''' <summary>
	''' Same rule as rows 4 and 5, applied to cmbFrom6, cmbTo6 and chk6.
	''' </summary>
	Private Sub cmbTo6_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTo6.Leave
		If cmbTo6.Text <> "" And cmbFrom6.Text = "" Then cmbFrom6.Text = Trim(cmbTo6.Text)
		If Trim(cmbFrom6.Text) <> "" Or Trim(cmbTo6.Text) <> "" Then
			chk6.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chk6.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	''' <summary>
	''' Widens the QueryName column to the combo's own width each time before the list opens, so
	''' names are not cut off.
	''' </summary>
	Private Sub cmbQueryName_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbQueryName.BeforeDropDown
		cmbQueryName.DisplayLayout.Bands(0).Columns("QueryName").Width = cmbQueryName.Width
	End Sub
	
	Private Sub cmbField1_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbField1.BeforeDropDown
		On Error Resume Next
		' The sender is late-bound, which Option Strict Off permits. Any error, for example when
		' the layout has no band or column yet, is skipped so the dropdown still opens.
		sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
	End Sub
	
	Private Sub cmbField1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField1.AfterCloseUp
		' Choosing a non-blank field checks chk1. Choosing a blank one does not uncheck it.
		If Trim(CStr(sender.Text)) <> "" Then chk1.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub
	
	Private Sub cmbField2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField2.AfterCloseUp
		If Trim(CStr(sender.Text)) <> "" Then chk2.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub
	
	Private Sub cmbQueryName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbQueryName.KeyUp
		' Hands key handling for the saved-query combo to the shared gp_ddkeyup helper.
		gp_ddkeyup(e, cmbQueryName)
	End Sub
	
	Private Sub PopReports_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles PopReports.ToolClick
		' Dispatches on the tool's key string. A key not listed here does nothing.
		Select Case e.Tool.Key
			Case "New" 
				Call fp_NewClick()
			Case "Save" 
				Call fp_SaveClick()
			Case "Save As" 
				Call fp_SaveAsClick()
			Case "Delete" 
				Call fp_DeleteClick()
			Case "Browse" 
				' Browse reuses the button's own click handler instead of calling a routine
				' directly.
				cmdBrowse.PerformClick()
			Case "Print" 
				Call fp_PrintClick()
			Case "Clear" 
				Try
					fp_Clear()
					' Writing the kept report path back into the label fires
					' lblReport_TextChanged, which re-filters the file grid after the form is
					' cleared.
					lblReport.Text = fs_ReportWanted
				Catch eQry As Exception
					gp_ExceptionHandler(eQry, False, "BillQuick Agent 2008")
				Finally
					Windows.Forms.Cursor.Current = Cursors.Default
				End Try
			Case "Preview" 
				Call fp_PreviewClick()
		End Select
	End Sub
	
	Private Sub cmbField3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbField3.Leave
		' DoEvents runs on both sides so pending UI work finishes before and after the combos are
		' refilled.
		Application.DoEvents()
		' The dependent combos are refilled only when the field text differs from the value saved
		' on Enter and is not blank. Leaving the field unchanged costs no query.
		If fs_GotFocusText <> cmbField3.Text And cmbField3.Text <> "" Then
			Call fp_FillCombos(cmbField3)
		End If
		Application.DoEvents()
	End Sub
	
	Private Sub cmbField4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbField4.Leave
		Application.DoEvents()
		If fs_GotFocusText <> cmbField4.Text And cmbField4.Text <> "" Then
			Call fp_FillCombos(cmbField4)
		End If
		Application.DoEvents()
	End Sub
	
	Private Sub cmbField5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbField5.Leave
		If fs_GotFocusText <> cmbField5.Text And cmbField5.Text <> "" Then
			Call fp_FillCombos(cmbField5)
		End If
		Application.DoEvents()
	End Sub
	
	Private Sub cmbField4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbField4.Enter
		' Appending "" turns a Nothing text into an empty string, so the Leave comparison always
		' works on a string.
		fs_GotFocusText = cmbField4.Text & ""
	End Sub
	
	Private Sub cmbField2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbField2.Enter
	End Sub
	
	Private Sub cmbField5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbField5.Enter
		fs_GotFocusText = cmbField5.Text & ""
	End Sub
	
	Private Sub cmbField6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbField6.Enter
		fs_GotFocusText = cmbField6.Text & ""
	End Sub
	
	Private Sub gridFileList_AfterSummaryDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSummaryDialogEventArgs) Handles gridFileList.AfterSummaryDialog
		
	End Sub
	
	Private Sub gridFileList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridFileList.InitializeLayout
		
		' In grouped mode the grid has two bands: band 0 lists report groups and band 1 lists
		' files. Band 1's hidden second column supplies the folder that AfterSelectChange puts in
		' front of the file name.
		If IsSubDir_Reports = True Then
			With gridFileList.DisplayLayout
				.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand
				.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
				.Bands(0).Columns(0).Header.Caption = "Report Group"
				.Bands(1).Columns(0).Header.Caption = "Report File Name"
				.Bands(1).Columns(1).Hidden = True
				.Bands(1).Columns(0).Width = 160
			End With
		End If
		
		Call gp_SetColorScheme(sender, True, False, True, True, 10, 0)
		fp_SetGridlayout(e)
		
		' In flat mode the header is set after the shared colour and layout calls, so this caption
		' is the one that shows.
		If IsSubDir_Reports = False Then gridFileList.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Report File Name"
		
	End Sub
	
	Private Sub gridFileList_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridFileList.AfterSelectChange
		' Errors are skipped, so a missing ActiveRow leaves the path step without effect instead
		' of raising an error.
		On Error Resume Next
		If IsSubDir_Reports = True Then
			If gridFileList.Selected.Rows.Count > 0 Then
				' Selecting a group row, which has no parent, exits before any state changes. Only
				' file rows go on.
				If gridFileList.Selected.Rows(0).HasParent() = False Then Exit Sub
			End If
			' Builds the path as folder\file from the child row. Cells(1) "Billing" and Cells(0)
			' "Invoice.rpt" give "Billing\Invoice.rpt".
			fs_ReportWanted = Trim(CType(gridFileList.ActiveRow.Cells(1), Infragistics.Win.UltraWinGrid.UltraGridCell).Text) & "\" & Trim(CType(gridFileList.ActiveRow.Cells(0), Infragistics.Win.UltraWinGrid.UltraGridCell).Text)
		Else
			fs_ReportWanted = Trim(CType(gridFileList.ActiveRow.Cells(0), Infragistics.Win.UltraWinGrid.UltraGridCell).Text)
		End If
		' Setting the label fires TextChanged, which filters the grid to match the label.
		lblReport.Text = fs_ReportWanted
		
		' A newly chosen report starts with every range, the query text, every checkbox and every
		' field combo emptied, so no old filter carries over.
		cmbFrom3.Text = ""
		cmbFrom4.Text = ""
		cmbFrom5.Text = ""
		cmbFrom6.Text = ""
		
		cmbTo3.Text = ""
		cmbTo4.Text = ""
		cmbTo5.Text = ""
		cmbTo6.Text = ""
		
		txtQuery.Text = ""
		chk1.CheckState = System.Windows.Forms.CheckState.Unchecked
		chk2.CheckState = System.Windows.Forms.CheckState.Unchecked
		chk3.CheckState = System.Windows.Forms.CheckState.Unchecked
		chk4.CheckState = System.Windows.Forms.CheckState.Unchecked
		chk5.CheckState = System.Windows.Forms.CheckState.Unchecked
		chk6.CheckState = System.Windows.Forms.CheckState.Unchecked
		cmbField1.Text = ""
		cmbField2.Text = ""
		cmbField3.Text = ""
		cmbField4.Text = ""
		cmbField5.Text = ""
		cmbField6.Text = ""
		
		' The filter list for the new report loads only when a path was set.
		If lblReport.Text <> "" Then Call fp_GetFilterList()
		
	End Sub
	
	Private Sub lblReport_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReport.TextChanged
		' Each label change searches the grid for the text and bolds the active row so the match
		' stands out.
		gp_SearchFilterDropDown(lblReport, gridFileList)
		gridFileList.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
	End Sub
	
	Private Sub lblReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReport.Enter
		' Selecting all of the text on entry lets typing replace the whole path.
		lblReport.SelectionLength = Len(lblReport.Text)
	End Sub
	
	Private Sub gridFileList_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridFileList.AfterSortChange
		' After a sort the first row becomes active, so the active row is still a visible row.
		gridFileList.Rows(0).Activated = True
	End Sub
	
	Private Sub cmbDate1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate1.SelectedIndexChanged
		On Error Resume Next
		Dim dateFrom, dateTo As Date
		
		' The preset name in the combo decides the range, and the two pickers are set from the
		' dates passed to gp_selStaticDate.
		Call gp_selStaticDate(CStr(cmbDate1.Text), dateFrom, dateTo)
		Me.dateFrom1.Value = dateFrom
		Me.dateTo1.Value = dateTo
	End Sub
	
	Private Sub cmbDate2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate2.SelectedIndexChanged
		On Error Resume Next
		Dim dateFrom, dateTo As Date
		
		Call gp_selStaticDate(CStr(cmbDate2.Text), dateFrom, dateTo)
		Me.dateFrom2.Value = dateFrom
		Me.dateTo2.Value = dateTo
	End Sub
	
	''' <summary>
	''' Has the same flow as fp_PreviewClick: it stops for a group row in grouped mode, then
	''' previews with mode "PV".
	''' </summary>
	Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If IsSubDir_Reports = True Then
				If gridFileList.Selected.Rows.Count > 0 Then
					If gridFileList.Selected.Rows(0).HasParent() = False Then Exit Sub
				End If
			End If
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			fp_Print2("PV")
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub
	
	''' <summary>
	''' Fills the employee-group, client-group and employee-title dropdowns, one after another, from
	''' three queries run on cnGlobal through one command and adapter. Each query fills its own
	''' named table in one DataSet, and that table becomes the matching combo's DataSource.
	''' </summary>
	Private Sub fp_SelEmailGroups()
		Try
			Dim cmdCombos As New OleDb.OleDbCommand
			Dim daEmailGroups As New OleDb.OleDbDataAdapter
			Dim dsEmailGroups As New DataSet
			
			With cmdCombos
				.CommandType = CommandType.Text
				.Connection = cnGlobal
			End With
			
			Dim sSQL As String
			
			sSQL = "SELECT EGID FROM EmployeeGroup ORDER BY EGID;"
			cmdCombos.CommandText = sSQL
			daEmailGroups.SelectCommand = cmdCombos
			
			If Not dsEmailGroups.Tables("EGID") Is Nothing Then
				dsEmailGroups.Tables("EGID").Clear()
			End If
			
			daEmailGroups.Fill(dsEmailGroups, "EGID")
			
			cmbEmpGps.DataSource = dsEmailGroups.Tables("EGID")
			System.Windows.Forms.Application.DoEvents()
			
			sSQL = "SELECT  CGID FROM ClientGroup ORDER BY CGID;"
			cmdCombos.CommandText = sSQL
			daEmailGroups.SelectCommand = cmdCombos
			
			If Not dsEmailGroups.Tables("CGID") Is Nothing Then
				dsEmailGroups.Tables("CGID").Clear()
			End If
			
			daEmailGroups.Fill(dsEmailGroups, "CGID")
			
			cmbClientGps.DataSource = dsEmailGroups.Tables("CGID")
			System.Windows.Forms.Application.DoEvents()
			
			' DISTINCT plus the null and empty tests leave one entry per real title, in
			' alphabetical order.
			sSQL = "SELECT DISTINCT EmpTitle FROM Employee Where EmpTitle Is Not Null and EmpTitle <> '' ORDER BY EmpTitle;"
			cmdCombos.CommandText = sSQL
			daEmailGroups.SelectCommand = cmdCombos
			
			If Not dsEmailGroups.Tables("EmpTitle") Is Nothing Then
				dsEmailGroups.Tables("EmpTitle").Clear()
			End If
			
			daEmailGroups.Fill(dsEmailGroups, "EmpTitle")
			
			cmbEmpTitles.DataSource = dsEmailGroups.Tables("EmpTitle")
			System.Windows.Forms.Application.DoEvents()
			
			cmdCombos = Nothing
			dsEmailGroups.Dispose()
			daEmailGroups.Dispose()
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
		End Try
	End Sub
	
	Private Sub cmbEmpGps_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpGps.InitializeLayout
		
		' Applies the shared colour scheme before the columns are renamed and sized, then hands
		' the layout to fp_SetGridlayout.
		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
		Dim objBand As Infragistics.Win.UltraWinGrid.UltraGridBand
		
		objBand = e.Layout.Bands(0)
		
		With objBand
			.Columns("EGID").Header.Caption = "Group ID"
			.Columns("EGID").Width = 150
		End With
		objBand = Nothing
		fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbClientGps_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClientGps.InitializeLayout
		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
		Dim objBand As Infragistics.Win.UltraWinGrid.UltraGridBand
		
		objBand = e.Layout.Bands(0)
		
		With objBand
			' Gives the client-group column the same caption and width as the employee-group
			' column, so both dropdowns look alike.
			.Columns("CGID").Header.Caption = "Group ID"
			.Columns("CGID").Width = 150
		End With
		objBand = Nothing
		fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbEmpTitles_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpTitles.InitializeLayout
		
		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
		Dim objBand As Infragistics.Win.UltraWinGrid.UltraGridBand
		
		objBand = e.Layout.Bands(0)
		
		With objBand
			' The title dropdown gets the caption "Title" and the same 150 width as the group
			' dropdowns.
			.Columns("EmpTitle").Header.Caption = "Title"
			.Columns("EmpTitle").Width = 150
		End With
		objBand = Nothing
		fp_SetGridlayout(e)
	End Sub
	
	Private Sub fp_NewClick()
		' A report must be chosen first. The wait cursor is reset here because this exit skips the
		' Try block.
		If lblReport.Text.Trim() = "" Then
			MessageBox.Show("Report name cannot be left blank." & vbCrLf & "Please select it from the list.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Windows.Forms.Cursor.Current = Cursors.Default
			Exit Sub
		End If
		
		' A blank repeat frequency becomes "Never" before the panel opens.
		If cmbFreq.Text.Trim.Length = 0 Then
			cmbFreq.Text = "Never"
		End If
		
		Dim newf As frmReportPanel
		Try
			newf = New frmReportPanel
			With newf
				.callingForm = "frmReports"
				.newStatus = "New"
				.errMessage = "Cannot change"
				' The panel's top edge sits at the form's vertical middle and the panel is centred
				' across it. Left 100, Width 800 and panel width 400 give dialogLeft 100 + 400 -
				' 200 = 300.
				.dialogTop = Me.Top + Me.Height / 2
				.dialogLeft = Me.Left + Me.Width / 2 - newf.Width / 2
			End With
			
			newf.ShowDialog(Me)
			
			' The saved-query combo is enabled only once it has at least one row, for example
			' after the panel saved one.
			If cmbQueryName.Rows.Count > 0 Then
				cmbQueryName.Enabled = True
			End If
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			newf.Dispose()
		End Try
	End Sub
	
	Private Sub fp_SaveClick()
		Try
			If fs_ReportWanted = "" Then
				MessageBox.Show("Report name cannot be left blank." & vbCrLf & "Please select it from the list.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			' Auto-run needs both settings or neither. A frequency of "Weekly" with the box
			' unchecked is rejected, and so is a checked box with a blank frequency.
			If (cmbFreq.Text.Trim.Length = 0 And chkQueryAutomate.Checked = True) Or (cmbFreq.Text.Trim.Length <> 0 And chkQueryAutomate.Checked = False) Then
				MessageBox.Show("To auto run the selected Report, You need to check the auto run checkbox and select the Repeat type from the repeat dropdown.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cmbFreq.Focus()
				Exit Sub
			End If
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			' fs_SaveType tells fp_SaveQuery which save mode it is in, so it must be set before
			' the call.
			fs_SaveType = "SAVE"
			fp_SaveQuery()
			If cmbQueryName.Rows.Count > 0 Then
				cmbQueryName.Enabled = True
			End If
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub
	
	Private Sub fp_SaveAsClick()
		If fs_ReportWanted = "" Then
			MessageBox.Show("Report name cannot be left blank." & vbCrLf & "Please select it from the list.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Windows.Forms.Cursor.Current = Cursors.Default
			Exit Sub
		End If
		
		Dim newf As frmReportPanel
		Try
			newf = New frmReportPanel
			With newf
				.callingForm = "frmReports"
				' Opens the same panel as New with the status "Save As", at the same position.
				.newStatus = "Save As"
				.errMessage = "Cannot change"
				.dialogTop = Me.Top + Me.Height / 2
				.dialogLeft = Me.Left + Me.Width / 2 - newf.Width / 2
			End With
			newf.ShowDialog(Me)
			If cmbQueryName.Rows.Count > 0 Then
				cmbQueryName.Enabled = True
				' After Save As, the "Qry" table in dSet is refilled so the saved-query list
				' includes the new entry.
				Call OleDbDataAdapter1.Fill(dSet, "Qry")
				System.Windows.Forms.Application.DoEvents()
			End If
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			newf.Dispose()
		End Try
		
	End Sub
	
	Private Sub fp_DeleteClick()
		Try
			' Deleting works only on a row selected in the saved-query combo, and only after a Yes
			' answer.
			If cmbQueryName.SelectedRow Is Nothing Then
				MessageBox.Show("You must select a saved report to delete.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Sub
			Else
				If MessageBox.Show("Are you sure you want to Delete?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
					Windows.Forms.Cursor.Current = Cursors.WaitCursor
					fp_DeleteQuery()
					' After the delete, the label is set back to the current report path, which
					' re-runs the grid filter.
					lblReport.Text = fs_ReportWanted
				End If
			End If
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub
	
	Private Sub fp_PrintClick()
		Try
			Dim PrintOriginalPrinter As String
			' The shared print dialog on the main agent form is set up with fresh printer
			' settings. The default printer's name is recorded before the user can change it.
			With frmAgent.DefInstance.PrtDialog
				.AllowPrintToFile = True
				.AllowSelection = True
				.AllowSomePages = True
				.PrinterSettings = New Printing.PrinterSettings
				PrintOriginalPrinter = .PrinterSettings.PrinterName
				.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
				' Cancelling the dialog leaves without printing, and Finally still restores the
				' cursor.
				If .ShowDialog <> System.Windows.Forms.DialogResult.OK Then
					Exit Sub
				End If
			End With
			System.Windows.Forms.Application.DoEvents()
			' When the user keeps one copy on the original printer nothing changes. Otherwise
			' gb_UserPrinter is set to mark that the user chose the printer settings.
			If frmAgent.DefInstance.PrtDialog.PrinterSettings.Copies = 1 And frmAgent.DefInstance.PrtDialog.PrinterSettings.PrinterName = PrintOriginalPrinter Then
				
			Else
				gb_UserPrinter = True
				frmAgent.DefInstance.PrtDialog.PrinterSettings = frmAgent.DefInstance.PrtDialog.PrinterSettings
				frmAgent.DefInstance.PrtDialog.PrinterSettings.Copies = frmAgent.DefInstance.PrtDialog.PrinterSettings.Copies
			End If
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			' Mode "PR" sends the report to print, while Preview passes "PV".
			fp_Print2("PR")
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub
	
	Private Sub fp_PreviewClick()
		Try
			' In grouped mode a group row cannot be previewed. With no selected rows the preview
			' still goes ahead.
			If IsSubDir_Reports = True Then
				If gridFileList.Selected.Rows.Count > 0 Then
					If gridFileList.Selected.Rows(0).HasParent() = False Then Exit Sub
				End If
			End If
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			fp_Print2("PV")
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
		Finally
			Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub
	
End Class 'End frmReports
