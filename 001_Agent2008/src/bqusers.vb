Imports System.Data.OleDb

''' <summary>
''' Lists the users working in the billing program: the BQUsers rows the Application Info tab
''' counts.
''' </summary>
Public Class bqusers

    ''' <summary>
    ''' Fills grdUsers on load with the BQUsers rows whose Misc1 is one of four product codes. One
    ''' shared form is handed out through DefInstance. Closing the form clears that instance, so the
    ''' next request builds a new one.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As bqusers
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As bqusers
        Get
            ' A form that has been closed is disposed, so it is replaced rather than shown again.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New bqusers()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As bqusers)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub bqusers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim da As OleDbDataAdapter
        Dim dt As New DataTable("BQUsers")
        Try
            gp_cnGlobal(True, "")
            ' OleDb binds ? markers by position, so the four codes fill them in array order.
            da = New OleDbDataAdapter("SELECT * FROM BQUsers WHERE Misc1 IN (?, ?, ?, ?)", cnGlobal)
            For Each ls_Code As String In New String() {"BQ08E", "BQ08B", "BQ08L", "BQ08P"}
                da.SelectCommand.Parameters.AddWithValue("@Misc1", ls_Code)
            Next
            da.Fill(dt)
            da.Dispose()
            grdUsers.DataSource = dt
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Users")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub bqusers_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Clears the shared instance so the next DefInstance call creates a new form instead of
        ' returning a closed one.
        DefInstance = Nothing
    End Sub
End Class
