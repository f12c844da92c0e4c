' Stand-in for the imaging library GdPicture: pictures of PDF pages, made by Debian's
' pdftoppm (poppler-utils).
Imports System.IO

Friend NotInheritable Class PdfRaster

    ''' <summary>Page (from 1) of a PDF file as a 24-bit bitmap of the given resolution.</summary>
    Friend Shared Function RenderPage(pdfFile As String, page As Integer, dpi As Integer) As Bitmap
        If dpi <= 0 Then dpi = 150
        Dim prefix = Path.Combine(Path.GetTempPath(), "gdpage-" & Guid.NewGuid().ToString("N"))
        Dim start As New ProcessStartInfo("pdftoppm") With {
            .UseShellExecute = False, .RedirectStandardError = True, .CreateNoWindow = True,
            .Arguments = String.Format("-r {0} -f {1} -l {1} -png -singlefile ""{2}"" ""{3}""", dpi, page, pdfFile, prefix)}
        Dim pngFile = prefix & ".png"
        Try
            Using p = Process.Start(start)
                Dim errors = p.StandardError.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 OrElse Not File.Exists(pngFile) Then Throw New IOException("pdftoppm: " & errors.Trim())
            End Using
            Using source = Image.FromStream(New MemoryStream(File.ReadAllBytes(pngFile)))
                Dim picture = ImageStore.CopyBitmap(source)
                picture.SetResolution(dpi, dpi)
                Return picture
            End Using
        Finally
            If File.Exists(pngFile) Then File.Delete(pngFile)
        End Try
    End Function

    ''' <summary>All pages of a PDF file as bitmaps, made by one run of pdftoppm.</summary>
    Friend Shared Function RenderPages(pdfFile As String, dpi As Integer) As List(Of Bitmap)
        Dim folder = Path.Combine(Path.GetTempPath(), "gdpages-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim start As New ProcessStartInfo("pdftoppm") With {
                .UseShellExecute = False, .RedirectStandardError = True, .CreateNoWindow = True,
                .Arguments = String.Format("-r {0} -png ""{1}"" ""{2}""", dpi, pdfFile, Path.Combine(folder, "p"))}
            Using p = Process.Start(start)
                Dim errors = p.StandardError.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 Then Throw New IOException("pdftoppm: " & errors.Trim())
            End Using
            ' pdftoppm names the files p-1.png or p-01.png ...; the number gives the order.
            Dim pages As New List(Of Bitmap)
            For Each f In Directory.GetFiles(folder, "p-*.png").OrderBy(Function(n) CInt(Path.GetFileNameWithoutExtension(n).Substring(2)))
                Using source = Image.FromStream(New MemoryStream(File.ReadAllBytes(f)))
                    pages.Add(ImageStore.CopyBitmap(source))
                End Using
            Next
            Return pages
        Finally
            Directory.Delete(folder, True)
        End Try
    End Function
End Class
