' Builds report selection formulas from the six filter rows on the reports form, deletes saved
' report queries, and resets the form's filter and automation controls. ff_CheckFilterString reads
' one filter row and maps the chosen field caption to a {Table.Field} reference. It then builds a
' date range, a text range or a Boolean pair and passes it to ff_CheckFilterCrystal, which applies
' it to the print job and reports whether the job accepts it. An accepted fragment comes back with
' a leading AND or OR when an earlier row was already filled, so a caller can append the fragments
' in order. Deleting reloads the saved queries into the shared dSet table "Qry", removes the row
' named in cmbQueryName, writes the deletion back through OleDbDataAdapter1 and then clears the
' form with fp_Clear.
Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports System.data.OleDb

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region "Filter Screens"
    ''' <summary>
    ''' Returns the formula fragment for filter row FilterNum (1 to 6). The result is an empty
    ''' string when the row is incomplete, when the print job rejects the field, or when an
    ''' exception occurs. When firstfilled is -1 an earlier fragment already exists, so the result
    ''' is prefixed with AND or OR according to that row's option button.
    ''' </summary>
    Private Function ff_CheckFilterString(ByRef printJob As Short, ByRef FilterNum As Short, ByRef firstfilled As Short) As String
        Dim fs_Filter As String = Nothing
        Dim fs_Filter1 As String
        Dim fs_Tab As String
        Dim LookTable As Short
        Dim FromDate As String
        Dim ToDate As String
        Dim FromDateYear As String
        Dim FromDateMonth As String
        Dim FromDateDay As String
        Dim ToDateYear As String
        Dim ToDateMonth As String
        Dim ToDateDay As String
        Dim AndOr As Short
        Dim filterString As String
        Dim FilterIndex As Short
        Dim LookFor As Short
        Try
            ' LookFor becomes -1 for Boolean-style fields, which switches the data-combo branch
            ' from a range test to an equality pair.
            LookFor = 0
            LookTable = 0
            fs_Filter = ""
            filterString = ""

            ' Rows 1 and 2 use date pickers and jump to FilterDates, while rows 3 to 6 use combos
            ' and jump to FilterDataCombo. A row is used only when its field, from and to texts
            ' are all non-blank. Otherwise control leaves the Select and goes to ExitFunction,
            ' returning the empty fs_Filter.
            Select Case FilterNum
                'Filter 1
                Case 1
                    fs_Tab = Trim(cmbField1.Text) & ""
                    FromDate = dateFrom1.Text
                    ToDate = dateTo1.Text
                    ' Assigning a Boolean to a Short gives -1 for True and 0 for False, so AndOr
                    ' is -1 when the AND option is checked and 0 when the OR option is.
                    AndOr = opt1a.Checked
                    If fs_Tab <> "" And FromDate <> "" And ToDate <> "" Then GoTo FilterDates
                Case 2
                    'Filter 2
                    fs_Tab = Trim(cmbField2.Text) & ""
                    FromDate = dateFrom2.Text
                    ToDate = dateTo2.Text
                    AndOr = opt2a.Checked
                    If fs_Tab <> "" And FromDate <> "" And ToDate <> "" Then GoTo FilterDates

                Case 3
                    'Filter 3
                    fs_Tab = Trim(cmbField3.Text) & ""
                    ' Combo rows trim their from and to texts, so entries that contain only spaces
                    ' count as blank and the row is skipped.
                    FromDate = Trim(cmbFrom3.Text) & ""
                    ToDate = Trim(cmbTo3.Text) & ""
                    AndOr = opt3a.Checked
                    If fs_Tab <> "" And FromDate <> "" And ToDate <> "" Then GoTo FilterDataCombo
                Case 4
                    'Filter 4
                    fs_Tab = Trim(cmbField4.Text) & ""
                    FromDate = Trim(cmbFrom4.Text) & ""
                    ToDate = Trim(cmbTo4.Text) & ""
                    AndOr = opt4a.Checked
                    If fs_Tab <> "" And FromDate <> "" And ToDate <> "" Then GoTo FilterDataCombo
                Case 5
                    'Filter 5
                    fs_Tab = Trim(cmbField5.Text) & ""
                    FromDate = Trim(cmbFrom5.Text) & ""
                    ToDate = Trim(cmbTo5.Text) & ""
                    AndOr = opt5a.Checked
                    If fs_Tab <> "" And FromDate <> "" And ToDate <> "" Then GoTo FilterDataCombo


                Case 6
                    'Filter 6
                    fs_Tab = Trim(cmbField6.Text) & ""
                    FromDate = Trim(cmbFrom6.Text) & ""
                    ToDate = Trim(cmbTo6.Text) & ""
                    AndOr = opt6a.Checked
                    If fs_Tab <> "" And FromDate <> "" And ToDate <> "" Then GoTo FilterDataCombo

            End Select

            GoTo ExitFunction

