' Lists employees whose time cards need attention in two grids, one for daily and one for weekly
' time cards, and lets the user select rows, search them and e-mail each selected employee a
' reminder. The DailyView and WeeklyView flags, set by the tab-change handler, pick the grid that
' the select, search and e-mail code works on; if neither is set, those actions do nothing. The
' e-mail path builds parallel address, name and body arrays from the selected rows, then passes
' them to either the MAPI sender or the SMTP sender, depending on gs_EmailUsing. Window bounds,
' the auto-fit toggle and the message template are read on Load and written back on Closed, keyed
' by the form's Name.
#Region "Imports"
Option Strict Off
Option Explicit On
Imports BQTimeLock90Net
Imports BQUserManagment90.UserManagment90
Imports System.Drawing
Imports System.Net.Mail
Imports System.Net

#End Region

Public Class frmAgentMsg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing field for DefInstance; it holds the one shared instance that other code reaches
    ''' through the property.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmAgentMsg
    ''' <summary>
    ''' Mutually exclusive view flags. Only UltraTabControl1_SelectedTabChanged sets them, and both
    ''' stay False until that handler runs with a "Daily" or "Weekly" key.
    ''' </summary>
    Private DailyView, WeeklyView As Boolean
    ''' <summary>
    ''' True only while the DefInstance getter is running the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Lazily creates the shared instance, and makes a new one if the old one has been disposed,
    ''' for example after the form was closed. Callers therefore always get a live form, but it may
    ''' be a fresh one with empty grids.
    ''' </summary>
    Public Shared Property DefInstance() As frmAgentMsg
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAgentMsg()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmAgentMsg)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs InitializeComponent, which creates the grids, toolbar, tab control and text box that
    ''' the other members use.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '
        ' The Me.InitializeComponent call is required for Windows Form Designer support.
        '
        InitializeComponent()
    End Sub

#Region "Public Methods"

    ''' <summary>
    ''' Applies the toolbar's kAutoFit state button to both grids together. Checked stretches the
    ''' last column to fill the width and uses row layout; unchecked turns both off, so columns keep
    ''' their set widths.
    ''' </summary>
    Private Sub fp_AutoFit()
        Dim ai_Selected As Boolean = CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        If ai_Selected = True Then
            DailymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
            DailymsgGrid.DisplayLayout.Bands(0).UseRowLayout = True
            WeeklymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
            WeeklymsgGrid.DisplayLayout.Bands(0).UseRowLayout = True
        Else
            DailymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            DailymsgGrid.DisplayLayout.Bands(0).UseRowLayout = False
            WeeklymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            WeeklymsgGrid.DisplayLayout.Bands(0).UseRowLayout = False
        End If
    End Sub

    ''' <summary>
    ''' Selects every row in the grid of the current view. BeginUpdate/EndUpdate suspend repainting
    ''' so a large grid is not redrawn once per row. An empty grid makes the loop run zero times,
    ''' and the Finally block always restores the cursor.
    ''' </summary>
    Private Sub fp_SelectAllClick()
        Try
            Dim ai_Row As Short
            Cursor.Current = Cursors.WaitCursor
            If DailyView Then
                With DailymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = True
                    Next
                    .EndUpdate()
                End With
            ElseIf WeeklyView Then
                With WeeklymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = True
                    Next
                    .EndUpdate()
                End With
            End If
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of fp_SelectAllClick that clears the selection on every row of the current view's
    ''' grid, with the same repaint suspension and cursor restore.
    ''' </summary>
    Private Sub fp_DeSelectClick()
        Try
            Dim ai_Row As Short
            Cursor.Current = Cursors.WaitCursor
            If DailyView Then
                With DailymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = False
                    Next
                    .EndUpdate()
                End With
            ElseIf WeeklyView Then
                With WeeklymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = False
                    Next
                    .EndUpdate()
                End With
            End If
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds one reminder per selected row and sends them all through the configured transport. A
    ''' row with a stored e-mail is taken as-is. A row without one prompts the user for an address,
    ''' and that row is skipped when the user cancels or gives input without both "." and "@". Each
    ''' body is the message template followed by that row's Status text.
    ''' </summary>
    Sub fp_EmailClick()

        Dim li_LoopCount As Short
        Dim li_recCount As Short
        Dim ai_Selected As Short
        Dim ls_MessageBody As String
        Dim lsr_RecName() As String
        Dim lsr_RecAddress() As String
        Dim lsr_Body() As String
        Dim ls_CurEmpID As String
        Dim ls_email As String
        Dim ls_InputEmail As String
        Try
            li_recCount = 0
            If DailyView Then
                ai_Selected = DailymsgGrid.Selected.Rows.Count
            ElseIf WeeklyView Then
                ai_Selected = WeeklymsgGrid.Selected.Rows.Count
            End If
            ' With neither view flag set, ai_Selected stays 0, so this exit also covers the case
            ' where no tab has been chosen.
            If ai_Selected = 0 Then
                MessageBox.Show("Nothing is selected.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' ReDim takes an upper bound, so n selected rows give n+1 slots. Only the first
            ' li_recCount slots are filled and passed on, so the spare slot is never sent.
            ReDim lsr_RecAddress(ai_Selected)
            ReDim lsr_RecName(ai_Selected)
            ReDim lsr_Body(ai_Selected)
            ' A blank or whitespace-only template text box falls back to the built-in reminder
            ' text. This is the same text that Load and ResetButton_Click produce, so the three
            ' copies must be kept in step.
            If MessageTextBox.Text.Trim.Length = 0 Then
                ls_MessageBody = "Hello:" & vbCrLf & vbCrLf
                ls_MessageBody = ls_MessageBody & "This email is sent to you by BillQuick Agent Time Card Monitoring. Your time card is past due. Please complete it as soon as possible." & vbCrLf & vbCrLf
                ls_MessageBody = ls_MessageBody & "Thank You." & vbCrLf
                ls_MessageBody = ls_MessageBody & "-----------------------------------------------------------------" & vbCrLf
                ls_MessageBody = ls_MessageBody & "STATUS OF YOUR TIME CARD: "

            Else
                ls_MessageBody = MessageTextBox.Text
            End If

            If DailyView Then
                ' li_LoopCount walks the selected rows while li_recCount counts accepted
                ' recipients. Example: rows A (has email), B (blank, user cancels) and C (has
                ' email) give A in slot 0. B's body is written into slot 1 but the count stays 1,
                ' so C overwrites slot 1, and li_recCount ends at 2.
                For li_LoopCount = 0 To DailymsgGrid.Selected.Rows.Count - 1
                    If Trim(DailymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text) <> "" Then
                        lsr_RecAddress(li_recCount) = DailymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text
                        lsr_Body(li_recCount) = ls_MessageBody & DailymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                        li_recCount = li_recCount + 1
                    Else
                        ls_CurEmpID = DailymsgGrid.Selected.Rows(li_LoopCount).Cells("EmployeeID").Text
                        ' The body is written to the current slot before the address is known; if
                        ' the row is later rejected, the next accepted row overwrites this slot.
                        lsr_Body(li_recCount) = ls_MessageBody & DailymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        ls_email = ("Please enter the Email address of the " & gs_Employee_CusLabels(0) & " " & ls_CurEmpID & ".") & vbCrLf & "To avoid this message in future, please enter the email address" & " for " & ls_CurEmpID & " in BillQuick's " & gs_Employee_CusLabels(0) & " Screen."
                        ' InputBox returns an empty string on Cancel, so cancelling behaves
                        ' exactly like entering nothing and the row is skipped.
                        ls_InputEmail = Trim(InputBox(ls_email, "BillQuick Agent", "", -1, -1))
                        If (ls_InputEmail.Length > 0) Then
                            ' The format check only requires a "." and an "@" somewhere in the
                            ' text; for example "a.b@c" passes. Rejected input is shown a message
                            ' and then blanked, so it falls through to the skip below.
                            If (ls_InputEmail.IndexOf(".") = -1) Or (ls_InputEmail.IndexOf("@") = -1) Then
                                MessageBox.Show("E-mail address must be valid e-mail address format." & Chr(13) & "For example 'someone@company.example'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ls_InputEmail = ""
                            End If
                        End If
                        lsr_RecAddress(li_recCount) = ls_InputEmail
                        If (lsr_RecAddress(li_recCount).Trim.Length > 0) Then
                            lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                            li_recCount = li_recCount + 1
                        End If
                    End If
                Next
            ElseIf WeeklyView Then
                For li_LoopCount = 0 To WeeklymsgGrid.Selected.Rows.Count - 1
                    If Trim(WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text) <> "" Then
                        lsr_RecAddress(li_recCount) = WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text
                        lsr_Body(li_recCount) = ls_MessageBody & WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                        li_recCount = li_recCount + 1
                    Else
                        ls_CurEmpID = WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("EmployeeID").Text
                        lsr_Body(li_recCount) = ls_MessageBody & WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        ls_email = ("Please enter the Email address of the " & gs_Employee_CusLabels(0) & " " & ls_CurEmpID & ".") & vbCrLf & "To avoid this message in future, please enter the email address" & " for " & ls_CurEmpID & " in BillQuick's " & gs_Employee_CusLabels(0) & " Screen."
                        ls_InputEmail = Trim(InputBox(ls_email, "BillQuick Agent", "", -1, -1))
                        If (ls_InputEmail.Length > 0) Then
                            If (ls_InputEmail.IndexOf(".") = -1) Or (ls_InputEmail.IndexOf("@") = -1) Then
                                MessageBox.Show("E-mail address must be valid e-mail address format." & Chr(13) & "For example 'someone@company.example'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ls_InputEmail = ""
                            End If
                        End If

                        lsr_RecAddress(li_recCount) = ls_InputEmail
                        If (lsr_RecAddress(li_recCount).Trim.Length > 0) Then
                            lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                            li_recCount = li_recCount + 1
                        End If
                    End If

                Next
            End If
            If gs_EmailUsing = "MAPI" Then
                ' Both senders return 1 on success and 0 on failure, and li_LoopCount is reused to
                ' hold that status. The arrays are passed address-first, and since every name
                ' equals its address, either parameter order yields the same recipients.
                li_LoopCount = sendBRINOMEXMessages("", "", lsr_RecAddress, lsr_RecName, li_recCount, "Reminder - Your BillQuick Time Card", lsr_Body)
            Else
                li_LoopCount = sendBRINOMEXMessagesViaSMTP(lsr_RecAddress, lsr_RecName, li_recCount, "Reminder - Your BillQuick Time Card", lsr_Body)
            End If

            ' The success text appears only when the sender reported success and at least one
            ' recipient was accepted. Failures are reported by the senders themselves.
            If (li_LoopCount = 1) Then
                If li_recCount > 0 Then
                    lblstsBar.Text = "Email notification sent successfully"
                End If
            End If

        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Finds a row in the current view's grid that matches the toolbar's kSearch text, using
    ''' gp_FindRow over the EmployeeID, EmpLName and EmpFName columns. Empty search text or an empty
    ''' grid exits without a message. With text entered but no view flag set, lb_SearchStatus stays
    ''' False and the "no match" message is shown.
    ''' </summary>
    Private Sub fp_searchRow()
        Dim lb_SearchStatus As Boolean
        If CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "" Then
            Exit Sub
        End If
        lb_SearchStatus = False
        If DailyView Then
            If DailymsgGrid.Rows.Count < 1 Then Exit Sub
            lb_SearchStatus = gp_FindRow(DailymsgGrid, CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "EmployeeID", "EmpLName", "EmpFName", "", "")
        ElseIf WeeklyView Then
            If WeeklymsgGrid.Rows.Count < 1 Then Exit Sub
            lb_SearchStatus = gp_FindRow(WeeklymsgGrid, CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "EmployeeID", "EmpLName", "EmpFName", "", "")
        End If
        If Not lb_SearchStatus Then
            MessageBox.Show("No matching record exists for that " & gs_Employee_CusLabels(0) & ".", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Closing raises frmAgentMsg_Closed, which saves the window and template settings.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same bulk-select logic as fp_SelectAllClick, kept as a separate button handler.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim ai_Row As Short
            Cursor.Current = Cursors.WaitCursor
            If DailyView Then
                With DailymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = True
                    Next
                    .EndUpdate()
                End With
            ElseIf WeeklyView Then
                With WeeklymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = True
                    Next
                    .EndUpdate()
                End With
            End If
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same bulk-deselect logic as fp_DeSelectClick, kept as a separate button handler.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim ai_Row As Short
            Cursor.Current = Cursors.WaitCursor
            If DailyView Then
                With DailymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = False
                    Next
                    .EndUpdate()
                End With
            ElseIf WeeklyView Then
                With WeeklymsgGrid
                    .BeginUpdate()
                    For ai_Row = 0 To .Rows.Count - 1
                        .Rows(ai_Row).Selected = False
                    Next
                    .EndUpdate()
                End With
            End If
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Sets up the form before it is shown: title from the custom label, a module flag that marks
    ''' the form as open, tab styling, restored bounds or maximized state, the auto-fit toggle, an
    ''' alert sound and the message template. Any exception is passed to gp_ExceptionHandler, and
    ''' Application.DoEvents runs in the Finally block to process pending window messages either
    ''' way.
    ''' </summary>
    Private Sub frmAgentMsg_Load(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = gs_TimeEntry_CusLabels(0) & " Notifications"
            ' Stays True until frmAgentMsg_Closed clears it in its Finally block.
            gb_AgentMsgLoad = True
            gp_SetTabs(UltraTabControl1)
            ' Selecting the Weekly tab is how the view flags get their starting value, through
            ' UltraTabControl1_SelectedTabChanged.
            UltraTabControl1.Tabs("Weekly").Selected = True
            ' A stored State of 2 means the window was maximized when last closed. Any other
            ' value, including the default "0", restores the saved Top/Left/Width/Height, and the
            ' current bounds serve as defaults when nothing is stored.
            If gf_GetRegSetting("AG90", Me.Name, "State", "0") <> 2 Then
                Me.Top = CInt(gf_GetRegSetting("AG90", Me.Name, "Top", CStr(Me.Top)))
                Me.Left = CInt(gf_GetRegSetting("AG90", Me.Name, "Left", CStr(Me.Left)))
                Me.Width = CInt(gf_GetRegSetting("AG90", Me.Name, "Width", CStr(Me.Width)))
                Me.Height = CInt(gf_GetRegSetting("AG90", Me.Name, "Height", CStr(Me.Height)))
            Else
                Me.WindowState = FormWindowState.Maximized
            End If
            ' The auto-fit default is "1", which converts to True, so auto-fit is on unless a
            ' False value was saved.
            CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CType(gf_GetRegSetting("AG90", Me.Name, "AFC", "1"), Boolean)
            ' The sound plays only when the main agent window is minimized or maximized, not when
            ' it is in its normal state.
            If frmAgent.DefInstance.WindowState <> FormWindowState.Normal Then gp_playSound(AppPath & "\bqsnd1.wav")

            ' Selecting and activating the first row gives each non-empty grid a current row.
            ' Activating also raises msgGrid_AfterRowActivate, which copies the row's EmployeeID
            ' into the search box.
            If (DefInstance.WeeklymsgGrid.Rows.Count >= 1) Then
                'send focus to grid
                DefInstance.WeeklymsgGrid.Rows(0).Selected = True
                DefInstance.WeeklymsgGrid.Rows(0).Activated = True
            End If

            If (DefInstance.DailymsgGrid.Rows.Count >= 1) Then
                'send focus to grid
                DefInstance.DailymsgGrid.Rows(0).Selected = True
                DefInstance.DailymsgGrid.Rows(0).Activated = True
            End If

            Dim ls_MessageBody As String
            ls_MessageBody = "Hello:" & vbCrLf & vbCrLf
            ls_MessageBody = ls_MessageBody & "This email is sent to you by BillQuick Agent Time Card Monitoring. Your time card is past due. Please complete it as soon as possible." & vbCrLf & vbCrLf
            ls_MessageBody = ls_MessageBody & "Thank You." & vbCrLf
            ls_MessageBody = ls_MessageBody & "-----------------------------------------------------------------" & vbCrLf
            ls_MessageBody = ls_MessageBody & "STATUS OF YOUR TIME CARD: "
            ' A saved template wins. If the saved value is missing or blank, the default reminder
            ' text built above is used instead.
            MessageTextBox.Text = gf_GetRegSetting("AG90", Me.Name, "MessageBody", "")
            If MessageTextBox.Text.Trim.Length = 0 Then
                MessageTextBox.Text = ls_MessageBody
            End If
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")

        Finally
            Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Saves layout and template so that the next Load restores them. gb_AgentMsgLoad is reset in
    ''' the Finally block, so it is cleared even if saving fails.
    ''' </summary>
    Private Sub frmAgentMsg_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Try

            ' Turning a minimized window back to normal lets the next branch record real bounds
            ' rather than the minimized window's bounds.
            If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
            ' Normal state saves bounds and State "0". Maximized state saves only State "2", so
            ' the last normal bounds stay stored for when the window is later restored.
            If Me.WindowState = FormWindowState.Normal Then
                gf_SaveRegSetting("AG90", Me.Name, "Top", Me.Top)
                gf_SaveRegSetting("AG90", Me.Name, "Height", Me.Height)
                gf_SaveRegSetting("AG90", Me.Name, "Width", Me.Width)
                gf_SaveRegSetting("AG90", Me.Name, "Left", Me.Left)
                gf_SaveRegSetting("AG90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting("AG90", Me.Name, "State", "2")
            End If
            gf_SaveRegSetting("AG90", Me.Name, "AFC", CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
            ' Saved trimmed, so a whitespace-only template is stored as empty and Load falls back
            ' to the default text next time.
            gf_SaveRegSetting("AG90", Me.Name, "MessageBody", MessageTextBox.Text.Trim)

        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")

        Finally
            gb_AgentMsgLoad = False
        End Try

    End Sub

    ''' <summary>
    ''' Sends one MailMessage per recipient through a single SmtpClient, using settings stored under
    ''' frmEmailSettings. It returns 0 without sending when no sender address is configured. The
    ''' first failed send stops the loop, shows the failing address and returns 0, and messages sent
    ''' before it are not undone. With recCount 0 it returns 1 after only the sender check.
    ''' </summary>
    Private Function sendBRINOMEXMessagesViaSMTP(ByRef recName() As String, ByRef recAddress() As String, ByVal recCount As Short, ByVal Subject As String, ByRef Body As String()) As Short

        Dim regSMTPservername As String
        Dim regSMTPPort As String
        Dim regEmailFrom As String
        Dim stAuthentication As String
        Dim stDeliveryMethod As String
        Dim nCount As Short
        Dim ai_status As Short
        Dim smtpMail As New SmtpClient
        Try
            regEmailFrom = gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")
            If (regEmailFrom.Trim = "") Then
                MessageBox.Show("Please specify the Outgoing Email Address in the SMTP Settings form!", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return 0
            End If
            ' The host is set once up front from SMTPServer; when it is blank, the SmtpClient
            ' keeps its default host.
            regSMTPservername = gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", "")

            If regSMTPservername.Trim <> "" Then
                smtpMail.Host = regSMTPservername

            End If
            For nCount = 0 To recCount - 1
                ' Using disposes each message after its send, including when Send throws.
                Using mailOutlook As New MailMessage(regEmailFrom, recAddress(nCount), Subject, (Body(nCount)))
                ' Reset for every message, so a message does not inherit default credentials left
                ' over from an earlier one unless the NTLM branch sets them again.
                smtpMail.UseDefaultCredentials = False

                ' Port, delivery method and authentication are applied only when the Authenticate
                ' setting is present and converts to True. A value that CBool cannot convert
                ' throws, and the Catch reports it as a failure for the current address.
                regSMTPservername = gf_GetRegSetting("AG90", "frmEmailSettings", "Authenticate", "")
                If regSMTPservername <> "" Then
                    ' Settings are read again for each message, so edits made while sending take
                    ' effect from the next recipient on.
                    If CBool(regSMTPservername) Then
                        regSMTPservername = gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", "")

                        If regSMTPservername <> "" Then
                            smtpMail.Host = regSMTPservername
                        End If

                        regSMTPPort = gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPPort", "")
                        If regSMTPPort <> "" Then

                            smtpMail.Port = CInt(regSMTPPort)
                        End If

                        stDeliveryMethod = gf_GetRegSetting("AG90", "frmEmailSettings", "DeliveryMethod", "")
                        If stDeliveryMethod <> "" Then
                            ' The stored method is matched without regard to case. An unrecognized
                            ' value leaves the client's current delivery method unchanged.
                            Select Case UCase(stDeliveryMethod)
                                Case "NETWORK"
                                    smtpMail.DeliveryMethod = SmtpDeliveryMethod.Network
                                Case "SPECIFIED PICKUP DIRECTORY"
                                    smtpMail.PickupDirectoryLocation = gf_GetRegSetting("AG90", "frmEmailSettings", "PickupDirectory", "")
                                    smtpMail.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                                Case "PICK FROM IIS"
                                    smtpMail.DeliveryMethod = SmtpDeliveryMethod.PickupDirectoryFromIis
                            End Select
                        End If

                        stAuthentication = gf_GetRegSetting("AG90", "frmEmailSettings", "Authentication", "")

                        ' For BASIC, the credential is assigned even when no user name or password
                        ' is stored. For NTLM, it replaces the default credentials only when a
                        ' user name exists. ANONYMOUS sends no credentials. Any other value
                        ' changes nothing.
                        If stAuthentication <> "" Then
                            Dim SmtpNetworkCredential As New NetworkCredential
                            Select Case UCase(stAuthentication)
                                Case "ANONYMOUS"
                                    smtpMail.UseDefaultCredentials = False
                                Case "BASIC"
                                    smtpMail.UseDefaultCredentials = False
                                    stAuthentication = gf_GetRegSetting("AG90", "frmEmailSettings", "UserName", "")
                                    If stAuthentication <> "" Then SmtpNetworkCredential.UserName = stAuthentication
                                    stAuthentication = gf_GetRegSetting("AG90", "frmEmailSettings", "UserPassword", "")
                                    ' The stored password is passed through DoDecrypt before use.
                                    If stAuthentication <> "" Then SmtpNetworkCredential.Password = DoDecrypt(stAuthentication)
                                    smtpMail.Credentials = SmtpNetworkCredential
                                Case "NTLM"
                                    ' Setting UseDefaultCredentials to True loads the current
                                    ' Windows credentials; the explicit credential below then
                                    ' replaces them if a user name was stored.
                                    smtpMail.UseDefaultCredentials = True
                                    stAuthentication = gf_GetRegSetting("AG90", "frmEmailSettings", "UserName", "")
                                    If stAuthentication <> "" Then SmtpNetworkCredential.UserName = stAuthentication
                                    stAuthentication = gf_GetRegSetting("AG90", "frmEmailSettings", "UserPassword", "")
                                    If stAuthentication <> "" Then SmtpNetworkCredential.Password = DoDecrypt(stAuthentication)
                                    If SmtpNetworkCredential.UserName <> "" Then smtpMail.Credentials = SmtpNetworkCredential

                            End Select
                        End If
                    End If
                End If

                'UseSSL
                stAuthentication = gf_GetRegSetting("AG90", "frmEmailSettings", "UseSSL", "")
                ' SSL is off unless UseSSL is present and converts to True, and this is evaluated
                ' separately for each message.
                smtpMail.EnableSsl = (stAuthentication <> "" AndAlso CBool(stAuthentication))

                smtpMail.Send(mailOutlook)
                End Using
            Next
            ' Reached only after every recipient was sent without an exception.
            ai_status = 1
            Return ai_status
        Catch ex As Exception
            ai_status = 0

            ' nCount still holds the index of the recipient whose send threw, so the message names
            ' the address that failed.
            MessageBox.Show("Email to " & recAddress(nCount) & " failed!" & vbCrLf & ex.Message, "Billquick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ai_status
        Finally
            Cursor.Current = Cursors.Default
            ' The client is disposed on both the success and failure paths.
            smtpMail.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Sends one message per recipient through a MAPI session opened with the given user name and
    ''' password and no logon dialog. It returns 1 only when all messages were sent, and 0
    ''' otherwise.
    ''' </summary>
    Private Function sendBRINOMEXMessages(ByVal UserName As String, ByVal Pwd As String, ByRef recName() As String, ByRef recAddress() As String, ByVal recCount As Short, ByVal Subject As String, ByRef Body As String()) As Short
        Dim nCount As Short
        Dim ai_status As Short
        Dim msmapi As AxMSMAPI.AxMAPISession = Nothing
        Dim mailOutlook As AxMSMAPI.AxMAPIMessages = Nothing
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The MAPI ActiveX wrappers are created in code rather than placed on the form, so
            ' CreateControl must run before their properties and methods are used.
            msmapi = New AxMSMAPI.AxMAPISession
            mailOutlook = New AxMSMAPI.AxMAPIMessages
            msmapi.CreateControl()
            mailOutlook.CreateControl()


            ' A new session is requested, and with LogonUI False the sign-on does not display a
            ' logon prompt. The messages object is bound to the session through SessionID.
            msmapi.NewSession = True
            msmapi.LogonUI = False
            msmapi.UserName = UserName
            msmapi.Password = Pwd
            msmapi.SignOn()
            mailOutlook.SessionID = msmapi.SessionID
            For nCount = 0 To recCount - 1
                mailOutlook.Compose()
                mailOutlook.MsgSubject = Subject
                ' Each composed message gets exactly one recipient at index 0, and ResolveName
                ' matches that address before Send.
                mailOutlook.RecipIndex = 0
                mailOutlook.MsgNoteText = Body(nCount)
                mailOutlook.RecipDisplayName = recName(nCount)
                mailOutlook.RecipAddress = recAddress(nCount)
                mailOutlook.ResolveName()
                mailOutlook.Send()
            Next
            ' Signing off here means the Finally block skips its own sign-off, because ai_status
            ' is 1.
            msmapi.SignOff()
            ai_status = 1

            Return ai_status
        Catch ex As Exception
            ' Two error messages, compared in upper case, are not reported. Every other error goes
            ' to gp_ExceptionHandler. In both cases ai_status keeps its default of 0, so the
            ' caller sees a failure.
            If ex.Message.ToUpper <> "EXCEPTION HAS BEEN THROWN BY THE TARGET OF AN INVOCATION." And ex.Message.ToUpper <> "NOT SUPPORTED" Then
                gp_ExceptionHandler(ex, False, "Email Sending Failed!")
            End If
            Return ai_status
        Finally
            Cursor.Current = Cursors.Default
            If msmapi IsNot Nothing Then
                ' Signs off only after a failure that left an open session (non-zero SessionID),
                ' then disposes both controls whether sending worked or not.
                If ai_status <> 1 AndAlso msmapi.SessionID <> 0 Then msmapi.SignOff()
                msmapi.Dispose()
            End If
            If mailOutlook IsNot Nothing Then mailOutlook.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same flow as fp_EmailClick. The one difference is that an invalid typed address is reported
    ''' in the status bar instead of a message box, and that row is still skipped.
    ''' </summary>
    Private Sub cmdEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim li_LoopCount As Short
        Dim li_recCount As Short
        Dim ai_Selected As Short
        Dim ls_MessageBody As String
        Dim lsr_RecName() As String
        Dim lsr_RecAddress() As String
        Dim lsr_Body() As String
        Dim ls_CurEmpID As String
        Dim ls_email As String
        Dim ls_InputEmail As String
        Try
            li_recCount = 0
            If DailyView Then
                ai_Selected = DailymsgGrid.Selected.Rows.Count
            ElseIf WeeklyView Then
                ai_Selected = WeeklymsgGrid.Selected.Rows.Count
            End If
            If ai_Selected = 0 Then
                MessageBox.Show("Nothing is selected.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ReDim lsr_RecAddress(ai_Selected)
            ReDim lsr_RecName(ai_Selected)
            ReDim lsr_Body(ai_Selected)
            If MessageTextBox.Text.Trim.Length = 0 Then
                ls_MessageBody = "Hello:" & vbCrLf & vbCrLf
                ls_MessageBody = ls_MessageBody & "This email is sent to you by BillQuick Agent Time Card Monitoring. Your time card is past due. Please complete it as soon as possible." & vbCrLf & vbCrLf
                ls_MessageBody = ls_MessageBody & "Thank You." & vbCrLf
                ls_MessageBody = ls_MessageBody & "-----------------------------------------------------------------" & vbCrLf
                ls_MessageBody = ls_MessageBody & "STATUS OF YOUR TIME CARD: "

            Else
                ls_MessageBody = MessageTextBox.Text
            End If

            If DailyView Then
                For li_LoopCount = 0 To DailymsgGrid.Selected.Rows.Count - 1
                    If Trim(DailymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text) <> "" Then
                        lsr_RecAddress(li_recCount) = DailymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text
                        lsr_Body(li_recCount) = ls_MessageBody & DailymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                        li_recCount = li_recCount + 1
                    Else
                        ls_CurEmpID = DailymsgGrid.Selected.Rows(li_LoopCount).Cells("EmployeeID").Text
                        lsr_Body(li_recCount) = ls_MessageBody & DailymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        ls_email = ("Please enter the Email address of the " & gs_Employee_CusLabels(0) & " " & ls_CurEmpID & ".") & vbCrLf & "To avoid this message in future, please enter the email address" & " for " & ls_CurEmpID & " in BillQuick's " & gs_Employee_CusLabels(0) & " Screen."
                        ls_InputEmail = Trim(InputBox(ls_email, "BillQuick Agent", "", -1, -1))
                        If (ls_InputEmail.Length > 0) Then
                            If (ls_InputEmail.IndexOf(".") = -1) Or (ls_InputEmail.IndexOf("@") = -1) Then
                                lblstsBar.Text = "Please specify the email in correct email address format e.g. 'someone@company.example'"
                                ls_InputEmail = ""
                            End If
                        End If
                        lsr_RecAddress(li_recCount) = ls_InputEmail
                        If (lsr_RecAddress(li_recCount).Trim.Length > 0) Then
                            lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                            li_recCount = li_recCount + 1
                        End If
                    End If
                Next
            ElseIf WeeklyView Then
                For li_LoopCount = 0 To WeeklymsgGrid.Selected.Rows.Count - 1
                    If Trim(WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text) <> "" Then
                        lsr_RecAddress(li_recCount) = WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("EmpEmail").Text
                        lsr_Body(li_recCount) = ls_MessageBody & WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                        li_recCount = li_recCount + 1
                    Else
                        ls_CurEmpID = WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("EmployeeID").Text
                        lsr_Body(li_recCount) = ls_MessageBody & WeeklymsgGrid.Selected.Rows(li_LoopCount).Cells("Status").Text
                        ls_email = ("Please enter the Email address of the " & gs_Employee_CusLabels(0) & " " & ls_CurEmpID & ".") & vbCrLf & "To avoid this message in future, please enter the email address" & " for " & ls_CurEmpID & " in BillQuick's " & gs_Employee_CusLabels(0) & " Screen."
                        ls_InputEmail = Trim(InputBox(ls_email, "BillQuick Agent", "", -1, -1))
                        If (ls_InputEmail.Length > 0) Then
                            If (ls_InputEmail.IndexOf(".") = -1) Or (ls_InputEmail.IndexOf("@") = -1) Then
                                lblstsBar.Text = "Please specify the email in correct email address format e.g. 'someone@company.example'"
                                ls_InputEmail = ""
                            End If
                        End If

                        lsr_RecAddress(li_recCount) = ls_InputEmail
                        If (lsr_RecAddress(li_recCount).Trim.Length > 0) Then
                            lsr_RecName(li_recCount) = lsr_RecAddress(li_recCount)
                            li_recCount = li_recCount + 1
                        End If
                    End If

                Next
            End If
            If gs_EmailUsing = "MAPI" Then
                li_LoopCount = sendBRINOMEXMessages("", "", lsr_RecAddress, lsr_RecName, li_recCount, "Reminder - Your BillQuick Time Card", lsr_Body)
            Else
                li_LoopCount = sendBRINOMEXMessagesViaSMTP(lsr_RecAddress, lsr_RecName, li_recCount, "Reminder - Your BillQuick Time Card", lsr_Body)
            End If

            If (li_LoopCount = 1) Then
                If li_recCount > 0 Then
                    lblstsBar.Text = "Email notification sent successfully"
                End If
            End If

        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, "BillQuick Agent 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the active row's EmployeeID into the toolbar search box, ignoring blank IDs. Which
    ''' grid is read depends on the view flags, not on the sender. Exceptions are discarded, so a
    ''' missing active row or column does nothing.
    ''' </summary>
    Private Sub msgGrid_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles DailymsgGrid.AfterRowActivate, WeeklymsgGrid.AfterRowActivate
        Try
            If DailyView Then
                If DailymsgGrid.ActiveRow.Cells("EmployeeID").Text.Trim <> "" Then
                    CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = DailymsgGrid.ActiveRow.Cells("EmployeeID").Text & ""
                End If
            Else
                If WeeklyView Then
                    If WeeklymsgGrid.ActiveRow.Cells("EmployeeID").Text.Trim <> "" Then
                        CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = WeeklymsgGrid.ActiveRow.Cells("EmployeeID").Text & ""
                    End If
                End If

            End If
        Catch Ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shared layout for both grids, which must therefore have the same columns: sets captions and
    ''' widths, hides Frequency and shows IsSub as a check box. fp_SetGridlayout runs last, so it
    ''' receives the layout after these column settings.
    ''' </summary>
    Private Sub msgGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles DailymsgGrid.InitializeLayout, WeeklymsgGrid.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        e.Layout.Bands(0).Columns("EmployeeID").Header.Caption = "ID"
        e.Layout.Bands(0).Columns("EmployeeID").Width = 50
        e.Layout.Bands(0).Columns("EmpFName").Header.Caption = "First Name"
        e.Layout.Bands(0).Columns("EmpFName").Width = 90
        e.Layout.Bands(0).Columns("EmpLName").Header.Caption = "Last Name"
        e.Layout.Bands(0).Columns("EmpLName").Width = 90
        e.Layout.Bands(0).Columns("Status").Header.Caption = "Time Card Status"
        e.Layout.Bands(0).Columns("Status").Width = 160
        e.Layout.Bands(0).Columns("EmpEmail").Header.Caption = "Email"
        e.Layout.Bands(0).Columns("EmpEmail").Width = 160
        e.Layout.Bands(0).Columns("Frequency").Hidden = True
        e.Layout.Bands(0).Columns("IsSub").Header.Caption = "Sub"
        e.Layout.Bands(0).Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        e.Layout.Bands(0).Columns("IsSub").Width = 50

        fp_SetGridlayout(e)
    End Sub

#End Region

    ''' <summary>
    ''' Opens help topic 8 for this form, and sends any failure to gp_ExceptionHandler.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            gp_ShowHelp(8, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Late-bound access to sender.checked works only because Option Strict is Off. The sender must
    ''' expose a Checked property or the call fails at run time. The effect on both grids is the
    ''' same as fp_AutoFit.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.checked = True Then
            DailymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
            DailymsgGrid.DisplayLayout.Bands(0).UseRowLayout = True
            WeeklymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
            WeeklymsgGrid.DisplayLayout.Bands(0).UseRowLayout = True
        Else
            DailymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            DailymsgGrid.DisplayLayout.Bands(0).UseRowLayout = False
            WeeklymsgGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            WeeklymsgGrid.DisplayLayout.Bands(0).UseRowLayout = False
        End If
    End Sub

    ''' <summary>
    ''' The selected tab's key drives which grid every other action uses. A tab with any other key
    ''' leaves both flags as they were.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        Dim ls_TabSel As String = UltraTabControl1.SelectedTab.Key
        Select Case ls_TabSel
            Case "Daily"
                DailyView = True
                WeeklyView = False
            Case "Weekly"
                DailyView = False
                WeeklyView = True
        End Select
    End Sub

    ''' <summary>
    ''' Same search logic as fp_searchRow, including exiting silently when the search text is empty
    ''' or the grid has no rows.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lb_SearchStatus As Boolean
        If CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "" Then
            Exit Sub
        End If
        lb_SearchStatus = False
        If DailyView Then
            If DailymsgGrid.Rows.Count < 1 Then Exit Sub
            lb_SearchStatus = gp_FindRow(DailymsgGrid, CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "EmployeeID", "EmpLName", "EmpFName", "", "")
        ElseIf WeeklyView Then
            If WeeklymsgGrid.Rows.Count < 1 Then Exit Sub
            lb_SearchStatus = gp_FindRow(WeeklymsgGrid, CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "EmployeeID", "EmpLName", "EmpFName", "", "")
        End If
        If Not lb_SearchStatus Then
            MessageBox.Show("No matching record exists for that " & gs_Employee_CusLabels(0) & ".", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Restores the built-in reminder text. The template is saved only when the form closes, so a
    ''' reset is kept only if the form is closed afterwards.
    ''' </summary>
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Dim ls_MessageBody As String
        ls_MessageBody = "Hello:" & vbCrLf & vbCrLf
        ls_MessageBody = ls_MessageBody & "This email is sent to you by BillQuick Agent Time Card Monitoring. Your time card is past due. Please complete it as soon as possible." & vbCrLf & vbCrLf
        ls_MessageBody = ls_MessageBody & "Thank You." & vbCrLf
        ls_MessageBody = ls_MessageBody & "-----------------------------------------------------------------" & vbCrLf
        ls_MessageBody = ls_MessageBody & "STATUS OF YOUR TIME CARD: "
        MessageTextBox.Text = ls_MessageBody
    End Sub

    ''' <summary>
    ''' Swallows double quote, hyphen, square brackets and both slashes so those characters never
    ''' reach the search text.
    ''' </summary>
    Private Sub txtSearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(34) Or e.KeyChar = "-" Or e.KeyChar = "[" Or e.KeyChar = "]" Or e.KeyChar = "/" Or e.KeyChar = "\" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Routes toolbar clicks to the matching actions by tool key. Select Case on strings uses the
    ''' default binary comparison, so a key only matches when its case is exactly the same. Help
    ''' failures are caught here and passed to gp_ExceptionHandler.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim ls_Key As String
        ls_Key = e.Tool.Key
        Select Case ls_Key
            Case "kAutofit"
                fp_AutoFit()
            Case "kHelp"
                Try

                    gp_ShowHelp(8, Me)
                Catch ex As Exception
                    gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
                End Try
            Case "kSelectAll"
                fp_SelectAllClick()
            Case "kSelNone"
                fp_DeSelectClick()
            Case "kEmail"
                fp_EmailClick()
            Case "kClose"
                Me.Close()
            Case "kGo"
                fp_searchRow()
        End Select

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
