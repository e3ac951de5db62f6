''' <summary>
''' Shows what a new update brings (txtMessage.Rtf); lblLink.Tag holds the path or URL of the
''' detailed change log.
''' </summary>
Public Class frmUpdate

    Private Sub lblLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLink.Click
        Try
            If CStr(lblLink.Tag & "").Trim <> "" Then
                System.Diagnostics.Process.Start(CStr(lblLink.Tag).Trim)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Agent Update")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
