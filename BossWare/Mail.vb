Imports System.Text

Namespace Mail

    Public Enum BodyFormat
        HTML
        PlainText
    End Enum

    ''' <summary>The SMTP server to send through; user and password only where it asks for them.</summary>
    Public Class ConnectionArgs
        Friend ReadOnly Host As String
        Friend ReadOnly Port As Integer
        Friend ReadOnly User As String
        Friend ReadOnly Password As String

        Public Sub New(ByVal host As String, ByVal port As Integer)
            Me.New(host, port, Nothing, Nothing)
        End Sub

        Public Sub New(ByVal host As String, ByVal port As Integer, ByVal user As String, ByVal password As String)
            Me.Host = host
            Me.Port = port
            Me.User = user
            Me.Password = password
        End Sub
    End Class

    ''' <summary>
    ''' One mail from one sender to one recipient, sent over System.Net.Mail. Names, subject and
    ''' body go out as UTF-8; each entry of Attachments is a file path.
    ''' </summary>
    Public Class SmtpClient
        Public Property FromName As String
        Public Property FromAddress As String
        Public Property ToName As String
        Public Property ToAddress As String
        Public Property Subject As String
        Public Property Body As String
        Public Property BodyFormat As BodyFormat = BodyFormat.HTML
        Public Property ConnectionArgs As ConnectionArgs
        Public ReadOnly Property Attachments As New ArrayList

        ' UTF-8 without the byte-order mark, which Mono would otherwise put at the head of the body.
        Private Shared ReadOnly Utf8 As New UTF8Encoding(False)

        Public Sub Send()
            If ConnectionArgs Is Nothing Then Throw New InvalidOperationException("ConnectionArgs is not set.")
            Using msg As New System.Net.Mail.MailMessage
                msg.From = New System.Net.Mail.MailAddress(FromAddress, FromName, Utf8)
                msg.To.Add(New System.Net.Mail.MailAddress(ToAddress, ToName, Utf8))
                msg.Subject = Subject
                msg.SubjectEncoding = Utf8
                msg.Body = Body
                msg.BodyEncoding = Utf8
                msg.IsBodyHtml = (BodyFormat = BodyFormat.HTML)
                For Each path As String In Attachments
                    msg.Attachments.Add(New System.Net.Mail.Attachment(path))
                Next

                Using client As New System.Net.Mail.SmtpClient(ConnectionArgs.Host, ConnectionArgs.Port)
                    client.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                    If ConnectionArgs.User <> "" Then
                        client.Credentials = New System.Net.NetworkCredential(ConnectionArgs.User, ConnectionArgs.Password)
                        ' The submission port (587) expects STARTTLS before the log-in.
                        client.EnableSsl = (ConnectionArgs.Port = 587)
                    End If
                    client.Send(msg)
                End Using
            End Using
        End Sub
    End Class

End Namespace
