' Stand-in for the MAPI mail ActiveX controls (AxMSMAPI): each sent message is written as an .eml
' file into the folder named by the environment variable MAPI_OUTBOX_DIR.
Imports System.Net.Mail

Public Class AxMAPISession
    Inherits Control

    Private Shared NextSession As Integer
    Public NewSession As Boolean
    Public LogonUI As Boolean
    Public UserName As String = ""
    Public Password As String = ""
    Public SessionID As Integer

    Public Sub SignOn()
        If Environment.GetEnvironmentVariable("MAPI_OUTBOX_DIR") = "" Then Throw New InvalidOperationException("No MAPI mail client is set up (MAPI_OUTBOX_DIR).")
        NextSession += 1
        SessionID = NextSession
    End Sub

    Public Sub SignOff()
        SessionID = 0
    End Sub
End Class

Public Class AxMAPIMessages
    Inherits Control

    Public SessionID As Integer
    Public MsgSubject As String = ""
    Public MsgNoteText As String = ""
    ''' <summary>
    ''' RecipIndex is ignored, so a message holds one recipient, whereas MAPIMessages keeps one
    ''' recipient per index.
    ''' </summary>
    Public RecipIndex As Integer
    Public RecipDisplayName As String = ""
    Public RecipAddress As String = ""
    Public AddressResolveUI As Boolean

    Public Sub Compose()
        MsgSubject = "" : MsgNoteText = "" : RecipDisplayName = "" : RecipAddress = ""
    End Sub

    Public Sub ResolveName()
        If RecipAddress.Trim = "" Then RecipAddress = RecipDisplayName
        If RecipAddress.Trim = "" Then Throw New InvalidOperationException("Unknown recipient.")
    End Sub

    Public Sub Send()
        If SessionID = 0 Then Throw New InvalidOperationException("Not signed on to MAPI.")
        Using mail As New MailMessage()
            mail.From = New MailAddress(Environment.UserName & "@" & Environment.MachineName)
            mail.To.Add(RecipAddress)
            mail.Subject = MsgSubject
            mail.Body = MsgNoteText
            Dim client As New SmtpClient()
            client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
            client.PickupDirectoryLocation = Environment.GetEnvironmentVariable("MAPI_OUTBOX_DIR")
            client.Send(mail)
        End Using
    End Sub
End Class
