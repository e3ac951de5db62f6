' Fills the paired "from" and "to" range combos of a report filter row with the values a user can
' pick for the field chosen in that row's field combo. The chosen field's caption is built from
' customizable entity labels, and it selects a SQL query, the column to bind and the column
' headers. The shared connection is then reopened against the reports database and the query is
' run through an OleDb adapter. The resulting table passes through lf_GetValuesIfnotPresentinCombo
' and is then bound to both combos of the row whose field combo was passed in, which is handled
' only when it is named cmbField3 to cmbField6. Lookup fields show an extra description column,
' while flag and distinct-value fields show one column.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Microsoft.Win32
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads comboname only for its Text, which picks the query, and its Name, which picks which
    ''' cmbFromN/cmbToN pair receives the rows; the combo itself is never reassigned.
    ''' </summary>
    Private Sub fp_FillCombos(ByRef comboname As UltraCombo)
        Dim lds_Text As String
        ' A blank field caption returns before any query or connection work, so the range combos
        ' keep whatever they already held.
        If comboname.Text.Trim = "" Then Exit Sub
        Dim li_Bool As Short
        Dim ls_Query, ls_F1, ls_F2, ls_Desc1, ls_DispMem As String
        Dim li_Desc As Short
        Dim ds1, ds2, ds3, ds4 As DataTable
        lds_Text = comboname.Text
        ' Cases compare against captions built at run time from element 0 of each label array, so
        ' a field matches whatever name the entity has been given; with a client label of, say,
        ' "Customer", the text "Payment Customer ID" lands in the client case. The first matching
        ' case wins, so if two built captions ever coincide, the earlier case's query is used.
        Select Case lds_Text
            ' Each case sets ls_Query, ls_DispMem (the column bound as both display and value
            ' member) and ls_F1 (caption for column 0). Lookup tables also set ls_F2 with li_Desc
            ' = -1 so a second column is shown, while single-column DISTINCT queries set li_Desc
            ' to 0.
            Case gs_ActivityCode_CusLabels(0) & " ID", gs_TimeEntry_CusLabels(0) & " " & gs_ActivityCode_CusLabels(0) & " ID"
                ' Only activities whose isInActive is 0 are offered, so inactive IDs do not appear
                ' in the range lists.
                ls_Query = "SELECT ActivityID, ActivityDescription FROM Activity WHERE isInActive=0 ORDER BY ActivityID;"
                ls_DispMem = "ActivityID"
                ls_Desc1 = "ActivityDescription"
                ls_F1 = "ID"
                ls_F2 = "Description"
                li_Desc = -1
            ' Billable and the other flag fields list the distinct non-null values stored in the
            ' table, so only values present in the data appear.
            Case gs_ActivityCode_CusLabels(0) & " Billable"
                ls_Query = "SELECT DISTINCT ActivityBillable FROM Activity WHERE ActivityBillable IS NOT NULL"
                ls_DispMem = "ActivityBillable"
                ls_F1 = "Billable"
                li_Bool = 2
                li_Desc = 0
            Case gs_ActivityCode_CusLabels(0) & " Group"
                ls_Query = "SELECT AGID, AGDesc FROM ActivityGroup ORDER BY AGID;"
                ls_DispMem = "AGID"
                ls_Desc1 = "AGDesc"
                ls_F1 = "ID"
                ls_F2 = "Name"
                li_Desc = -1
            ' Both the plain budget ID and the project's budget ID field draw from the same Budget
            ' list.
            Case gs_Budget_Cuslabels(0) & " ID", gs_Project_CusLabels(0) & " " & gs_Budget_Cuslabels(0) & " ID"
                ls_Query = "SELECT BudgetID, BudgetGroupDesc FROM Budget ORDER BY BudgetID;"
                ls_DispMem = "BudgetID"
                ls_Desc1 = "BudgetGroupDesc"
                ls_F1 = "ID"
                ls_F2 = "Desc"
                li_Desc = -1
            Case gs_Client_CusLabels(0) & " ID", "Payment " & gs_Client_CusLabels(0) & " ID", gs_Project_CusLabels(0) & " " & gs_Client_CusLabels(0) & " ID"
                ls_Query = "SELECT ClientID, ClientCompany FROM Client ORDER BY ClientID;"
                ls_DispMem = "ClientID"
                ls_Desc1 = "ClientCompany"
                ls_F1 = "ID"
                ls_F2 = "Company"
                li_Desc = -1
            ' Free-text attributes such as zip code, department and title list their distinct
            ' non-null values in sorted order, with no description column.
            Case gs_Client_CusLabels(0) & " Zip Code"
                ls_Query = "SELECT DISTINCT ClientZip FROM Client WHERE ClientZip IS NOT NULL ORDER BY ClientZip;"
                ls_DispMem = "ClientZip"
                ls_F1 = "Zip Code"
                li_Bool = 0
                li_Desc = 0
            Case gs_Client_CusLabels(0) & " Group"
                ls_Query = "SELECT CGID, CGName FROM ClientGroup ORDER BY CGID;"
                ls_DispMem = "CGID"
                ls_Desc1 = "CGName"
                ls_F1 = "ID"
                ls_F2 = "Name"
                li_Desc = -1
            ' Four captions, including the project manager field, all draw from the Employee table
            ' and show the last name beside each ID.
            Case gs_Employee_CusLabels(0) & " ID", gs_ExpenseLog_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID", gs_Project_CusLabels(0) & " Manager", gs_TimeEntry_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID"
                ls_Query = "SELECT EmployeeID, EmpLName FROM Employee ORDER BY EmployeeID;"
                ls_DispMem = "EmployeeID"
                ls_Desc1 = "EmpLName"
                ls_F1 = "ID"
                ls_F2 = "Last Name"
                li_Desc = -1
            Case gs_Employee_CusLabels(0) & " Department"
                ls_Query = "SELECT DISTINCT EmpDepartment FROM Employee WHERE EmpDepartment IS NOT NULL ORDER BY EmpDepartment;"
                ls_DispMem = "EmpDepartment"
                ls_F1 = "Department"
                li_Bool = 0
                li_Desc = 0
            Case gs_Employee_CusLabels(0) & " Title"
                ls_Query = "SELECT DISTINCT EmpTitle FROM Employee EmpTitle WHERE EmpTitle IS NOT NULL ORDER BY EmpTitle"
                ls_DispMem = "EmpTitle"
                ls_F1 = "Title"
                li_Bool = 0
                li_Desc = 0
            Case gs_Employee_CusLabels(0) & " Group"
                ls_Query = "SELECT EGID, EGName FROM EmployeeGroup ORDER BY EGID;"
                ls_DispMem = "EGID"
                ls_Desc1 = "EGName"
                ls_F1 = "ID"
                ls_F2 = "Name"
                li_Desc = -1
            Case gs_ExpenseCode_CusLabels(0) & " ID"
                ls_Query = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
                ls_DispMem = "ExpID"
                ls_Desc1 = "ExpDescription"
                ls_F1 = "ID"
                ls_F2 = "Description"
                li_Desc = -1
            Case gs_ExpenseCode_CusLabels(0) & " Group"
                ls_Query = "SELECT XGID, XGName FROM ExpenseGroup ORDER BY XGID;"
                ls_DispMem = "XGID"
                ls_Desc1 = "XGName"
                ls_F1 = "ID"
                ls_F2 = "Name"
                li_Desc = -1
            Case gs_ExpenseLog_CusLabels(0) & " Billable"
                ls_Query = "SELECT DISTINCT ELBillable FROM ExpenseLog WHERE ELBillable IS NOT NULL;"
                ls_DispMem = "ELBillable"
                ls_F1 = "Billable"
                li_Bool = 2
                li_Desc = 0
            Case gs_ExpenseLog_CusLabels(0) & " Billed"
                ls_Query = "SELECT DISTINCT ELBilled FROM ExpenseLog WHERE ELBilled IS NOT NULL;"
                ls_DispMem = "ELBilled"
                ls_F1 = "Bill Status"
                li_Bool = 0
                li_Desc = 0
            ' The expense log's expense-code field uses the same query and captions as the plain
            ' expense-code field, so both ranges pick from the Expense table.
            Case gs_ExpenseLog_CusLabels(0) & " " & gs_ExpenseCode_CusLabels(0) & " ID"
                ls_Query = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
                ls_DispMem = "ExpID"
                ls_Desc1 = "ExpDescription"
                ls_F1 = "ID"
                ls_F2 = "Description"
                li_Desc = -1
            Case gs_ExpenseLog_CusLabels(0) & " Flag 1"
                ls_Query = "SELECT DISTINCT ELFlag1 FROM ExpenseLog WHERE ELFlag1 IS NOT NULL;"
                ls_DispMem = "ELFlag1"
                ls_F1 = "Flag 1"
                li_Bool = 2
                li_Desc = 0
            Case gs_ExpenseLog_CusLabels(0) & " Flag 2"
                ls_Query = "SELECT DISTINCT ELFlag2 FROM ExpenseLog WHERE ELFlag2 IS NOT NULL;"
                ls_DispMem = "ELFlag2"
                ls_F1 = "Flag 2"
                li_Bool = 2
                li_Desc = 0
            Case gs_ExpenseLog_CusLabels(0) & " Flag 3"
                ls_Query = "SELECT DISTINCT ELFlag3 FROM ExpenseLog WHERE ELFlag3 IS NOT NULL;"
                ls_DispMem = "ELFlag3"
                ls_F1 = "Flag 3"
                li_Bool = 2
                li_Desc = 0
            Case gs_ExpenseLog_CusLabels(0) & " Posted"
                ls_Query = "SELECT DISTINCT ELPosted FROM ExpenseLog WHERE ELPosted IS NOT NULL;"
                ls_DispMem = "ELPosted"
                ls_F1 = "Posted"
                li_Bool = 2
                li_Desc = 0
            ' Every caption that refers to a project ID, whether on a time entry, expense log,
            ' transaction, parent or project-control field, shares this one project list.
            Case gs_ExpenseLog_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID", gs_Project_CusLabels(0) & " ID", gs_TimeEntry_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID", "Transaction " & gs_Project_CusLabels(0) & " ID", "Parent " & gs_Project_CusLabels(0) & " ID", gs_Project_CusLabels(0) & " ID (" & gs_Project_CusLabels(0) & " Control)"
                ls_Query = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
                ls_DispMem = "ProjectID"
                ls_Desc1 = "ProjectName"
                ls_F1 = "ID"
                ls_F2 = "Name"
                li_Desc = -1
            Case "Fee Schedule ID", gs_Project_CusLabels(0) & " Fee Schedule"
                ' Fee schedules with a null status are treated as active, so only schedules
                ' carrying some other status value are left out.
                ls_Query = "SELECT FSID, FSName FROM FeeSchedule  WHERE (status IS NULL OR status = 'Active') ORDER BY FSID;"
                ls_DispMem = "FSID"
                ls_Desc1 = "FSName"
                ls_F1 = "ID"
                ls_F2 = "Name"
                li_Desc = -1
            Case "Payment ID"
                ' Unlike the other lookups, the second column here is the payment's client ID
                ' rather than a text description.
                ls_Query = "SELECT PayID, ClientID FROM Payment ORDER BY PayID;"
                ls_DispMem = "PayID"
                ls_Desc1 = "ClientID"
                ls_F1 = "ID"
                ls_F2 = "Client ID"
                li_Desc = -1
            Case "Payment Retainer"
                ls_Query = "SELECT DISTINCT PayRetainer FROM Payment WHERE PayRetainer IS NOT NULL ORDER BY PayRetainer;"
                ls_DispMem = "PayRetainer"
                ls_F1 = "Retainer"
                li_Bool = 2
                li_Desc = 0
            Case gs_Project_CusLabels(0) & " Contract Type"
                ls_Query = "SELECT DISTINCT ProjectConType FROM Project WHERE ProjectConType IS NOT NULL ORDER BY ProjectConType;"
                ls_DispMem = "ProjectConType"
                ls_F1 = "Contract Type"
                li_Bool = 0
                li_Desc = 0
            Case gs_Project_CusLabels(0) & " Status"
                ls_Query = "SELECT DISTINCT ProjectStatus FROM Project WHERE ProjectStatus IS NOT NULL ORDER BY ProjectStatus;"
                ls_DispMem = "ProjectStatus"
                ls_F1 = "Status"
                li_Bool = 0
                li_Desc = 0
            Case gs_Project_CusLabels(0) & " Group"
                ls_Query = "SELECT PGID, PGName FROM ProjectGroup ORDER BY PGID;"
                ls_DispMem = "PGID"
                ls_Desc1 = "PGName"
                ls_F1 = "ID"
                ls_F2 = "Name"
                li_Desc = -1
            Case gs_TimeEntry_CusLabels(0) & " Bill"
                ls_Query = "SELECT DISTINCT TEBill FROM TimeEntry WHERE TEBill IS NOT NULL;"
                ls_DispMem = "TEBill"
                ls_F1 = "Bill"
                li_Bool = 2
                li_Desc = 0
            Case gs_TimeEntry_CusLabels(0) & " Bill Status"
                ls_Query = "SELECT DISTINCT TEBillStatus FROM TimeEntry WHERE TEBillStatus IS NOT NULL ORDER BY TEBillStatus;"
                ls_DispMem = "TEBillStatus"
                ls_F1 = "Status"
                li_Bool = 0
                li_Desc = 0
            Case gs_TimeEntry_CusLabels(0) & " Extra Work"
                ls_Query = "SELECT DISTINCT TEXtraWork FROM TimeEntry WHERE TEXtraWork IS NOT NULL;"
                ls_DispMem = "TEXtraWork"
                ls_F1 = "Extra"
                li_Bool = 2
                li_Desc = 0
            Case gs_TimeEntry_CusLabels(0) & " Flag 1"
                ls_Query = "SELECT DISTINCT TEFlag1 FROM TimeEntry WHERE TEFlag1 IS NOT NULL;"
                ls_DispMem = "TEFlag1"
                ls_F1 = "Flag 1"
                li_Bool = 2
                li_Desc = 0
            Case gs_TimeEntry_CusLabels(0) & " Flag 2"
                ls_Query = "SELECT DISTINCT TEFlag2 FROM TimeEntry WHERE TEFlag2 IS NOT NULL;"
                ls_DispMem = "TEFlag2"
                ls_F1 = "Flag 2"
                li_Bool = 2
                li_Desc = 0
            Case gs_TimeEntry_CusLabels(0) & " Flag 3"
                ls_Query = "SELECT DISTINCT TEFlag3 FROM TimeEntry WHERE TEFlag3 IS NOT NULL;"
                ls_DispMem = "TEFlag3"
                ls_F1 = "Flag 3"
                li_Bool = 2
                li_Desc = 0
            Case gs_TimeEntry_CusLabels(0) & " OT"
                ls_Query = "SELECT DISTINCT TEOT FROM TimeEntry WHERE TEOT IS NOT NULL;"
                ls_DispMem = "TEOT"
                ls_F1 = "OT"
                li_Bool = 2
                li_Desc = 0
            Case gs_TimeEntry_CusLabels(0) & " Posted"
                ls_Query = "SELECT DISTINCT TEPosted FROM TimeEntry WHERE TEPosted IS NOT NULL;"
                ls_DispMem = "TEPosted"
                ls_F1 = "Posted"
                li_Bool = 2
                li_Desc = 0
            ' Transaction fields are matched by fixed captions with no custom label, so only this
            ' literal text selects them.
            Case "Transaction Inv Num"
                ls_Query = "SELECT DISTINCT TransactionInvNum FROM TransactionTable WHERE TransactionInvNum IS NOT NULL ORDER BY TransactionInvNum;"
                ls_DispMem = "TransactionInvNum"
                ls_F1 = "Inv #"
                li_Bool = 0
                li_Desc = 0
            Case "Transaction Pay ID"
                ls_Query = "SELECT DISTINCT PayID FROM TransactionTable WHERE PayID IS NOT NULL ORDER BY PayID;"
                ls_DispMem = "PayID"
                ls_F1 = "ID"
                li_Bool = 0
                li_Desc = 0
        End Select

        ' An OleDb connection string can only be changed while the connection is closed, so the
        ' shared connection is closed first and then reopened on the reports connection string,
        ' replacing whatever it pointed at before.
        If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()
        cnGlobal.ConnectionString = ls_ConnectStringForReports
        cnGlobal.Open()
        ' When the text matches no case, ls_Query is never assigned and stays Nothing, which VB's
        ' = treats as equal to "", so an unknown caption ends here.
        If ls_Query = "" Then
            MessageBox.Show("Invalid Filter!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The name is upper-cased so the match does not depend on how the control's name is cased;
        ' a field combo with any other name gets no rows bound.
        Select Case comboname.Name.ToUpper
            Case "CMBFIELD3"
                cmbFrom3.Enabled = True
                cmbTo3.Enabled = True
                ' A new DataTable is filled on each call, so the previous field's rows are not
                ' appended to. Fill leaves cnGlobal open because it was already open when called.
                ds1 = New DataTable
                dAdapter = New OleDbDataAdapter(ls_Query, cnGlobal)
                dAdapter.Fill(ds1)
                dAdapter.Dispose()
                ' The table returned by this helper, which also receives the query text, replaces
                ' the adapter's table and is what both combos bind to.
                ds1 = lf_GetValuesIfnotPresentinCombo(ds1, ls_Query)
                ' The data sources are detached and the text is cleared before the members change,
                ' so the new DisplayMember and ValueMember are not applied to the previous field's
                ' table and no stale range value is left showing.
                cmbFrom3.DataSource = Nothing
                cmbTo3.DataSource = Nothing
                cmbFrom3.Text = ""
                cmbTo3.Text = ""
                cmbFrom3.DisplayMember = ls_DispMem
                cmbFrom3.ValueMember = ls_DispMem
                ' DataSource is assigned after DisplayMember and ValueMember, so the binding uses
                ' the new column name as soon as the rows arrive. Both combos share ds1, so From
                ' and To offer identical rows.
                cmbFrom3.DataSource = ds1
                cmbTo3.DisplayMember = ls_DispMem
                cmbTo3.ValueMember = ls_DispMem
                cmbTo3.DataSource = ds1
                ' Column 0 is the ls_DispMem column, because every query selects that column
                ' first.
                cmbFrom3.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbFrom3.DisplayLayout.Bands(0)
                    ' Only two-column lookups set li_Desc to -1. Single-column queries have no
                    ' second column to show or caption.
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If
                End With
                ' The To combo gets the same captions as the From combo because both display the
                ' same table.
                cmbTo3.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbTo3.DisplayLayout.Bands(0)
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If
                End With

            ' Same steps as the CMBFIELD3 branch, bound to the fourth pair of range combos with
            ' its own table ds2.
            Case "CMBFIELD4"
                cmbFrom4.Enabled = True
                cmbTo4.Enabled = True
                ds2 = New DataTable
                dAdapter = New OleDbDataAdapter(ls_Query, cnGlobal)
                dAdapter.Fill(ds2)
                dAdapter.Dispose()
                ds2 = lf_GetValuesIfnotPresentinCombo(ds2, ls_Query)
                cmbFrom4.DataSource = Nothing
                cmbTo4.DataSource = Nothing
                cmbFrom4.Text = ""
                cmbTo4.Text = ""
                cmbFrom4.DisplayMember = ls_DispMem
                cmbFrom4.ValueMember = ls_DispMem
                cmbFrom4.DataSource = ds2
                cmbTo4.DisplayMember = ls_DispMem
                cmbTo4.ValueMember = ls_DispMem
                cmbTo4.DataSource = ds2
                cmbFrom4.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbFrom4.DisplayLayout.Bands(0)
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If
                End With
                cmbTo4.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbTo4.DisplayLayout.Bands(0)
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If
                End With
            ' Same steps for the fifth pair, using ds3.
            Case "CMBFIELD5"
                cmbFrom5.Enabled = True
                cmbTo5.Enabled = True
                ds3 = New DataTable
                dAdapter = New OleDbDataAdapter(ls_Query, cnGlobal)
                dAdapter.Fill(ds3)
                dAdapter.Dispose()
                ds3 = lf_GetValuesIfnotPresentinCombo(ds3, ls_Query)
                cmbFrom5.DataSource = Nothing
                cmbTo5.DataSource = Nothing
                cmbFrom5.Text = ""
                cmbTo5.Text = ""
                cmbFrom5.DisplayMember = ls_DispMem
                cmbFrom5.ValueMember = ls_DispMem
                cmbFrom5.DataSource = ds3
                cmbTo5.DisplayMember = ls_DispMem
                cmbTo5.ValueMember = ls_DispMem
                cmbTo5.DataSource = ds3
                cmbFrom5.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbFrom5.DisplayLayout.Bands(0)
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If
                End With
                cmbTo5.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbTo5.DisplayLayout.Bands(0)
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If
                End With
            ' Same steps for the sixth pair, using ds4. Each branch fills its own table, so one
            ' filter row's rows are never shared with another row.
            Case "CMBFIELD6"
                cmbFrom6.Enabled = True
                cmbTo6.Enabled = True
                ds4 = New DataTable
                dAdapter = New OleDbDataAdapter(ls_Query, cnGlobal)
                dAdapter.Fill(ds4)
                dAdapter.Dispose()
                ds4 = lf_GetValuesIfnotPresentinCombo(ds4, ls_Query)
                cmbFrom6.DataSource = Nothing
                cmbTo6.DataSource = Nothing
                cmbFrom6.Text = ""
                cmbTo6.Text = ""
                cmbFrom6.DisplayMember = ls_DispMem
                cmbFrom6.ValueMember = ls_DispMem
                cmbFrom6.DataSource = ds4
                cmbTo6.DisplayMember = ls_DispMem
                cmbTo6.ValueMember = ls_DispMem
                cmbTo6.DataSource = ds4
                cmbFrom6.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbFrom6.DisplayLayout.Bands(0)
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If
                End With
                cmbTo6.DisplayLayout.Bands(0).Columns(0).Header.Caption = ls_F1
                With cmbTo6.DisplayLayout.Bands(0)
                    If li_Desc = -1 Then
                        .Columns(1).Hidden = False
                        .Columns(1).Header.Caption = ls_F2
                    End If

                End With
        End Select
    End Sub

End Class
