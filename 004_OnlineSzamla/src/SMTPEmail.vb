Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Mail

''' <summary>
''' The message object itself is the mail; Send uses the smtp field, which the parameterless
''' constructor creates bare and InitializeFromConfig creates with host, port, credentials and SSL
''' taken from the application settings.
''' </summary>
Public Class SMTPEmail
    Inherits Net.Mail.MailMessage
    Public smtp As Net.Mail.SmtpClient

    Public Sub New()
        MyBase.New()
        smtp = New Net.Mail.SmtpClient
    End Sub
    ''' <summary>
    ''' This overload fills the sender, recipients, subject, body and SMTP client from the
    ''' application settings instead of leaving them empty.
    ''' </summary>
    Public Sub New(autoinit As Boolean)
        MyBase.New()
        InitializeFromConfig()
    End Sub

    Public Sub InitializeFromConfig()
        ' Any failure, such as a malformed address, is shown in a message box and skips the
        ' remaining assignments, so later members, including the SMTP client, stay unset.
        Try
            Me.From = New MailAddress(My.Settings.OnlineSzamlaSettings.mailFrom)

            ' CC and BCC each take at most one address, and only when their setting is non-empty,
            ' while a To address is always attempted.
            If Not String.IsNullOrEmpty(My.Settings.OnlineSzamlaSettings.mailCC) Then CC.Add(New MailAddress(My.Settings.OnlineSzamlaSettings.mailCC))
            If Not String.IsNullOrEmpty(My.Settings.OnlineSzamlaSettings.mailBCC) Then Bcc.Add(New MailAddress(My.Settings.OnlineSzamlaSettings.mailBCC))


            Me.To.Add(New MailAddress(My.Settings.OnlineSzamlaSettings.mailTo))


            Me.IsBodyHtml = False
            Me.Subject = My.Settings.OnlineSzamlaSettings.mailSubject
            Me.Body = My.Settings.OnlineSzamlaSettings.mailBody


            Me.smtp = New SmtpClient
            Me.smtp.Host = My.Settings.OnlineSzamlaSettings.smtpHost
            Me.smtp.Port = My.Settings.OnlineSzamlaSettings.smtpPort
            Me.smtp.Credentials = New Net.NetworkCredential(My.Settings.OnlineSzamlaSettings.smtpAccount.ToString, My.Settings.OnlineSzamlaSettings.smtpPassword.ToString)
            Me.smtp.EnableSsl = My.Settings.OnlineSzamlaSettings.smtpUseSSL

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Public Sub AddAttachments(attachments As List(Of String))
        For Each attachmentPath As String In attachments
            ' Each path is opened as a file attachment here, so a missing file throws when it is
            ' added rather than at Send.
            Me.Attachments.Add(New Attachment(attachmentPath))
        Next
    End Sub

    Public Sub AddAttachment(attachment As String)
        Me.Attachments.Add(New Attachment(attachment))
    End Sub

    Public Sub Send()
        Try

            ' The callback is set process-wide through ServicePointManager, so it also applies to
            ' other TLS connections made later in the same application.
            Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate
            ' Send failures are reported in a message box and not rethrown, so callers cannot tell
            ' from this method whether the mail went out.
            smtp.Send(Me)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    Public Shared Function ValidateServerCertificate(ByVal sender As Object, _
    ByVal certificate As X509Certificate, _
    ByVal chain As X509Chain, _
    ByVal sslPolicyErrors__1 As SslPolicyErrors) As Boolean

        ' With no policy errors the certificate is accepted silently; otherwise the user decides
        ' in a Yes/No dialog, and declining cancels the send with a further message.
        If sslPolicyErrors__1 = Net.Security.SslPolicyErrors.None Then
            Return True
        Else
            If MessageBox.Show("A szerver érvénytelen tanúsítványt adott vissza." & vbLf & "Elfogadja?", "Tanúsítvány ellenőrzés", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Return True
            Else
                Utils.ShowMessage("Érvénytelen azosítás miatt, a levélküldés megszakítva!")
                Return False
            End If
        End If
    End Function

    Private Function AddSetting(settingsname As String, Optional mandatory As Boolean = False) As String
        Dim value As String = ""

        Dim exm As String = Nothing
        Dim v As String

        Try
            v = My.Settings(settingsname)
            If Not String.IsNullOrEmpty(My.Settings(settingsname)) Then value = My.Settings(settingsname)
        Catch ex As Exception
            exm = ex.Message
            value = Nothing
        End Try
        If value Is Nothing Then Throw New Configuration.SettingsPropertyNotFoundException(exm)
        If String.IsNullOrEmpty(value) Then value = Nothing
        Return value
    End Function


End Class
