''' <summary>
''' Holds Win32 registry constants and advapi32/kernel32 declarations, along with helpers that read
''' and write string values, mostly under HKEY_CURRENT_USER through Microsoft.Win32.Registry. The
''' setting helpers build paths of the form SOFTWARE\vendor\AppName\Section, and gp_SetRegistryPrefs
''' uses a fixed application key with an upper-cased form name. gp_SetDBtoRegistry writes its
''' Database value through the ANSI API calls instead of the managed classes. Most helpers pass
''' exceptions to gp_ExceptionHandler with False and a fixed caption, but gp_WritetoRegMac and the
''' two gf_GetfromReg readers have no handler.
''' </summary>
Module regDeclarations

    ''' <summary>
    ''' Untyped constants take the type of their hex literal, so &amp;H80000000 is the Integer
    ''' -2147483648. These root handles are passed as hKey to RegCreateKeyEx.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT = &H80000000
    Public Const HKEY_CURRENT_USER = &H80000001
    Public Const HKEY_LOCAL_MACHINE = &H80000002
    Public Const HKEY_USERS = &H80000003
    ' Reg Key ROOT Types...
    '
    Public Const KEY_QUERY_VALUE As Short = &H1S
    Public Const KEY_SET_VALUE As Short = &H2S
    Public Const KEY_CREATE_SUB_KEY As Short = &H4S
    Public Const KEY_ENUMERATE_SUB_KEYS As Short = &H8S
    Public Const KEY_NOTIFY As Short = &H10S
    Public Const KEY_CREATE_LINK As Short = &H20S
    ''' <summary>
    ''' &amp;H3F is the Or of the six rights above: 1+2+4+8+&amp;H10+&amp;H20 = 63.
    ''' </summary>
    Public Const KEY_ALL_ACCESS As Short = &H3FS
    '
    ' Reg Key data types...
    '

    Public Const REG_OPTION_NON_VOLATILE As Short = 0
    Public Const REG_OPTION_VOLATILE As Short = 1
    '
    ' Reg Data Types...
    '
    Public Const REG_NONE As Short = 0 ' No value type
    ''' <summary>
    ''' gp_SetDBtoRegistry passes REG_SZ, so its value is stored with the string type.
    ''' </summary>
    Public Const REG_SZ As Short = 1 ' Unicode nul terminated string
    Public Const REG_EXPAND_SZ As Short = 2 ' Unicode nul terminated string
    Public Const REG_BINARY As Short = 3 ' Free form binary
    Public Const REG_DWORD As Short = 4 ' 32-bit number
    Public Const REG_DWORD_LITTLE_ENDIAN As Short = 4 ' 32-bit number (same as REG_DWORD)
    Public Const REG_DWORD_BIG_ENDIAN As Short = 5 ' 32-bit number
    Public Const REG_LINK As Short = 6 ' Symbolic Link (unicode)
    Public Const REG_MULTI_SZ As Short = 7 ' Multiple Unicode strings
    Public Const REG_RESOURCE_LIST As Short = 8 ' Resource list in the resource map
    Public Const REG_FULL_RESOURCE_DESCRIPTOR As Short = 9 ' Resource list in the hardware description
    Public Const REG_RESOURCE_REQUIREMENTS_LIST As Short = 10
    Public Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Boolean
    End Structure
    Public Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
    Public Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer
    Public AppPath As String

    Public Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer

    ''' <summary>
    ''' The two ByRef Integers receive the opened key handle and the disposition (created or
    ''' existing). The security attributes pointer is a plain Integer, so 0 means none.
    ''' </summary>
    Public Declare Function RegCreateKeyEx Lib "advapi32.dll" Alias "RegCreateKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByVal lpSecurityAttributes As Integer, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer ' Allows for new/existing keys
    Public Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    ''' <summary>
    ''' Declare defaults to ANSI marshalling, so cbData counts bytes of the ANSI text including its
    ''' terminator.
    ''' </summary>
    Public Declare Function RegSetValueEx Lib "advapi32" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal szData As String, ByVal cbData As Integer) As Integer
    Public Const BIF_RETURNONLYFSDIRS As Integer = 1
    Public Const MAX_PATH As Integer = 260
    '
    'AgentInstall App Blank
    '
    Public Const HELP_CONTEXT As Integer = 1
    Public Const HELP_FINDER As Integer = 11
    Public Const HELP_PARTIALKEY As Integer = &H105

    ''' <summary>
    ''' CreateSubKey opens the subkey or creates it if absent, then the value is stored as a string.
    ''' An exception goes to gp_ExceptionHandler rather than the caller.
    ''' </summary>
    Public Sub gp_WritetoReg(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)
        Try
            Dim GETKEY As Microsoft.Win32.RegistryKey
            GETKEY = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(BufferString)
            GETKEY.SetValue(TheKey, TheKeyValue)
            GETKEY.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Works like gp_WritetoReg but under HKEY_LOCAL_MACHINE and with no handler, so a failure such
    ''' as missing write rights on that hive reaches the caller.
    ''' </summary>
    Public Sub gp_WritetoRegMac(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)

        Dim GETKEY As Microsoft.Win32.RegistryKey
        GETKEY = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(BufferString)
        GETKEY.SetValue(TheKey, TheKeyValue)
        GETKEY.Close()

    End Sub

    ''' <summary>
    ''' Returns an empty string only when the subkey is missing. A missing value makes GetValue
    ''' return Nothing, and a non-string value is converted implicitly when assigned.
    ''' </summary>
    Public Function gf_GetfromReg(ByRef keybuffer As String, ByRef KeyValue As String) As String
        Dim SETKEY As Microsoft.Win32.RegistryKey
        Dim holdValue As String
        SETKEY = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keybuffer)

        If SETKEY Is Nothing Then
            gf_GetfromReg = ""
        Else
            holdValue = SETKEY.GetValue(KeyValue)
            If SETKEY Is Nothing = False Then SETKEY.Close()
            gf_GetfromReg = holdValue
        End If


    End Function

    ''' <summary>
    ''' Behaves exactly like gf_GetfromReg, with the same empty-string and Nothing cases.
    ''' </summary>
    Public Function gf_GetfromReg1(ByRef keybuffer As String, ByRef KeyValue As String) As String
        Dim SETKEY As Microsoft.Win32.RegistryKey
        Dim holdValue As String
        SETKEY = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keybuffer)

        If SETKEY Is Nothing Then
            gf_GetfromReg1 = ""
        Else
            holdValue = SETKEY.GetValue(KeyValue)
            If SETKEY Is Nothing = False Then SETKEY.Close()
            gf_GetfromReg1 = holdValue
        End If


    End Function

    ''' <summary>
    ''' SectionName, KeyName and KeyValue are trimmed but AppName is not. For example, section "
    ''' Grid ", key " Width " and value " 120 " store "120" as Width under AppName\Grid.
    ''' </summary>
    Public Sub gf_SaveRegSetting(ByRef AppName As String, ByRef SectionName As String, ByRef KeyName As String, ByRef KeyValue As String)

        Try
            Dim KeyPath As String
            Dim SubKey As String
            Dim sData As String = ""
            KeyPath = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)
            Dim GETKEY As Microsoft.Win32.RegistryKey
            GETKEY = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath)
            SubKey = KeyName.Trim
            sData = KeyValue.Trim
            GETKEY.SetValue(SubKey, sData)
            GETKEY.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

    End Sub

    ''' <summary>
    ''' The path is cut at the first Chr(0): "C:\a.mdb" &amp; Chr(0) &amp; "x" becomes "C:\a.mdb".
    ''' The byte count is Len+1 so the ANSI terminator is included: 8 characters gives 9 bytes.
    ''' API results are not checked, so failures are silent.
    ''' </summary>
    Public Sub gp_SetDBtoRegistry(ByRef db As String)
        Dim lResult As Integer
        Dim lKeyHandle As Integer
        Dim lValueType As Integer
        Dim lValue As String
        Dim i As Short
        Dim strKey As String
        Dim strVal As String
        Dim lSubHandle As Integer
        i = InStr(1, UCase(db), Chr(0))
        If i > 0 Then
            db = Left(db, i - 1)
        End If
        strKey = "SOFTWARE\BRINOMEX\BillQuick"
        ' lValueType receives the disposition rather than a value type. KEY_ALL_ACCESS widens from
        ' Short to the Integer samDesired.
        lResult = RegCreateKeyEx(HKEY_CURRENT_USER, strKey, 0, "", 0, KEY_ALL_ACCESS, 0, lKeyHandle, lValueType)
        strVal = "Database"
        lValue = db
        lResult = RegSetValueEx(lKeyHandle, strVal, 0, REG_SZ, lValue, Len(lValue) + 1)
        RegCloseKey(lSubHandle)
        RegCloseKey(lKeyHandle)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Falls back to DefaultValue when the key or the value is missing. After a handled exception
    ''' the function ends without assigning, so it returns Nothing.
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String

        Try
            Dim SETKEY As Microsoft.Win32.RegistryKey
            Dim sData As String = ""
            Dim KeyPath As String
            Dim SubKey As String
            SubKey = KeyName.Trim
            KeyPath = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)

            SETKEY = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyPath)

            If SETKEY Is Nothing Then
                gf_GetRegSetting = DefaultValue
            Else
                sData = SETKEY.GetValue(SubKey, DefaultValue)
                ' The default is trimmed only when the key exists: a default of " 5 " gives "5"
                ' when the value is missing, but " 5 " when the whole key is missing.
                gf_GetRegSetting = sData.Trim
                If SETKEY Is Nothing = False Then SETKEY.Close()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

    End Function

    ''' <summary>
    ''' Writes the caller's path under HKEY_CURRENT_USER as gp_WritetoReg does (the advapi32 calls
    ''' are Windows-only). Unlike gp_SetDBtoRegistry, the value is not cut at Chr(0).
    ''' </summary>
    Public Sub gp_WritetoReg_Local(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)
        gp_WritetoReg(BufferString, TheKey, TheKeyValue)
    End Sub

    ''' <summary>
    ''' The form name is trimmed and upper-cased into the key path, so " main " and "Main" share the
    ''' subkey MAIN. valtype names the value and is used as given.
    ''' </summary>
    Public Sub gp_SetRegistryPrefs(ByRef Form As String, ByRef valtype As String, ByRef pref As String)

        Try
            Dim GETKEY As Microsoft.Win32.RegistryKey
            Dim KeyPath As String
            Dim subkey As String
            Dim SetValue As String
            KeyPath = "SOFTWARE\BRINOMEX\AG90" & "\" & UCase(Trim(Form))
            GETKEY = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath)
            subkey = valtype
            ' A blank or all-space pref writes nothing and leaves any earlier value in place,
            ' although the key is still created. A non-blank pref is stored untrimmed.
            If Len(Trim(pref)) > 0 Then
                SetValue = pref
                GETKEY.SetValue(subkey, SetValue)
            End If
            GETKEY.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

    End Sub

End Module
