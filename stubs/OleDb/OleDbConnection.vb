' Stand-in for System.Data.OleDb.OleDbConnection (Jet and SQLOLEDB providers) and OleDbTransaction, served by SQLite files.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Private _state As ConnectionState = ConnectionState.Closed
        Private _server As String = ""
        Private _catalog As String = ""
        Private _serverFolder As String
        Friend Inner As SqliteConnection
        Friend IsSqlServer As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString() As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                If _state <> ConnectionState.Closed Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                _connectionString = If(value, "")
            End Set
        End Property

        Friend Shared Function Parse(ByVal cs As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim i As Integer = 0
            While i < cs.Length
                Dim eq As Integer = cs.IndexOf("="c, i)
                If eq < 0 Then Exit While
                Dim key As String = cs.Substring(i, eq - i).Trim()
                Dim j As Integer = eq + 1
                While j < cs.Length AndAlso cs(j) = " "c
                    j += 1
                End While
                Dim value As String
                If j < cs.Length AndAlso (cs(j) = """"c OrElse cs(j) = "'"c) Then
                    Dim q As Integer = cs.IndexOf(cs(j), j + 1)
                    If q < 0 Then q = cs.Length
                    value = cs.Substring(j + 1, q - j - 1)
                    i = If(q < cs.Length, cs.IndexOf(";"c, q), -1)
                Else
                    i = cs.IndexOf(";"c, j)
                    value = cs.Substring(j, If(i < 0, cs.Length, i) - j).Trim()
                End If
                If key <> "" Then d(key) = value
                If i < 0 Then Exit While
                i += 1
            End While
            Return d
        End Function

        Private Shared Function GetOr(ByVal d As Dictionary(Of String, String), ByVal key As String) As String
            Dim v As String = Nothing
            Return If(d.TryGetValue(key, v), v, "")
        End Function

        Public Overrides Sub Open()
            If _state <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim d = Parse(_connectionString)
            Dim provider As String = GetOr(d, "Provider")
            JetSql.RegisterFunctions()
            ' Any provider name not starting with SQLOLEDB, including an empty one, is treated
            ' here as a local Jet file, whereas the real class rejects a connection string that
            ' names no provider with an ArgumentException.
            IsSqlServer = provider.ToUpperInvariant().StartsWith("SQLOLEDB")
            _server = GetOr(d, "Data Source")
            If IsSqlServer Then
                _catalog = GetOr(d, "Initial Catalog")
                _serverFolder = JetSql.ServerFolder(_server)
                If _serverFolder Is Nothing Then Throw New OleDbException("[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied.", OleDbException.E_FAIL)
                Dim file As String = Nothing
                If _catalog <> "" Then
                    file = JetSql.CatalogFile(_serverFolder, _catalog)
                    If file Is Nothing Then Throw New OleDbException("Cannot open database """ & _catalog & """ requested by the login. The login failed.", OleDbException.E_FAIL)
                End If
                Dim login As String = GetOr(d, "User ID")
                Dim secure As String = GetOr(d, "Integrated Security").ToUpperInvariant()
                If Not (secure = "SSPI" OrElse secure = "TRUE" OrElse secure = "YES") Then
                    Dim files As List(Of String) = If(file Is Nothing, JetSql.CatalogFiles(_serverFolder), New List(Of String) From {file})
                    ' Only the User ID is checked against sysusers, and the Password key is
                    ' ignored; the real SQLOLEDB login also checks the password.
                    If Not files.Exists(Function(f) JetSql.Query(f, "SELECT name FROM sysusers WHERE name = @a0 COLLATE NOCASE", login).Count > 0) Then
                        Throw New OleDbException("Login failed for user '" & login & "'.", OleDbException.LOGIN_FAILED)
                    End If
                End If
                If file IsNot Nothing Then OpenFile(file)
            Else
                Dim file As String = JetSql.LocalPath(_server)
                If Not IO.File.Exists(file) Then Throw New OleDbException("Could not find file '" & _server & "'.", OleDbException.E_FAIL)
                OpenFile(file)
            End If
            _state = ConnectionState.Open
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Private Sub OpenFile(ByVal file As String)
            Inner = New SqliteConnection("Data Source=" & file & ";FailIfMissing=True")
            Try
                Inner.Open()
                Using c As SqliteCommand = Inner.CreateCommand()
                    c.CommandText = "SELECT COUNT(*) FROM sqlite_master"
                    c.ExecuteScalar()
                End Using
            Catch ex As SqliteException
                Inner.Dispose()
                Inner = Nothing
                Throw New OleDbException("Unrecognized database format '" & _server & "'.", OleDbException.E_FAIL, ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Dispose() : Inner = Nothing
            If _state = ConnectionState.Closed Then Return
            _state = ConnectionState.Closed
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                Return _state
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return _catalog
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                Return _server
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                If _state = ConnectionState.Closed Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
                ' For SQLOLEDB this stub always reports a fixed version string, and for any other
                ' provider it reports SQLite's version, while the real property reports the
                ' version that the data source itself returns.
                If IsSqlServer Then Return "08.00.2039"
                Return SqliteConnection.SQLiteVersion
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            ' This stub always throws here, unlike the real class, which switches the connection
            ' to the named catalog.
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            If _state = ConnectionState.Closed Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
            ' The isolationLevel argument is ignored and SQLite's default is used, whereas the
            ' real class passes the requested level to the provider.
            Return New OleDbTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ' Catalogs: the server's *.db files. Tables: {catalog, schema, table name, table type}.
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
            If _state = ConnectionState.Closed Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
            Dim r(3) As String
            If restrictions IsNot Nothing Then
                For k As Integer = 0 To Math.Min(3, restrictions.Length - 1)
                    If restrictions(k) IsNot Nothing AndAlso Not TypeOf restrictions(k) Is DBNull Then r(k) = CStr(restrictions(k))
                Next
            End If
            Dim dt As New DataTable()
            If schema = OleDbSchemaGuid.Catalogs Then
                dt.TableName = "Catalogs"
                dt.Columns.Add("CATALOG_NAME", GetType(String))
                dt.Columns.Add("DESCRIPTION", GetType(String))
                If IsSqlServer Then
                    For Each f As String In JetSql.CatalogFiles(_serverFolder)
                        Dim n As String = Path.GetFileNameWithoutExtension(f)
                        If r(0) Is Nothing OrElse String.Equals(r(0), n, StringComparison.OrdinalIgnoreCase) Then dt.Rows.Add(n, DBNull.Value)
                    Next
                End If
            ElseIf schema = OleDbSchemaGuid.Tables Then
                dt.TableName = "Tables"
                ' The real Tables rowset has more columns than these five, such as TABLE_GUID,
                ' DATE_CREATED and DATE_MODIFIED.
                For Each c As String In New String() {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE", "DESCRIPTION"}
                    dt.Columns.Add(c, GetType(String))
                Next
                Dim file As String = Nothing
                Dim cat As String = If(r(0), _catalog)
                If Not IsSqlServer Then
                    file = JetSql.LocalPath(_server)
                ElseIf cat <> "" Then
                    file = JetSql.CatalogFile(_serverFolder, cat)
                End If
                If file IsNot Nothing Then
                    For Each row As String In JetSql.Query(file, "SELECT upper(type) || '|' || name FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%' ORDER BY name")
                        Dim p() As String = row.Split(New Char() {"|"c}, 2)
                        If (r(2) Is Nothing OrElse String.Equals(r(2), p(1), StringComparison.OrdinalIgnoreCase)) AndAlso (r(3) Is Nothing OrElse String.Equals(r(3), p(0), StringComparison.OrdinalIgnoreCase)) Then
                            dt.Rows.Add(If(IsSqlServer, cat, CObj(DBNull.Value)), If(IsSqlServer, "dbo", CObj(DBNull.Value)), p(1), p(0), DBNull.Value)
                        End If
                    Next
                End If
            Else
                ' Only the Catalogs and Tables rowsets are served here, and Catalogs is empty for
                ' a Jet file, while the real provider supports many other schema rowsets.
                Throw New ArgumentException("The schema rowset is not supported by this provider.")
            End If
            Return dt
        End Function

    End Class

    ' A SQLite transaction covers every command on its connection, so the commands need not carry it.
    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly _connection As OleDbConnection
        Private ReadOnly _inner As SqliteTransaction

        Friend Sub New(ByVal connection As OleDbConnection, ByVal inner As SqliteTransaction)
            _connection = connection
            _inner = inner
        End Sub

        Protected Overrides ReadOnly Property DbConnection() As DbConnection
            Get
                Return _connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel() As IsolationLevel
            Get
                Return _inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            _inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            _inner.Rollback()
        End Sub

    End Class

End Namespace
