''' <summary>
''' Keeps one shared default instance of the form, created on demand. The DefInstance getter sets
''' m_InitializingDefInstance while it constructs the form, and the constructor registers itself as
''' the default either then or when its type declares the program's entry point. A disposed default
''' is replaced on the next read, and the setter can swap or clear it.
''' </summary>
Friend Class frmSQLConnStatus
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try 
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
	    'This call is required by the Windows Form Designer.
	    InitializeComponent()
	End Sub

	Private Shared m_vb6FormDefInstance As frmSQLConnStatus
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmSQLConnStatus
		Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmSQLConnStatus
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmSQLConnStatus)
			m_vb6FormDefInstance = Value
		End Set
	End Property
End Class
