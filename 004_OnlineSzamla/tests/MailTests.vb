Imports System.IO
Imports OnlineSzamla

''' <summary>
''' Joins the collection of tests that write OnlineSzamla.config.
''' </summary>
<Collection("OnlineSzamla.config")>
Public Class MailTests

    <Fact>
    Public Sub SendDeliversMessageWithAttachmentToTheSmtpServer()
        Dim mailbox = Path.Combine(Environment.GetEnvironmentVariable("SMTP_MAILBOX"), "new")
        Assert.True(Directory.Exists(mailbox))
        Using smtpServer As New Net.Sockets.TcpClient("127.0.0.1", 8025)
        End Using
        ' A GUID in the subject lets the check at the end pick out this message from all the files
        ' in the mailbox.
        Dim subject = "Szamla " & Guid.NewGuid().ToString()
        Dim settings As New AppSettings With {.mailFrom = "szamla@minta.hu", .mailTo = "konyvelo@minta.hu", .mailSubject = subject,
            .mailBody = "Csatolva a szamla.", .smtpHost = "127.0.0.1", .smtpPort = "8025"}
        settings.Save()
        ' Initparams runs after Save so that the library reads the mail settings just written.
        Utils.Initparams()

        Dim mail As New SMTPEmail(True)
        mail.AddAttachment(DataFile("Invoice.xml"))
        mail.Send()
        mail.Dispose()

        ' Single fails on zero or several matching files, so exactly one delivered message must
        ' carry the subject.
        Dim received = Directory.GetFiles(mailbox).Select(AddressOf File.ReadAllText).Single(Function(m) m.Contains(subject))
        Assert.Contains("konyvelo@minta.hu", received)
        Assert.Contains("Csatolva a szamla.", received)
        Assert.Contains("filename=Invoice.xml", received)
    End Sub

End Class
