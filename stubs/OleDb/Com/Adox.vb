' Stand-in for the ADOX Catalog and ADODB Command COM objects, over the OLE DB stand-in's SQLite files.
Imports System.Data.OleDb

Namespace Global.ADOX

    Public Class Catalog
        Public Property ActiveConnection As Object

        ' Makes a new empty database file for a Jet connect string.
        Public Function Create(ByVal ConnectString As String) As Object
            Dim source As String = ""
            OleDbConnection.Parse(ConnectString).TryGetValue("Data Source", source)
            Dim file As String = JetSql.LocalPath(source)
            If IO.File.Exists(file) Then Throw New Runtime.InteropServices.COMException("Database already exists.", -2147217897)
            Mono.Data.Sqlite.SqliteConnection.CreateFile(file)
            ActiveConnection = ConnectString
            Return ActiveConnection
        End Function
    End Class

End Namespace

Namespace Global.ADODB

    Public Class Command
        Public Property ActiveConnection As Object
        Public Property CommandText As String

        Public Function Execute() As Object
            Dim cs As String = If(TypeOf ActiveConnection Is OleDbConnection, CType(ActiveConnection, OleDbConnection).ConnectionString, CStr(ActiveConnection))
            Using cn As New OleDbConnection(cs)
                cn.Open()
                Using cmd As New OleDbCommand(CommandText, cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return Nothing
        End Function
    End Class

End Namespace
