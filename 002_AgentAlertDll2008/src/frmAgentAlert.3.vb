' Part of the alert editor form. It validates an alert definition, lays out the drop-down grids
' used for the filter ranges and the client, employee and vendor group pickers, and keeps the
' email checkboxes in step with one another. It also refreshes the AlertBaseTable in the database
' from an XML file beside the application. That refresh runs only when the file's generated date
' is later than the date saved in the registry, and it swaps all rows inside one transaction.
' Smaller handlers copy each filter's From value into an empty To, limit txtValue to numeric
' keystrokes, and normalise its text on leave.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.Globalization

Partial Public Class frmAgentAlert
    Inherits System.Windows.Forms.Form
#Region "UI Controls Events"

#End Region


    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows one error box and
    ''' returns False. A checked group, email or filter option counts as incomplete while its
    ''' matching combo or text box is empty.
    ''' </summary>
    Private Function ValidateData() As Boolean
        If cmbAlertType.Text = "" Then
            MessageBox.Show("Select an Alert Type.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If txtAlertName.Text = "" Then
            MessageBox.Show("Enter a unique description or name for this Alert!", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If chkCG.CheckState = CheckState.Checked And cmbCG.Text = "" Then
            MessageBox.Show("You have selected a Client Group Alert." & vbNewLine & _
            "Please Select a Client Group Value From the dropdown.", _
            "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If chkEG.CheckState = CheckState.Checked And cmbEG.Text = "" Then
            MessageBox.Show("You have selected an Employee Group Alert." & vbNewLine & _
            "Please Select an Employee Group Value From the dropdown.", "BillQuick Agent", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If chkVG.CheckState = CheckState.Checked And cmbVG.Text = "" Then
            MessageBox.Show("You have selected a Vendor Group Alert." & vbNewLine & _
            "Please Select a Vendor Group Value From the dropdown.", _
            "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' Only this field is trimmed, so an entry of just spaces fails here, while the other
        ' fields fail only when exactly empty.
        If chkOtherEmails.CheckState = CheckState.Checked And txtOtherEmails.Text.Trim = "" Then
            MessageBox.Show("You have selected an Email Alert to Others." & vbNewLine & _
            "Enter the email addresses to whom you want the Alert sent.", _
            "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' A checked filter needs both ends of its range. The From handlers below fill an empty To,
        ' so picking only From is enough to pass.
        If chkFilter1.CheckState = CheckState.Checked And _
        (cmbFilterFrom1.Text = "" Or cmbFilterTo1.Text = "") Then
            MessageBox.Show("Please select a value range for the Filter selected.", _
            "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If chkFilter2.CheckState = CheckState.Checked And _
        (cmbFilterFrom2.Text = "" Or cmbFilterTo2.Text = "") Then
            MessageBox.Show("Please select a value range for the Filter selected.", _
            "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If chkFilter3.CheckState = CheckState.Checked And _
        (cmbFilterFrom3.Text = "" Or cmbFilterTo3.Text = "") Then
            MessageBox.Show("Please select a value range for the Filter selected.", _
            "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If chkFilter4.CheckState = CheckState.Checked And _
        (cmbFilterFrom4.Text = "" Or cmbFilterTo4.Text = "") Then
            MessageBox.Show("Please select a value range for the Filter selected.", _
            "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True

    End Function 'ValidateData


    ''' <summary>
    ''' Shared by the From and To drop-downs of filter 1, so both get the same layout. The bound
    ''' data must expose ID and Company columns, or the column lookups throw.
    ''' </summary>
    Private Sub cmbFilterFrom1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFilterTo1.InitializeLayout, cmbFilterFrom1.InitializeLayout
        fp_SetGridlayout(e)

        With e.Layout.Bands(0)
            .Columns("ID").Header.Caption = "ID"
            ' sender is late-bound. The ID column takes the full width of the closed control, so
            ' the wider name column lies beyond it in the open list.
            .Columns("ID").Width = sender.Width
            .Columns("Company").Header.Caption = "Name"
            .Columns("Company").Width = 220
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True


    End Sub

    Private Sub cmbFilterFrom2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFilterFrom2.InitializeLayout, cmbFilterTo2.InitializeLayout
        fp_SetGridlayout(e)

        With e.Layout.Bands(0)
            .Columns("ID").Header.Caption = "ID"
            .Columns("ID").Width = sender.Width
            .Columns("Name").Header.Caption = "Name"
            .Columns("Name").Width = 200
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True


    End Sub

    ''' <summary>
    ''' Serves four controls, the From and To drop-downs of filters 3 and 4, whose data carries
    ''' separate first and last name columns.
    ''' </summary>
    Private Sub cmbFilterFrom3_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFilterFrom3.InitializeLayout, cmbFilterTo3.InitializeLayout, cmbFilterFrom4.InitializeLayout, cmbFilterTo4.InitializeLayout
        fp_SetGridlayout(e)

        With e.Layout.Bands(0)
            .Columns("ID").Header.Caption = "ID"
            .Columns("ID").Width = sender.Width
            .Columns("First_Name").Header.Caption = "First Name"
            .Columns("First_Name").Width = 110
            .Columns("Last_Name").Header.Caption = "Last Name"
            .Columns("Last_Name").Width = 110
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True


    End Sub
    ''' <summary>
    ''' One KeyUp handler for every drop-down on the form. Tab returns early so that moving focus
    ''' with Tab never reaches gp_ddkeyup.
    ''' </summary>
    Private Sub cmbFilterFrom1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAlertType.KeyUp, _
    cmbOperator.KeyUp, cmbVG.KeyUp, cmbCG.KeyUp, cmbEG.KeyUp, _
    cmbFilterFrom1.KeyUp, cmbFilterTo1.KeyUp, cmbFilterFrom2.KeyUp, cmbFilterTo2.KeyUp, _
    cmbFilterFrom3.KeyUp, cmbFilterTo3.KeyUp, cmbFilterFrom4.KeyUp, cmbFilterTo4.KeyUp, _
    cmbOf.KeyUp
        If e.KeyCode = Keys.Tab Then
            Exit Sub
        End If
        gp_ddkeyup(e, sender, True)
    End Sub

    ''' <summary>
    ''' Shared by the three group pickers. Here the colour scheme is applied before the columns are
    ''' set, the reverse of the filter drop-downs.
    ''' </summary>
    Private Sub cmbCG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCG.InitializeLayout, cmbVG.InitializeLayout, cmbEG.InitializeLayout
        fp_SetGridlayout(e)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns("Group_ID").Header.Caption = "Group ID"
            .Columns("Group_ID").Width = sender.Width
            .Columns("Group_Name").Header.Caption = "Group Name"
            .Columns("Group_Name").Width = 170

        End With

    End Sub

    ''' <summary>
    ''' Table 0 of the XML holds a "generated" date and table 1 holds the replacement rows. Both
    ''' dates start at defaults, so an empty table 0 leaves the 1900 release date below the 2008
    ''' default and nothing is changed.
    ''' </summary>
    Public Sub fp_UpdateAlertBaseTable()

        Dim DB_DS As DataSet
        Dim strSQL As String
        Dim daAlertBaseTable As OleDb.OleDbDataAdapter
        Dim cbAlertBaseTable As OleDb.OleDbCommandBuilder
        Dim dblastupdated As String
        Dim RelDate As Date
        Dim dr As DataRow
        Dim ds As DataSet
        Dim trAlertBaseTable As OleDb.OleDbTransaction = Nothing

        Try

            DB_DS = New DataSet
            dblastupdated = "01/01/2008"
            RelDate = "01/01/1900"

            DB_DS.ReadXml(AppPath & "\AlertBaseTable.xml")

            If DB_DS.Tables(0).Rows.Count > 0 Then
                ' Falls back to the same default when no date has been stored yet, so the first
                ' run takes any file generated later than that.
                dblastupdated = gf_GetRegSetting("AL90", "GENERAL", "XMLLastUpdated", "01/01/2008")
                RelDate = DB_DS.Tables(0).Rows(0).Item("generated")
            End If

            If DateValue(RelDate) > DateValue(dblastupdated) Then

                ' When the file has no rows the table is left as it is, but the registry date
                ' below is still advanced.
                If DB_DS.Tables(1).Rows.Count > 0 Then
                    strSQL = "SELECT AlertBaseTable.* FROM AlertBaseTable;"
                    gp_cnAGGlobal(True)
                    daAlertBaseTable = New OleDb.OleDbDataAdapter(strSQL, cnAGGlobal)
                    cbAlertBaseTable = New OleDb.OleDbCommandBuilder(daAlertBaseTable)
                    ds = New DataSet

                    daAlertBaseTable.Fill(ds, "AlertBaseTable")

                    ' The Fill above runs before the transaction starts. Every command used after
                    ' this point is given the transaction, because OLE DB rejects commands on a
                    ' connection with a pending transaction unless they are enlisted in it.
                    trAlertBaseTable = cnAGGlobal.BeginTransaction()
                    daAlertBaseTable.SelectCommand.Transaction = trAlertBaseTable
                    cbAlertBaseTable.GetDeleteCommand().Transaction = trAlertBaseTable
                    cbAlertBaseTable.GetInsertCommand().Transaction = trAlertBaseTable

                    ' The existing rows are deleted first, so the bundled rows replace the whole
                    ' table instead of merging with it; both steps are committed together.
                    ' OleDbCommandBuilder builds the delete and insert commands from the SELECT.
                    For Each dr In ds.Tables("AlertBaseTable").Rows
                        dr.Delete()
                    Next
                    ' This first Update sends only the deletions, emptying the table inside the
                    ' transaction.
                    daAlertBaseTable.Update(ds, "AlertBaseTable")


                    For Each dr In DB_DS.Tables(1).Rows
                        ' ImportRow copies each XML row into the now-empty adapter table. The
                        ' second Update then writes these rows through the insert command.
                        ds.Tables("AlertBaseTable").ImportRow(dr)
                    Next
                    daAlertBaseTable.Update(ds, "AlertBaseTable")
                    trAlertBaseTable.Commit()
                    ' Clearing the reference means a failure in the registry save below cannot
                    ' lead the catch block to roll back a transaction that has already been
                    ' committed.
                    trAlertBaseTable = Nothing
                End If

                ' Storing today's date stops the same file from being reapplied on the next start,
                ' until a file with a later generated date arrives.
                gf_SaveRegSetting("AL90", "GENERAL", "XMLLastUpdated", DateValue(Now))

            End If


        Catch ex As Exception
            ' Any error is swallowed, including a missing file, a missing table or a database
            ' failure. An open transaction is rolled back and a failure during rollback is
            ' ignored. The registry date is not advanced, so the update is tried again next time.
            If trAlertBaseTable IsNot Nothing Then
                Try
                    trAlertBaseTable.Rollback()
                Catch
                End Try
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Leaving From with a value while To is empty copies the value, turning the filter into a
    ''' single-value range.
    ''' </summary>
    Private Sub cmbFilterFrom1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilterFrom1.Leave
        If cmbFilterFrom1.Text.Trim <> "" And cmbFilterTo1.Text.Trim = "" Then
            cmbFilterTo1.Text = cmbFilterFrom1.Text.Trim
        End If
    End Sub

    Private Sub cmbFilterFrom2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilterFrom2.Leave
        If cmbFilterFrom2.Text.Trim <> "" And cmbFilterTo2.Text.Trim = "" Then
            cmbFilterTo2.Text = cmbFilterFrom2.Text.Trim
        End If
    End Sub

    Private Sub cmbFilterFrom3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilterFrom3.Leave
        If cmbFilterFrom3.Text.Trim <> "" And cmbFilterTo3.Text.Trim = "" Then
            cmbFilterTo3.Text = cmbFilterFrom3.Text.Trim
        End If
    End Sub

    Private Sub cmbFilterFrom4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilterFrom4.Leave
        If cmbFilterFrom4.Text.Trim <> "" And cmbFilterTo4.Text.Trim = "" Then
            cmbFilterTo4.Text = cmbFilterFrom4.Text.Trim
        End If
    End Sub

    ''' <summary>
    ''' Handles all four recipient options. Checking any of them turns on chkAlertEmail, and it is
    ''' turned off only when the last one is cleared.
    ''' </summary>
    Private Sub chkCG_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCG.CheckStateChanged, chkVG.CheckStateChanged, chkEG.CheckStateChanged, chkOtherEmails.CheckStateChanged
        If sender.checked = True Then
            chkAlertEmail.Checked = True
        ElseIf chkCG.Checked = False And chkVG.Checked = False And _
               chkEG.Checked = False And chkOtherEmails.Checked = False Then
            chkAlertEmail.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Forces chkAlertEmail to match the recipient options, so a user toggling it by hand is
    ''' reverted. Setting Checked inside its own handler raises the event again only when the value
    ''' changes, so the second pass stops.
    ''' </summary>
    Private Sub chkAlertEmail_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlertEmail.CheckStateChanged
        If chkCG.Checked = False And chkVG.Checked = False And _
               chkEG.Checked = False And chkOtherEmails.Checked = False Then
            chkAlertEmail.Checked = False
        Else
            chkAlertEmail.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Handled stops the grid's own Delete behaviour, so rows are removed only through
    ''' cmdDelete_Click.
    ''' </summary>
    Private Sub gdViewAlerts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gdViewAlerts.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            cmdDelete_Click()
        End If
    End Sub

    ''' <summary>
    ''' While no alert row is active, Delete, Save and Run are disabled and Cancel stays enabled.
    ''' When a row is active it leaves the buttons unchanged.
    ''' </summary>
    Private Sub tmrTic_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If gdViewAlerts.ActiveRow Is Nothing Then

            With UTBManagerAgentAlert
                .Tools("kDelete").SharedProps.Enabled = False
                .Tools("kSave").SharedProps.Enabled = False
                .Tools("kRun").SharedProps.Enabled = False
                .Tools("kCancel").SharedProps.Enabled = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Copies the activated alert's name into the kSearch box. Rows with a blank name leave the
    ''' search text as it was.
    ''' </summary>
    Private Sub gdViewAlerts_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gdViewAlerts.AfterRowActivate
        If gdViewAlerts.ActiveRow.Cells("AlertName").Text.Trim <> "" Then
            CType(UTBManagerAgentAlert.Tools("kSearch"), TextBoxTool).Text = gdViewAlerts.ActiveRow.Cells("AlertName").Text & ""
        End If
    End Sub

    Private Sub txtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValue.KeyPress

        Dim intKey As Short
        Dim uA As CultureInfo

        intKey = Asc(e.KeyChar)


        ' The character code decides the case. Keys.Back also has the value 8, so both backspace
        ' cases let the key through.
        Select Case intKey
            Case 8
                ' backspace key
            Case Keys.Back

            Case Else
                'allow numbers and the decimal separator only
                If Not (IsNumeric(Chr(intKey)) Or intKey = Keys.Delete) And CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "," Then
                    intKey = 0
                    Beep()

                ElseIf Not (IsNumeric(Chr(intKey)) Or intKey = 44) And CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                    intKey = 0
                    Beep()

                End If

        End Select
        ' A zero code marks a rejected key, and Handled stops it from reaching the text box.
        If intKey = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.Leave
        Try
            ' Text that CDbl cannot convert, such as an empty box or a lone separator, becomes 0.
            ' Otherwise the number is written back in current-culture form, so "007.50" becomes
            ' "7.5".
            txtValue.Text = CDbl(txtValue.Text)
        Catch ex As Exception
            txtValue.Text = 0
        End Try
    End Sub
End Class
