Imports System.Net.Mail

''' <summary>
''' Sends a message through port 25 of an SMTP server. Several addresses in one field are
''' separated by ';' or ','. A failure to send raises its exception to the caller.
''' </summary>
Public Class eMail

    Private Const SmtpPort As Integer = 25

    ''' <summary>
    ''' Sends one message to all To, CC and Bcc recipients, with every attachment. The sender is
    ''' the first address in sFrom.
    ''' </summary>
    Public Shared Sub QuickSend(ByVal sServer As String, ByVal sFrom As String, ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String, ByVal sCC As String, ByVal sBcc As String, ByVal sAttachments() As String)
        Using msg As MailMessage = NewMessage(sFrom, sSubject, sBody, sAttachments)
            For Each sAddress As String In Addresses(sTo)
                msg.To.Add(sAddress)
            Next
            For Each sAddress As String In Addresses(sCC)
                msg.CC.Add(sAddress)
            Next
            For Each sAddress As String In Addresses(sBcc)
                msg.Bcc.Add(sAddress)
            Next
            Send(sServer, msg)
        End Using
    End Sub

    ''' <summary>
    ''' Sends the same message, attachments included, once to each To, CC and Bcc recipient, each
    ''' message addressed to that recipient alone.
    ''' </summary>
    Public Shared Sub BulkSend(ByVal sServer As String, ByVal sFrom As String, ByVal sTo As String, ByVal sSubject As String, ByVal sBody As String, ByVal sCC As String, ByVal sBcc As String, ByVal sAttachments() As String)
        Dim lstRecipients As New List(Of String)
        lstRecipients.AddRange(Addresses(sTo))
        lstRecipients.AddRange(Addresses(sCC))
        lstRecipients.AddRange(Addresses(sBcc))
        For Each sAddress As String In lstRecipients
            Using msg As MailMessage = NewMessage(sFrom, sSubject, sBody, sAttachments)
                msg.To.Add(sAddress)
                Send(sServer, msg)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The addresses in a field, trimmed; an empty field gives none.
    ''' </summary>
    Private Shared Function Addresses(ByVal sField As String) As String()
        If sField Is Nothing Then Return New String() {}
        Return (From sPart In sField.Split(";"c, ","c) Let sAddress = sPart.Trim() Where sAddress <> "" Select sAddress).ToArray()
    End Function

    Private Shared Function NewMessage(ByVal sFrom As String, ByVal sSubject As String, ByVal sBody As String, ByVal sAttachments() As String) As MailMessage
        Dim msg As New MailMessage()
        msg.From = New MailAddress(Addresses(sFrom)(0))
        msg.Subject = sSubject
        msg.Body = sBody
        For Each sFile As String In sAttachments
            msg.Attachments.Add(New Attachment(sFile))
        Next
        Return msg
    End Function

    Private Shared Sub Send(ByVal sServer As String, ByVal msg As MailMessage)
        Using smtp As New SmtpClient(sServer, SmtpPort)
            smtp.Send(msg)
        End Using
    End Sub

End Class
