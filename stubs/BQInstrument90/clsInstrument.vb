' Stand-in for the vendor's usage-tracking library (BQInstrument90): tracking does nothing.
Public Class clsInstrument
    Public Sub StartUsageTrack(ByVal FormName As String)
    End Sub

    Public Sub EndUsageTrack(ByVal FormName As String)
    End Sub
End Class
