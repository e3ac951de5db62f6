' Builds the report filter and print flow for this form. fp_GetFilterList opens the chosen report
' through the CRWRAP print-engine calls, points every table at the report connection string, and
' tests a fixed set of candidate selection formulas so that the six field combo boxes list only
' fields the report accepts. cmdPrint_Click collects the printer choices and then calls fp_Print2.
' fp_Print2 resolves the report path, builds the selection formula from ff_FilterString plus an
' optional typed query, and hands it to gp_PrintReport. Both paths resolve the report the same
' way: fs_ReportWanted first, otherwise the active grid row. On its normal path, each method
' closes the print job it opened before returning.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills cmbField1 to cmbField6 with the labels of candidate filter fields that the current
    ''' report accepts. Date entries (52 to 59) go to lArrayFields for the first two boxes, and all
    ''' other entries go to lArrayFields2 for boxes three to six. Any print-engine failure before
    ''' the candidates are tested jumps to EarlyExit, which shows the engine's error and leaves the
    ''' boxes unbound.
    ''' </summary>
    Private Sub fp_GetFilterList()

        Dim ll_Job, li_NumTables, li_ErrorCode, i, li_Return As Short
        Dim lsql As String
        Dim lpt_Location As CRWRAP.PETableLocation
        Dim ls_ReportFile As String
        Dim ls_ReportPath As String
        Dim lsFieldList() As String
        Dim lsFilterList() As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Both lists and all six bindings are cleared first, so a report with no matching fields,
        ' or a failed open, never shows fields left over from the previous report.
        lArrayFields2 = Nothing
        lArrayFields = Nothing
        Me.cmbField1.DataSource = Nothing
        Me.cmbField2.DataSource = Nothing
        Me.cmbField3.DataSource = Nothing
        Me.cmbField4.DataSource = Nothing
        Me.cmbField5.DataSource = Nothing
        Me.cmbField6.DataSource = Nothing

        ls_ReportFile = Trim(fs_ReportWanted) & ""

        ' A report named in fs_ReportWanted wins; otherwise the active grid row supplies it. In
        ' subdirectory mode, column 1 holds the folder and column 0 the file, giving for example
        ' "Sub\Name.rpt".
        If ls_ReportFile = "" Then
            If Not gridFileList.ActiveRow Is Nothing Then
                If IsSubDir_Reports Then
                    ls_ReportFile = gridFileList.ActiveRow.Cells(1).Text.Trim & "\" & gridFileList.ActiveRow.Cells(0).Text.Trim
                Else
                    ls_ReportFile = Trim(gridFileList.ActiveRow.Cells(0).Text) & ""
                End If
            End If
        End If

        ' No report was chosen, so the cursor is restored and the combo boxes stay empty.
        If ls_ReportFile = "" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' fs_QueryReportPath is prepended with no separator added, so it must already end with
        ' one.
        ls_ReportPath = fs_QueryReportPath & ls_ReportFile

        'Open the report
        ll_Job = PEOpenPrintJob(ls_ReportPath)

        ' A zero handle means the open failed; the open is tried once more before the method gives
        ' up and reports the engine error.
        If ll_Job = 0 Then
            ll_Job = PEOpenPrintJob(ls_ReportPath)
            If ll_Job = 0 Then GoTo EarlyExit
        End If

        'Get the number of tables in the report and force
        'all reports to report the table location of int
        lpt_Location.StructSize = Len(lpt_Location)
        ' Each table's location is read, its ConnectBuffer is replaced with
        ' ls_ConnectStringForReports, and the location is written back. A read returning 0, or a
        ' write returning anything but 1, aborts to EarlyExit.
        li_NumTables = PEGetNTables(ll_Job)
        For i = 0 To li_NumTables - 1
            If PEGetNthTableLocation(ll_Job, i, lpt_Location) = 0 Then GoTo EarlyExit
            lpt_Location.ConnectBuffer = ls_ConnectStringForReports
            li_Return = PESetNthTableLocation(ll_Job, i, lpt_Location)

            If Not li_Return = 1 Then GoTo EarlyExit
        Next i
        ' --------------------------------------------------------------------------
        li_ErrorCode = 59
        ' li_ErrorCode is reused here as the count of candidate entries. Both arrays get bounds 0
        ' to 59 and are filled from index 1, so index 0 stays unused. lsFieldList(n) is the label
        ' shown to the user and lsFilterList(n) is the formula tested for it, so the two arrays
        ' must stay aligned by index.
        ReDim lsFieldList(li_ErrorCode)
        ReDim lsFilterList(li_ErrorCode)

        ' Labels are built from element 0 of each gs_*_CusLabels array, so the displayed text
        ' follows those custom names while the formulas keep fixed table and field names.
        lsFieldList(1) = gs_ActivityCode_CusLabels(0) & " ID"
        lsFilterList(1) = "{Activity.ActivityID}= 'A'"

        lsFieldList(2) = gs_ActivityCode_CusLabels(0) & " Billable"
        lsFilterList(2) = "{Activity.ActivityBillable} = True "

        lsFieldList(3) = gs_ActivityCode_CusLabels(0) & " Group"
        lsFilterList(3) = "{ActivityGroup.AGID}= 'A'"

        lsFieldList(4) = gs_Budget_Cuslabels(0) & " ID"
        lsFilterList(4) = "{Budget.BudgetID}= 'A'"

        lsFieldList(5) = gs_Client_CusLabels(0) & " ID"
        lsFilterList(5) = "{Client.ClientID}= 'A'"
        lsFieldList(6) = gs_Client_CusLabels(0) & " Zip Code"
        lsFilterList(6) = "{Client.ClientZip}= 'A'"


        lsFieldList(7) = gs_Client_CusLabels(0) & " Group"
        lsFilterList(7) = "{ClientGroup.CGID}= 'A'"

        lsFieldList(8) = gs_Employee_CusLabels(0) & " ID"
        lsFilterList(8) = "{Employee.EmployeeID}= 'A'"

        lsFieldList(9) = gs_Employee_CusLabels(0) & " Department"
        lsFilterList(9) = "{Employee.EmpDepartment}= 'A'"
        lsFieldList(10) = gs_Employee_CusLabels(0) & " Title"
        lsFilterList(10) = "{Employee.EmpTitle}= 'A'"

        lsFieldList(11) = gs_Employee_CusLabels(0) & " Group"
        lsFilterList(11) = "{EmployeeGroup.EGID}= 'A'"

        lsFieldList(12) = gs_ExpenseCode_CusLabels(0) & " ID"
        lsFilterList(12) = "{Expense.ExpID}= 'A'"

        lsFieldList(13) = gs_ExpenseCode_CusLabels(0) & " Group"
        lsFilterList(13) = "{ExpenseGroup.XGID}= 'A'"
        lsFieldList(14) = gs_ExpenseLog_CusLabels(0) & " Billable"
        lsFilterList(14) = "{ExpenseLog.ELBillable} = True "

        lsFieldList(15) = gs_ExpenseLog_CusLabels(0) & " Billed"
        lsFilterList(15) = "{ExpenseLog.ELBill}= 'A'"

        lsFieldList(16) = gs_ExpenseLog_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID"
        lsFilterList(16) = "{ExpenseLog.EmployeeID}= 'A'"

        lsFieldList(17) = gs_ExpenseLog_CusLabels(0) & " " & gs_ExpenseCode_CusLabels(0) & " ID"
        lsFilterList(17) = "{ExpenseLog.ExpID}= 'A'"


        lsFieldList(18) = gs_ExpenseLog_CusLabels(0) & " Flag 1"
        lsFilterList(18) = "{ExpenseLog.ELFlag1} = True "

        lsFieldList(19) = gs_ExpenseLog_CusLabels(0) & " Flag 2"
        lsFilterList(19) = "{ExpenseLog.ELFlag2} = True "

        lsFieldList(20) = gs_ExpenseLog_CusLabels(0) & " Flag 3"
        lsFilterList(20) = "{ExpenseLog.ELFlag3} = True "

        lsFieldList(21) = gs_ExpenseLog_CusLabels(0) & " Posted"
        lsFilterList(21) = "{ExpenseLog.ELPosted} = True "

        lsFieldList(22) = gs_ExpenseLog_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID"
        lsFilterList(22) = "{ExpenseLog.ProjectID}= 'A'"

        lsFieldList(23) = "Fee Schedule ID"
        lsFilterList(23) = "{FeeSchedule.FSID}= 'A'"

        lsFieldList(24) = "Payment ID"
        lsFilterList(24) = "{Payment.PayID}= 1"


        lsFieldList(25) = "Payment " & gs_Client_CusLabels(0) & " ID"
        lsFilterList(25) = "{Payment.ClientID}= 'A'"

        lsFieldList(26) = "Payment Retainer"
        lsFilterList(26) = "{Payment.PayRetainer} = True "

        lsFieldList(27) = gs_Project_CusLabels(0) & " ID"
        lsFilterList(27) = "{Project.ProjectID}= 'A'"

        lsFieldList(28) = "Parent " & gs_Project_CusLabels(0) & " ID"
        lsFilterList(28) = "{Project.ParentProjectID}= 'A'"

        lsFieldList(29) = gs_Project_CusLabels(0) & " " & gs_Budget_Cuslabels(0) & " ID"
        lsFilterList(29) = "{Project.BudgetID}= 'A'"

        lsFieldList(30) = gs_Project_CusLabels(0) & " " & gs_Client_CusLabels(0) & " ID"
        lsFilterList(30) = "{Project.ClientID}= 'A'"

        lsFieldList(31) = gs_Project_CusLabels(0) & " Contract Type"
        lsFilterList(31) = "{Project.ProjectConType}= 'A'"

        lsFieldList(32) = gs_Project_CusLabels(0) & " Fee Schedule"
        lsFilterList(32) = "{Project.FSID}= 'A'"

        lsFieldList(33) = gs_Project_CusLabels(0) & " Manager"
        lsFilterList(33) = "{Project.EmployeeID}= 'A'"

        lsFieldList(34) = gs_Project_CusLabels(0) & " Status"
        lsFilterList(34) = "{Project.ProjectStatus}= 'A'"

        lsFieldList(35) = gs_Project_CusLabels(0) & " Group"
        lsFilterList(35) = "{ProjectGroup.PGID}= 'A'"

        lsFieldList(36) = gs_TimeEntry_CusLabels(0) & " " & gs_ActivityCode_CusLabels(0) & " ID"
        lsFilterList(36) = "{TimeEntry.ActivityID}= 'A'"

        lsFieldList(37) = gs_TimeEntry_CusLabels(0) & " Bill"
        lsFilterList(37) = "{TimeEntry.TEBill} = True "

        lsFieldList(38) = gs_TimeEntry_CusLabels(0) & " Bill Status"
        lsFilterList(38) = "{TimeEntry.TEBillStatus}= 'A'"

        lsFieldList(39) = gs_TimeEntry_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID"
        lsFilterList(39) = "{TimeEntry.EmployeeID}= 'A'"

        lsFieldList(40) = gs_TimeEntry_CusLabels(0) & " Extra Work"
        lsFilterList(40) = "{TimeEntry.TEXtraWork} = True "

        lsFieldList(41) = gs_TimeEntry_CusLabels(0) & " Posted"
        lsFilterList(41) = "{TimeEntry.TEPosted} = True "


        lsFieldList(42) = gs_TimeEntry_CusLabels(0) & " Flag 1"
        lsFilterList(42) = "{TimeEntry.TEFlag1} = True "

        lsFieldList(43) = gs_TimeEntry_CusLabels(0) & " Flag 2"
        lsFilterList(43) = "{TimeEntry.TEFlag2} = True "

        lsFieldList(44) = gs_TimeEntry_CusLabels(0) & " Flag 3"
        lsFilterList(44) = "{TimeEntry.TEFlag3} = True "

        lsFieldList(45) = gs_TimeEntry_CusLabels(0) & " OT"
        lsFilterList(45) = "{TimeEntry.TEOT} = True "


        lsFieldList(46) = gs_TimeEntry_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID"
        lsFilterList(46) = "{TimeEntry.ProjectID}= 'A'"

        lsFieldList(47) = gs_TimeEntry_CusLabels(0) & " Posted"
        lsFilterList(47) = "{TimeEntry.TEPosted}= 'A'"

        lsFieldList(48) = "Transaction Inv Num"
        lsFilterList(48) = "{TransactionTable.TransactionInvNum}= 'A'"

        lsFieldList(49) = "Transaction Pay ID"
        lsFilterList(49) = "{TransactionTable.PayID} = 1"

        lsFieldList(50) = "Transaction " & gs_Project_CusLabels(0) & " ID"
        lsFilterList(50) = "{TransactionTable.ProjectID}= 'A'"

        lsFieldList(51) = gs_Project_CusLabels(0) & " ID (" & gs_Project_CusLabels(0) & " Control)"
        lsFilterList(51) = "{ProjectControl.ProjectID} = 'A'"

        lsFieldList(52) = gs_Employee_CusLabels(0) & " Date Hired"
        ' From here on, every entry tests a date field with a Date(...) literal. Keeping these
        ' entries above 51 is what routes them to the date list below.
        lsFilterList(52) = "{Employee.EmpDateHired} = Date(1999,01,01)"

        lsFieldList(53) = gs_ExpenseLog_CusLabels(0) & " Date"
        lsFilterList(53) = "{ExpenseLog.ELDate} = Date(1999,01,01)"

        lsFieldList(54) = "Payment Date"
        lsFilterList(54) = "{Payment.PayDate} = Date(1999,01,01)"

        lsFieldList(55) = gs_Project_CusLabels(0) & " Start Date"
        lsFilterList(55) = "{Project.ProjectStartDate} = Date(1999,01,01)"

        lsFieldList(56) = gs_TimeEntry_CusLabels(0) & " Date"
        lsFilterList(56) = "{TimeEntry.TEDate} = Date(1999,01,01)"

        lsFieldList(57) = "Transaction Date"
        lsFilterList(57) = "{TransactionTable.TransactionDate} = Date(1999,01,01)"

        lsFieldList(58) = "Invoice Date"
        lsFilterList(58) = "{TransactionTable.InvoiceDate} = Date(1999,01,01)"

        lsFieldList(59) = "Time Expense Date"
        lsFilterList(59) = "{TimeExpense.TEDate} = Date(1999,01,01)"
        ' --------------------------------------------------------------------------
        Dim li_ArrayCount1 As Integer
        ' Each counter is the next free index in its array; every match grows that array by one
        ' with ReDim Preserve.
        Dim li_ArrayCount2 As Integer
        li_ArrayCount1 = 0
        li_ArrayCount2 = 0
        ' Each candidate formula is set as the report's selection formula and then checked. Only
        ' entries the engine rates as valid (a result of 1) are offered, so the combo lists depend
        ' on which tables and fields the report contains.
        For i = 1 To li_ErrorCode
            lsql = lsFilterList(i)

            'Set the SQL selection criteria
            li_Return = PESetSelectionFormula(ll_Job, lsql)
            If Not (li_Return = 1) Then
            End If

            If (PECheckSelectionFormula(ll_Job) = 1) Then
                ' For the file named Account Transaction.rpt, entries labelled "Payment Client ID"
                ' or "Payment Date" are left out even when they pass. Entry 25 carries the first
                ' label only while the client custom label is "Client"; entry 54 always carries
                ' the second.
                If ls_ReportFile = "Account Transaction.rpt" And (lsFieldList(i) = "Payment Client ID" Or lsFieldList(i) = "Payment Date") Then
                    GoTo L1
                End If

                ' Worked example: if entries 5, 27 and 56 pass, 56 becomes lArrayFields(0), while
                ' 5 and 27 become lArrayFields2(0) and lArrayFields2(1).
                If i > 51 Then
                    ReDim Preserve lArrayFields(li_ArrayCount1)
                    lArrayFields(li_ArrayCount1) = lsFieldList(i)
                    li_ArrayCount1 = li_ArrayCount1 + 1
                Else
                    ReDim Preserve lArrayFields2(li_ArrayCount2)
                    lArrayFields2(li_ArrayCount2) = lsFieldList(i)
                    li_ArrayCount2 = li_ArrayCount2 + 1
                End If

            End If
L1:
        Next i
        ' Each array is the data source for several boxes. If no entry of a group passed, its
        ' array is Nothing and those boxes show no items.
        Me.cmbField1.DataSource = lArrayFields
        Me.cmbField2.DataSource = lArrayFields
        Me.cmbField3.DataSource = lArrayFields2
        Me.cmbField4.DataSource = lArrayFields2
        Me.cmbField5.DataSource = lArrayFields2
        Me.cmbField6.DataSource = lArrayFields2
        'Close the print job to increase performance
        PEClosePrintJob(ll_Job)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' When li_IsBQRpt is set, the Access database option is preselected and filled with the
        ' global database path and password, which fp_Print2 reads later.
        If li_IsBQRpt = True Then
            Me.txtDBName.Text = gs_DBDir
            Me.txtPwd.Text = gs_DBpwd
            Me.rbUseBQAccessDB.Checked = True
        End If
        Exit Sub

' Reached from a failed open or a failed table-location step. The engine's last error code picks
' the message: going by the messages, 504 means the report file was not found and 709 means the
' data connection failed. Any other code shows only the engine's own text.
EarlyExit:
        Dim lmsg, ls_Error As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        li_ErrorCode = PEGetErrorCode(ll_Job)
        If li_ErrorCode = 504 Then
            lmsg = " BillQuick Agent could not locate the following file" & vbLf & vbLf
            lmsg = lmsg & ls_ReportPath & vbLf & vbLf
            lmsg = lmsg & " Please make sure the Project or System settings are pointing" & vbLf
            lmsg = lmsg & " to the correct file." & vbLf & vbLf
        ElseIf li_ErrorCode = 709 Then
            lmsg = "Report file name is : " & ls_ReportPath & vbLf
            lmsg = lmsg & "that you are trying to preview could not connect to the data file." & vbLf & vbLf
            lmsg = lmsg & "Below is the list of possible reasons : " & vbLf & vbLf & "1. Make sure you are pointing the report to the correct data file." & vbLf
            lmsg = lmsg & "2. Please type the password if your data file is password protected." & vbLf
            lmsg = lmsg & "3. Make sure you have selected the correct database type option for the report." & vbLf
            lmsg = lmsg & "4. Note BillQuick Agent will only be able to process the reports that were developed using OLEDB-ADO driver.." & vbLf & vbLf & vbLf


            Dim ll_textPointer As Integer
            Dim ls_fmt As String
            Dim li_length, li_ret As Short

            ' The error text comes back as a handle and a length. A buffer of length + 1 spaces is
            ' built, and PEGetHandleString copies the text into it before it is appended to the
            ' message.
            li_ret = PEGetErrorText(ll_Job, ll_textPointer, li_length)

            lmsg = lmsg & "Error #:" & CStr(li_ErrorCode) & " - "
            ' Write out the error text.
            ls_fmt = New String(" ", li_length + 1)
            li_ret = PEGetHandleString(ll_textPointer, ls_fmt, li_length)
            lmsg = lmsg & ls_fmt & "."
        Else
            Dim ll_textPointer As Integer
            Dim ls_fmt As String
            Dim li_length, li_ret As Short

            li_ret = PEGetErrorText(ll_Job, ll_textPointer, li_length)

            lmsg = "Error #:" & CStr(li_ErrorCode) & " - "
            ' Write out the error text.
            ls_fmt = New String(" ", li_length + 1)
            li_ret = PEGetHandleString(ll_textPointer, ls_fmt, li_length)
            lmsg = lmsg & ls_fmt & ". Please ask your system administrator to contact technical support immediately."
        End If
        MessageBox.Show(lmsg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' The job is closed only when an open succeeded; a handle of 0 means nothing was opened.
        If ll_Job <> 0 Then PEClosePrintJob(ll_Job)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the shared print dialog on frmAgent with a fresh PrinterSettings, so each print starts
    ''' from the default printer rather than the last choice. Cancelling exits before printing, and
    ''' the Finally block still restores the cursor.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim ls_save As String
            With frmAgent.DefInstance.PrtDialog

                .AllowPrintToFile = True
                .AllowSelection = True
                .AllowSomePages = True

                ' Reset the printer settings based on the current print
                ' selection.
                .PrinterSettings = New System.Drawing.Printing.PrinterSettings
                ' The default printer's name is kept so that a change of printer can be detected
                ' after the dialog closes.
                ls_save = .PrinterSettings.PrinterName

                ' Pop up the Print/Setup dialog.
                .PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages

                If Not .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

            End With

            ' DoEvents lets the form process pending messages after the dialog closes and before
            ' printing begins.
            System.Windows.Forms.Application.DoEvents()

            ' gb_UserPrinter is raised when the user asked for a copy count other than one or
            ' picked a printer other than the default. One copy on the default printer leaves it
            ' unchanged.
            If frmAgent.DefInstance.PrtDialog.PrinterSettings.Copies = 1 And frmAgent.DefInstance.PrtDialog.PrinterSettings.PrinterName = ls_save Then
                ' Do nothing
            Else
                gb_UserPrinter = True
                frmAgent.DefInstance.PrtDialog.PrinterSettings = frmAgent.DefInstance.PrtDialog.PrinterSettings
                frmAgent.DefInstance.PrtDialog.PrinterSettings.Copies = frmAgent.DefInstance.PrtDialog.PrinterSettings.Copies
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' "PR" is passed through fp_Print2 to gp_PrintReport as its first argument.
            Call Me.fp_Print2("PR")

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Resolves the report, builds the selection formula and calls gp_PrintReport, passing PRorPV
    ''' through unchanged. Any exception goes to gp_ExceptionHandler, and the Finally block always
    ''' resets the cursor.
    ''' </summary>
    Private Sub fp_Print2(ByRef PRorPV As String)

        Dim ls_SelectionFormula As String
        Dim ls_ReportFile As String
        Dim lb_AppendQuery As Boolean = False
        Dim ls_DatabaseName As String
        Dim ls_UserID As String
        Dim ls_PassWord As String
        Dim lsFilter As String

        Try

            ' The report is resolved the same way as in fp_GetFilterList, but a grid choice is
            ' also selected and shown in lblReport. The full path is then built from gs_ReportDir
            ' rather than fs_QueryReportPath.
            ls_ReportFile = Trim(fs_ReportWanted) & ""
            If ls_ReportFile = "" Then
                If Not gridFileList.ActiveRow Is Nothing Then
                    If IsSubDir_Reports Then
                        ls_ReportFile = gridFileList.ActiveRow.Cells(1).Text.Trim & "\" & gridFileList.ActiveRow.Cells(0).Text.Trim
                    Else
                        ls_ReportFile = Trim(gridFileList.ActiveRow.Cells(0).Text) & ""
                    End If
                    gridFileList.ActiveRow.Cells(0).Selected = True
                    lblReport.Text = ls_ReportFile
                Else
                    ls_ReportFile = ""
                End If
            End If
            If ls_ReportFile = "" Then
                MessageBox.Show("Select the report to be previewed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ls_ReportFile = gs_ReportDir & ls_ReportFile

            ' Either Access option reads txtDBName and txtPwd; otherwise the SQL combo and SQL
            ' password box are read. A non-blank password is passed through mdlStandard.DoDecrypt,
            ' and an empty database name falls back to gs_DBDir and gs_DBpwd.
            If rbUseAccessDB.Checked Or rbUseBQAccessDB.Checked Then
                ls_DatabaseName = txtDBName.Text
                If ls_DatabaseName <> "" Then
                    If Not Me.txtPwd.Text.Trim = "" Then
                        ls_PassWord = mdlStandard.DoDecrypt(Me.txtPwd.Text)
                    Else
                        ls_PassWord = ""
                    End If
                Else
                    ls_DatabaseName = gs_DBDir
                    ls_PassWord = gs_DBpwd
                End If
            Else
                ls_DatabaseName = Me.cmbSQLDB.Text
                If ls_DatabaseName <> "" Then
                    If Not Me.txtSQLUserPwd.Text.Trim = "" Then
                        ls_PassWord = mdlStandard.DoDecrypt(Me.txtSQLUserPwd.Text)
                    Else
                        ls_PassWord = ""
                    End If
                Else
                    ls_DatabaseName = gs_DBDir
                    ls_PassWord = gs_DBpwd
                End If
            End If

            ' ff_FilterString opens the full report path again to build the filter from the
            ' checked filter rows.
            lsFilter = ff_FilterString(ls_ReportFile)

            ' The typed query is used only when chkAppend is checked. Otherwise
            ' ls_SelectionFormula stays Nothing, which Visual Basic compares as equal to "", so
            ' the merge below is skipped.
            If Me.chkAppend.Checked = True Then
                lb_AppendQuery = True
                ls_SelectionFormula = Me.txtQuery.Text & "".Trim
                ls_SelectionFormula = gf_CleanString(ls_SelectionFormula)
            End If

            ' optQSa decides how the typed query joins the row filter: checked gives AND,
            ' unchecked gives OR. Example: a filter {A}='1' with the query {B}>2 gives "{A}='1'
            ' AND ({B}>2)"; with no row filter the result is just "({B}>2)".
            If ls_SelectionFormula <> "" Then
                If VB.Len(Trim(lsFilter)) > 0 Then
                    Select Case Me.optQSa.Checked
                        Case False
                            lsFilter = lsFilter & " or (" & ls_SelectionFormula & ")"
                        Case True
                            lsFilter = lsFilter & " AND (" & ls_SelectionFormula & ")"
                    End Select
                Else
                    lsFilter = "(" & ls_SelectionFormula & ")"
                End If
            End If

            Dim varLastGroup(0) As String
            Dim varLastDirection(0) As String
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Get the report company and activity code information.
            If Me.rbUseBQAccessDB.Checked Or Me.rbUseBQSQLDB.Checked Then
                gp_GetCompanyInfo()
                gp_GetActivityDefaults()
            End If

            gp_PrintReport(PRorPV, ls_ReportFile, lsFilter, 0, varLastGroup, varLastDirection, "", lb_AppendQuery, "")


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds the row filter by asking ff_CheckFilterString for each checked filter row, 1 to 6,
    ''' against an open print job. Non-empty pieces are joined in row order with a single space, and
    ''' no connector is added here.
    ''' </summary>
    Private Function ff_FilterString(ByRef ls_ReportFile As String) As String

        Try
            ' Error checking.
            Dim li_Return As Short
            Dim ll_PrintJob As Short
            Dim lsql, ls_Submitted_FilterString As String

            ' Set the initial conditions.
            ff_FilterString = ""
            li_Return = 0
            lsql = ""
            ls_Submitted_FilterString = ""


            ' Open the Report
            ll_PrintJob = CRWRAP.PEOpenPrintJob(ls_ReportFile)
            ' As in fp_GetFilterList, a zero handle gets one more open attempt.
            If ll_PrintJob = 0 Then
                ll_PrintJob = CRWRAP.PEOpenPrintJob(ls_ReportFile)
                If ll_PrintJob = 0 Then
                End If
            End If

            ' Each row block follows the same pattern: append the row's text after a space if
            ' something is already collected, then set li_Return to True (-1 as a Short). Example:
            ' if rows 1 and 3 return "X" and "Y", the result is "X Y".
            If Me.chk1.CheckState = CheckState.Checked Then
                lsql = ff_CheckFilterString(ll_PrintJob, 1, li_Return)
                If Not lsql = "" Then
                    If Not ls_Submitted_FilterString = "" Then
                        ls_Submitted_FilterString = ls_Submitted_FilterString & " " & lsql
                    Else
                        ls_Submitted_FilterString = lsql
                    End If
                    li_Return = True
                End If
            End If

            If Me.chk2.CheckState = CheckState.Checked Then
                lsql = ff_CheckFilterString(ll_PrintJob, 2, li_Return)
                If Not lsql = "" Then
                    If Not ls_Submitted_FilterString = "" Then
                        ls_Submitted_FilterString = ls_Submitted_FilterString & " " & lsql
                    Else
                        ls_Submitted_FilterString = lsql
                    End If
                    li_Return = True
                End If
            End If

            If Me.chk3.CheckState = CheckState.Checked Then
                lsql = ff_CheckFilterString(ll_PrintJob, 3, li_Return)
                If Not lsql = "" Then
                    If Not ls_Submitted_FilterString = "" Then
                        ls_Submitted_FilterString = ls_Submitted_FilterString & " " & lsql
                    Else
                        ls_Submitted_FilterString = lsql
                    End If
                    li_Return = True
                End If
            End If

            If Me.chk4.CheckState = CheckState.Checked Then
                lsql = ff_CheckFilterString(ll_PrintJob, 4, li_Return)
                If Not lsql = "" Then
                    If Not ls_Submitted_FilterString = "" Then
                        ls_Submitted_FilterString = ls_Submitted_FilterString & " " & lsql
                    Else
                        ls_Submitted_FilterString = lsql
                    End If
                    li_Return = True
                End If
            End If

            If Me.chk5.CheckState = CheckState.Checked Then
                lsql = ff_CheckFilterString(ll_PrintJob, 5, li_Return)
                If Not lsql = "" Then
                    If Not ls_Submitted_FilterString = "" Then
                        ls_Submitted_FilterString = ls_Submitted_FilterString & " " & lsql
                    Else
                        ls_Submitted_FilterString = lsql
                    End If
                    li_Return = True
                End If
            End If
            If Me.chk6.CheckState = CheckState.Checked Then
                lsql = ff_CheckFilterString(ll_PrintJob, 6, li_Return)
                If Not lsql = "" Then
                    If Not ls_Submitted_FilterString = "" Then
                        ls_Submitted_FilterString = ls_Submitted_FilterString & " " & lsql
                    Else
                        ls_Submitted_FilterString = lsql
                    End If
                    li_Return = True
                End If
            End If

            ff_FilterString = ls_Submitted_FilterString

            ' The print job is closed once the joined filter has been stored as the return value.
            CRWRAP.PEClosePrintJob(ll_PrintJob)


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try


    End Function

End Class
