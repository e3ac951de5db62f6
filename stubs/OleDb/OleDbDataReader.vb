' Stand-in for System.Data.OleDb.OleDbDataReader: a SQLite reader giving back Jet's column names and types.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _owner As OleDbCommand
        Private ReadOnly _closeConnection As Boolean
        Private ReadOnly _names() As String
        Private ReadOnly _types() As Type
        Private ReadOnly _decl() As String
        Private ReadOnly _schema As DataTable
        Private ReadOnly _rows As New List(Of Object())
        Private ReadOnly _affected As Integer
        Private ReadOnly _visible As Integer
        Private _pos As Integer = -1
        Private _closed As Boolean

        ' The rows are read at once, so no SQLite statement (and no file lock) outlives the call.
        Friend Sub New(ByVal owner As OleDbCommand, ByVal cmd As SqliteCommand, ByVal behavior As CommandBehavior)
            _owner = owner
            _closeConnection = (behavior And CommandBehavior.CloseConnection) <> 0
            Dim inner As SqliteDataReader = cmd.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
            Try
                Dim n As Integer = inner.FieldCount
                _visible = inner.VisibleFieldCount
                ReDim _names(n - 1)
                ReDim _types(n - 1)
                ReDim _decl(n - 1)
                Dim seen As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
                For i As Integer = 0 To n - 1
                    _names(i) = inner.GetName(i)
                    seen(_names(i)) = If(seen.ContainsKey(_names(i)), seen(_names(i)), 0) + 1
                    _decl(i) = inner.GetDataTypeName(i)
                    Dim decl As String = _decl(i).ToUpperInvariant()
                    If decl.IndexOf("("c) > 0 Then decl = decl.Substring(0, decl.IndexOf("("c)).Trim()
                    Select Case decl
                        Case "INTEGER", "INT", "LONG", "COUNTER", "AUTOINCREMENT" : _types(i) = GetType(Integer)
                        Case Else : _types(i) = inner.GetFieldType(i)
                    End Select
                Next
                If n > 0 Then
                    _schema = inner.GetSchemaTable().Copy()
                    For Each c As DataColumn In _schema.Columns
                        c.ReadOnly = False
                    Next
                    For i As Integer = 0 To Math.Min(_schema.Rows.Count, n) - 1
                        ' Jet names a column that occurs twice after its table: AlertDetails.AlertID.
                        Dim t As Object = _schema.Rows(i)("BaseTableName")
                        If seen(_names(i)) > 1 AndAlso Not TypeOf t Is DBNull AndAlso CStr(t) <> "" Then _names(i) = CStr(t) & "." & _names(i)
                        _schema.Rows(i)("ColumnName") = _names(i)
                        _schema.Rows(i)("DataType") = _types(i)
                    Next
                End If
                If (behavior And CommandBehavior.SchemaOnly) = 0 Then
                    While inner.Read()
                        Dim row(n - 1) As Object
                        For i As Integer = 0 To n - 1
                            row(i) = ValueOf(inner, i)
                        Next
                        _rows.Add(row)
                    End While
                End If
                _affected = inner.RecordsAffected
            Catch ex As SqliteException
                Throw owner.Translated(ex)
            Finally
                inner.Close()
                cmd.Dispose()
            End Try
        End Sub

        ' SQLite's value converted to the column's Jet type; text that is no date reads as Null in a date column.
        Private Function ValueOf(ByVal inner As SqliteDataReader, ByVal ordinal As Integer) As Object
            If inner.IsDBNull(ordinal) Then Return DBNull.Value
            Dim v As Object
            Try
                v = inner.GetValue(ordinal)
            Catch ex As FormatException
                Dim d As DateTime
                If JetSql.ParseDate(inner.GetString(ordinal), d) Then Return d
                Return DBNull.Value
            End Try
            If _types(ordinal) Is GetType(Integer) AndAlso TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Return v
        End Function

        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            _pos = Math.Min(_pos + 1, _rows.Count)
            Return _pos < _rows.Count
        End Function

        ''' <summary>
        ''' This stub always reports no further result set and drops any unread rows, while the real
        ''' reader moves on to the next result of a batch.
        ''' </summary>
        Public Overrides Function NextResult() As Boolean
            _pos = _rows.Count
            Return False
        End Function

        Public Overrides Sub Close()
            If _closed Then Return
            _closed = True
            If _closeConnection AndAlso _owner.Connection IsNot Nothing Then _owner.Connection.Close()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides ReadOnly Property IsClosed() As Boolean
            Get
                Return _closed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected() As Integer
            Get
                Return _affected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount() As Integer
            Get
                Return _names.Length
            End Get
        End Property

        Public Overrides ReadOnly Property VisibleFieldCount() As Integer
            Get
                Return _visible
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows() As Boolean
            Get
                Return _rows.Count > 0
            End Get
        End Property

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return _names(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Dim i As Integer = Array.FindIndex(_names, Function(s) String.Equals(s, name, StringComparison.OrdinalIgnoreCase))
            ' If no exact name matches, a column named as "Table.Column" is also found by its bare
            ' name; the real reader matches only the whole column name.
            If i < 0 Then i = Array.FindIndex(_names, Function(s) s.EndsWith("." & name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return _types(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return _decl(ordinal)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return _schema
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            ' Values stay readable after Close in this stub, whereas the real reader throws an
            ' InvalidOperationException once it is closed.
            If _pos < 0 OrElse _pos >= _rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return _rows(_pos)(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim b() As Byte = CType(GetValue(ordinal), Byte())
            If buffer Is Nothing Then Return b.Length
            Dim n As Integer = CInt(Math.Max(0, Math.Min(length, b.Length - dataOffset)))
            Array.Copy(b, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim c() As Char = GetString(ordinal).ToCharArray()
            If buffer Is Nothing Then Return c.Length
            Dim n As Integer = CInt(Math.Max(0, Math.Min(length, c.Length - dataOffset)))
            Array.Copy(c, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return CType(GetValue(ordinal), Guid)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

    End Class

End Namespace
