' Stand-in for the Jet/SQL Server OLE DB providers: dialect translation to SQLite, file lookup, SQL functions.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql
        Private Shared ReadOnly rxQuotedDate As New Regex("^\d{1,2}/\d{1,2}/\d{4}( +\d{1,2}:\d{2}(:\d{2})?( *[AP]M)?)?$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly rxFloorDate As New Regex("CAST\s*\(\s*FLOOR\s*\(\s*CAST\s*\(\s*GetDate\s*\(\s*\)\s+AS\s+float\s*\)\s*\)\s+AS\s+datetime\s*\)", RegexOptions.IgnoreCase)
        Private Shared ReadOnly rxDateDiff As New Regex("\bDATEDIFF\s*\(\s*(day|dd|d|month|mm|m|year|yyyy|yy|hour|hh|h|minute|mi|n|second|ss|s)\s*,", RegexOptions.IgnoreCase)
        Private Shared ReadOnly rxFunc As New Regex("\b(ISNULL|Left)\s*\(", RegexOptions.IgnoreCase)
        Private Shared ReadOnly rxBool As New Regex("(?<![\w.])(True|False)\b", RegexOptions.IgnoreCase)
        Private Shared registered As Boolean

        Public Const StampFormat As String = "yyyy-MM-dd HH:mm:ss"

        ' One sortable text form: the date alone at midnight, date and time otherwise.
        Public Shared Function FormatDate(ByVal d As DateTime) As String
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Return d.ToString(StampFormat, CultureInfo.InvariantCulture)
        End Function

        Public Shared Function ParseDate(ByVal v As Object, ByRef d As DateTime) As Boolean
            If TypeOf v Is DateTime Then d = CDate(v) : Return True
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            Dim s As String = CStr(v).Trim()
            Return DateTime.TryParseExact(s, New String() {"yyyy-MM-dd", StampFormat, "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) _
                OrElse DateTime.TryParse(s, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.None, d) _
                OrElse DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d)
        End Function

        ' Rewrites the Jet / T-SQL text the program sends into SQLite; ? markers become @p0, @p1, ...
        Public Shared Function Translate(ByVal sql As String, ByRef markers As Integer) As String
            markers = 0
            Dim ddl As String = TranslateDdl(sql)
            If ddl IsNot Nothing Then Return ddl
            Dim sb As New StringBuilder()
            Dim code As New StringBuilder()
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c OrElse c = """"c OrElse c = "["c OrElse c = "#"c Then
                    Dim close As Char = If(c = "["c, "]"c, c)
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = close Then
                            If c = "'"c AndAlso j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then j += 1 Else Exit While
                        End If
                        j += 1
                    End While
                    Dim body As String = sql.Substring(i + 1, Math.Min(j, sql.Length) - i - 1)
                    Dim d As DateTime
                    If c = "#"c AndAlso j < sql.Length AndAlso ParseDate(body, d) Then
                        FlushCode(sb, code) : sb.Append("'" & FormatDate(d) & "'")
                    ElseIf c = "#"c Then
                        code.Append(c) : i += 1 : Continue While
                    ElseIf c = "'"c AndAlso rxQuotedDate.IsMatch(body.Trim()) AndAlso ParseDate(body, d) Then
                        FlushCode(sb, code) : sb.Append("'" & FormatDate(d) & "'")
                    Else
                        FlushCode(sb, code) : sb.Append(sql, i, Math.Min(j + 1, sql.Length) - i)
                    End If
                    i = j + 1
                ElseIf c = "?"c Then
                    code.Append("@p" & markers) : markers += 1 : i += 1
                Else
                    code.Append(c) : i += 1
                End If
            End While
            FlushCode(sb, code)
            Return sb.ToString()
        End Function

        Private Shared Sub FlushCode(ByVal sb As StringBuilder, ByVal code As StringBuilder)
            If code.Length = 0 Then Return
            Dim s As String = rxFloorDate.Replace(code.ToString(), "DATE()")
            s = rxDateDiff.Replace(s, "DATEDIFF('$1',")
            s = rxFunc.Replace(s, "jet_$1(")
            s = rxBool.Replace(s, Function(m As Match) If(m.Value.ToUpperInvariant() = "TRUE", "-1", "0"))
            sb.Append(s)
            code.Length = 0
        End Sub

        ' Jet DDL: CREATE TABLE / ALTER TABLE ... ADD with Jet column types; text compares without case.
        Private Shared Function TranslateDdl(ByVal sql As String) As String
            Dim m As Match = Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+(COLUMN\s+)?(.*?)[\s;]*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then Return "ALTER TABLE " & m.Groups(1).Value & " ADD COLUMN " & ColumnDef(m.Groups(3).Value, Nothing)
            m = Regex.Match(sql, "^\s*CREATE\s+TABLE\s+([^(]+?)\s*\((.*)\)[\s;]*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return Nothing
            Dim parts As New List(Of String)
            Dim depth As Integer = 0, start As Integer = 0
            Dim body As String = m.Groups(2).Value
            For k As Integer = 0 To body.Length - 1
                If body(k) = "("c Then depth += 1
                If body(k) = ")"c Then depth -= 1
                If body(k) = ","c AndAlso depth = 0 Then parts.Add(body.Substring(start, k - start)) : start = k + 1
            Next
            parts.Add(body.Substring(start))
            Dim counter As String = Nothing
            Dim defs As New List(Of String)
            For Each p As String In parts
                If Regex.IsMatch(p, "^\s*(CONSTRAINT|PRIMARY|UNIQUE|FOREIGN|CHECK)\b", RegexOptions.IgnoreCase) Then
                    defs.Add(p.Trim())
                Else
                    Dim isCounter As String = Nothing
                    defs.Add(ColumnDef(p, isCounter))
                    If isCounter IsNot Nothing Then counter = isCounter
                End If
            Next
            If counter IsNot Nothing Then
                defs.RemoveAll(Function(d) Regex.IsMatch(d, "^(CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY\s*\(\s*\[?" & Regex.Escape(counter) & "\]?\s*\)$", RegexOptions.IgnoreCase))
            End If
            Return "CREATE TABLE " & m.Groups(1).Value & " (" & String.Join(", ", defs) & ")"
        End Function

        Private Shared Function ColumnDef(ByVal def As String, ByRef counterName As String) As String
            Dim m As Match = Regex.Match(def.Trim(), "^(\[[^\]]+\]|""[^""]+""|\S+)\s+([A-Za-z0-9_]+)\s*(\(\s*\d+\s*(,\s*\d+\s*)?\))?(.*)$", RegexOptions.Singleline)
            If Not m.Success Then Return def.Trim()
            Dim name As String = m.Groups(1).Value, rest As String = m.Groups(5).Value.Trim()
            Dim size As String = Regex.Replace(m.Groups(3).Value, "[()\s]", "")
            Dim t As String
            Select Case m.Groups(2).Value.ToUpperInvariant()
                Case "TEXT", "VARCHAR", "CHAR", "NVARCHAR", "NCHAR", "STRING", "ALPHANUMERIC", "CHARACTER"
                    t = "VARCHAR(" & If(size = "", "255", size) & ") COLLATE NOCASE"
                Case "MEMO", "LONGTEXT", "NOTE", "LONGCHAR", "NTEXT"
                    t = "MEMO COLLATE NOCASE"
                Case "COUNTER", "AUTOINCREMENT", "IDENTITY"
                    t = "COUNTER"
                Case "YESNO", "BIT", "LOGICAL", "LOGICAL1", "BOOLEAN"
                    t = "BIT"
                Case "SHORT", "SMALLINT", "INTEGER2"
                    t = "SMALLINT"
                Case "LONG", "INTEGER", "INT", "INTEGER4"
                    t = "INT"
                Case "BYTE", "TINYINT", "INTEGER1"
                    t = "TINYINT"
                Case "DOUBLE", "FLOAT", "FLOAT8", "NUMBER"
                    t = "DOUBLE"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP", "SMALLDATETIME"
                    t = "DATETIME"
                Case Else
                    t = m.Groups(2).Value & m.Groups(3).Value
            End Select
            If t = "COUNTER" OrElse Regex.IsMatch(rest, "\bIDENTITY\b", RegexOptions.IgnoreCase) Then
                counterName = name.Trim("["c, "]"c, """"c)
                Return name & " INTEGER PRIMARY KEY AUTOINCREMENT"
            End If
            Return (name & " " & t & " " & rest).Trim()
        End Function

        ' Path of a Jet Data Source on this machine: backslashes become slashes, case is looked up.
        Public Shared Function LocalPath(ByVal path As String) As String
            path = path.Trim().Trim(""""c)
            If path.Contains("|DataDirectory|") Then
                Dim dd As Object = AppDomain.CurrentDomain.GetData("DataDirectory")
                path = path.Replace("|DataDirectory|", If(dd Is Nothing, AppDomain.CurrentDomain.BaseDirectory, CStr(dd)).TrimEnd("\"c, "/"c))
            End If
            If IO.Path.DirectorySeparatorChar <> "/"c Then Return path
            path = path.Replace("\"c, "/"c)
            If File.Exists(path) OrElse Directory.Exists(path) Then Return path
            Dim cur As String = If(path.StartsWith("/"), "/", ".")
            For Each part As String In path.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim nextPath As String = IO.Path.Combine(cur, part)
                If Not (File.Exists(nextPath) OrElse Directory.Exists(nextPath)) AndAlso Directory.Exists(cur) Then
                    For Each e As String In Directory.GetFileSystemEntries(cur)
                        If String.Equals(IO.Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase) Then nextPath = e : Exit For
                    Next
                End If
                cur = nextPath
            Next
            Return cur
        End Function

        ' The SQL Server stand-in: folder $SQLSERVER_STANDIN_DIR/<server>, one <catalog>.db file per database.
        Public Shared Function ServerFolder(ByVal server As String) As String
            Dim root As String = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_DIR")
            If String.IsNullOrEmpty(root) OrElse String.IsNullOrEmpty(server) Then Return Nothing
            Dim p As String = LocalPath(IO.Path.Combine(root, server.Trim()))
            Return If(Directory.Exists(p), p, Nothing)
        End Function

        Public Shared Function CatalogFiles(ByVal folder As String) As List(Of String)
            Dim l As New List(Of String)(Directory.GetFiles(folder, "*.db"))
            l.Sort(StringComparer.OrdinalIgnoreCase)
            Return l
        End Function

        Public Shared Function CatalogFile(ByVal folder As String, ByVal catalog As String) As String
            For Each f As String In CatalogFiles(folder)
                If String.Equals(IO.Path.GetFileNameWithoutExtension(f), catalog.Trim(), StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function

        Public Shared Function Query(ByVal file As String, ByVal sql As String, ParamArray args() As Object) As List(Of String)
            Dim l As New List(Of String)
            Using c As New SqliteConnection("Data Source=" & file & ";FailIfMissing=True")
                c.Open()
                Using cmd As SqliteCommand = c.CreateCommand()
                    cmd.CommandText = sql
                    For k As Integer = 0 To args.Length - 1
                        cmd.Parameters.Add(New SqliteParameter("@a" & k, args(k)))
                    Next
                    Try
                        Using r As SqliteDataReader = cmd.ExecuteReader()
                            While r.Read()
                                l.Add(Convert.ToString(r.GetValue(0)))
                            End While
                        End Using
                    Catch ex As SqliteException
                    End Try
                End Using
            End Using
            Return l
        End Function

        Public Shared Function Users(ByVal file As String) As List(Of String)
            Return Query(file, "SELECT name FROM sysusers ORDER BY name")
        End Function

        Public Shared Sub RegisterFunctions()
            If registered Then Return
            registered = True
            For Each t As Type In New Type() {GetType(FnNow), GetType(FnGetDate), GetType(FnDate), GetType(FnDateDiff), GetType(FnIsNull), GetType(FnLeft)}
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub

        <SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
        Friend NotInheritable Class FnNow
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return FormatDate(DateTime.Now)
            End Function
        End Class

        <SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
        Friend NotInheritable Class FnGetDate
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return FormatDate(DateTime.Now)
            End Function
        End Class

        <SqliteFunction(Name:="DATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
        Friend NotInheritable Class FnDate
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return FormatDate(DateTime.Today)
            End Function
        End Class

        <SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
        Friend NotInheritable Class FnDateDiff
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Dim a, b As DateTime
                If Not (ParseDate(args(1), a) AndAlso ParseDate(args(2), b)) Then Return DBNull.Value
                Select Case Convert.ToString(args(0)).ToLowerInvariant()
                    Case "yyyy", "year", "yy" : Return b.Year - a.Year
                    Case "m", "month", "mm" : Return (b.Year - a.Year) * 12 + b.Month - a.Month
                    ' Hours, minutes and seconds here are whole elapsed units taken with Floor,
                    ' while T-SQL's DATEDIFF counts the unit boundaries crossed: DATEDIFF(hour,
                    ' '10:59', '11:01') gives 1 in SQL Server but 0 here.
                    Case "h", "hour", "hh" : Return CLng(Math.Floor((b - a).TotalHours))
                    Case "n", "minute", "mi" : Return CLng(Math.Floor((b - a).TotalMinutes))
                    Case "s", "second", "ss" : Return CLng(Math.Floor((b - a).TotalSeconds))
                    Case Else : Return CLng((b.Date - a.Date).TotalDays)
                End Select
            End Function
        End Class

        ' ISNULL(x): Jet's test (-1 / 0); ISNULL(x, y): T-SQL's replacement.
        <SqliteFunction(Name:="JET_ISNULL", Arguments:=-1, FuncType:=FunctionType.Scalar)>
        Friend NotInheritable Class FnIsNull
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Dim isNull As Boolean = args(0) Is Nothing OrElse TypeOf args(0) Is DBNull
                If args.Length = 1 Then Return If(isNull, -1, 0)
                Return If(isNull, args(1), args(0))
            End Function
        End Class

        <SqliteFunction(Name:="JET_LEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Friend NotInheritable Class FnLeft
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return DBNull.Value
                Dim s As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
                Return s.Substring(0, Math.Max(0, Math.Min(s.Length, Convert.ToInt32(args(1)))))
            End Function
        End Class

    End Class

End Namespace
