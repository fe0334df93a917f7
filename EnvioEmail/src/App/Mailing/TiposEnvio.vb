Namespace Global.App.Mailing
    ''' <summary>
    ''' Kind of message handed to MailSender in place of an attachment list: an HTML message carries
    ''' no attachments.
    ''' </summary>
    Friend Enum TiposEnvio
        Html
    End Enum
End Namespace
