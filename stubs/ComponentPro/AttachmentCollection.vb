' Stand-in for ComponentPro.Net.Mail.AttachmentCollection of the ComponentPro mail library: the
' attachments of a mail message; Add(path) attaches a file.
Imports System.Collections.ObjectModel
Imports System.IO
Imports MimeKit

Namespace ComponentPro.Net.Mail

    Public Class AttachmentCollection
        Inherits Collection(Of Attachment)

        Friend Geaendert As Boolean

        Public Overloads Sub Add(fileName As String)
            ' The name is the part after the last "\" or "/", whichever system wrote the path.
            Dim kurzName As String = fileName.Substring(fileName.LastIndexOfAny({"\"c, "/"c}) + 1)
            Dim part As New MimePart(MimeTypes.GetMimeType(kurzName)) With {
                .Content = New MimeContent(New MemoryStream(File.ReadAllBytes(fileName))),
                .ContentDisposition = New ContentDisposition(ContentDisposition.Attachment),
                .ContentTransferEncoding = ContentEncoding.Base64,
                .FileName = kurzName}
            Add(New Attachment(part))
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Attachment)
            MyBase.InsertItem(index, item)
            Geaendert = True
        End Sub

    End Class

End Namespace
