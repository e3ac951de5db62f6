''' <summary>
''' Small modal input box: the caller sets Text and Label1.Text, shows it and reads TextBox1.Text.
''' </summary>
Public Class frmPrompt

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
