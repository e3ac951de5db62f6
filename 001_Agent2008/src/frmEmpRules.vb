Imports System.Data.OleDb

''' <summary>
''' Copies one employee's monitoring rules (the Agent row) to the employees the user checks.
''' </summary>
Public Class frmEmpRules

    ''' <summary>
    ''' Lists the employees that have an Agent rule row as sources and the active billing employees
    ''' as checkable targets. On OK it reads the source row with its schema and builds one INSERT
    ''' from the non-autoincrement columns. Each checked target other than the source then loses its
    ''' old row and gets a copy. fa_EmpIDs runs in step with lstTo, so a checked index gives back
    ''' the bare employee ID.
    ''' </summary>
    Private fa_EmpIDs As New List(Of String)

    Private Sub frmEmpRules_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Reader As OleDbDataReader
        Try
            ' ConAG is opened on gs_ConnectAgent only when it is not already open.
            If ConAG.State <> ConnectionState.Open Then
                ConAG.ConnectionString = gs_ConnectAgent
                ConAG.Open()
            End If
            ' Only employees that already have a rules row can be chosen as the source.
            lo_Reader = New OleDbCommand("SELECT EmployeeID FROM Agent ORDER BY EmployeeID", ConAG).ExecuteReader()
            While lo_Reader.Read()
                cmbFrom.Items.Add(lo_Reader("EmployeeID") & "")
            End While
            lo_Reader.Close()
            If cmbFrom.Items.Count > 0 Then cmbFrom.SelectedIndex = 0

            gp_cnGlobal(True, "")
            ' Targets come from the billing database: active employees and those with no status at
            ' all.
            lo_Reader = New OleDbCommand("SELECT EmployeeID, EmpFName, EmpLName FROM Employee WHERE (Status='Active' OR Status IS NULL) ORDER BY EmployeeID;", cnGlobal).ExecuteReader()
            While lo_Reader.Read()
                fa_EmpIDs.Add(lo_Reader("EmployeeID") & "")
                ' The shown text carries the name, so the ID is taken from fa_EmpIDs at the same
                ' index instead.
                lstTo.Items.Add(lo_Reader("EmployeeID") & "  (" & Trim(lo_Reader("EmpFName") & " " & lo_Reader("EmpLName")) & ")")
            End While
            lo_Reader.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Each checked employee other than the source gets a copy of the source row: an existing
    ''' row is deleted first, then the source values are inserted under the employee's ID.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim lo_Adapter As OleDbDataAdapter
        Dim lo_Rules As New DataTable
        Dim lo_Cmd As OleDbCommand
        Dim ls_Cols As String = ""
        Dim ls_Marks As String = ""
        Dim li_Copied As Integer
        Try
            ' A blank source or no checked target stops here with a message.
            If cmbFrom.Text = "" Or lstTo.CheckedIndices.Count = 0 Then
                MessageBox.Show("Please choose the employee to copy from and at least one employee to copy to.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
            lo_Adapter = New OleDbDataAdapter("SELECT * FROM Agent WHERE EmployeeID = ?", ConAG)
            lo_Adapter.SelectCommand.Parameters.AddWithValue("@EmployeeID", cmbFrom.Text)
            ' FillSchema loads column metadata such as AutoIncrement, which the column loops below
            ' rely on.
            lo_Adapter.FillSchema(lo_Rules, SchemaType.Source)
            lo_Adapter.Fill(lo_Rules)
            lo_Adapter.Dispose()
            ' A source with no row ends the click without a message.
            If lo_Rules.Rows.Count = 0 Then Exit Sub
            ' For columns EmployeeID, Frequency, DailyGrace this builds "[EmployeeID],
            ' [Frequency], [DailyGrace]" and "?, ?, ?", leaving out any autoincrement column.
            For Each lo_Col As DataColumn In lo_Rules.Columns
                If Not lo_Col.AutoIncrement Then
                    ls_Cols = ls_Cols & IIf(ls_Cols = "", "", ", ") & "[" & lo_Col.ColumnName & "]"
                    ls_Marks = ls_Marks & IIf(ls_Marks = "", "?", ", ?")
                End If
            Next
            For Each li_Index As Integer In lstTo.CheckedIndices
                ' Maps the checked list index back to the employee ID.
                Dim ls_EmpID As String = fa_EmpIDs(li_Index)
                ' Copying onto the source itself is skipped and not counted.
                If ls_EmpID <> cmbFrom.Text Then
                    ' EmployeeID is the Agent primary key, so the target's old row must go before
                    ' the insert.
                    lo_Cmd = New OleDbCommand("DELETE FROM Agent WHERE EmployeeID = ?", ConAG)
                    lo_Cmd.Parameters.AddWithValue("@EmployeeID", ls_EmpID)
                    lo_Cmd.ExecuteNonQuery()
                    lo_Cmd = New OleDbCommand("INSERT INTO Agent (" & ls_Cols & ") VALUES (" & ls_Marks & ")", ConAG)
                    ' Parameters are added in the same column order and with the same skips as
                    ' ls_Cols, because OleDb binds them by position.
                    For Each lo_Col As DataColumn In lo_Rules.Columns
                        If lo_Col.AutoIncrement Then
                        ElseIf UCase(lo_Col.ColumnName) = "EMPLOYEEID" Then
                            lo_Cmd.Parameters.AddWithValue("@" & lo_Col.ColumnName, ls_EmpID)
                        Else
                            lo_Cmd.Parameters.AddWithValue("@" & lo_Col.ColumnName, lo_Rules.Rows(0)(lo_Col))
                        End If
                    Next
                    lo_Cmd.ExecuteNonQuery()
                    ' Counts the copies; the source is never counted even if checked.
                    li_Copied = li_Copied + 1
                End If
            Next
            Cursor.Current = Cursors.Default
            MessageBox.Show("The rules of " & cmbFrom.Text & " were copied to " & li_Copied & " employee(s).", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            ' The handler shows the error. Employees processed before the failing one keep their
            ' copies.
            Cursor.Current = Cursors.Default
            gp_ExceptionHandler(ex, False, Me.Text)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
