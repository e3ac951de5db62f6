' Stand-in for the vendor's licensing and time-lock library (BQTimeLock90Net).
' No licence can be validated here: every check refuses, whatever it is given.
Public Module LicenceChecks
    ''' <summary>Time-lock check: 0 or less is licensed, 999/1000 evaluation, anything else refused.</summary>
    Public Function gf_CheckTimeLock(ByVal CoName As String, ByVal ProdCode As String, ByVal ProdName As String, ByVal Version As String) As Integer
        Return 1
    End Function

    ''' <summary>-1 (True) when the product is licensed.</summary>
    Public Function gf_CheckLicensing(ByVal cn As Object, ByVal CoName As String, ByVal ProdCode As String, ByVal ProdName As String, ByVal Version As String) As Integer
        Return 0
    End Function

    Public Function gf_ValidateLicenseKey(ByVal cn As Object, ByVal CoName As String, ByVal ProdCode As String, ByVal ProdName As String, ByVal Version As String, ByRef Comp As String) As Boolean
        Return False
    End Function

    Public Function gf_ValidateAndSaveRegKey(ByVal RegKey As String, ByVal CoName As String, ByVal ProdCode As String, ByVal AppendChars As String) As Boolean
        Return False
    End Function
End Module
