' Prepares the report-selection form for use. On load it reconnects the shared connection, fills
' the connection fields from globals and the registry, and restores the saved window size. It then
' loads the report definitions and auto-run settings into one DataSet, finds the report folder,
' lists its reports, and sets default date ranges and email text. A second routine builds the
' filter-field lists from the custom entity labels and binds them to the field combos. Globals
' carry the connection strings, credentials and report directory; form fields such as dSet and
' IsSubDir_Reports carry state within the form.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Image

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns one cached form and builds a new one when none exists or the last one was disposed.
    ''' When fbAllowRead is False, the cached instance is cleared and the caller gets Nothing, so
    ''' callers must check for Nothing before use.
    ''' </summary>
    Public Shared Property DefInstance() As frmReports
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag stays True only while the constructor runs, so code inside the
                ' constructor can tell that the instance is being created through this property.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmReports()
                m_InitializingDefInstance = False
            End If
            If Not fbAllowRead Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmReports)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs the load steps in order: connection, credential fields, window placement, data binding,
    ''' report folder and list, then the combo and email defaults. If any step throws, the steps
    ''' after it are skipped and the outer handler runs.
    ''' </summary>
    Private Sub fp_FormLoad()
        Try
            Dim li_Count As Short 'Loop Counter
            Dim lArrayFiles(200) As String 'Contains File Names
            Dim lFilePath As String 'File Path Variable
            Dim lFileName As String 'File Name Variable
            ' The shared connection is closed first because its ConnectionString can only be
            ' changed while it is closed.
            If cnGlobal.State = ConnectionState.Open Then
                cnGlobal.Close()
            End If

            cnGlobal.ConnectionString = ls_ConnectStringForReports
            Try
                cnGlobal.Open()
            Catch ex As Exception
                ' If the reports connection string fails, the connection falls back to the main
                ' connection string. If that second Open also throws, the error reaches the outer
                ' Catch and the rest of the load is skipped.
                cnGlobal.ConnectionString = gs_ConnectString 'reset to bq connect string

                cnGlobal.Open()
            End Try

            ' The SQL Server fields are filled only for the SQL provider; any other provider fills
            ' the database-file path and password instead.
            If UCase(gs_DataProvider) = "SQL" Then
                txtDBSQLServerName.Text = gs_ServerName
                cmbSQLDB.Text = gs_InitialCatalog

                Dim strkey As String = "Software\BRINOMEX\AG90"
                Dim strVal As String = "UseWinAuth"
                ' A registry value of exactly "1" selects fixed credentials. Any other value,
                ' including an empty or missing one, reads the stored encrypted password instead.
                If gf_GetfromReg(strkey, strVal) = "1" Then
                    gs_DBUserid = "BillQuickSQL"
                    gs_DBPassword = "<db-password>"
                Else
                    strVal = "SQLsaPwd"
                    strkey = "Software\BRINOMEX\AG90"
                    ' Appending "" turns a Nothing registry result into an empty string before
                    ' decryption.
                    gs_DBPassword = DoDecrypt(gf_GetfromReg(strkey, strVal) & "")
                    ' If nothing was stored, the fixed password is used only when the
                    ' Windows-authentication box is already ticked; otherwise the password stays
                    ' empty.
                    If gs_DBPassword = "" Then
                        If Me.chkUseWinAuth.CheckState = CheckState.Checked Then
                            gs_DBPassword = "<db-password>"
                        End If
                    End If
                End If
                txtSQLUserID.Text = gs_DBUserid
                txtSQLUserPwd.Text = gs_DBPassword

            Else 'this overwrites any current values
                txtDBName.Text = gs_DBDir
                txtPwd.Text = gs_DBpwd
            End If
            ' A saved state of "2" maximizes the window. Any other state restores the saved
            ' bounds, which default to 0, 0, 732 and 440 when they were never saved.
            If gf_GetRegSetting("AG90", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(CInt(gf_GetRegSetting("AG90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("AG90", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("AG90", Me.Name, "Width", "732")), CInt(gf_GetRegSetting("AG90", Me.Name, "Height", "440")))
                System.Windows.Forms.Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            Dim ls_StructText As String
            ls_StructText = gf_GetfromReg("software\BRINOMEX\AG90", "ReportsStructured")
            ' CBool throws on text that is not a Boolean, which sends control to the outer Catch.
            ' The flag is recomputed further down whenever a report directory is found.
            If ls_StructText <> "" Then
                IsSubDir_Reports = CBool(ls_StructText)
            End If

            System.Windows.Forms.Application.DoEvents()
            Call fp_SelEmailGroups()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            ' All four commands use ConAG, so the report list is read and saved through that
            ' connection and not through cnGlobal.
            OleDbSelectCommand1.Connection = ConAG
            OleDbInsertCommand1.Connection = ConAG
            OleDbUpdateCommand1.Connection = ConAG
            OleDbDeleteCommand1.Connection = ConAG

            dSet = New DataSet
            Dim lSql As String
            lSql = "SELECT * FROM [Report] ORDER BY [QueryName];"

            ' FillSchema runs before Fill so the "Qry" table has its key and column types when the
            ' combo is bound to it.
            OleDbDataAdapter1.FillSchema(dSet, SchemaType.Source, "Qry")
            OleDbDataAdapter1.Fill(dSet, "Qry")
            System.Windows.Forms.Application.DoEvents()

            cmbQueryName.DisplayMember = "QueryName"
            cmbQueryName.ValueMember = "QueryName"
            cmbQueryName.DataSource = dSet.Tables("Qry")

            lSql = "SELECT * FROM [AutoRunSettings] ORDER BY [QueryID];"
            ' The command builder creates the insert, update and delete commands for this adapter
            ' from its SELECT statement.
            fa_Autorunstng = New OleDbDataAdapter(lSql, ConAG)
            ' With this set, a row that fails to save gets a row error and the remaining rows are
            ' still written.
            fa_Autorunstng.ContinueUpdateOnError = True
            fc_Autorunstng = New OleDbCommandBuilder(fa_Autorunstng)
            fa_Autorunstng.Fill(dSet, "Autorunstng")
            fa_Autorunstng.FillSchema(dSet, SchemaType.Source, "Autorunstng")
            ' AddWithKey applies to later fills only, so a refill merges rows by primary key
            ' instead of appending duplicates.
            fa_Autorunstng.MissingSchemaAction = MissingSchemaAction.AddWithKey

            System.Windows.Forms.Application.DoEvents()
            ' The report folder is looked up in this order: the current global, the Agent registry
            ' key, the second registry key, and finally the default install path, which is kept
            ' only if it exists.
            If gs_ReportDir = "" Then
                gs_ReportDir = Trim(gf_GetfromReg("Software\BRINOMEX\AG90\", "Reports"))
            End If
            If gs_ReportDir = "" Then
                gs_ReportDir = gf_GetfromReg("SOFTWARE\BRINOMEX\BQ90\", "Reports")
                If gs_ReportDir = "" Then
                    gs_ReportDir = "C:\Program Files\BillQuick2008\Reports\"
                    If Not Directory.Exists(gs_ReportDir) Then
                        gs_ReportDir = ""
                    End If
                End If
            End If

            If gs_ReportDir <> "" Then
                ' This searches only the last character, so "C:\Reports" becomes "C:\Reports\"
                ' while "C:\Reports\" is left as it is. The empty-string check above keeps the
                ' start index from being -1.
                If gs_ReportDir.IndexOf("\", gs_ReportDir.Length - 1, 1) < 0 Then
                    gs_ReportDir = gs_ReportDir & "\"
                End If
                IsSubDir_Reports = False

                If Directory.Exists(gs_ReportDir) Then
                    Dim ls_Dirarray() As String = Directory.GetDirectories(gs_ReportDir)
                    ' GetDirectories returns an empty array when there are no subfolders, and
                    ' UBound of that array is -1. A single subfolder is enough to switch to
                    ' grouped listing.
                    If UBound(ls_Dirarray) < 0 Then
                        IsSubDir_Reports = False
                    Else
                        IsSubDir_Reports = True
                    End If
                End If
            End If

            fs_QueryReportPath = gs_ReportDir
            ' Reports are listed by folder group when subfolders exist, and as a flat list
            ' otherwise.
            If Directory.Exists(gs_ReportDir) Then
                If IsSubDir_Reports Then
                    Call f_subFillReportGrps(gs_ReportDir)
                Else
                    Call fp_FillReportList(gs_ReportDir)
                End If
                lFilePath = Trim(gs_ReportDir) & "*.rpt" 'Get the first Report Name
                ' Dir returns the first matching .rpt file name, or an empty string if the folder
                ' has none.
                lArrayFiles(1) = Microsoft.VisualBasic.FileSystem.Dir(lFilePath, FileAttribute.Normal) 'get first report name
                lFileName = lArrayFiles(1)
                li_Count = 2
            End If

            System.Windows.Forms.Application.DoEvents()
            ' The first row is made active so that a report is already selected once loading
            ' finishes.
            If Not gridFileList.Rows Is Nothing Then
                If gridFileList.Rows.Count > 0 Then
                    gridFileList.ActiveRow = gridFileList.Rows(0)
                End If
            End If

            ' Both date combos use the same item order, so a given index means the same range in
            ' either combo. Index 0 is a placeholder.
            With cmbDate1
                .Items.Add("Select...")
                .Items.Add("Today's Date")
                .Items.Add("This Week to Date")
                .Items.Add("This Month to Date")
                .Items.Add("This Quarter to Date")
                .Items.Add("This Year to Date")
                .Items.Add("Last Week")
                .Items.Add("Last Month")
                .Items.Add("Last Quarter")
                .Items.Add("Last Year")
                .SelectedIndex = 0
            End With
            With cmbDate2
                .Items.Add("Select...")
                .Items.Add("Today's Date")
                .Items.Add("This Week to Date")
                .Items.Add("This Month to Date")
                .Items.Add("This Quarter to Date")
                .Items.Add("This Year to Date")
                .Items.Add("Last Week")
                .Items.Add("Last Month")
                .Items.Add("Last Quarter")
                .Items.Add("Last Year")
                .SelectedIndex = 0
            End With
            ' Default email body for reports sent automatically; the user can edit it before
            ' saving.
            txtEmailbody.Text = "This report was generated automatically by BillQuick Agent." & vbCrLf & vbCrLf
            txtEmailbody.Text = txtEmailbody.Text & "To view the report, please click on the attached file." & vbCrLf & vbCrLf
            txtEmailbody.Text = txtEmailbody.Text & "Thank You. "

        Catch lExcept As Exception
            If lExcept.Message.IndexOf("Login failed") <> -1 Or _
                lExcept.Message.IndexOf("Could not find file") <> -1 Or _
                lExcept.Message.IndexOf("Not a valid password") <> -1 Then
            Else
                gp_ExceptionHandler(lExcept, False, "Load Error!")
            End If
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds the filter-field names from element 0 of each custom label array, so renamed entities
    ''' show their own names. Date fields go to the first two combos and ID, status and flag fields
    ''' go to the other four.
    ''' </summary>
    Private Sub fp_FillFilterByCombos()
        Try
            ' An upper bound of 7 gives eight slots; indexes 0 to 6 are filled here.
            ReDim Preserve lArrayFields(7)
            lArrayFields(0) = gs_Employee_CusLabels(0) & " Date Hired"
            lArrayFields(1) = gs_ExpenseLog_CusLabels(0) & " Date"
            lArrayFields(2) = "Payment Date"
            lArrayFields(3) = gs_Project_CusLabels(0) & " Start Date"
            lArrayFields(4) = gs_TimeEntry_CusLabels(0) & " Date"
            lArrayFields(5) = "Transaction Date"
            lArrayFields(6) = "Invoice Date"

            ' An upper bound of 50 gives 51 slots. Every index from 0 to 50 is assigned below.
            ReDim Preserve lArrayFields2(50)

            ' Entries are grouped by entity in a fixed order, so each index names one field, for
            ' example 27 is the project ID and 45 the time entry's project ID.
            lArrayFields2(0) = gs_ActivityCode_CusLabels(0) & " ID"
            lArrayFields2(1) = gs_ActivityCode_CusLabels(0) & " Billable"
            lArrayFields2(2) = gs_ActivityCode_CusLabels(0) & " Group"

            lArrayFields2(3) = gs_Budget_Cuslabels(0) & " ID"

            lArrayFields2(4) = gs_Client_CusLabels(0) & " ID"
            lArrayFields2(5) = gs_Client_CusLabels(0) & " Zip Code"
            lArrayFields2(6) = gs_Client_CusLabels(0) & " Group"

            lArrayFields2(7) = gs_Employee_CusLabels(0) & " ID"
            lArrayFields2(8) = gs_Employee_CusLabels(0) & " Department"
            lArrayFields2(9) = gs_Employee_CusLabels(0) & " Title"
            lArrayFields2(10) = gs_Employee_CusLabels(0) & " Group"

            lArrayFields2(11) = gs_ExpenseCode_CusLabels(0) & " ID"
            lArrayFields2(12) = gs_ExpenseCode_CusLabels(0) & " Group"

            lArrayFields2(13) = gs_ExpenseLog_CusLabels(0) & " Billable"
            lArrayFields2(14) = gs_ExpenseLog_CusLabels(0) & " Billed"
            lArrayFields2(15) = gs_ExpenseLog_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID"
            lArrayFields2(16) = gs_ExpenseLog_CusLabels(0) & " " & gs_ExpenseCode_CusLabels(0) & " ID"
            lArrayFields2(17) = gs_ExpenseLog_CusLabels(0) & " Flag 1"
            lArrayFields2(18) = gs_ExpenseLog_CusLabels(0) & " Flag 2"
            lArrayFields2(19) = gs_ExpenseLog_CusLabels(0) & " Flag 3"
            lArrayFields2(20) = gs_ExpenseLog_CusLabels(0) & " Posted"
            lArrayFields2(21) = gs_ExpenseLog_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID"

            lArrayFields2(22) = "Fee Schedule ID"

            lArrayFields2(23) = "Payment Date"
            lArrayFields2(24) = "Payment ID"
            lArrayFields2(25) = "Payment " & gs_Client_CusLabels(0) & " ID"
            lArrayFields2(26) = "Payment Retainer"

            lArrayFields2(27) = gs_Project_CusLabels(0) & " ID"
            lArrayFields2(28) = gs_Project_CusLabels(0) & " Bill"
            lArrayFields2(29) = gs_Project_CusLabels(0) & " " & gs_Budget_Cuslabels(0) & " ID"
            lArrayFields2(30) = gs_Project_CusLabels(0) & " " & gs_Client_CusLabels(0) & " ID"
            lArrayFields2(31) = gs_Project_CusLabels(0) & " Contract Type"
            lArrayFields2(32) = gs_Project_CusLabels(0) & " Fee Schedule"
            lArrayFields2(33) = gs_Project_CusLabels(0) & " Manager"
            lArrayFields2(34) = gs_Project_CusLabels(0) & " Status"
            lArrayFields2(35) = gs_Project_CusLabels(0) & " Group"

            lArrayFields2(36) = gs_TimeEntry_CusLabels(0) & " " & gs_ActivityCode_CusLabels(0) & " ID"
            lArrayFields2(37) = gs_TimeEntry_CusLabels(0) & " Bill"
            lArrayFields2(38) = gs_TimeEntry_CusLabels(0) & " Bill Status"
            lArrayFields2(39) = gs_TimeEntry_CusLabels(0) & " " & gs_Employee_CusLabels(0) & " ID"
            lArrayFields2(40) = gs_TimeEntry_CusLabels(0) & " Extra Work"
            lArrayFields2(41) = gs_TimeEntry_CusLabels(0) & " Flag 1"
            lArrayFields2(42) = gs_TimeEntry_CusLabels(0) & " Flag 2"
            lArrayFields2(43) = gs_TimeEntry_CusLabels(0) & " Flag 3"
            lArrayFields2(44) = gs_TimeEntry_CusLabels(0) & " OT"
            lArrayFields2(45) = gs_TimeEntry_CusLabels(0) & " " & gs_Project_CusLabels(0) & " ID"
            lArrayFields2(46) = gs_TimeEntry_CusLabels(0) & " Posted"

            lArrayFields2(47) = "Transaction Inv Num"
            lArrayFields2(48) = "Transaction Pay ID"
            lArrayFields2(49) = "Transaction " & gs_Project_CusLabels(0) & " ID"

            lArrayFields2(50) = "Parent " & gs_Project_CusLabels(0) & " ID"

            ' The two date combos use the same array as their data source.
            cmbField1.DataSource = lArrayFields
            cmbField2.DataSource = lArrayFields

            ' The remaining four combos all take their items from the longer field list.
            cmbField3.DataSource = lArrayFields2
            cmbField4.DataSource = lArrayFields2
            cmbField5.DataSource = lArrayFields2
            cmbField6.DataSource = lArrayFields2


        Catch lExcept As Exception
            ' A failure here is reported without stopping the form; the combos may then be only
            ' partly filled.
            gp_ExceptionHandler(lExcept, False, "BillQuick Agent 2008")
        End Try
    End Sub

End Class
