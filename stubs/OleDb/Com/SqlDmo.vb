' Stand-in for the SQL-DMO SQLServer COM object: a server is a folder of catalog files under $SQLSERVER_STANDIN_DIR.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Namespace Global.SQLDMO

    Public Class SQLServer
        Private _databases As NamedList
        Public Property LoginSecure As Boolean

        ' A SQL login must be a user (sysusers.name) of one of the server's catalogs.
        Public Sub Connect(Optional ByVal ServerName As Object = Nothing, Optional ByVal Login As Object = Nothing, Optional ByVal Password As Object = Nothing)
            _databases = Nothing
            Dim folder As String = JetSql.ServerFolder(CStr(If(ServerName, "")))
            If folder Is Nothing Then Throw New COMException("[SQL-DMO]Specified SQL server not found.", -2147221504)
            Dim user As String = CStr(If(Login, ""))
            Dim dbs As New NamedList()
            Dim known As Boolean = LoginSecure
            For Each f As String In JetSql.CatalogFiles(folder)
                Dim db As New NamedItem(IO.Path.GetFileNameWithoutExtension(f))
                For Each u As String In JetSql.Users(f)
                    db.Users.Add(New NamedItem(u))
                    If String.Equals(u, user, StringComparison.OrdinalIgnoreCase) Then known = True
                Next
                dbs.Add(db)
            Next
            If Not known Then Throw New COMException("[Microsoft][ODBC SQL Server Driver][SQL Server]Login failed for user '" & user & "'.", -2147203048)
            _databases = dbs
        End Sub

        Public Sub Close()
            _databases = Nothing
        End Sub

        Public ReadOnly Property VersionMajor As Integer
            Get
                ' Reports 8 for any connected server in this stub, whereas SQL-DMO returns the
                ' server's actual major version.
                Return If(_databases Is Nothing, 0, 8)
            End Get
        End Property

        Public ReadOnly Property Databases As NamedList
            Get
                If _databases Is Nothing Then Throw New COMException("[SQL-DMO]This object is not connected.", -2147199728)
                Return _databases
            End Get
        End Property
    End Class

    Public Class SQLServerClass
        Inherits SQLServer
    End Class

    ' SQL-DMO collections count from 1.
    Public Class NamedList
        Private ReadOnly _items As New List(Of NamedItem)

        Friend Sub Add(ByVal item As NamedItem)
            _items.Add(item)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As NamedItem
            Get
                ' A name with no match gives Nothing here, whereas SQL-DMO raises an error that
                ' the name was not found in the collection.
                If TypeOf index Is String Then Return _items.Find(Function(x) String.Equals(x.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                Return _items(CInt(index) - 1)
            End Get
        End Property
    End Class

    ' A database (Name, Users) or a user (Name).
    Public Class NamedItem
        Public ReadOnly Property Name As String
        Public ReadOnly Property Users As New NamedList()

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace
