' Stand-in for ComponentPro.Net.SecurityMode of the ComponentPro mail library: how a mail connection is
' secured (no encryption, TLS from the start, or a plain connection upgraded with STARTTLS).
Namespace ComponentPro.Net

    Public Enum SecurityMode
        None = 0
        Implicit = 1
        Explicit = 2
    End Enum

End Namespace

Namespace ComponentPro.Net.Mail

    Friend Module MailKitVerbindung

        Friend Function SocketOptions(security As SecurityMode) As Global.MailKit.Security.SecureSocketOptions
            Select Case security
                Case SecurityMode.Implicit
                    Return Global.MailKit.Security.SecureSocketOptions.SslOnConnect
                Case SecurityMode.Explicit
                    Return Global.MailKit.Security.SecureSocketOptions.StartTls
                Case Else
                    Return Global.MailKit.Security.SecureSocketOptions.None
            End Select
        End Function

    End Module

End Namespace
