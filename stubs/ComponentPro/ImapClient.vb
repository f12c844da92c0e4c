' Stand-in for ComponentPro.Net.Mail.ImapClient and its lists (ImapMessage, ImapMessageCollection,
' Mailbox, MailboxCollection) of the ComponentPro mail library: lists folders, fetches and deletes mail
' on an IMAP server with MailKit. Sequence numbers count from 1, as in IMAP; unique ids are the IMAP
' UIDs as text.
Imports System.IO
Imports System.Threading
Imports MailKit

Namespace ComponentPro.Net.Mail

    Public Class ImapMessage

        Friend Sub New(sequenceNumber As Integer, uniqueId As String)
            Me.SequenceNumber = sequenceNumber
            Me.UniqueId = uniqueId
        End Sub

        Public ReadOnly Property SequenceNumber As Integer
        Public ReadOnly Property UniqueId As String

    End Class

    Public Class ImapMessageCollection
        Inherits System.Collections.ObjectModel.Collection(Of ImapMessage)
    End Class

    Public Class Mailbox

        Friend Sub New(folder As IMailFolder)
            Name = folder.FullName
            ShortName = folder.Name
        End Sub

        ''' <summary>The full path of the folder, as Select and ListMailboxes take it.</summary>
        Public ReadOnly Property Name As String
        Public ReadOnly Property ShortName As String

    End Class

    Public Class MailboxCollection
        Inherits System.Collections.ObjectModel.Collection(Of Mailbox)
    End Class

    Public Class ImapClient

        Private ReadOnly _client As New Global.MailKit.Net.Imap.ImapClient()
        Private _abbruch As New CancellationTokenSource()
        Private _ordner As IMailFolder

        Public Sub Connect(serverName As String, port As Integer, security As SecurityMode)
            _client.Connect(serverName, port, SocketOptions(security), _abbruch.Token)
        End Sub

        Public Sub Authenticate(userName As String, password As String)
            _client.Authenticate(userName, password, _abbruch.Token)
        End Sub

        ''' <summary>Stops the running operation; later calls run again.</summary>
        Public Sub Cancel()
            Dim laufend = _abbruch
            _abbruch = New CancellationTokenSource()
            laufend.Cancel()
        End Sub

        ''' <summary>The folders at the top of the user's mailbox.</summary>
        Public Function ListMailboxes() As MailboxCollection
            Return Ordnerliste(_client.GetFolder(_client.PersonalNamespaces(0)))
        End Function

        ''' <summary>The folders inside the folder with the given full path.</summary>
        Public Function ListMailboxes(mailboxName As String) As MailboxCollection
            Return Ordnerliste(_client.GetFolder(mailboxName, _abbruch.Token))
        End Function

        Private Function Ordnerliste(ordner As IMailFolder) As MailboxCollection
            Dim liste As New MailboxCollection()
            For Each unterordner As IMailFolder In ordner.GetSubfolders(False, _abbruch.Token)
                liste.Add(New Mailbox(unterordner))
            Next
            Return liste
        End Function

        Public Sub [Select](mailboxName As String)
            If String.Equals(mailboxName, "INBOX", StringComparison.OrdinalIgnoreCase) Then
                _ordner = _client.Inbox
            Else
                _ordner = _client.GetFolder(mailboxName, _abbruch.Token)
            End If
            _ordner.Open(FolderAccess.ReadWrite, _abbruch.Token)
        End Sub

        Public Function ListMessages() As ImapMessageCollection
            Dim liste As New ImapMessageCollection()
            If _ordner.Count = 0 Then Return liste
            For Each eintrag As IMessageSummary In _ordner.Fetch(0, -1, MessageSummaryItems.UniqueId, _abbruch.Token)
                liste.Add(New ImapMessage(eintrag.Index + 1, eintrag.UniqueId.Id.ToString()))
            Next
            Return liste
        End Function

        Public Function DownloadMailMessage(uniqueId As String) As MailMessage
            Return New MailMessage(_ordner.GetMessage(New UniqueId(UInteger.Parse(uniqueId)), _abbruch.Token))
        End Function

        Public Sub DownloadMessage(sequenceNumber As Integer, stream As Stream)
            _ordner.GetMessage(sequenceNumber - 1, _abbruch.Token).WriteTo(MailMessage.MimeZeilen, stream)
        End Sub

        ''' <summary>Flags the message as deleted; Purge removes it.</summary>
        Public Sub DeleteMessage(sequenceNumber As Integer)
            _ordner.AddFlags(sequenceNumber - 1, MessageFlags.Deleted, True, _abbruch.Token)
        End Sub

        ''' <summary>Flags the message with this UID as deleted; Purge removes it.</summary>
        Public Sub DeleteMessage(uniqueId As String)
            _ordner.AddFlags(New UniqueId(UInteger.Parse(uniqueId)), MessageFlags.Deleted, True, _abbruch.Token)
        End Sub

        Public Sub Purge()
            _ordner.Expunge(_abbruch.Token)
        End Sub

        Public Sub Disconnect()
            If _client.IsConnected Then _client.Disconnect(True)
        End Sub

    End Class

End Namespace
