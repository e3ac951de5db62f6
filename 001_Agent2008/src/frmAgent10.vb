' Handles the agent form's save button, tray-menu commands and closing, so that closing normally
' hides the window and keeps the tray icon instead of ending the form. Exit calls fp_Exit and,
' only when gi_EndApp is nonzero, sets fb_OKtoClose and systemShutdown before Close, letting the
' Closing handler allow the close.
Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Data is saved only when ff_CheckData returns True.
        If Not ff_CheckData() Then Exit Sub
        fp_UpdateData()
    End Sub

    Public Sub mpopexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mpopexit.Click
        fp_Exit()
        If gi_EndApp = 0 Then
            Exit Sub
        End If
        fb_OKtoClose = True
        ' Waits while gi_TimerinProgress is set before the timer is stopped and the form closed.
        Do While gi_TimerinProgress
            NotifyIcon1.Text = "Please wait ..."
        Loop
        tmrTC.Stop()
        systemShutdown = True
        Me.Close()
        ' Once the form is disposed, the tray icon is hidden so it does not linger.
        If Me.IsDisposed = True Then NotifyIcon1.Visible = False
    End Sub

    Public Sub mpopexit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mpopexit.Popup
        ' Opening this menu item runs its Click handler straight away.
        mpopexit.PerformClick()
    End Sub

    Public Sub mpoprestore_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mpoprestore.Popup
        mpoprestore.PerformClick()
    End Sub

    Public Sub mpoprestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mpoprestore.Click
        Me.WindowState = FormWindowState.Normal
        Me.Show()
    End Sub

    Private Sub frmAgent_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If systemShutdown Then
            systemShutdown = False
            fb_OKtoClose = True
        End If
        ' Unless closing was allowed, the close is cancelled below; the window is hidden only when
        ' gb_DBChanged is False, otherwise the flag is just cleared.
        If fb_OKtoClose Then Exit Sub
        If Not gb_DBChanged Then
            Me.Hide()
            If Me.WindowState = FormWindowState.Minimized Then chkhide = True
        Else
            gb_DBChanged = False
        End If
        NotifyIcon1.Text = "BillQuick Agent 2008 -- " & Me.Text
        e.Cancel = True
    End Sub

End Class
