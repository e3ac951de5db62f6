' Event handlers for the reports form's filter rows. Each row pairs a field dropdown with From and
' To dropdowns and a check box. Closing a field dropdown calls fp_FillCombos for that field and
' records its text in fs_GotFocusText; cmbFrom6_Leave compares cmbField6 against that text to
' decide whether to call fp_FillCombos again. Leaving a From or To box copies a value into an
' empty partner box and sets the row's check box. Load sets up the form and starts usage tracking,
' and FormClosed ends it. Every grid-style dropdown shares one colour-scheme call and sets its own
' column width.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports vb6 = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Win32
Imports System.Data.SqlClient
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls fp_FillCombos for cmbField6 only when its text is non-empty and differs from
    ''' fs_GotFocusText, which cmbField6_AfterCloseUp last set. Leaving without changing the field
    ''' does not call it again.
    ''' </summary>
    Private Sub cmbFrom6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrom6.Leave
        ' Lets pending messages, such as the dropdown's own close-up and text update, be handled
        ' before its Text is read.
        System.Windows.Forms.Application.DoEvents()
        'List can have a change of only one line. All the lines are loaded in the same list.
        If fs_GotFocusText <> cmbField6.Text And cmbField6.Text <> "" Then
            fp_FillCombos(cmbField6)
        End If

        ' The check uses the untrimmed From text, but the copy is trimmed. For example, From "A100
        ' " with an empty To makes To "A100". A From of only spaces copies an empty string, so the
        ' row ends up unchecked.
        If cmbFrom6.Text <> "" And cmbTo6.Text = "" Then
            cmbTo6.Text = VB.Trim(cmbFrom6.Text)
        End If

        ' The row's check box follows whether either bound has non-blank text. Clearing both boxes
        ' unchecks the row, so this rule drives the box both ways.
        If VB.Trim(cmbFrom6.Text) <> "" Or VB.Trim(cmbTo6.Text) <> "" Then
            chk6.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk6.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        ' Processes the queued messages from fp_FillCombos and the text changes before focus moves
        ' on.
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' The From and To dropdowns send KeyDown to gp_ddkeyup, while the field dropdowns further down
    ''' send KeyUp. Both pass the event args and the control.
    ''' </summary>
    Private Sub cmbFrom3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom3.KeyDown
        gp_ddkeyup(e, cmbFrom3)
    End Sub
    Private Sub cmbFrom4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom4.KeyDown
        gp_ddkeyup(e, cmbFrom4)
    End Sub
    Private Sub cmbFrom5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom5.KeyDown
        gp_ddkeyup(e, cmbFrom5)
    End Sub
    Private Sub cmbFrom6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFrom6.KeyDown
        gp_ddkeyup(e, cmbFrom6)
    End Sub
    Private Sub cmbTo3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo3.KeyDown
        gp_ddkeyup(e, cmbTo3)
    End Sub
    Private Sub cmbTo5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo5.KeyDown
        gp_ddkeyup(e, cmbTo5)
    End Sub
    Private Sub cmbTo6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo6.KeyDown
        gp_ddkeyup(e, cmbTo6)
    End Sub
    Private Sub cmbTo4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTo4.KeyDown
        gp_ddkeyup(e, cmbTo4)
    End Sub
    ''' <summary>
    ''' The field dropdowns show a single column with no header. Rows 1 and 2 are 160 wide, and rows
    ''' 3 to 6 are 130.
    ''' </summary>
    Private Sub cmbField2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        e.Layout.Bands(0).Columns(0).Width = 160
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub

    ''' <summary>
    ''' Pairs with the StartUsageTrack call at the end of frmReports_Load. Both are keyed on
    ''' Me.Name, and each is skipped when the tracker object is Nothing.
    ''' </summary>
    Private Sub frmReports_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        If objBQInstrumentGlobal IsNot Nothing Then

            objBQInstrumentGlobal.EndUsageTrack(Me.Name)

        End If
    End Sub

    ''' <summary>
    ''' Runs once when the form opens. It sets gb_FrmReports, applies tab settings, fills the label
    ''' arrays and filter combos, and picks the database source. It then sets chkUseWinAuth from a
    ''' registry value. Val turns the stored text into a number that is cast to CheckState, so 1
    ''' gives Checked, 2 gives Indeterminate and 0 gives Unchecked.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Global flag set on load. Nothing in this file clears it.
        gb_FrmReports = True
        gp_SetTabs(ssTab)
        'If no row is saved then disable the query name dropdown and make save button unavailable.
        If cmbQueryName.Rows.Count <= 0 Then
            ' With no saved queries, both the query-name list and the save tool on DefInstance's
            ' toolbar are disabled. They stay disabled until other code enables them.
            cmbQueryName.Enabled = False
            DefInstance.TB.Tools("ksave").SharedProps.Enabled = False
        End If

        ' Label arrays are filled before the filter combos, so the combos are built after the
        ' label data is in place.
        gp_FillCustomLabelsArrays("ALL", "REPORTS", True)

        ' Calls fp_FillFilterByCombos and then fp_fillfrequency.
        fp_FillFilterByCombos()
        fp_fillfrequency()
        ' The provider test ignores case, so "sql" or "Sql" selects the SQL frame. Any other
        ' value, including an empty string, selects the Access frame. Only one of the two frames
        ' is left enabled.
        If UCase(gs_DataProvider) = "SQL" Then
            rbUseBQSQLDB.Checked = True
            FrameSelectSQLDB.Enabled = True
            FrameSelectACCDB.Enabled = False
        Else
            rbUseBQAccessDB.Checked = True
            FrameSelectACCDB.Enabled = True
            FrameSelectSQLDB.Enabled = False
        End If
        ' A missing registry value reads as 0, unchecked.
        chkUseWinAuth.CheckState = CType(CInt(Val(gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth"))), CheckState)

        ' Tracking starts last, after all setup calls have returned.
        If objBQInstrumentGlobal IsNot Nothing Then

            objBQInstrumentGlobal.StartUsageTrack(Me.Name)

        End If
    End Sub
    ''' <summary>
    ''' Same layout as cmbField2: one column, 160 wide, no header.
    ''' </summary>
    Private Sub cmbField1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        e.Layout.Bands(0).Columns(0).Width = 160
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub
    ''' <summary>
    ''' Rows 3 to 6 use a narrower 130-wide column than rows 1 and 2.
    ''' </summary>
    Private Sub cmbField3_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField3.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        e.Layout.Bands(0).Columns(0).Width = 130
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub
    Private Sub cmbField4_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField4.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        e.Layout.Bands(0).Columns(0).Width = 130
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub
    Private Sub cmbField5_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField5.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        e.Layout.Bands(0).Columns(0).Width = 130
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub
    Private Sub cmbField6_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbField6.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        e.Layout.Bands(0).Columns(0).Width = 130
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub
    ''' <summary>
    ''' Each field dropdown hands its KeyUp to gp_ddkeyup, passing itself so the shared routine
    ''' knows which control to act on.
    ''' </summary>
    Private Sub cmbField2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField2.KeyUp
        gp_ddkeyup(e, cmbField2)
    End Sub
    Private Sub cmbField1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField1.KeyUp
        gp_ddkeyup(e, cmbField1)
    End Sub
    Private Sub cmbField3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField3.KeyUp
        gp_ddkeyup(e, cmbField3)
    End Sub
    Private Sub cmbField4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField4.KeyUp
        gp_ddkeyup(e, cmbField4)
    End Sub
    Private Sub cmbField5_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField5.KeyUp
        gp_ddkeyup(e, cmbField5)
    End Sub
    Private Sub cmbField6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbField6.KeyUp
        gp_ddkeyup(e, cmbField6)
    End Sub
    ''' <summary>
    ''' Rows 3 to 6 share this close-up logic, differing only in their controls. A blank selection
    ''' skips fp_FillCombos.
    ''' </summary>
    Private Sub cmbField4_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField4.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If VB.Trim(cmbField4.Text) <> "" Then
            fp_FillCombos(cmbField4)
        End If
        ' Recorded even when the text is blank. This makes fs_GotFocusText the reference a later
        ' Leave compares against.
        fs_GotFocusText = cmbField4.Text
        ' Reads Text through late binding on sender, which Option Strict Off allows. The row is
        ' only ever checked here, never unchecked.
        If VB.Trim(sender.Text) <> "" Then
            chk4.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub cmbField3_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField3.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If VB.Trim(cmbField3.Text) <> "" Then
            fp_FillCombos(cmbField3)
        End If
        fs_GotFocusText = cmbField3.Text
        If VB.Trim(sender.Text) <> "" Then
            chk3.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub cmbField5_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField5.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If VB.Trim(cmbField5.Text) <> "" Then
            fp_FillCombos(cmbField5)
        End If
        fs_GotFocusText = cmbField5.Text
        If VB.Trim(sender.Text) <> "" Then
            chk5.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub cmbField6_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbField6.AfterCloseUp
        System.Windows.Forms.Application.DoEvents()
        If VB.Trim(cmbField6.Text) <> "" Then
            fp_FillCombos(cmbField6)
        End If
        fs_GotFocusText = cmbField6.Text
        If VB.Trim(sender.Text) <> "" Then
            chk6.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' For an MDI child, the form writes its MinimumSize into the minimum drag size Windows asks
    ''' for. Without this, a child could be dragged smaller than MinimumSize. Top-level forms skip
    ''' the override.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim MinMax As MINMAXINFO
        If Me.IsMdiChild Then
            Select Case m.Msg
                Case WM_GETMINMAXINFO
                    ' Copies the unmanaged MINMAXINFO structure at LParam into a managed value so
                    ' its fields can be edited.
                    MinMax = m.GetLParam(GetType(MINMAXINFO))
                    MinMax.ptMinTrackSize.x = Me.MinimumSize.Width
                    MinMax.ptMinTrackSize.y = Me.MinimumSize.Height
                    ' Writes the edited structure back to the same pointer. The True argument
                    ' frees any old contents first, as StructureToPtr requires for overwrites.
                    System.Runtime.InteropServices.Marshal.StructureToPtr(MinMax, m.LParam, True)
            End Select
        End If
        ' Every message, including the one just edited, still reaches the base window procedure.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' From and To dropdowns size their only column to the control's own width through late-bound
    ''' access on sender. The list therefore matches the box at the moment the layout is first set
    ''' up.
    ''' </summary>
    Private Sub cmbFrom3_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFrom3.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    Private Sub cmbFrom4_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFrom4.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    Private Sub cmbFrom5_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFrom5.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    Private Sub cmbFrom6_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFrom6.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    Private Sub cmbTo3_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTo3.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    Private Sub cmbTo4_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTo4.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    Private Sub cmbTo5_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTo5.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    Private Sub cmbTo6_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTo6.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width
    End Sub
    ''' <summary>
    ''' Rows 3 to 5 follow the same leave rule as row 6, but without the field refill or the
    ''' DoEvents calls.
    ''' </summary>
    Private Sub cmbFrom3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrom3.Leave

        ' When only From is filled, the range becomes a single value: From "X" with an empty To
        ' makes To "X". A To that is already filled is never overwritten.
        If cmbFrom3.Text <> "" And cmbTo3.Text = "" Then
            cmbTo3.Text = VB.Trim(cmbFrom3.Text)
        End If

        If VB.Trim(cmbFrom3.Text) <> "" Or VB.Trim(cmbTo3.Text) <> "" Then
            chk3.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk3.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    Private Sub cmbFrom4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrom4.Leave

        If cmbFrom4.Text <> "" And cmbTo4.Text = "" Then
            cmbTo4.Text = VB.Trim(cmbFrom4.Text)
        End If

        If VB.Trim(cmbFrom4.Text) <> "" Or VB.Trim(cmbTo4.Text) <> "" Then
            chk4.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk4.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub
    Private Sub cmbFrom5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrom5.Leave

        If cmbFrom5.Text <> "" And cmbTo5.Text = "" Then
            cmbTo5.Text = VB.Trim(cmbFrom5.Text)
        End If

        If VB.Trim(cmbFrom5.Text) <> "" Or VB.Trim(cmbTo5.Text) <> "" Then
            chk5.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk5.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' The reverse of cmbFrom3_Leave: a filled To with an empty From copies the trimmed To value
    ''' into From. The row's check box then follows the same either-bound-non-blank rule.
    ''' </summary>
    Private Sub cmbTo3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTo3.Leave

        If cmbTo3.Text <> "" And cmbFrom3.Text = "" Then
            cmbFrom3.Text = VB.Trim(cmbTo3.Text)
        End If

        If VB.Trim(cmbFrom3.Text) <> "" Or VB.Trim(cmbTo3.Text) <> "" Then
            chk3.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk3.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub
End Class