FilterDates:
            ' Maps the date caption to a field reference. Most captions start with the first
            ' custom label of their entity, so the combo text must equal that label plus the
            ' suffix exactly.
            Select Case fs_Tab
                Case mdlGCustomLabels.gs_Employee_CusLabels(0) & " Date Hired"
                    fs_Filter1 = "{Employee.EmpDateHired}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " Date"
                    fs_Filter1 = "{ExpenseLog.ELDate}"
                Case "Payment Date"
                    fs_Filter1 = "{Payment.PayDate}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " Start Date"
                    fs_Filter1 = "{Project.ProjectStartDate}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Date"
                    fs_Filter1 = "{TimeEntry.TEDate}"
                Case "Transaction Date"
                    fs_Filter1 = "{TransactionTable.TransactionDate}"
                Case "Invoice Date"
                    fs_Filter1 = "{TransactionTable.InvoiceDate}"
                Case "Time Expense Date"
                    fs_Filter1 = "{TimeExpense.TEDate}"

            End Select

            ' CDate parses the picker text using the current culture. The year, month and day are
            ' then spliced into Date(year, month, day) calls, so the formula does not depend on
            ' culture. Text that CDate cannot parse throws and is handled in the Catch.
            FromDateYear = CDate(FromDate).Year
            FromDateMonth = CDate(FromDate).Month
            FromDateDay = CDate(FromDate).Day

            ToDateYear = CDate(ToDate).Year
            ToDateMonth = CDate(ToDate).Month
            ToDateDay = CDate(ToDate).Day

            ' Produces an inclusive range. For example, from parts Y1, M1, D1 and to parts Y2, M2,
            ' D2 on the project start date give ({Project.ProjectStartDate} >= Date(Y1, M1, D1)
            ' AND {Project.ProjectStartDate} <= Date(Y2, M2, D2)).
            filterString = "("
            filterString = filterString & fs_Filter1 & " >= Date(" & FromDateYear & ", " & FromDateMonth & ", " & FromDateDay & ") "
            filterString = filterString & "AND " & fs_Filter1 & " <= Date(" & ToDateYear & ", " & ToDateMonth & ", " & ToDateDay & ")"
            filterString = filterString & ")"
            ' The check applies this one fragment to the print job; a return of -1 means the
            ' fragment was accepted.
            FilterIndex = ff_CheckFilterCrystal(printJob, filterString, fs_Tab)
            If FilterIndex = -1 Then
                ' A connector is added only when an earlier row already produced text, so the
                ' first accepted fragment has none. AndOr -1 adds " AND " and AndOr 0 adds " OR ".
                If firstfilled = -1 And filterString <> "" Then
                    Select Case AndOr
                        Case -1
                            filterString = " AND " & filterString
                        Case 0
                            filterString = " OR " & filterString
                    End Select
                End If
            Else
                ' A rejected field drops the fragment entirely; ff_CheckFilterCrystal has already
                ' warned the user by this point.
                filterString = ""
            End If
            ' fs_Filter is the only value returned, so any exit before this assignment returns the
            ' empty string set at the start.
            fs_Filter = filterString

            GoTo ExitFunction


