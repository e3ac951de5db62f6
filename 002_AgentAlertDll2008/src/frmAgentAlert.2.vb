' Drives an alert-editing form: a grid of stored alerts and a detail panel whose controls are
' data-bound to the AlertDetails table of dsAlertDetail. fp_FloodGridViewAlert loads that table
' through OleDbDataAdapter1 and calls fp_BindControls, which binds the controls once and sets
' AlertCrcyMgr, the currency manager the toolbar handlers share. cmdNew_Click adds a row and locks
' the grid, cmdSave_Click or cmdCancel_Click then commit or discard it and restore the toolbar,
' and cmdDelete_Click writes a grid deletion back. Choosing an alert type queries AlertBaseTable
' to decide which date, filter and comparison controls are usable. Closing the form hands its
' placement to regDeclarations.gf_SaveRegSetting and calls gp_cnAGGlobal(False) and
' gp_cnGlobal(False).
Option Strict Off
Option Explicit On

Imports Alert = AgentAlertDll2008.clsBQAlert
Imports System.Data.SqlClient


Partial Public Class frmAgentAlert
	Inherits System.Windows.Forms.Form

	
	''' <summary>
	''' Because the test looks only at txtAlertName, repeated calls after each reload add nothing,
	''' and adding the same binding twice would throw. The column defaults come first, so a row
	''' created by AlertCrcyMgr.AddNew starts active with the on-screen alert on, every And option
	''' chosen and every date and filter switch off.
	''' </summary>
	Private Sub fp_BindControls()
		
		Dim strErrMsg As String
		Try
			Dim ObjDT As DataTable

			'If no controls bound yet then Bind the controls
			If txtAlertName.DataBindings.Count < 1 Then

				ObjDT = dsAlertDetail.Tables("AlertDetails")

				ObjDT.Columns("Active").DefaultValue = 1
				ObjDT.Columns("IgnoreLastScanDate").DefaultValue = 0
				ObjDT.Columns("HasEmailAddressAlert").DefaultValue = 0
				ObjDT.Columns("HasCGAlert").DefaultValue = 0
				ObjDT.Columns("HasEGAlert").DefaultValue = 0
				ObjDT.Columns("HasVGAlert").DefaultValue = 0
				ObjDT.Columns("HasOtherEmailAlert").DefaultValue = 0
				ObjDT.Columns("HasOnScreenAlert").DefaultValue = 1
				ObjDT.Columns("DateAnd").DefaultValue = 1
				ObjDT.Columns("DateOn").DefaultValue = 0
				ObjDT.Columns("FilterAnd1").DefaultValue = 1
				ObjDT.Columns("FilterOn1").DefaultValue = 0
				ObjDT.Columns("FilterAnd2").DefaultValue = 1
				ObjDT.Columns("FilterOn2").DefaultValue = 0
				ObjDT.Columns("FilterAnd3").DefaultValue = 1
				ObjDT.Columns("FilterOn3").DefaultValue = 0
				ObjDT.Columns("FilterAnd4").DefaultValue = 1
				ObjDT.Columns("FilterOn4").DefaultValue = 0
				ObjDT = Nothing

				' Create objects to manage dsapp CurrencyManagers to run BeginEdit method
				' reliably, because controls populates their subcontrols and thereby datasets
				' when they get the focus. Normally datasets/subcontrols automatically
				' run a BeginEdit... but not with our cmbItem control.

				AlertCrcyMgr = BindingContext(dsAlertDetail.Tables("AlertDetails"))

				' Bind controls to dsApp DataSet
				txtAlertName.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "AlertName")
				' Binding Value to AlertID means that moving to a row with a different alert type
				' changes the value and runs cmbAlertType_ValueChanged, which reconfigures the
				' panel for that type.
				cmbAlertType.DataBindings.Add("Value", dsAlertDetail.Tables("AlertDetails"), "AlertID")
				cmbOperator.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "CompFieldOperator")
				txtValue.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "CompValue")
				txtMaxNoAlerts.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "MaxMessages")
				chkActive.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "Active")
				chkIgnoreLastScanDate.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "IgnoreLastScanDate")
				chkAlertEmail.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "HasEmailAddressAlert")
				chkCG.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "HasCGAlert")
				cmbCG.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "CGID")
				chkEG.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "HasEGAlert")
				cmbEG.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "EGID")
				chkVG.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "HasVGAlert")
				cmbVG.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "VGID")
				chkOtherEmails.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "HasOtherEmailAlert")
				txtOtherEmails.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "OtherEmailAddresses")
				txtSubject.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "EmailSubject")
				txtMessage.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "EmailMessageBody")
				chkAlertScreen.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "HasOnScreenAlert")
				' Only the And option of each pair is bound, so the other option in the group has
				' no column of its own and is shown only by this column being false.
				optDateAnd.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "DateAnd")
				chkDateOn.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "DateOn")
				cmbDateFrom.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "DateFrom")
				cmbDateTo.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "DateTo")
				optFilterAnd1.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterAnd1")
				chkFilter1.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterOn1")
				cmbFilterFrom1.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter1a")
				cmbFilterTo1.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter1b")
				optFilterAnd2.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterAnd2")
				chkFilter2.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterOn2")
				cmbFilterFrom2.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter2a")
				cmbFilterTo2.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter2b")
				optFilterAnd3.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterAnd3")
				chkFilter3.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterOn3")
				cmbFilterFrom3.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter3a")
				cmbFilterTo3.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter3b")
				optFilterAnd4.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterAnd4")
				chkFilter4.DataBindings.Add("Checked", dsAlertDetail.Tables("AlertDetails"), "FilterOn4")
				cmbFilterFrom4.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter4a")
				cmbFilterTo4.DataBindings.Add("Text", dsAlertDetail.Tables("AlertDetails"), "Filter4b")

			End If
		Catch ex As Exception
			' If a binding fails after txtAlertName is bound, later calls skip the whole block,
			' because the guard checks only that control.
			strErrMsg = "An Error Occurred in  fp_BindControls  : " & ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace & vbCrLf
			MessageBox.Show(strErrMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

		End Try
	End Sub

	''' <summary>
	''' A form in Normal state records Top, Height, Width, Left and State, a maximized form records
	''' only State, and a minimized form records nothing, all under section AL90 with the form name
	''' as the item.
	''' </summary>
	Private Sub frmAgentAlert_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

		Dim strRegValue As String
		Dim strRegItem As String
		Dim strRegSection As String
		Dim strRegDefault As String

		Try
			'save in regedit if the windows are in normal state
			If Me.WindowState = FormWindowState.Normal Then
				'form settings
				strRegSection = "AL90"
				strRegItem = Me.Name
				strRegValue = "Top"
				strRegDefault = CStr(Me.Top)
				regDeclarations.gf_SaveRegSetting(strRegSection, strRegItem, strRegValue, strRegDefault)
				' The property and Name are set back from the same strings just passed to
				' gf_SaveRegSetting, so each setting goes under the same item name.
				Me.Top = CInt(strRegDefault)
				Me.Name = strRegItem
				strRegSection = "AL90"
				strRegItem = Me.Name
				strRegValue = "Height"
				strRegDefault = CStr(Me.Height)
				regDeclarations.gf_SaveRegSetting(strRegSection, strRegItem, strRegValue, strRegDefault)
				Me.Height = CInt(strRegDefault)
				Me.Name = strRegItem
				strRegSection = "AL90"
				strRegItem = Me.Name
				strRegValue = "Width"
				strRegDefault = CStr(Me.Width)
				regDeclarations.gf_SaveRegSetting(strRegSection, strRegItem, strRegValue, strRegDefault)
				Me.Width = CInt(strRegDefault)
				Me.Name = strRegItem
				strRegSection = "AL90"
				strRegItem = Me.Name
				strRegValue = "Left"
				strRegDefault = CStr(Me.Left)
				regDeclarations.gf_SaveRegSetting(strRegSection, strRegItem, strRegValue, strRegDefault)
				Me.Left = CInt(strRegDefault)
				Me.Name = strRegItem
				strRegSection = "AL90"
				strRegItem = Me.Name
				strRegValue = "State"
				' State is written as 0 here and as 2 in the maximized branch, the same numbers as
				' FormWindowState.Normal and FormWindowState.Maximized.
				strRegDefault = "0"
				regDeclarations.gf_SaveRegSetting(strRegSection, strRegItem, strRegValue, strRegDefault)
				Me.Name = strRegItem
			ElseIf Me.WindowState = FormWindowState.Maximized Then
				strRegSection = "AL90"
				strRegItem = Me.Name
				strRegValue = "State"
				strRegDefault = "2"
				regDeclarations.gf_SaveRegSetting(strRegSection, strRegItem, strRegValue, strRegDefault)
				Me.Name = strRegItem
			End If
			' These calls share the Try with the saving, so an exception while saving skips them
			' as well, and the empty Catch hides it.
			gp_cnAGGlobal(False)
			gp_cnGlobal(False)
		Catch ex As Exception
		End Try

        ' This runs outside the Try, so usage tracking ends even when saving failed. EndUsageTrack
        ' receives the form name.
        If (Not (objBQInstrumentGlobal Is Nothing)) Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Reads the AlertBaseTable row for the chosen type and enables or hides parts of the panel
    ''' from it. A blank or non-numeric value does nothing and leaves the panel as it was. The
    ''' parsed Long, not the raw text, goes into the SQL, so a value of 7 builds "...WHERE AlertID =
    ''' 7;".
    ''' </summary>
    Private Sub cmbAlertType_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAlertType.ValueChanged
        Dim strAlertID As String
        Dim strSql As String
        Dim sqlDT As DataTable
        Dim lngAlertID As Long


        strAlertID = CStr(cmbAlertType.Value)

        If Not (strAlertID = "") AndAlso Long.TryParse(strAlertID, lngAlertID) Then

            strSql = "SELECT AlertBaseTable.UsesCompField,AlertBaseTable.CompFieldType,AlertBaseTable.DateFieldName, AlertBaseTable.DateFieldLabel,"
            strSql = strSql & "AlertBaseTable.Filter1FieldName,AlertBaseTable.Filter2FieldName,"
            strSql = strSql & "AlertBaseTable.Filter3FieldName,AlertBaseTable.Filter4FieldName, "
            strSql = strSql & "AlertBaseTable.Filter1FieldLabel,AlertBaseTable.Filter2FieldLabel,"
            strSql = strSql & "AlertBaseTable.Filter3FieldLabel,AlertBaseTable.Filter4FieldLabel "
            strSql = strSql & "FROM AlertBaseTable "
            strSql = strSql & "WHERE AlertID = " & CStr(lngAlertID) & ";"
            sqlDT = gf_GetDataTable(strSql, cnAGGlobal)
            If (Not sqlDT Is Nothing) AndAlso sqlDT.Rows.Count > 0 Then
                ' Appending an empty string turns a DBNull field into "", so a NULL field name
                ' counts as absent and disables its group. A present name enables the group and
                ' puts the matching label on its check box.
                If sqlDT.Rows(0).Item("DateFieldName") & "" <> "" Then
                    grpFilterDate.Enabled = True
                    chkDateOn.Text = sqlDT.Rows(0).Item("DateFieldLabel")
                Else
                    grpFilterDate.Enabled = False
                End If
                If sqlDT.Rows(0).Item("Filter1FieldName") & "" <> "" Then
                    grpFilter1.Enabled = True
                    chkFilter1.Text = sqlDT.Rows(0).Item("Filter1FieldLabel")
                Else
                    grpFilter1.Enabled = False

                End If
                If sqlDT.Rows(0).Item("Filter2FieldName") & "" <> "" Then
                    grpFilter2.Enabled = True
                    chkFilter2.Text = sqlDT.Rows(0).Item("Filter2FieldLabel")
                Else
                    grpFilter2.Enabled = False
                End If
                If sqlDT.Rows(0).Item("Filter3FieldName") & "" <> "" Then
                    grpFilter3.Enabled = True
                    chkFilter3.Text = sqlDT.Rows(0).Item("Filter3FieldLabel")
                Else
                    grpFilter3.Enabled = False
                End If
                If sqlDT.Rows(0).Item("Filter4FieldName") & "" <> "" Then
                    grpFilter4.Enabled = True
                    chkFilter4.Text = sqlDT.Rows(0).Item("Filter4FieldLabel")
                Else
                    grpFilter4.Enabled = False
                End If
                ' A blank, NULL or "0" UsesCompField hides the operator, value and their labels.
                ' Any other value shows them and enables txtValue, which cmdSave_Click then
                ' requires to be non-blank. lblOf and cmbOf stay hidden in both branches.
                If sqlDT.Rows(0).Item("UsesCompField") & "" = "" Or sqlDT.Rows(0).Item("UsesCompField") & "" = "0" Then
                    txtValue.Enabled = False
                    cmbOperator.Visible = False
                    txtValue.Visible = False
                    lblValue.Visible = False
                    lblOf.Visible = False
                    cmbOf.Visible = False
                    lblWhere.Visible = False
                Else
                    txtValue.Enabled = True
                    cmbOperator.Visible = True
                    txtValue.Visible = True
                    lblValue.Visible = True
                    lblOf.Visible = False
                    cmbOf.Visible = False
                    lblWhere.Visible = True
                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' Matches the drop-down width to the control, hides the column headers so the operators show
    ''' as a plain list, and passes the combo to gp_SetColorScheme with fixed arguments.
    ''' </summary>
    Private Sub cmbOperator_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbOperator.InitializeLayout

        cmbOperator.DropDownWidth = cmbOperator.Width
        gp_SetColorScheme(eventSender, True, False, True, True, 10, 0)
        cmbOperator.DisplayLayout.Bands(0).ColHeadersVisible = False

    End Sub

	''' <summary>
	''' The grid is disabled, so the current row cannot change while the new one is pending. Of the
	''' five toolbar tools it touches, only kCancel is left enabled until cmdSave_Click or
	''' cmdCancel_Click restores them.
	''' </summary>
	Private Sub cmdNew_Click()
		' make both subtabs available
		UTabMain.Tabs("SetanAlert").Selected = True
		gdViewAlerts.Enabled = False
		cmbAlertType.Enabled = True
		txtAlertName.Enabled = True
		cmbOperator.Enabled = True
		txtValue.Enabled = True
		cmbOf.Enabled = False
		lblOf.Enabled = False

        With UTBManagerAgentAlert
            .Tools("kDelete").SharedProps.Enabled = False
            .Tools("kClose").SharedProps.Enabled = False
            .Tools("kRun").SharedProps.Enabled = False
            .Tools("kCancel").SharedProps.Enabled = True
            .Tools("kNew").SharedProps.Enabled = False
        End With

		' AddNew appends a row carrying the defaults from fp_BindControls and makes it current, so
		' AlertCrcyMgr must already be set. The texts assigned below reach that row when
		' cmdSave_Click validates the controls.
		AlertCrcyMgr.AddNew()

		txtMaxNoAlerts.Text = CStr(5) 'Set maxnoalerts

		txtAlertName.Text = "Type in the Alert Description / Name here..."
		txtValue.Text = ""

		' Selecting Rows(0) requires each combo to hold at least one row.
		cmbOperator.Rows(0).Selected = True
		cmbAlertType.Rows(0).Selected = True
		txtSubject.Text = "Type in the email subject / title..."
		txtMessage.Text = "Type in the email body..."
		txtOtherEmails.Text = "Type in other email address(es) ..."
		txtAlertName.Focus()

	End Sub

	''' <summary>
	''' bCancel stays True until the pending edit is committed and is set True again by every failed
	''' check, so the Finally block restores browsing mode only when no check failed. An exception
	''' after the commit still restores it.
	''' </summary>
	Private Sub cmdSave_Click()
		Dim bCancel As Boolean
		Dim DRaddrow() As DataRow
		Dim ex As System.Exception
		Try
			bCancel = True
			' Validating the controls writes every bound value (also those set in code) to the row,
			' and EndCurrentEdit then commits it, so the duplicate-name check and the save below
			' see what was typed.
			Me.ValidateChildren()
			' Every control is bound to the same AlertDetails table, so the manager reached
			' through chkFilter1's first binding is the one for that table, and EndCurrentEdit
			' commits the whole current row.
			Me.ActiveControl = chkFilter1
			If Me.ActiveControl.DataBindings.Count > 0 Then
				Me.ActiveControl.DataBindings(0).BindingManagerBase.EndCurrentEdit()
			End If
			bCancel = False

			UTabMain.Focus()

			'make sure that we're not trying to save a new alert with the same name as an existing one.
			DRaddrow = dsAlertDetail.Tables("AlertDetails").Select("AlertName ='" & Replace(txtAlertName.Text.Trim, "'", "''") & "'")
			If DRaddrow.Length > 1 Then
				bCancel = True
				MessageBox.Show("The Alert Name you entered already exists, Please enter a different and unique Alert Name.", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtAlertName.SelectAll()
				txtAlertName.Focus()
				Exit Sub
			End If
			If txtValue.Enabled = True Then
				' A blank or whitespace-only value is refused only while txtValue is enabled,
				' which cmbAlertType_ValueChanged allows for types that use a comparison field.
				If IsDBNull(txtValue.Text) = True Or txtValue.Text.Trim.Length = 0 Then
					MessageBox.Show("Invalid input in value field...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					txtValue.Focus()
					bCancel = True
					Exit Sub
				End If
			End If

			' A False result stops the save, with the row still pending and the toolbar left in
			' edit mode.
			If ValidateData() = False Then
				bCancel = True
				Exit Sub
			End If

			AlertCrcyMgr.EndCurrentEdit()

			' Stamps LastModified with the current time and LastAlertSentOn with today's date on
			' the first row that matches the name, which is the row being saved once the name is
			' known to be unique.
			If dsAlertDetail.HasChanges() Then
				DRaddrow(0).BeginEdit()
				DRaddrow(0).Item("LastModified") = Now
				DRaddrow(0).Item("LastAlertSentOn") = Now.Date
				DRaddrow(0).EndEdit()
			End If

			' Added rows go through the DataSet overload and otherwise modified rows through the
			' table overload. Either call sends every pending row of AlertDetails. With no changes
			' nothing is sent, but the success message still appears.
			If dsAlertDetail.HasChanges(DataRowState.Added) Then
				OleDbDataAdapter1.Update(dsAlertDetail, "AlertDetails")
			ElseIf dsAlertDetail.HasChanges(DataRowState.Modified) Then
				OleDbDataAdapter1.Update(dsAlertDetail.Tables("AlertDetails"))
			End If

			MessageBox.Show("Data Saved Successfully!", "Agent Alert 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Beep()

		Catch ex
			' Any failure discards every pending change in the table, not only the current row,
			' and the error is shown.
			dsAlertDetail.Tables("AlertDetails").RejectChanges()
			MessageBox.Show("An Error Occurred in  cmdSave_Click  : " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			' Restores browsing mode by reversing the grid and toolbar changes made by
			' cmdNew_Click.
			If bCancel = False Then
				bCancel = False
				gdViewAlerts.Enabled = True
				cmbAlertType.Enabled = True
				txtAlertName.Enabled = True
				cmbOperator.Enabled = True
				cmbOf.Enabled = False
				lblOf.Enabled = False

                With UTBManagerAgentAlert
                    .Tools("kDelete").SharedProps.Enabled = True
                    .Tools("kClose").SharedProps.Enabled = True
                    .Tools("kRun").SharedProps.Enabled = True
                    .Tools("kCancel").SharedProps.Enabled = False
                    .Tools("kNew").SharedProps.Enabled = True
                End With

			End If
		End Try
	End Sub


	''' <summary>
	''' RejectChanges drops every uncommitted change in AlertDetails, including a row added by
	''' cmdNew_Click, before the manager's pending edit is cancelled. With no rows left, the
	''' controls get the same placeholder texts as a new alert but no alert type row is selected.
	''' </summary>
	Private Sub cmdCancel_Click()

		dsAlertDetail.Tables("AlertDetails").RejectChanges()
		AlertCrcyMgr.CancelCurrentEdit()

		If gdViewAlerts.Rows.Count = 0 Then
			txtMaxNoAlerts.Text = CStr(5) 'Set maxnoalerts
			txtAlertName.Text = "Type in the Alert Description / Name here..."
			txtValue.Text = ""
			cmbOperator.Rows(0).Selected = True
			cmbAlertType.Rows(0).Selected = False
			txtSubject.Text = "Type in the email subject / title..."
			txtMessage.Text = "Type in the email body..."
			txtOtherEmails.Text = "Type in other email address(es) ..."
		End If
		txtAlertName.Focus()

		' Unlike cmdSave_Click, this leaves cmbAlertType disabled until cmdNew_Click enables it.
		cmbAlertType.Enabled = False
		txtAlertName.Enabled = True
		cmbOperator.Enabled = True
		txtValue.Enabled = True
		cmbOf.Enabled = False
		lblOf.Enabled = False
		gdViewAlerts.Enabled = True
		gdViewAlerts.Refresh()

        With UTBManagerAgentAlert
            .Tools("kDelete").SharedProps.Enabled = True
            .Tools("kClose").SharedProps.Enabled = True
            .Tools("kRun").SharedProps.Enabled = True
            .Tools("kCancel").SharedProps.Enabled = False
            .Tools("kNew").SharedProps.Enabled = True
        End With
	End Sub

	''' <summary>
	''' Acts only on the grid's active row and passes its AlertDetailsID as a string to
	''' clsBQAlert.SendAlerts. Nothing happens without an active row or with a blank ID.
	''' </summary>
	Private Sub cmdRun_Click()
		Dim strAlertID As String

		If Not gdViewAlerts.ActiveRow Is Nothing Then
			strAlertID = CStr(gdViewAlerts.ActiveRow.Cells("AlertDetailsID").Value)
			If Not strAlertID = "" Then
				clsBQAlert.SendAlerts(strAlertID)
			End If
		End If

	End Sub

	''' <summary>
	''' BeginUpdate suspends grid redrawing for the whole operation, and the Finally block always
	''' ends it, including when the user declines or an error occurs.
	''' </summary>
	Private Sub cmdDelete_Click()

		Dim iActiveRowNo As Short
		Dim ex As System.Exception

		Try
			iActiveRowNo = -1

			gdViewAlerts.BeginUpdate()

			If Not gdViewAlerts.ActiveRow Is Nothing Then
				' The deleted row's visible position is kept so the selection can land on the row
				' that takes its place.
				iActiveRowNo = CShort(gdViewAlerts.ActiveRow.VisibleIndex)

                If MessageBox.Show("Are you sure you want to delete the selected Alert?", "BillQuick Agent", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    ' The False argument deletes without a further prompt from the grid, since the
                    ' message box has already asked.
                    gdViewAlerts.DeleteSelectedRows(False)
                    If dsAlertDetail.HasChanges(DataRowState.Deleted) Then
                        AlertCrcyMgr.CancelCurrentEdit()
                        ' The adapter sends the deletion to the database, and AcceptChanges then
                        ' removes the Deleted rows from the table, so the row count below reflects
                        ' only what remains.
                        OleDbDataAdapter1.Update(dsAlertDetail, "AlertDetails")
                        dsAlertDetail.Tables("AlertDetails").AcceptChanges()
                        gdViewAlerts.Refresh()

                        If dsAlertDetail.Tables("AlertDetails").Rows.Count > 0 Then
                            ' For example, deleting position 4 of 5 rows leaves 4 rows, and 4 >= 4
                            ' moves the selection to position 3. Deleting position 2 keeps 2 and
                            ' selects the row that moved up into it.
                            If iActiveRowNo >= dsAlertDetail.Tables("AlertDetails").Rows.Count Then
                                iActiveRowNo -= 1
                            End If
                            gdViewAlerts.Rows(iActiveRowNo).Selected = True
                            gdViewAlerts.Rows(iActiveRowNo).Activated = True
                        End If
                    End If
                End If
			End If
		Catch ex
			' On failure, every pending change is rejected, which restores a row deleted in the
			' grid but not written to the database.
			dsAlertDetail.Tables("AlertDetails").RejectChanges()
			MessageBox.Show("An Error Occurred in  cmdDelete_Click  : " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
			gdViewAlerts.EndUpdate()
		End Try
	End Sub

	''' <summary>
	''' Does nothing when the kSearch box is empty or the grid has no rows. Otherwise gp_FindRow
	''' receives the grid, the kSearch tool and the column name AlertName, and its Boolean result
	''' decides whether the not-found message appears.
	''' </summary>
	Private Sub cmdSearch_Click()
		Dim bFound As Boolean

		'Find the requested record and make it the current row
		If CType(UTBManagerAgentAlert.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "" Then
			Exit Sub
		End If
		bFound = False

		If gdViewAlerts.Rows.Count < 1 Then
			Exit Sub
		End If

        bFound = gp_FindRow(gdViewAlerts, CType(UTBManagerAgentAlert.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "AlertName", "", "", "", "")
		If Not bFound Then
			MessageBox.Show("No matching Alert exists by this Name.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	''' <summary>
	''' Clear empties the data set first so Fill does not add to rows from an earlier load.
	''' fp_BindControls runs on every reload but binds only on the first, and the grid is pointed at
	''' the refilled table last.
	''' </summary>
	Private Sub fp_FloodGridViewAlert()

		OleDbDataAdapter1.SelectCommand.CommandText = "SELECT * FROM AlertDetails ORDER BY AlertName;"


		dsAlertDetail.Clear()


		' Note, next line is crucial for mapping datatypes
		OleDbDataAdapter1.FillSchema(dsAlertDetail, SchemaType.Mapped)
		OleDbDataAdapter1.Fill(dsAlertDetail, "AlertDetails")

		Call fp_BindControls()

		gdViewAlerts.DataSource = dsAlertDetail.Tables("AlertDetails")

	End Sub
End Class
