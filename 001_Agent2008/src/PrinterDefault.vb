''' <summary>
''' Declares kernel32 and shfolder entry points and returns the common program files folder through
''' SHGetFolderPath. The result is an empty string when the call returns anything but zero.
''' CustomException adds nothing to Exception.
''' </summary>
Module PrinterDefault
    'Used to determine if Adobe is installed
    Public Const S_OK As Short = 0
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
    Public Declare Function lstrlenW Lib "kernel32" (ByVal lpString As Integer) As Integer
    Public Declare Function SHGetFolderPath Lib "shfolder.dll" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwReserved As Integer, ByVal lpszPath As String) As Integer

    Public Function GetProgfilesCommonFolderPath() As String
        Dim TempText As String
        Dim i As Integer
        Dim dwReserved As Object
        ' Buffer of 260 characters for the API to fill; the path ends at the first null character.
        TempText = Space(260)
        ' i is never assigned, so the Or leaves the folder constant unchanged, and dwReserved is
        ' Nothing, which passes as 0. A return of 0 means success and the buffer holds the path.
        If SHGetFolderPath(1, CSIDL_PROGRAM_FILES_COMMON Or i, -1, dwReserved, TempText) = 0 Then
            GetProgfilesCommonFolderPath = TempText.Split(Chr(0))(0).Trim
        Else
            GetProgfilesCommonFolderPath = ""
        End If

    End Function

    Public Const CSIDL_PROGRAM_FILES_COMMON As Short = &H2B
    Public Class CustomException
        Inherits Exception
    End Class
End Module