FilterDataCombo:
            ' Maps the combo-based captions. The billable, flag, posted, extra-work, overtime,
            ' bill and retainer captions that set LookFor have their from and to values treated as
            ' Booleans instead of range bounds.
            Select Case fs_Tab
                Case mdlGCustomLabels.gs_ActivityCode_CusLabels(0) & " ID"
                    fs_Filter1 = "{Activity.ActivityID}"
                Case mdlGCustomLabels.gs_ActivityCode_CusLabels(0) & " Billable"
                    LookFor = -1
                    fs_Filter1 = "{Activity.ActivityBillable}"
                Case mdlGCustomLabels.gs_ActivityCode_CusLabels(0) & " Group"
                    fs_Filter1 = "{ActivityGroup.AGID}"
                Case mdlGCustomLabels.gs_Budget_Cuslabels(0) & " ID"
                    fs_Filter1 = "{Budget.BudgetID}"
                Case mdlGCustomLabels.gs_Client_CusLabels(0) & " ID"
                    fs_Filter1 = "{Client.ClientID}"
                Case mdlGCustomLabels.gs_Client_CusLabels(0) & " Zip Code"
                    fs_Filter1 = "{Client.ClientZip}"
                Case mdlGCustomLabels.gs_Client_CusLabels(0) & " Group"
                    fs_Filter1 = "{ClientGroup.CGID}"

                Case mdlGCustomLabels.gs_Employee_CusLabels(0) & " ID"
                    fs_Filter1 = "{Employee.EmployeeID}"
                Case mdlGCustomLabels.gs_Employee_CusLabels(0) & " Department"
                    fs_Filter1 = "{Employee.EmpDepartment}"
                Case mdlGCustomLabels.gs_Employee_CusLabels(0) & " Title"
                    fs_Filter1 = "{Employee.EmpTitle}"
                Case mdlGCustomLabels.gs_Employee_CusLabels(0) & " Group"
                    fs_Filter1 = "{EmployeeGroup.EGID}"

                Case mdlGCustomLabels.gs_ExpenseCode_CusLabels(0) & " ID"
                    fs_Filter1 = "{Expense.ExpID}"
                Case mdlGCustomLabels.gs_ExpenseCode_CusLabels(0) & " Group"
                    fs_Filter1 = "{ExpenseGroup.XGID}"

                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " Billable"
                    LookFor = -1
                    fs_Filter1 = "{ExpenseLog.ELBillable}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " Billed"
                    fs_Filter1 = "{ExpenseLog.ELBill}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " " & mdlGCustomLabels.gs_Employee_CusLabels(0) & " ID"
                    fs_Filter1 = "{ExpenseLog.EmployeeID}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " " & mdlGCustomLabels.gs_ExpenseCode_CusLabels(0) & " ID"
                    fs_Filter1 = "{ExpenseLog.ExpID}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " Flag 1"
                    LookFor = -1
                    fs_Filter1 = "{ExpenseLog.ELFlag1}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " Flag 2"
                    LookFor = -1
                    fs_Filter1 = "{ExpenseLog.ELFlag2}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " Flag 3"
                    LookFor = -1
                    fs_Filter1 = "{ExpenseLog.ELFlag3}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " Posted"
                    LookFor = -1
                    fs_Filter1 = "{ExpenseLog.ELPosted}"
                Case mdlGCustomLabels.gs_ExpenseLog_CusLabels(0) & " " & mdlGCustomLabels.gs_Project_CusLabels(0) & " ID"
                    fs_Filter1 = "{ExpenseLog.ProjectID}"

                Case "Fee Schedule ID"
                    fs_Filter1 = "{FeeSchedule.FSID}"

                Case "Payment ID"
                    LookTable = -1
                    fs_Filter1 = "{Payment.PayID}"
                Case "Payment " & mdlGCustomLabels.gs_Client_CusLabels(0) & " ID"
                    fs_Filter1 = "{Payment.ClientID}"
                Case "Payment Retainer"
                    LookFor = -1
                    fs_Filter1 = "{Payment.PayRetainer}"

                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " ID"
                    fs_Filter1 = "{Project.ProjectID}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " " & mdlGCustomLabels.gs_Budget_Cuslabels(0) & " ID"
                    fs_Filter1 = "{Project.BudgetID}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " " & mdlGCustomLabels.gs_Client_CusLabels(0) & " ID"
                    fs_Filter1 = "{Project.ClientID}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " Contract Type"
                    fs_Filter1 = "{Project.ProjectConType}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " Fee Schedule"
                    fs_Filter1 = "{Project.FSID}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " Manager"
                    fs_Filter1 = "{Project.EmployeeID}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " Status"
                    fs_Filter1 = "{Project.ProjectStatus}"
                Case mdlGCustomLabels.gs_Project_CusLabels(0) & " Group"
                    fs_Filter1 = "{ProjectGroup.PGID}"

                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " " & mdlGCustomLabels.gs_ActivityCode_CusLabels(0) & " ID"
                    fs_Filter1 = "{TimeEntry.ActivityID}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Bill"
                    LookFor = -1
                    fs_Filter1 = "{TimeEntry.TEBill}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Bill Status"
                    fs_Filter1 = "{TimeEntry.TEBillStatus}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " " & mdlGCustomLabels.gs_Employee_CusLabels(0) & " ID"
                    fs_Filter1 = "{TimeEntry.EmployeeID}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Extra Work"
                    LookFor = -1
                    fs_Filter1 = "{TimeEntry.TEXtraWork}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Posted"
                    LookFor = -1
                    fs_Filter1 = "{TimeEntry.TEPosted}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Flag 1"
                    LookFor = -1
                    fs_Filter1 = "{TimeEntry.TEFlag1}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Flag 2"
                    LookFor = -1
                    fs_Filter1 = "{TimeEntry.TEFlag2}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Flag 3"
                    LookFor = -1
                    fs_Filter1 = "{TimeEntry.TEFlag3}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " OT"
                    LookFor = -1
                    fs_Filter1 = "{TimeEntry.TEOT}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " " & mdlGCustomLabels.gs_Project_CusLabels(0) & " ID"
                    fs_Filter1 = "{TimeEntry.ProjectID}"
                Case mdlGCustomLabels.gs_TimeEntry_CusLabels(0) & " Posted"
                    fs_Filter1 = "{TimeEntry.TEPosted}"

                Case "Transaction Inv Num"
                    fs_Filter1 = "{TransactionTable.TransactionInvNum}"
                Case "Transaction Pay ID"
                    LookTable = -1
                    fs_Filter1 = "{TransactionTable.PayID}"
                Case "Transaction " & mdlGCustomLabels.gs_Project_CusLabels(0) & " ID"
                    fs_Filter1 = "{TransactionTable.ProjectID}"

                Case "Parent " & mdlGCustomLabels.gs_Project_CusLabels(0) & " ID"
                    fs_Filter1 = "{Project.ParentProjectID}"
            End Select

            If LookFor = 0 Then
                If LookTable = 0 Then
                    ' Builds a range test such as ({Client.ClientID} IN 'A' TO 'M'). filterString
                    ' is still empty at this point, so concatenating it adds nothing.
                    filterString = "(" & filterString & fs_Filter1 & " IN '" & FromDate & "' TO '" & ToDate & "')"
                Else
                    filterString = "(" & filterString & fs_Filter1 & " IN '" & FromDate & "' TO '" & ToDate & "')"
                End If
            Else
                ' Boolean fields match either chosen value. CType turns the combo text into a
                ' Boolean, which concatenates back as True or False, giving for example
                ' ({TimeEntry.TEOT} = True OR {TimeEntry.TEOT} = False). Text that cannot convert
                ' throws and is handled in the Catch.
                filterString = "("
                filterString = filterString & fs_Filter1 & " = " & CType(FromDate, Boolean) & " "
                filterString = filterString & "OR " & fs_Filter1 & " = " & CType(ToDate, Boolean) & ""
                filterString = filterString & ")"
            End If

            FilterIndex = ff_CheckFilterCrystal(printJob, filterString, fs_Tab)
            If FilterIndex = -1 Then
                If firstfilled = -1 And filterString <> "" Then
                    Select Case AndOr
                        Case -1
                            filterString = " AND " & filterString
                        Case 0
                            filterString = " OR " & filterString
                    End Select
                End If
            Else
                filterString = ""
            End If
            fs_Filter = filterString

        Catch ex As System.Exception
            ' After an exception, control falls through to ExitFunction, so the function still
            ' returns fs_Filter as assigned so far.
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")


        End Try

