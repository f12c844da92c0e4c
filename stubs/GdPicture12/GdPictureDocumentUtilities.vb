' Stand-in for the imaging library GdPicture 12: GdPictureDocumentUtilities, the format of a
' document by its first bytes or by its file name.
Imports System.IO

Public NotInheritable Class GdPictureDocumentUtilities

    ''' <summary>The format named by the first bytes of the stream. The stream is read from its
    ''' start and left at its start.</summary>
    Public Shared Function GetDocumentFormat(Stream As Stream) As DocumentFormat
        If Stream Is Nothing OrElse Not Stream.CanSeek Then Return DocumentFormat.DocumentFormatUNKNOWN
        Stream.Position = 0
        Dim header(7) As Byte
        Dim read = Stream.Read(header, 0, header.Length)
        Stream.Position = 0
        If read < header.Length Then ReDim Preserve header(Math.Max(0, read) - 1)
        Return Codec.DetectFormat(header)
    End Function

    Public Shared Function GetDocumentFormatFromFileName(FileName As String) As DocumentFormat
        Return Codec.FormatFromFileName(FileName)
    End Function
End Class
