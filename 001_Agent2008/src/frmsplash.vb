' Splash form that uses the same lazily rebuilt DefInstance pattern. On load it shows the running
' assembly's file version and brings that label to the front. Its close button hides and disposes
' the form, so the next DefInstance read builds a new one.
Partial Public Class frmsplash

    Private Shared m_vb6FormDefInstance As frmsplash
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmsplash
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmsplash
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmsplash)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Visible = False
        Me.Dispose()
    End Sub

    Private Sub frmsplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Display version number
        Dim ver As String = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        ver = "Version: " & ver
        Me.lblVersion.Text = ver
        'For z order issue
        Me.lblVersion.BringToFront()

        Me.Show()
    End Sub
End Class
