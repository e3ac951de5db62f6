' Stand-in for System.Data.OleDb.OleDbCommand and its parameters: Jet SQL run on SQLite, ? bound by position.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _text As String = ""
        Private _connection As OleDbConnection
        Private _transaction As DbTransaction
        Private ReadOnly _parameters As New OleDbParameterCollection()
        Private _type As CommandType = CommandType.Text
        Private _timeout As Integer = 30
        Private _rowSource As UpdateRowSource = UpdateRowSource.Both
        Private _designTimeVisible As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout() As Integer
            Get
                Return _timeout
            End Get
            Set(ByVal value As Integer)
                ' Any value is stored, negative ones included, and nothing waits on it here except
                ' the SQLite command. The real OleDbCommand throws ArgumentException for a
                ' negative timeout.
                _timeout = value
            End Set
        End Property

        Public Overrides Property CommandType() As CommandType
            Get
                Return _type
            End Get
            Set(ByVal value As CommandType)
                ' The value is stored but never read when the command runs, so StoredProcedure and
                ' TableDirect still run CommandText as plain SQL. The real class treats a
                ' TableDirect text as a table name.
                _type = value
            End Set
        End Property

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As DbTransaction)
                ' The transaction is kept but is neither handed to the SQLite command nor checked
                ' against the connection. The real class throws InvalidOperationException on
                ' execute when the connection has a pending transaction that this property does
                ' not match.
                _transaction = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible() As Boolean
            Get
                Return _designTimeVisible
            End Get
            Set(ByVal value As Boolean)
                _designTimeVisible = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return _rowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                _rowSource = value
            End Set
        End Property

        ''' <summary>
        ''' Empty body: nothing is stopped. The real Cancel attempts to cancel a running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Empty body that never checks the connection. The real Prepare throws
        ''' InvalidOperationException when Connection is unset or not open.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ' Builds the SQLite command: translated text, parameters bound by position.
        Private Function Prepared(ByVal method As String) As SqliteCommand
            If _connection Is Nothing Then Throw New InvalidOperationException(method & ": Connection property has not been initialized.")
            If _connection.State <> ConnectionState.Open Then Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is Closed.")
            If _connection.Inner Is Nothing Then Throw New OleDbException("No database is selected on this connection.", OleDbException.E_FAIL)
            Dim markers As Integer
            Dim sql As String = JetSql.Translate(_text, markers)
            If markers > _parameters.Count Then Throw New OleDbException("No value given for one or more required parameters.", OleDbException.NO_VALUE)
            Dim cmd As SqliteCommand = _connection.Inner.CreateCommand()
            cmd.CommandText = sql
            cmd.CommandTimeout = _timeout
            For k As Integer = 0 To markers - 1
                cmd.Parameters.Add(New SqliteParameter("@p" & k, _parameters(k).BindValue()))
            Next
            Return cmd
        End Function

        Friend Function Translated(ByVal ex As SqliteException) As OleDbException
            Dim m As Match = Regex.Match(ex.Message, "no such table: (?:main\.)?(\S+)")
            If m.Success Then
                If _connection.IsSqlServer Then Return New OleDbException("Invalid object name '" & m.Groups(1).Value & "'.", OleDbException.NO_TABLE, ex)
                Return New OleDbException("The Microsoft Jet database engine cannot find the input table or query '" & m.Groups(1).Value & "'.  Make sure it exists and that its name is spelled correctly.", OleDbException.NO_TABLE, ex)
            End If
            If ex.Message.Contains("no such column") AndAlso Not _connection.IsSqlServer Then Return New OleDbException("No value given for one or more required parameters.", OleDbException.NO_VALUE, ex)
            Return New OleDbException(ex.Message.Replace("SQLite error" & vbCrLf, "").Replace("SQLite error" & vbLf, ""), OleDbException.SYNTAX, ex)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Prepared("ExecuteNonQuery")
                Try
                    Return cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw Translated(ex)
                End Try
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = RunReader(CommandBehavior.Default, "ExecuteScalar")
                If r.Read() AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return RunReader(CommandBehavior.Default, "ExecuteReader")
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Return RunReader(behavior, "ExecuteReader")
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return RunReader(behavior, "ExecuteReader")
        End Function

        Private Function RunReader(ByVal behavior As CommandBehavior, ByVal method As String) As OleDbDataReader
            Dim cmd As SqliteCommand = Prepared(method)
            Try
                Return New OleDbDataReader(Me, cmd, behavior)
            Catch ex As SqliteException
                cmd.Dispose()
                Throw Translated(ex)
            End Try
        End Function

    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private _name As String = ""
        Private _type As OleDbType = OleDbType.VarWChar
        Private _typeSet As Boolean
        Private _value As Object
        Private _size As Integer
        Private _direction As ParameterDirection = ParameterDirection.Input
        Private _nullable As Boolean
        Private _sourceColumn As String = ""
        Private _sourceVersion As DataRowVersion = DataRowVersion.Current
        Private _nullMapping As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            _name = name
            _value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            _name = name
            OleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer)
            Me.New(name, dataType)
            _size = size
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal srcColumn As String)
            Me.New(name, dataType, size)
            _sourceColumn = srcColumn
        End Sub

        Public Sub New(ByVal parameterName As String, ByVal dbType As OleDbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal isNullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, ByVal srcColumn As String, ByVal srcVersion As DataRowVersion, ByVal value As Object)
            Me.New(parameterName, dbType, size, srcColumn)
            _direction = direction
            _nullable = isNullable
            Me.Precision = precision
            Me.Scale = scale
            _sourceVersion = srcVersion
            _value = value
        End Sub

        Public Property OleDbType() As OleDbType
            Get
                ' Until a type is set, this returns VarWChar whatever Value holds. The real
                ' OleDbParameter infers the type from Value, for example Integer for an Int32.
                Return _type
            End Get
            Set(ByVal value As OleDbType)
                _type = value
                _typeSet = True
            End Set
        End Property

        Public Overrides Property DbType() As DbType
            Get
                Select Case _type
                    Case OleDbType.SmallInt : Return Data.DbType.Int16
                    Case OleDbType.Integer : Return Data.DbType.Int32
                    Case OleDbType.BigInt : Return Data.DbType.Int64
                    Case OleDbType.Double : Return Data.DbType.Double
                    Case OleDbType.Boolean : Return Data.DbType.Boolean
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp : Return Data.DbType.DateTime
                    Case Else : Return Data.DbType.String
                End Select
            End Get
            Set(ByVal value As DbType)
                Select Case value
                    Case Data.DbType.Int16 : OleDbType = OleDbType.SmallInt
                    Case Data.DbType.Int32 : OleDbType = OleDbType.Integer
                    Case Data.DbType.Int64 : OleDbType = OleDbType.BigInt
                    Case Data.DbType.Double : OleDbType = OleDbType.Double
                    Case Data.DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case Data.DbType.Date, Data.DbType.DateTime : OleDbType = OleDbType.Date
                    ' Every DbType not listed becomes VarWChar, and Date maps to OleDbType.Date.
                    ' The real class maps Decimal to Decimal, Guid to Guid, Currency to Currency
                    ' and Date to DBDate.
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            _type = OleDbType.VarWChar
            _typeSet = False
        End Sub

        Public Overrides Property Direction() As ParameterDirection
            Get
                Return _direction
            End Get
            Set(ByVal value As ParameterDirection)
                ' Only _value is ever bound, so Output, InputOutput and ReturnValue parameters are
                ' never filled in after execution, as the real provider does.
                _direction = value
            End Set
        End Property

        Public Overrides Property IsNullable() As Boolean
            Get
                Return _nullable
            End Get
            Set(ByVal value As Boolean)
                _nullable = value
            End Set
        End Property

        Public Overrides Property ParameterName() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
            End Set
        End Property

        Public Overrides Property Size() As Integer
            Get
                Return _size
            End Get
            Set(ByVal value As Integer)
                _size = value
            End Set
        End Property

        Public Overrides Property SourceColumn() As String
            Get
                Return _sourceColumn
            End Get
            Set(ByVal value As String)
                _sourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping() As Boolean
            Get
                Return _nullMapping
            End Get
            Set(ByVal value As Boolean)
                _nullMapping = value
            End Set
        End Property

        Public Overrides Property SourceVersion() As DataRowVersion
            Get
                Return _sourceVersion
            End Get
            Set(ByVal value As DataRowVersion)
                _sourceVersion = value
            End Set
        End Property

        Public Overrides Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property

        ' The value as SQLite stores it: Jet's Yes/No as -1/0, dates in JetSql's sortable text form.
        Friend Function BindValue() As Object
            Dim v As Object = _value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Dim d As DateTime
            If _typeSet AndAlso _type = OleDbType.Boolean Then
                Dim b As Boolean
                If TypeOf v Is String AndAlso Boolean.TryParse(CStr(v), b) Then Return If(b, -1, 0)
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return DBNull.Value
                Return If(Convert.ToDouble(v) <> 0, -1, 0)
            End If
            If _typeSet AndAlso (_type = OleDbType.Date OrElse _type = OleDbType.DBDate OrElse _type = OleDbType.DBTimeStamp) Then
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return DBNull.Value
                If JetSql.ParseDate(v, d) Then Return JetSql.FormatDate(d)
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            If TypeOf v Is DateTime Then Return JetSql.FormatDate(CDate(v))
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
            If TypeOf v Is Decimal Then Return Convert.ToDouble(v)
            If TypeOf v Is Char Then Return CStr(v)
            Return v
        End Function

        Public Overrides Function ToString() As String
            Return _name
        End Function

    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
            Set(ByVal value As OleDbParameter)
                _items(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal parameterName As String) As OleDbParameter
            Get
                ' An unknown name makes IndexOf return -1, so this throws
                ' ArgumentOutOfRangeException from the list. The real collection throws
                ' IndexOutOfRangeException.
                Return _items(IndexOf(parameterName))
            End Get
            Set(ByVal value As OleDbParameter)
                _items(IndexOf(parameterName)) = value
            End Set
        End Property

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            ' Nothing is checked, so null or a parameter that already belongs to another
            ' collection is added as it is. The real collection throws ArgumentNullException or
            ' ArgumentException.
            _items.Add(value)
            Return value
        End Function

        Public Overrides Function Add(ByVal value As Object) As Integer
            _items.Add(CType(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return _items(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            _items.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides ReadOnly Property IsFixedSize() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsSynchronized() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub Remove(ByVal value As Object)
            _items.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            ' An unknown name reaches RemoveAt as -1 and throws ArgumentOutOfRangeException, where
            ' the real collection throws IndexOutOfRangeException.
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _items(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            _items(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub

        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return _items
            End Get
        End Property

    End Class

End Namespace
