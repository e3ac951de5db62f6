Imports Microsoft.Win32
Module regDeclarations
        Const REG_SZ As Integer = 1
        Const REG_DWORD As Integer = 4
        Const ERROR_SUCCESS As Integer = 0

        Private Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
        Private Declare Function RegCreateKey Lib "advapi32.dll" Alias "RegCreateKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal phkResult As Integer) As Integer
        Private Declare Function RegOpenKey Lib "advapi32.dll" Alias "RegOpenKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal phkResult As Integer) As Integer
        Private Declare Function RegSetValueEx Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpValue As Object, ByVal cbData As Integer) As Integer
        Private Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String) As Integer
        Private Declare Function RegDeleteValue Lib "advapi32.dll" Alias "RegDeleteValueA" (ByVal hKey As Integer, ByVal lpValueName As String) As Integer

    ''' <summary>
    ''' Reads a string value from the current user's registry, under the key VB's SaveSetting uses,
    ''' with pCompID and pFormName as subkeys. A missing key, a missing value or an empty value all
    ''' return pDefault. An empty pCompID shows a message, but the read still goes ahead.
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal pCompID As String, ByVal pFormName As String, ByVal pSetting As String, ByVal pDefault As String) As String
        '****READS REGISTRY****
        'Read from SOFTWARE\VB and VBA Program Settings\CompID\FormName
        If pCompID.Trim = "" Then MsgBox("You have not set up your Company ID in frmAppInitialize.vb file.")
        Dim ReturnVal, ret As String
        Dim Key1 As RegistryKey
        Dim Key2 As RegistryKey
        Key1 = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & pCompID & "\" & pFormName & "\")
        If Key1 Is Nothing Then
            gf_GetRegSetting = ""
        Else
            ret = CStr(Key1.GetValue(pSetting))
        End If

        If ret = "" Then
            gf_GetRegSetting = pDefault
        Else
            gf_GetRegSetting = ret
        End If
        If Not Key1 Is Nothing Then Key1.Close()
        If Not Key2 Is Nothing Then Key2.Close()


    End Function

End Module