ExitFunction:
        Return fs_Filter


    End Function
    ''' <summary>
    ''' Sets filterstring as the print job's selection formula and asks crwrap to check it. Returns
    ''' -1 when the check returns 1 and 0 otherwise, and names the field caption in a warning when
    ''' the check fails. On Error Resume Next makes any error in these calls continue with the next
    ''' statement instead of raising.
    ''' </summary>
    Private Function ff_CheckFilterCrystal(ByRef printJob As Short, ByRef filterstring As String, ByRef filterField As String) As Short
        On Error Resume Next
        ff_CheckFilterCrystal = 0

        If crwrap.PESetSelectionFormula(printJob, filterstring) <> 1 Then ff_CheckFilterCrystal = 0

        If crwrap.PECheckSelectionFormula(printJob) <> 1 Then
            ' The warning shows the caption as the user chose it, not the {Table.Field} reference.
            MessageBox.Show("The report can not be filtered by '" & filterField & "' field. This filter will be ignored.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ff_CheckFilterCrystal = 0
            Exit Function
        End If

        ff_CheckFilterCrystal = -1


    End Function

#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes only after a saved query is selected and the user confirms with Yes. Afterwards the
    ''' report label, which fp_Clear blanks when a row is deleted, is set back to fs_ReportWanted.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If cmbQueryName.SelectedRow Is Nothing Then
                MessageBox.Show("You must select a saved report to delete.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim q As New DialogResult

            q = MessageBox.Show("Are you sure you want to Delete?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If q = Windows.Forms.DialogResult.Yes Then
                ' The Finally restores the default cursor whether the user cancels, the deletion
                ' succeeds or an exception is handled.
                Cursor.Current = Cursors.WaitCursor
                fp_DeleteQuery()
                lblReport.Text = fs_ReportWanted
            End If

        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")


        Finally
            Cursor.Current = Cursors.Default


        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the Qry table from [Report], finds the row whose QueryName equals the combo text,
    ''' deletes that row in the database and then clears the form.
    ''' </summary>
    Private Sub fp_DeleteQuery()
        Dim fs_SQL As String
        Dim fdrarrRows() As DataRow
        Dim fs_Temp As String
        Try
            fs_SQL = "SELECT * FROM [Report] ORDER BY [QueryName];"

            ' Clearing the table first stops Fill from adding rows that are already loaded.
            ' FillSchema adds the source's column and key information to the table.
            If Not dSet.Tables("Qry") Is Nothing Then
                dSet.Tables("Qry").Clear()
            End If

            OleDbDataAdapter1.FillSchema(dSet, SchemaType.Source, "Qry")
            OleDbDataAdapter1.Fill(dSet, "Qry")

            cmbQueryName.DisplayMember = "QueryName"
            cmbQueryName.ValueMember = "QueryName"
            ' Rebinding keeps the combo's list in step with the freshly loaded names.
            cmbQueryName.DataSource = dSet.Tables("Qry")
            fs_Temp = cmbQueryName.Text.Trim()
            If fs_Temp <> "" Then
                ' Single quotes are doubled for the DataTable filter expression, so a name A'B is
                ' searched as QueryName='A''B'.
                fdrarrRows = dSet.Tables("Qry").Select("QueryName='" & fs_Temp.Replace("'", "''") & "'")
                If fdrarrRows.Length > 0 Then
                    ' Only the first match is deleted. Delete just marks the row, and Update sends
                    ' the deletion to the database only when a deleted row is pending.
                    fdrarrRows(0).Delete()
                    If dSet.HasChanges(DataRowState.Deleted) Then
                        OleDbDataAdapter1.Update(dSet.Tables("Qry"))
                    End If
                    ' The form is reset only when a match was found; an unknown name leaves the
                    ' form as it is and shows no message.
                    fp_Clear()
                End If

                fdrarrRows = Nothing
            Else
                MessageBox.Show("You must select a saved report to delete.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")


        End Try

    End Sub

    ''' <summary>
    ''' Returns every filter row and the automation tab to their defaults. Filter rows become
    ''' unchecked, with AND chosen, blank fields and date pickers at the current time. The
    ''' query-string option is set to OR, the process-on date to today, and the email body to stock
    ''' text. The saved-query name is kept when fb_FromCombo is True.
    ''' </summary>
    Private Sub fp_Clear()
        Cursor.Current = Cursors.WaitCursor
        lblReport.Text = ""
        If fb_FromCombo = False Then cmbQueryName.Text = ""
        txtQuery.Text = ""

        chk1.CheckState = CheckState.Unchecked
        opt1a.Checked = True
        opt1o.Checked = False
        cmbField1.Text = ""
        dateFrom1.Value = Now
        dateTo1.Value = Now

        chk2.CheckState = CheckState.Unchecked
        opt2a.Checked = True
        opt2o.Checked = False
        cmbField2.Text = ""
        dateFrom2.Value = Now
        dateTo2.Value = Now

        chk3.CheckState = CheckState.Unchecked
        opt3a.Checked = True
        opt3o.Checked = False
        cmbField3.Text = ""
        cmbFrom3.Text = ""
        cmbTo3.Text = ""

        chk4.CheckState = CheckState.Unchecked
        opt4a.Checked = True
        opt4o.Checked = False
        cmbField4.Text = ""
        cmbFrom4.Text = ""
        cmbTo4.Text = ""

        chk5.CheckState = CheckState.Unchecked
        opt5a.Checked = True
        opt5o.Checked = False
        cmbField5.Text = ""
        cmbFrom5.Text = ""
        cmbTo5.Text = ""

        chk6.CheckState = CheckState.Unchecked
        opt6a.Checked = True
        opt6o.Checked = False
        cmbField6.Text = ""
        cmbFrom6.Text = ""
        cmbTo6.Text = ""
        optQSa.Checked = False
        optQSo.Checked = True
        txtQuery.Text = ""

        'empty automate Tab
        cmbFreq.Text = ""
        chkprint.CheckState = CheckState.Unchecked
        chkClientGps.CheckState = CheckState.Unchecked
        cmbPrinterName.Text = ""
        chktitle.CheckState = CheckState.Unchecked
        txtEmailTitles.Text = ""
        chkEmail.CheckState = CheckState.Unchecked
        txtEmailAddresses.Text = ""
        chkEmpGps.CheckState = CheckState.Unchecked
        txtEmailEmpGps.Text = ""
        chkClientGps.CheckState = CheckState.Unchecked
        txtEmailClientGps.Text = ""
        chktitle.CheckState = CheckState.Unchecked
        txtEmailTitles.Text = ""
        ' FormatDateTime with ShortDate drops the time part, so the process-on value holds only
        ' today's date in the current culture's short format.
        cmbProcessOn.Value = FormatDateTime(Now, DateFormat.ShortDate)
        cmbEmpGps.Text = ""
        cmbClientGps.Text = ""
        cmbEmpTitles.Text = ""
        cmbDate1.Text = ""
        cmbDate2.Text = ""
        chkQueryAutomate.CheckState = CheckState.Unchecked
        ' The stock email body is built from three lines, each followed by a blank line except the
        ' last.
        txtEmailbody.Text = "This report was generated automatically by BillQuick Agent." & vbNewLine & vbNewLine
        txtEmailbody.Text = txtEmailbody.Text & "To view the report, please click on the attached file." & vbNewLine & vbNewLine
        txtEmailbody.Text = txtEmailbody.Text & "Thank You. "

        Cursor.Current = Cursors.Default


    End Sub
#End Region

    ''' <summary>
    ''' Applies the shared color scheme, then hides every column of the first band and shows
    ''' QueryName again, so the dropdown lists only saved query names. The loop stops at Count - 1
    ''' because columns are indexed from zero.
    ''' </summary>
    Private Sub cmbQueryName_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbQueryName.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Dim i As Short
        For i = 0 To cmbQueryName.DisplayLayout.Bands(0).Columns.Count - 1
            cmbQueryName.DisplayLayout.Bands(0).Columns(i).Hidden = True
        Next i
        cmbQueryName.DisplayLayout.Bands(0).Columns("QueryName").Hidden = False


    End Sub
End Class
