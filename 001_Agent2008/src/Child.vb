''' <summary>
''' Report preview window: the report engine draws into this form through its Handle.
''' </summary>
Public Class Child

End Class
