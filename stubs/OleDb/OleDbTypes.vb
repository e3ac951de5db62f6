' Stand-in for the OLE DB provider types: OleDbException, OleDbType, OleDbSchemaGuid.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Only ten OleDbType members are defined, with the same numbers as the real enum; most of the
    ''' real members, such as VarChar and Currency, are absent.
    ''' </summary>
    Public Enum OleDbType
        SmallInt = 2
        [Integer] = 3
        [Double] = 5
        [Date] = 7
        [Boolean] = 11
        BigInt = 20
        WChar = 130
        DBDate = 133
        DBTimeStamp = 135
        VarWChar = 202
    End Enum

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Catalogs As New Guid("c8b52211-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public NotInheritable Class OleDbError
        Private ReadOnly _message As String
        Friend Sub New(ByVal message As String)
            _message = message
        End Sub
        Public ReadOnly Property Message() As String
            Get
                Return _message
            End Get
        End Property
    End Class

    Public NotInheritable Class OleDbErrorCollection
        Inherits List(Of OleDbError)
    End Class

    Public NotInheritable Class OleDbException
        Inherits DbException
        Private ReadOnly _errors As New OleDbErrorCollection()

        ' ErrorCode is the HResult; VB's Err.Number maps only an exact COMException to it, any other exception to 5.
        Friend Sub New(ByVal message As String, ByVal errorCode As Integer, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
            HResult = errorCode
            _errors.Add(New OleDbError(message))
        End Sub

        Public ReadOnly Property Errors() As OleDbErrorCollection
            Get
                Return _errors
            End Get
        End Property

        Friend Const E_FAIL As Integer = -2147467259
        Friend Const NO_TABLE As Integer = -2147217865
        Friend Const LOGIN_FAILED As Integer = -2147217843
        Friend Const NO_VALUE As Integer = -2147217904
        Friend Const SYNTAX As Integer = -2147217900
    End Class

End Namespace
