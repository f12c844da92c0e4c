' Stand-in for ComponentPro.Net.Mail.Pop3Client and its lists (Pop3Message, Pop3MessageCollection,
' Pop3EnvelopeParts, the mailbox info) of the ComponentPro mail library: fetches and deletes mail on a
' POP3 server with MailKit. Sequence numbers count from 1, as in POP3.
Imports System.IO
Imports System.Threading

Namespace ComponentPro.Net.Mail

    Public Enum Pop3EnvelopeParts
        All
    End Enum

    Public Class Pop3Message

        Friend Sub New(sequenceNumber As Integer, uniqueId As String)
            Me.SequenceNumber = sequenceNumber
            Me.UniqueId = uniqueId
        End Sub

        Public ReadOnly Property SequenceNumber As Integer
        Public ReadOnly Property UniqueId As String

    End Class

    Public Class Pop3MessageCollection
        Inherits System.Collections.ObjectModel.Collection(Of Pop3Message)
    End Class

    Public Class Pop3MailboxInfo

        Friend Sub New(messageCount As Integer)
            Me.MessageCount = messageCount
        End Sub

        Public ReadOnly Property MessageCount As Integer

    End Class

    Public Class Pop3Client

        Private ReadOnly _client As New Global.MailKit.Net.Pop3.Pop3Client()
        Private _abbruch As New CancellationTokenSource()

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

        Public Function GetMailboxInfo() As Pop3MailboxInfo
            Return New Pop3MailboxInfo(_client.GetMessageCount(_abbruch.Token))
        End Function

        Public Function ListMessages(parts As Pop3EnvelopeParts) As Pop3MessageCollection
            Dim liste As New Pop3MessageCollection()
            Dim uids = _client.GetMessageUids(_abbruch.Token)
            For i As Integer = 0 To uids.Count - 1
                liste.Add(New Pop3Message(i + 1, uids(i)))
            Next
            Return liste
        End Function

        Public Sub DownloadMessage(sequenceNumber As Integer, stream As Stream)
            Using nachricht As Stream = _client.GetStream(sequenceNumber - 1, False, _abbruch.Token)
                nachricht.CopyTo(stream)
            End Using
        End Sub

        ''' <summary>Marks the message for deletion; the server removes it when the session ends.</summary>
        Public Sub Delete(sequenceNumber As Integer)
            _client.DeleteMessage(sequenceNumber - 1, _abbruch.Token)
        End Sub

        Public Sub Disconnect()
            Disconnect(False)
        End Sub

        ''' <summary>Ends the session; with rollback the deletions of this session are undone first,
        ''' else the server carries them out.</summary>
        Public Sub Disconnect(rollback As Boolean)
            If Not _client.IsConnected Then Return
            If rollback AndAlso _client.IsAuthenticated Then _client.Reset()
            _client.Disconnect(True)
        End Sub

    End Class

End Namespace
