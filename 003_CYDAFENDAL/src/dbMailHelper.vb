Imports System.Net.Mail


Public Class dbMailHelper

    ''' <summary>
    ''' Sends one HTML message through an SmtpClient whose delivery method and pickup directory are
    ''' copied from the system.net/mailSettings/smtp configuration section.
    ''' </summary>
    Public Sub SendMailMessage(ByVal from As String, _
                               ByVal toEmail As String, _
                               ByVal bcc As String, _
                               ByVal cc As String, _
                               ByVal subject As String, _
                               ByVal body As String)

        ' toEmail, bcc and cc each take a single address, and New MailAddress throws a
        ' FormatException for text it cannot parse, so a malformed address fails before anything
        ' is sent.
        Dim mailMessage As New MailMessage()
        mailMessage.From = New MailAddress(from)
        With mailMessage
            .To.Add(New MailAddress(toEmail))
            ' A Nothing or empty bcc or cc is skipped, so callers pass "" when there is no copy
            ' recipient.
            If bcc IsNot Nothing AndAlso bcc <> String.Empty Then
                .Bcc.Add(New MailAddress(bcc))
            End If
            If cc IsNot Nothing AndAlso cc <> String.Empty Then
                .CC.Add(New MailAddress(cc))
            End If
            .Subject = subject
            .Body = body
            ' The body is always treated as HTML.
            .IsBodyHtml = True
            .Priority = MailPriority.Normal
        End With

        Dim smtpClient As New SmtpClient()
        ' Mono's SmtpClient takes only the network settings from mailSettings, not the delivery method.
        Dim smtpSection As System.Net.Configuration.SmtpSection = System.Configuration.ConfigurationManager.GetSection("system.net/mailSettings/smtp")
        smtpClient.DeliveryMethod = smtpSection.DeliveryMethod
        smtpClient.PickupDirectoryLocation = smtpSection.SpecifiedPickupDirectory.PickupDirectoryLocation
        smtpClient.Send(mailMessage)


    End Sub

    ''' <summary>
    ''' Shared overload that also attaches oAttachment when it is not Nothing. Unlike the instance
    ''' overload, it does not copy DeliveryMethod or PickupDirectoryLocation from the smtp section,
    ''' so delivery follows whatever the SmtpClient constructor sets up.
    ''' </summary>
    Public Shared Sub SendMailMessage(ByVal from As String, _
                            ByVal toEmail As String, _
                            ByVal bcc As String, _
                            ByVal cc As String, _
                            ByVal subject As String, _
                            ByVal body As String, _
                            ByVal oAttachment As Attachment)

        Dim mailMessage As New MailMessage()
        mailMessage.From = New MailAddress(from)
        With mailMessage
            .To.Add(New MailAddress(toEmail))
            If bcc IsNot Nothing AndAlso bcc <> String.Empty Then
                .Bcc.Add(New MailAddress(bcc))
            End If
            If cc IsNot Nothing AndAlso cc <> String.Empty Then
                .CC.Add(New MailAddress(cc))
            End If
            .Subject = subject
            .Body = body
            .IsBodyHtml = True
            .Priority = MailPriority.Normal
            If Not oAttachment Is Nothing Then
                .Attachments.Add(oAttachment)
            End If
        End With

        Dim smtpClient As New SmtpClient()
        ' Send blocks until the message is handed off, and any SMTP failure reaches the caller as
        ' an exception.
        smtpClient.Send(mailMessage)

    End Sub

End Class
