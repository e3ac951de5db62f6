' Stand-in for the vendor's licensing and user-management console (BQUserManagment90): a plain window.
Public Class frmUserManagment
    Inherits Form

    Public connectionString As String
    Public gs_prodVersion As String
    Public gs_ProdCode As String
    Public gs_GroupHelpMapID As Integer
    Public gsHelpFilePath As String
    Public gsDwData As Integer

    Public Sub New()
        Text = "License and User Management"
        StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
