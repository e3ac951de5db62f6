Option Strict Off
Option Explicit On

''' <summary>
''' Wraps the AgentAlertDll2008 decrypt and crypt routines. DoEncrypt repeats encryption until the
''' result decrypts back to the input. It also reads the default vacation, sick, holiday and comp
''' activity codes from BQSTable, falling back to the built-in codes.
''' </summary>
Module mdlStandard
    Private Const ls_CryptKey As String = "BRINOMEX" 'the key AgentAlertDll2008's DoDecrypt uses

    Public Function DoDecrypt(ByVal StringPassed As String) As String
        Return Global.AgentAlertDll2008.mdlGlobalProc.DoDecrypt(StringPassed)
    End Function

    ''' <summary>
    ''' Delegates to AgentAlertDll2008; DoEncrypt passes "E" as Action.
    ''' </summary>
    Public Function gf_crypt(ByVal Action As String, ByVal Key As String, ByVal Src As String) As String
        Return Global.AgentAlertDll2008.mdlGlobalProc.gf_crypt(Action, Key, Src)
    End Function

    'a byte below 16 is written as one hex digit, which DoDecrypt cannot read back: encrypt again
    Public Function DoEncrypt(ByVal StringPassed As String) As String
        Dim ls_Encrypted As String = ""
        ' A Nothing input is treated as an empty string.
        If StringPassed Is Nothing Then StringPassed = ""
        ' At most 101 attempts; if none reads back, the last result is returned.
        For li_Try As Integer = 0 To 100
            ls_Encrypted = gf_crypt("E", ls_CryptKey, StringPassed)
            If DoDecrypt(ls_Encrypted) = StringPassed Then Exit For
        Next
        Return ls_Encrypted
    End Function

    ''' <summary>
    ''' Reads BQSTable keys ACTIVITY_VAC, ACTIVITY_SICK, ACTIVITY_HOL and ACTIVITY_COMP.
    ''' </summary>
    Public Sub gp_GetActivityDefaults()
        gs_DefaultGENVAC = fs_ActivitySetting("VAC", "GEN:VAC")
        gs_DefaultGENSICK = fs_ActivitySetting("SICK", "GEN:SICK")
        gs_DefaultGENHOL = fs_ActivitySetting("HOL", "GEN:HOL")
        gs_DefaultGENCOMP = fs_ActivitySetting("COMP", "GEN:COMP")
    End Sub

    Private Function fs_ActivitySetting(ByVal pKey As String, ByVal pDefault As String) As String
        Dim ls_Value As String = gf_GetSettings("ACTIVITY", pKey)
        ' An empty value, which gf_GetSettings also returns on error, keeps the built-in code.
        If ls_Value = "" Then Return pDefault
        Return ls_Value
    End Function
End Module
