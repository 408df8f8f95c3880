Namespace Mail

    ''' <summary>
    ''' Send maps HTML to IsBodyHtml True and any other value to plain text; a new SmtpClient starts
    ''' at HTML through mBodyFormat.
    ''' </summary>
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

        ''' <summary>
        ''' User and Password stay Nothing here, and VB's &lt;&gt; treats Nothing as "", so Send
        ''' attaches no credentials and leaves EnableSsl at its default of False.
        ''' </summary>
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
        ''' <summary>
        ''' These fields are only written by the WriteOnly properties and checked nowhere before
        ''' Send, where an unset or empty address makes the MailAddress constructor throw.
        ''' </summary>
        Private mStrFromName As String
        Private mStrFromAddress As String
        Private mStrToName As String
        Private mStrToAddress As String
        Private mStrSubject As String
        Private mStrBody As String
        Private mBodyFormat As BodyFormat = Mail.BodyFormat.HTML
        Private mConnectionArgs As ConnectionArgs
        ''' <summary>
        ''' The list is created once per instance and never cleared, so paths added for one Send are
        ''' attached again by the next Send on the same object.
        ''' </summary>
        Private mAttachments As New ArrayList

        ' UTF-8 without the byte-order mark, which Mono would otherwise put at the head of the body.
        Private Shared ReadOnly Utf8 As New System.Text.UTF8Encoding(False)

        Public WriteOnly Property FromName() As String
            Set(ByVal Value As String)
                mStrFromName = Value
            End Set
        End Property

        Public WriteOnly Property FromAddress() As String
            Set(ByVal Value As String)
                mStrFromAddress = Value
            End Set
        End Property

        Public WriteOnly Property ToName() As String
            Set(ByVal Value As String)
                mStrToName = Value
            End Set
        End Property

        Public WriteOnly Property ToAddress() As String
            Set(ByVal Value As String)
                mStrToAddress = Value
            End Set
        End Property

        Public WriteOnly Property Subject() As String
            Set(ByVal Value As String)
                mStrSubject = Value
            End Set
        End Property

        Public WriteOnly Property Body() As String
            Set(ByVal Value As String)
                mStrBody = Value
            End Set
        End Property

        Public WriteOnly Property BodyFormat() As BodyFormat
            Set(ByVal Value As BodyFormat)
                mBodyFormat = Value
            End Set
        End Property

        Public WriteOnly Property ConnectionArgs() As ConnectionArgs
            Set(ByVal Value As ConnectionArgs)
                mConnectionArgs = Value
            End Set
        End Property

        ''' <summary>
        ''' This returns the field itself, not a copy, so callers add their paths straight into the
        ''' list that Send reads.
        ''' </summary>
        Public ReadOnly Property Attachments() As ArrayList
            Get
                Return mAttachments
            End Get
        End Property

        Public Sub Send()
            ' The check runs before anything is built, so a missing ConnectionArgs fails without
            ' creating a message or a connection.
            If mConnectionArgs Is Nothing Then Throw New InvalidOperationException("ConnectionArgs is not set.")
            ' Disposing the message also disposes its attachments, which releases the files they
            ' read.
            Using msgMail As New System.Net.Mail.MailMessage
                msgMail.From = New System.Net.Mail.MailAddress(mStrFromAddress, mStrFromName, Utf8)
                msgMail.To.Add(New System.Net.Mail.MailAddress(mStrToAddress, mStrToName, Utf8))
                msgMail.Subject = mStrSubject
                msgMail.SubjectEncoding = Utf8
                msgMail.Body = mStrBody
                msgMail.BodyEncoding = Utf8
                msgMail.IsBodyHtml = (mBodyFormat = Mail.BodyFormat.HTML)
                For Each strPath As String In mAttachments
                    ' Each path becomes one attachment, and they are added in list order.
                    msgMail.Attachments.Add(New System.Net.Mail.Attachment(strPath))
                Next

                Using objSmtp As New System.Net.Mail.SmtpClient(mConnectionArgs.Host, mConnectionArgs.Port)
                    objSmtp.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                    If mConnectionArgs.User <> "" Then
                        ' The password goes in unchanged, even when it is Nothing.
                        objSmtp.Credentials = New System.Net.NetworkCredential(mConnectionArgs.User, mConnectionArgs.Password)
                        ' The submission port (587) expects STARTTLS before the log-in.
                        objSmtp.EnableSsl = (mConnectionArgs.Port = 587)
                    End If
                    ' Errors are not caught here: a failed send throws to the caller, and the two
                    ' Using blocks still dispose the client and the message.
                    objSmtp.Send(msgMail)
                End Using
            End Using
        End Sub
    End Class

End Namespace
