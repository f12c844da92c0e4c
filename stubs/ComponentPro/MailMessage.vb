' Stand-in for ComponentPro.Net.Mail.MailMessage of the ComponentPro mail library: a mail message, read
' from MIME (stream or file) and written to MIME with MimeKit.
Imports System.IO
Imports MimeKit
Imports MimeKit.Utils

Namespace ComponentPro.Net.Mail

    Public Class MailMessage

        Private ReadOnly _mime As MimeMessage
        Private _bodyText As String
        Private _bodyHtml As String
        Private _bodyGeaendert As Boolean

        Public Sub New()
            Me.New(New MimeMessage())
        End Sub

        Public Sub New(stream As Stream)
            Me.New(MimeMessage.Load(stream))
        End Sub

        Public Sub New(fileName As String)
            Me.New(MimeMessage.Load(fileName))
        End Sub

        Friend Sub New(mime As MimeMessage)
            _mime = mime
            _bodyText = If(mime.TextBody, "")
            _bodyHtml = If(mime.HtmlBody, "")
            [From] = New MailAddressCollection(mime.From)
            [To] = New MailAddressCollection(mime.To)
            Cc = New MailAddressCollection(mime.Cc)
            Bcc = New MailAddressCollection(mime.Bcc)
            ReplyTo = New MailAddressCollection(mime.ReplyTo)
            Attachments = New AttachmentCollection()
            For Each entity As MimeEntity In mime.BodyParts
                Dim part = TryCast(entity, MimePart)
                ' Parts marked as attachments, and named parts that are not the text of the mail.
                If entity.IsAttachment OrElse (part IsNot Nothing AndAlso TypeOf part IsNot TextPart AndAlso Not String.IsNullOrEmpty(part.FileName)) Then
                    Attachments.Add(New Attachment(entity))
                End If
            Next
            Attachments.Geaendert = False
        End Sub

        Public ReadOnly Property [From] As MailAddressCollection
        Public ReadOnly Property [To] As MailAddressCollection
        Public ReadOnly Property Cc As MailAddressCollection
        Public ReadOnly Property Bcc As MailAddressCollection
        Public ReadOnly Property ReplyTo As MailAddressCollection
        Public ReadOnly Property Attachments As AttachmentCollection

        Public Property Subject As String
            Get
                Return If(_mime.Subject, "")
            End Get
            Set(value As String)
                _mime.Subject = value
            End Set
        End Property

        Public Property BodyText As String
            Get
                Return _bodyText
            End Get
            Set(value As String)
                _bodyText = value
                _bodyGeaendert = True
            End Set
        End Property

        Public Property BodyHtml As String
            Get
                Return _bodyHtml
            End Get
            Set(value As String)
                _bodyHtml = value
                _bodyGeaendert = True
            End Set
        End Property

        ''' <summary>The Date header in local time; Nothing when the mail has none.</summary>
        Public ReadOnly Property [Date] As DateTime
            Get
                If _mime.Date = DateTimeOffset.MinValue Then Return Nothing
                Return _mime.Date.LocalDateTime
            End Get
        End Property

        ''' <summary>When the last mail server took the mail in (the date of the topmost Received header);
        ''' the Date header when there is no such header.</summary>
        Public ReadOnly Property ReceivedDate As DateTime
            Get
                Dim received As String = _mime.Headers(HeaderId.Received)
                Dim datum As DateTimeOffset
                If received IsNot Nothing AndAlso DateUtils.TryParse(received.Substring(received.LastIndexOf(";"c) + 1), datum) Then
                    Return datum.LocalDateTime
                End If
                Return [Date]
            End Get
        End Property

        ''' <summary>From the X-Priority header (1-2 high, 4-5 low), else from the Importance header; set, it
        ''' writes the X-Priority header.</summary>
        Public Property Priority As MailPriority
            Get
                If _mime.Headers.Contains(HeaderId.XPriority) Then
                    Select Case _mime.XPriority
                        Case XMessagePriority.Highest, XMessagePriority.High
                            Return MailPriority.High
                        Case XMessagePriority.Low, XMessagePriority.Lowest
                            Return MailPriority.Low
                    End Select
                ElseIf _mime.Importance = MessageImportance.High Then
                    Return MailPriority.High
                ElseIf _mime.Importance = MessageImportance.Low Then
                    Return MailPriority.Low
                End If
                Return MailPriority.Normal
            End Get
            Set(value As MailPriority)
                Select Case value
                    Case MailPriority.High
                        _mime.XPriority = XMessagePriority.High
                    Case MailPriority.Low
                        _mime.XPriority = XMessagePriority.Low
                    Case Else
                        _mime.XPriority = XMessagePriority.Normal
                End Select
            End Set
        End Property

        Public Function ToByteArray() As Byte()
            Using inhalt As New MemoryStream
                AlsMime().WriteTo(MimeZeilen, inhalt)
                Return inhalt.ToArray()
            End Using
        End Function

        ''' <summary>MIME text with CR LF line ends, as it goes over the wire.</summary>
        Friend Shared ReadOnly Property MimeZeilen As FormatOptions
            Get
                Dim optionen As FormatOptions = FormatOptions.Default.Clone()
                optionen.NewLineFormat = NewLineFormat.Dos
                Return optionen
            End Get
        End Property

        ''' <summary>The MIME message; its body is built anew from text, HTML and attachments once
        ''' one of them was changed.</summary>
        Friend Function AlsMime() As MimeMessage
            If _bodyGeaendert OrElse Attachments.Geaendert Then
                Dim builder As New BodyBuilder With {
                    .TextBody = If(_bodyText = "", Nothing, _bodyText),
                    .HtmlBody = If(_bodyHtml = "", Nothing, _bodyHtml)}
                For Each anhang As Attachment In Attachments
                    builder.Attachments.Add(anhang.Entity)
                Next
                _mime.Body = builder.ToMessageBody()
                _bodyGeaendert = False
                Attachments.Geaendert = False
            End If
            Return _mime
        End Function

    End Class

End Namespace
