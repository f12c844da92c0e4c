' Stand-in for ComponentPro.Net.Mail.SmtpClient of the ComponentPro mail library: sends mail through
' an SMTP server with MailKit.
Namespace ComponentPro.Net.Mail

    Public Class SmtpClient

        Private ReadOnly _client As New Global.MailKit.Net.Smtp.SmtpClient()

        Public Sub Connect(serverName As String, port As Integer, security As SecurityMode)
            _client.Connect(serverName, port, SocketOptions(security))
        End Sub

        Public Sub Authenticate(userName As String, password As String)
            _client.Authenticate(userName, password)
        End Sub

        Public Sub Send(message As MailMessage)
            _client.Send(message.AlsMime())
        End Sub

        Public Sub Disconnect()
            _client.Disconnect(True)
        End Sub

    End Class

End Namespace
