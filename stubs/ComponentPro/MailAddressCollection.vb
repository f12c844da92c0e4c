' Stand-in for the address lists (From, To, Cc, Bcc, ReplyTo) of a ComponentPro mail message: kept as a
' MimeKit address list; Add takes an address text such as "Name <box@host>".
Imports MimeKit
Imports MimeKit.Utils

Namespace ComponentPro.Net.Mail

    Public Class MailAddressCollection

        Private ReadOnly _liste As InternetAddressList

        Friend Sub New(liste As InternetAddressList)
            _liste = liste
        End Sub

        Public Sub Add(address As String)
            _liste.AddRange(InternetAddressList.Parse(address))
        End Sub

        ''' <summary>The addresses as "Name <box@host>", separated by ", "; a name is quoted only
        ''' where it holds characters that would split it.</summary>
        Public Overrides Function ToString() As String
            Dim teile As New List(Of String)
            For Each adresse As InternetAddress In _liste
                Dim postfach = TryCast(adresse, MailboxAddress)
                If postfach Is Nothing Then
                    teile.Add(adresse.ToString())
                ElseIf String.IsNullOrEmpty(postfach.Name) Then
                    teile.Add(postfach.Address)
                ElseIf postfach.Name.IndexOfAny("()<>[]:;@\,.""".ToCharArray()) >= 0 Then
                    teile.Add(MimeUtils.Quote(postfach.Name) & " <" & postfach.Address & ">")
                Else
                    teile.Add(postfach.Name & " <" & postfach.Address & ">")
                End If
            Next
            Return String.Join(", ", teile)
        End Function

    End Class

End Namespace
