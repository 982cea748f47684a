Imports System.IO

''' <summary>
''' Needs the local SMTP server on 127.0.0.1:25 with its Mailbox handler writing to
''' /tmp/cytetix-mail, as the README starts it.
''' </summary>
Public Class eMailTests

    ''' <summary>
    ''' The maildir's new folder, where each delivered message lands as one file.
    ''' </summary>
    Private Const MailDir As String = "/tmp/cytetix-mail/new"

    ''' <summary>
    ''' The messages whose subject is sSubject, once iCount of them have landed.
    ''' </summary>
    Private Shared Function Received(ByVal sSubject As String, ByVal iCount As Integer) As List(Of String)
        Dim lst As New List(Of String)
        WaitFor(Function()
                    ' Each poll rereads every file, since the folder holds messages from earlier
                    ' runs too; the subject filter picks this test's messages.
                    lst = Directory.GetFiles(MailDir).Select(Function(p) File.ReadAllText(p)).Where(Function(m) m.Contains("Subject: " & sSubject)).ToList()
                    Return lst.Count >= iCount
                End Function)
        ' Returns after WaitFor's 5 seconds even if too few arrived, leaving the caller's count
        ' check to report it.
        Return lst
    End Function

    Private Shared Function Header(ByVal sMessage As String, ByVal sName As String) As String
        ' Lines split on LF, and Trim drops the CR that CRLF line endings leave; First takes the
        ' earliest match, in the headers.
        Return sMessage.Split(ChrW(10)).First(Function(l) l.StartsWith(sName & ": ")).Substring(sName.Length + 2).Trim()
    End Function

    <Fact()> _
    Public Sub QuickSendOnForm1SendsOneMessageToAllWithTheAttachment()
        ' The "N" format gives 32 hex digits with no dashes, so only this run's message can match.
        Dim sSubject As String = "Quick " & Guid.NewGuid().ToString("N")
        Dim sAttachment As String = Path.Combine(Path.GetTempPath(), "report.txt")
        File.WriteAllText(sAttachment, "attached lines")
        Using f As TestWinControl.Form1 = ShowForm()
            f.TabControl1.SelectedTab = f.tbpEmail
            f.txtSmtpServer.Text = "localhost"
            f.txtTo.Text = "ann@example.com"
            f.txtCC.Text = "bob@example.com, carl@example.com"
            f.txtBcc.Text = "dan@example.com"
            f.txtSubject.Text = sSubject
            f.txtMessage.Text = "Hello from the Email tab"
            f.lstAttachments.Items.Add(sAttachment)
            ' The form is disposed right after the click, and Received waits for delivery.
            f.btnQuickSend.PerformClick()
        End Using

        Dim lst As List(Of String) = Received(sSubject, 1)
        Assert.Single(lst)
        ' One message whose envelope holds the To, CC and Bcc addresses, in that order.
        Assert.Equal("ann@example.com, bob@example.com, carl@example.com, dan@example.com", Header(lst(0), "X-RcptTo"))
        Assert.Contains("Hello from the Email tab", lst(0))
        Assert.Contains("report.txt", lst(0))
        ' The attachment's content appears in Base64 in the message.
        Assert.Contains(Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes("attached lines")), lst(0))
    End Sub

    <Fact()> _
    Public Sub BulkSendSendsOneMessageToEachRecipientAlone()
        Dim sSubject As String = "Bulk " & Guid.NewGuid().ToString("N")
        Cytetix.eMail.BulkSend("localhost", "sender@example.com", "ann@example.com; bob@example.com", sSubject, "Body", "carl@example.com", "", New String() {})

        ' Two addresses in the To list and one CC give three separate messages.
        Dim lst As List(Of String) = Received(sSubject, 3)
        Assert.Equal(3, lst.Count)
        ' Sorted, since the messages may land in any order.
        Assert.Equal(New String() {"ann@example.com", "bob@example.com", "carl@example.com"}, lst.Select(Function(m) Header(m, "X-RcptTo")).OrderBy(Function(s) s).ToArray())
        ' Each message's To header names only its own recipient.
        Assert.All(lst, Sub(m) Assert.Equal(Header(m, "X-RcptTo"), Header(m, "To")))
        Assert.All(lst, Sub(m) Assert.Equal("sender@example.com", Header(m, "X-MailFrom")))
    End Sub

    <Fact()> _
    Public Sub EmptyCCAndBccAddNoRecipient()
        Dim sSubject As String = "Empty " & Guid.NewGuid().ToString("N")
        ' An empty CC and a Bcc of only a space and a separator must add no one.
        Cytetix.eMail.QuickSend("localhost", "ann@example.com", "bob@example.com", sSubject, "Body", "", " ; ", New String() {})

        Dim lst As List(Of String) = Received(sSubject, 1)
        ' Single also fails if a second message arrived.
        Assert.Equal("bob@example.com", Header(lst.Single(), "X-RcptTo"))
    End Sub

End Class
