''' <summary>
''' Shows an alert window that plays a sound when it loads, can be dragged by its label, switches
''' between a short and a tall height through a link, and closes from a button or label. Dragging
''' relies on _StartXY and _MouseDown, which the mouse handlers share: a press records the pointer,
''' each move shifts the form by the pointer's change, and a release or leave ends the drag.
''' </summary>
Public Class frmAlertMsg

    ''' <summary>
    ''' Screen position of the pointer at the last drag step, reset on every move so each step
    ''' applies only the new movement.
    ''' </summary>
    Private _StartXY As Point
    Private Sub cmdClose_Click( _
                               ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()

    End Sub

    Private _MouseDown As Boolean

    Private Sub UltraLabel1_MouseMove( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraLabel1.MouseMove
        If _MouseDown Then
            ' Example: last position 100,100 and pointer now at 105,98 moves the form 5 right and
            ' 2 up.
            Dim iX As Integer = MousePosition.X - _StartXY.X
            Dim iY As Integer = MousePosition.Y - _StartXY.Y
            _StartXY = MousePosition
            Me.SuspendLayout()
            Me.Left += iX
            Me.Top += iY
            Me.ResumeLayout()
        End If

    End Sub

    Private Sub UltraLabel1_MouseUp( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraLabel1.MouseUp
        _MouseDown = False

    End Sub

    Private Sub UltraLabel1_MouseLeave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles UltraLabel1.MouseLeave
        ' Leaving the label also ends the drag, so a pointer that outruns the label stops moving
        ' the window.
        _MouseDown = False

    End Sub

    Private Sub UltraLabel1_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraLabel1.MouseDown
        _StartXY = MousePosition
        _MouseDown = True

    End Sub

    Private Sub lblClose_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles lblClose.Click

        ' Unlike cmdClose, this path disposes the form after closing it.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmAlertMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lsSound As String = "TmrReminder.wav"
        gp_playSound(lsSound)
        Me.Show()
        Me.BringToFront()
    End Sub

    Private Sub MoreInforLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles MoreInforLinkLabel.LinkClicked
        ' Only a height of exactly 222 or 368 toggles. Minimum and maximum are pinned to the new
        ' size so the form cannot be resized by hand.
        Select Case Me.Size.Height
            Case 222
                Me.MaximumSize = New Size(470, 368)
                Me.MinimumSize = New Size(470, 368)
                Me.Size = New Size(470, 368)
            Case 368
                Me.MaximumSize = New Size(470, 222)
                Me.MinimumSize = New Size(470, 222)
                Me.Size = New Size(470, 222)
            Case Else
                'Nothing
        End Select

    End Sub

End Class
