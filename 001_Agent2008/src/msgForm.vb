' Shows a message form centred on the primary screen with a Cancel button. DefInstance hands out
' one shared instance and creates a new one on first use or after the old one is disposed. Cancel
' hides the form and asks for confirmation. A Yes answer sets the global gb_CancelPressed flag,
' and a No answer shows the form again.
Imports System.Windows.Forms

Public Class msgForm

    Private Shared m_vb6FormDefInstance As msgForm
    Private Shared m_InitializingDefInstance As Boolean

    Public Shared Property DefInstance() As msgForm
        Get
            ' A disposed form can't be shown again, so a closed instance is replaced rather than
            ' returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New msgForm()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As msgForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub msgForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Integer division centres the form: a screen 768 high and a form 200 high give Top = (768
        ' - 200) \ 2 = 284.
        Top = (Screen.PrimaryScreen.Bounds.Height - Height) \ 2
        Left = (Screen.PrimaryScreen.Bounds.Width - Width) \ 2
        Me.Refresh()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' The form is hidden before the confirmation box appears, and DoEvents lets that
            ' repaint happen first. Any exception is swallowed, and the cursor is always reset to
            ' the default.
            Me.Visible = False : Windows.Forms.Application.DoEvents()
            If System.Windows.Forms.MessageBox.Show("Are you sure you want to Cancel?", "Cancel Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                gb_CancelPressed = True : Windows.Forms.Application.DoEvents()
            Else
                Me.Visible = True : Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
