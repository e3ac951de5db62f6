' Holds Win32 registry, shell, help and sound declarations with their constants, plus small
' helpers that store and fetch string settings. Most helpers use Microsoft.Win32.Registry under
' the current user. gp_WritetoRegMac writes under the local machine, and gp_SetDBtoRegistry and
' gp_WritetoReg_Local call the ANSI API directly. gf_SaveRegSetting and gf_GetRegSetting share one
' path scheme, a fixed SOFTWARE subkey followed by application and section names, so a value saved
' by one is read back by the other. Several helpers swallow exceptions, so a failed write is
' silent.
Imports Microsoft.Win32

Module regDeclarations
        Const ERROR_SUCCESS As Integer = 0
        Private Declare Function RegCreateKey Lib "advapi32.dll" Alias "RegCreateKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal phkResult As Integer) As Integer
        Private Declare Function RegOpenKey Lib "advapi32.dll" Alias "RegOpenKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal phkResult As Integer) As Integer
        Private Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String) As Integer
        Private Declare Function RegDeleteValue Lib "advapi32.dll" Alias "RegDeleteValueA" (ByVal hKey As Integer, ByVal lpValueName As String) As Integer

    Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
    Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer
    Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
    Declare Function RegCreateKeyEx Lib "advapi32.dll" Alias "RegCreateKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByVal lpSecurityAttributes As Integer, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
    Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer

    ' The declaration of the RegSetValueEx Function
    Declare Function RegSetValueEx Lib "advapi32" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal szData As String, ByVal cbData As Integer) As Integer

    ''' <summary>
    ''' These are the predefined root key handles. As hex literals they are Integer values carrying
    ''' the same bits the API expects, e.g. &amp;H80000001 for the current user.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const HKEY_USERS As Integer = &H80000003

    Public Const KEY_QUERY_VALUE As Short = &H1
    Public Const KEY_SET_VALUE As Short = &H2
    Public Const KEY_CREATE_SUB_KEY As Short = &H4
    Public Const KEY_ENUMERATE_SUB_KEYS As Short = &H8
    Public Const KEY_NOTIFY As Short = &H10
    Public Const KEY_CREATE_LINK As Short = &H20
    ''' <summary>
    ''' KEY_ALL_ACCESS here is the union of the six rights above: 1+2+4+8+16+32 = 63, which is
    ''' &amp;H3F.
    ''' </summary>
    Public Const KEY_ALL_ACCESS As Short = &H3F

    Public Const REG_OPTION_NON_VOLATILE As Short = 0
    Public Const REG_OPTION_VOLATILE As Short = 1
    Public Const REG_NONE As Short = 0
    ''' <summary>
    ''' These are the value type codes passed as dwType; gp_SetDBtoRegistry and gp_WritetoReg_Local
    ''' use REG_SZ.
    ''' </summary>
    Public Const REG_SZ As Short = 1
    Public Const REG_EXPAND_SZ As Short = 2
    Public Const REG_BINARY As Short = 3
    Public Const REG_DWORD As Short = 4
    Public Const REG_DWORD_LITTLE_ENDIAN As Short = 4
    Public Const REG_DWORD_BIG_ENDIAN As Short = 5
    Public Const REG_LINK As Short = 6
    Public Const REG_MULTI_SZ As Short = 7
    Public Const REG_RESOURCE_LIST As Short = 8
    Public Const REG_FULL_RESOURCE_DESCRIPTOR As Short = 9
    Public Const REG_RESOURCE_REQUIREMENTS_LIST As Short = 10

    Public Const BIF_RETURNONLYFSDIRS As Integer = 1

    Public Const MAX_PATH As Integer = 260

    Public Const HELP_CONTEXT As Integer = &H1
    Public Const HELP_FINDER As Integer = &HB
    Public Const HELP_PARTIALKEY As Integer = &H105
    ''' <summary>
    ''' BQHelp is WinHelpA under another name, and the HELP_ constants are its wCommand values.
    ''' </summary>
    Public Declare Function BQHelp Lib "user32" Alias "WinHelpA" (ByVal hwnd As Integer, ByVal lpHelpFile As String, ByVal wCommand As Integer, ByVal dwData As Integer) As Integer
    Public AppPath As String
    Public Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Boolean
    End Structure

    Public Const SND_ASYNC As Short = &H1 '/* play asynchronously */
    ''' <summary>
    ''' With SND_ASYNC, sndPlaySound returns without waiting for the sound to finish.
    ''' </summary>
    Declare Function sndPlaySound Lib "WINMM.DLL" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer

    ''' <summary>
    ''' Creates the current-user subkey if missing, or opens it, and sets one string value. Any
    ''' error is ignored, so the caller cannot tell whether the value was written.
    ''' </summary>
    Public Sub gp_WritetoReg(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)
        Try
            Dim keyHandle As RegistryKey
            keyHandle = Registry.CurrentUser.CreateSubKey(BufferString)
            keyHandle.SetValue(TheKey, TheKeyValue)
            keyHandle.Close()
        Catch ex As Exception
            'ignore the error
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same write under the local machine key but with no Try, so an error such as
    ''' denied access reaches the caller.
    ''' </summary>
    Public Sub gp_WritetoRegMac(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)

            Dim keyHandle As RegistryKey
            keyHandle = Registry.LocalMachine.CreateSubKey(BufferString)
            keyHandle.SetValue(TheKey, TheKeyValue)
            keyHandle.Close()

    End Sub
    ''' <summary>
    ''' Returns "" when the subkey does not exist; otherwise it returns the value converted with
    ''' CStr.
    ''' </summary>
    Public Function gf_GetfromReg(ByRef keybuffer As String, ByRef KeyValue As String) As String
        Dim RetStr As String

        Dim keyHandle As RegistryKey
        keyHandle = Registry.CurrentUser.OpenSubKey(keybuffer)

        If keyHandle Is Nothing Then
            Return ""
        End If

        RetStr = CStr(keyHandle.GetValue(KeyValue))

        If keyHandle IsNot Nothing Then
            keyHandle.Close()
        End If

        Return RetStr
    End Function
    ''' <summary>
    ''' Does the same current-user lookup as gf_GetfromReg.
    ''' </summary>
    Public Function gf_GetfromReg1(ByRef keybuffer As String, ByRef KeyValue As String) As String
        Dim RetStr As String

        Dim keyHandle As RegistryKey
        keyHandle = Registry.CurrentUser.OpenSubKey(keybuffer)

        If keyHandle Is Nothing Then
            Return ""
        End If

        RetStr = CStr(keyHandle.GetValue(KeyValue))

        If keyHandle IsNot Nothing Then
            keyHandle.Close()
        End If

        Return RetStr

    End Function

    ''' <summary>
    ''' Writes to the path gf_GetRegSetting reads, with the section name, key name and value each
    ''' trimmed. Errors are ignored.
    ''' </summary>
    Public Sub gf_SaveRegSetting(ByRef AppName As String, ByRef SectionName As String, ByRef KeyName As String, ByRef KeyValue As String)
        Try
            Dim BufferString As String = ""

            BufferString = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)

            Dim keyHandle As RegistryKey
            keyHandle = Registry.CurrentUser.CreateSubKey(BufferString)

            'Set the string
            Dim theKey = KeyName.Trim
            Dim theKeyValue = KeyValue.Trim
            keyHandle.SetValue(theKey, theKeyValue)

            keyHandle.Close()

        Catch ex As Exception
            'ignore the error
        End Try
    End Sub
    Public Sub gp_SetDBtoRegistry(ByRef db As String)
        'Setup database location from which to retrieve form and report registration and
        'configuration information.
        Dim Ret As Integer
        Dim keyHandle As Integer
        Dim hKey As Integer
        Dim myDisp As Integer
        Dim p As Short

        ' Cuts the text at its first null character, so a path read from a fixed-size buffer and
        ' followed by nulls is stored without them. UCase does not move the position.
        p = CShort(InStr(1, UCase(db), Chr(0), CompareMethod.Binary))
        If p > 0 Then
            db = Left(db, p - 1)
        End If

        Ret = RegCreateKeyEx(HKEY_CURRENT_USER, "SOFTWARE\BRINOMEX\BillQuick", 0, "", 0, KEY_ALL_ACCESS, 0, keyHandle, myDisp)
        ' The length passed is the character count plus one for the terminating null of the REG_SZ
        ' string.
        Ret = RegSetValueEx(keyHandle, "Database", 0, REG_SZ, db, Len(db) + 1)
        RegCloseKey(hKey)
        RegCloseKey(keyHandle)
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns DefaultValue untrimmed when the subkey is missing. When the subkey exists, a missing
    ''' value yields DefaultValue, trimmed like any stored value. An exception is swallowed and the
    ''' function ends without a Return, which gives Nothing. fp_SendEmailAlert reads its SMTP
    ''' settings here.
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String

        Try
            Dim SubKeyValue As String = ""
            Dim SubKeyName As String = KeyName.Trim
            Dim SubKey As String = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)

            Dim RetCreateKey As RegistryKey

            RetCreateKey = Registry.CurrentUser.OpenSubKey(SubKey)

            If RetCreateKey Is Nothing Then
                Return DefaultValue
            End If

            SubKeyValue = CStr(RetCreateKey.GetValue(SubKeyName, DefaultValue))
            Dim theKeyValue = SubKeyValue.Trim

            If RetCreateKey IsNot Nothing Then
                RetCreateKey.Close()
            End If

            Return theKeyValue

        Catch ex As Exception
            'ignore the error
        End Try
    End Function
    ''' <summary>
    ''' Writes a REG_SZ value under the current user through RegCreateKeyEx and RegSetValueEx,
    ''' creating the subkey if needed. The length includes one extra character for the terminating
    ''' null.
    ''' </summary>
    Public Sub gp_WritetoReg_Local(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)
        Dim keyHandle As Integer
        Dim dwDisposition As Integer
        Dim retval As Integer

        retval = RegCreateKeyEx(HKEY_CURRENT_USER, BufferString, 0&, "", 0&, KEY_ALL_ACCESS, 0, keyHandle, dwDisposition)

        retval = RegSetValueEx(keyHandle, TheKey, 0, REG_SZ, TheKeyValue, Len(TheKeyValue) + 1)

        RegCloseKey(HKEY_CURRENT_USER)
        RegCloseKey(keyHandle)
    End Sub
    ''' <summary>
    ''' Stores a preference under a per-form subkey named by the trimmed, upper-cased form name. A
    ''' blank or whitespace-only pref is not written, so any earlier value stays.
    ''' </summary>
    Public Sub gp_SetRegistryPrefs(ByRef Form As String, ByRef valtype As String, ByRef pref As String)
        Dim gsAPP As String
        Dim keyHandle As RegistryKey
        Dim theKey As String

        Try

            'Set locations keyHandle
            gsAPP = "SOFTWARE\BRINOMEX\AL90\" & UCase(Trim(Form))
            keyHandle = Registry.CurrentUser.CreateSubKey(gsAPP)
            theKey = valtype
            If Len(Trim(pref)) > 0 Then
                keyHandle.SetValue(theKey, pref)
            End If
            keyHandle.Close()

        Catch ex As Exception
            'ignore the error

        End Try
    End Sub

End Module
