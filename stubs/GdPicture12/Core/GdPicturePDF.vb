' Stand-in for the imaging library GdPicture: GdPicturePDF, written from its callers. The
' document is held and written by PDFsharp; page pictures come from Debian's pdftoppm
' (poppler-utils). Every call sets the status GetStat returns and does not throw.
Imports System.Drawing.Imaging
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Partial Public Class GdPicturePDF
    Implements IDisposable

    Private mDocument As PdfDocument
    Private mPage As Integer
    Private mStatus As GdPictureStatus = GdPictureStatus.OK
    ''' <summary>The document as last written, for pdftoppm; Nothing after a change.</summary>
    Private mRenderFile As String

    Public Function GetStat() As GdPictureStatus
        Return mStatus
    End Function

    Private Function Run(action As Action) As GdPictureStatus
        Try
            action()
            mStatus = GdPictureStatus.OK
        Catch ex As Exception
            Trace.WriteLine("GdPicturePDF: " & ex.Message)
            mStatus = If(TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidOperationException, GdPictureStatus.InvalidParameter, GdPictureStatus.GenericError)
        End Try
        Return mStatus
    End Function

    ''' <summary>Counts the changes, so that a viewer knows when its page pictures are old.</summary>
    Friend ReadOnly Property Version As Integer
        Get
            Return mVersion
        End Get
    End Property
    Private mVersion As Integer

    Private Sub Changed()
        mVersion += 1
        If mRenderFile IsNot Nothing Then
            Try
                File.Delete(mRenderFile)
            Catch ex As IOException
            End Try
            mRenderFile = Nothing
        End If
    End Sub

    Private ReadOnly Property CurrentPage As PdfPage
        Get
            If mDocument Is Nothing OrElse mPage < 1 OrElse mPage > mDocument.PageCount Then Throw New InvalidOperationException("no page selected")
            Return mDocument.Pages(mPage - 1)
        End Get
    End Property

#Region "Open, new, close"
    Public Function NewPDF() As GdPictureStatus
        Return Run(Sub()
                       CloseDocument()
                       mDocument = New PdfDocument()
                       mPage = 0
                   End Sub)
    End Function

    Private Sub Open(data As Byte())
        CloseDocument()
        Using ms As New MemoryStream(data, False)
            mDocument = PdfReader.Open(ms, PdfDocumentOpenMode.Modify)
        End Using
        mPage = If(mDocument.PageCount > 0, 1, 0)
    End Sub

    Public Function LoadFromFile(FilePath As String, OpenForWriting As Boolean) As GdPictureStatus
        Return Run(Sub() Open(File.ReadAllBytes(FilePath)))
    End Function

    ''' <summary>Reads the whole stream from its start.</summary>
    Public Function LoadFromStream(Stream As Stream) As GdPictureStatus
        Return Run(Sub()
                       If Stream.CanSeek Then Stream.Position = 0
                       Using ms As New MemoryStream()
                           Stream.CopyTo(ms)
                           Open(ms.ToArray())
                       End Using
                   End Sub)
    End Function

    Public Function CloseDocument() As GdPictureStatus
        Changed()
        If mDocument IsNot Nothing Then mDocument.Dispose()
        mDocument = Nothing
        mPage = 0
        mStatus = GdPictureStatus.OK
        Return mStatus
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDocument()
    End Sub
#End Region

#Region "Pages"
    Public Function GetPageCount() As Integer
        mStatus = GdPictureStatus.OK
        Return If(mDocument Is Nothing, 0, mDocument.PageCount)
    End Function

    Public Function SelectPage(Page As Integer) As GdPictureStatus
        If mDocument Is Nothing OrElse Page < 1 OrElse Page > mDocument.PageCount Then
            mStatus = GdPictureStatus.InvalidParameter
        Else
            mPage = Page
            mStatus = GdPictureStatus.OK
        End If
        Return mStatus
    End Function

    ''' <summary>Adds the current page of an image as a new last page, which becomes the
    ''' selected one. With AutoPageSize the page has the size of the picture, else the picture
    ''' is fitted into an A4 page.</summary>
    Public Function AddImageFromGdPictureImage(ImageID As Integer, ImageMask As Boolean, AutoPageSize As Boolean) As GdPictureStatus
        Dim image = ImageStore.Get(ImageID)
        If image Is Nothing OrElse mDocument Is Nothing Then
            mStatus = GdPictureStatus.InvalidParameter
            Return mStatus
        End If
        Return Run(Sub()
                       SyncLock image
                           AddPage(image.Bitmap, AutoPageSize)
                       End SyncLock
                   End Sub)
    End Function

    Friend Sub AddPage(picture As Bitmap, Optional autoPageSize As Boolean = True)
        Changed()
        Dim page = mDocument.AddPage()
        Dim w = picture.Width / CDbl(If(picture.HorizontalResolution > 0, picture.HorizontalResolution, 96)) * 72
        Dim h = picture.Height / CDbl(If(picture.VerticalResolution > 0, picture.VerticalResolution, 96)) * 72
        Dim box As XRect
        If autoPageSize Then
            page.Width = XUnitPt.FromPoint(w)
            page.Height = XUnitPt.FromPoint(h)
            box = New XRect(0, 0, w, h)
        Else
            page.Size = PdfSharp.PageSize.A4
            Dim f = Math.Min(page.Width.Point / w, page.Height.Point / h)
            box = New XRect((page.Width.Point - w * f) / 2, (page.Height.Point - h * f) / 2, w * f, h * f)
        End If
        Using ms As New MemoryStream()
            ' Colour pictures go in as JPEG, bitonal and grey ones lossless as PNG.
            If Image.GetPixelFormatSize(picture.PixelFormat) >= 24 Then
                Codec.Save(picture, ms, DocumentFormat.DocumentFormatJPEG, 90)
            Else
                picture.Save(ms, ImageFormat.Png)
            End If
            ms.Position = 0
            Using picturePdf = XImage.FromStream(ms)
                Using g = XGraphics.FromPdfPage(page)
                    g.DrawImage(picturePdf, box)
                End Using
            End Using
        End Using
        mPage = mDocument.PageCount
    End Sub

    Friend Sub SetProperties(title As String, creator As String, author As String, subject As String, keywords As String)
        mDocument.Info.Title = If(title, "")
        mDocument.Info.Creator = If(creator, "")
        mDocument.Info.Author = If(author, "")
        mDocument.Info.Subject = If(subject, "")
        mDocument.Info.Keywords = If(keywords, "")
    End Sub

    ''' <summary>Appends a copy of a page of another document.</summary>
    Public Function ClonePage(FromPDF As GdPicturePDF, Page As Integer) As GdPictureStatus
        Return Run(Sub()
                       Using source = PdfReader.Open(New MemoryStream(FromPDF.ToBytes()), PdfDocumentOpenMode.Import)
                           Changed()
                           mDocument.AddPage(source.Pages(Page - 1))
                       End Using
                       mPage = mDocument.PageCount
                   End Sub)
    End Function

    Public Function DeletePage(Page As Integer) As GdPictureStatus
        Return Run(Sub()
                       Changed()
                       mDocument.Pages.RemoveAt(Page - 1)
                       mPage = Math.Min(mPage, mDocument.PageCount)
                   End Sub)
    End Function

    ''' <summary>Moves a page to the place of another (numbers from 1).</summary>
    Public Function MovePage(Page As Integer, Destination As Integer) As GdPictureStatus
        Return Run(Sub()
                       Changed()
                       mDocument.Pages.MovePage(Page - 1, Destination - 1)
                   End Sub)
    End Function

    ''' <summary>Turns the selected page clockwise by a multiple of 90 degrees.</summary>
    Public Function RotatePage(Angle As Integer) As GdPictureStatus
        Return Run(Sub()
                       Dim page = CurrentPage
                       Changed()
                       page.Rotate = (((page.Rotate + Angle) Mod 360) + 360) Mod 360
                   End Sub)
    End Function

    ''' <summary>Mirrors the content of the selected page left to right and/or top to bottom.</summary>
    Public Function FlipPage(Horizontal As Boolean, Vertical As Boolean) As GdPictureStatus
        Return Run(Sub()
                       Dim page = CurrentPage
                       If Not Horizontal AndAlso Not Vertical Then Return
                       Changed()
                       Dim box = page.MediaBox
                       Dim inv = Globalization.CultureInfo.InvariantCulture
                       Dim a = If(Horizontal, -1, 1), d = If(Vertical, -1, 1)
                       Dim e = If(Horizontal, box.X1 + box.X2, 0), f = If(Vertical, box.Y1 + box.Y2, 0)
                       Dim matrix = String.Format(inv, "q {0} 0 0 {1} {2} {3} cm" & vbLf, a, d, e, f)
                       page.Contents.PrependContent().CreateStream(Text.Encoding.ASCII.GetBytes(matrix))
                       page.Contents.AppendContent().CreateStream(Text.Encoding.ASCII.GetBytes(vbLf & "Q" & vbLf))
                   End Sub)
    End Function
#End Region

#Region "Render and save"
    Friend Function ToBytes() As Byte()
        If mDocument Is Nothing Then Throw New InvalidOperationException("no document")
        Using ms As New MemoryStream()
            mDocument.Save(ms, False)
            Dim data = ms.ToArray()
            ' A saved PDFsharp document takes no further changes, so it is opened again.
            mDocument.Dispose()
            Using reread As New MemoryStream(data, False)
                mDocument = PdfReader.Open(reread, PdfDocumentOpenMode.Modify)
            End Using
            Return data
        End Using
    End Function

    Public Function SaveToStream(Stream As Stream) As GdPictureStatus
        Return Run(Sub()
                       Dim data = ToBytes()
                       Stream.Write(data, 0, data.Length)
                   End Sub)
    End Function

    Public Function SaveToFile(FilePath As String, Optional PackDocument As Boolean = False) As GdPictureStatus
        Return Run(Sub() File.WriteAllBytes(FilePath, ToBytes()))
    End Function

    ''' <summary>The selected page as a new image of the given resolution (24 bits).</summary>
    Public Function RenderPageToGdPictureImage(Dpi As Integer, RenderFormFields As Boolean) As Integer
        Dim id = 0
        Run(Sub()
                Dim page = mPage
                If mDocument Is Nothing OrElse page < 1 Then Throw New InvalidOperationException("no page selected")
                id = ImageStore.Add(RenderPageBitmap(page, Dpi))
            End Sub)
        Return id
    End Function

    Private Sub EnsureRenderFile()
        If mRenderFile IsNot Nothing Then Return
        Dim data = ToBytes()
        Dim tempFile = Path.Combine(Path.GetTempPath(), "gdpdf-" & Guid.NewGuid().ToString("N") & ".pdf")
        System.IO.File.WriteAllBytes(tempFile, data)
        mRenderFile = tempFile
    End Sub

    ''' <summary>A page (from 1) as a picture, leaving the selected page as it is.</summary>
    Friend Function RenderPageBitmap(page As Integer, dpi As Integer) As Bitmap
        If mDocument Is Nothing OrElse page < 1 OrElse page > mDocument.PageCount Then Return Nothing
        EnsureRenderFile()
        Return PdfRaster.RenderPage(mRenderFile, page, dpi)
    End Function

    ''' <summary>The size of a page in points as it is shown (turned by its rotation).</summary>
    Friend Function PageSizePoints(page As Integer) As SizeF
        Dim p = mDocument.Pages(page - 1)
        Dim box = p.CropBox
        If box.IsZero Then box = p.MediaBox
        Dim size As New SizeF(CSng(box.Width), CSng(box.Height))
        If (p.Rotate Mod 180) <> 0 Then size = New SizeF(size.Height, size.Width)
        Return size
    End Function

    ''' <summary>Draws a picture over a whole page (as it is shown), e.g. annotations burnt
    ''' into it.</summary>
    Friend Sub DrawOverlay(page As Integer, overlay As Bitmap)
        Dim p = mDocument.Pages(page - 1)
        Dim turn = ((p.Rotate Mod 360) + 360) Mod 360
        ' The picture is of the turned page; the page content is drawn unturned.
        Using picture = ImageOps.RotateFlip(overlay, If(turn = 90, RotateFlipType.Rotate270FlipNone, If(turn = 180, RotateFlipType.Rotate180FlipNone, If(turn = 270, RotateFlipType.Rotate90FlipNone, RotateFlipType.RotateNoneFlipNone))))
            Changed()
            Using ms As New MemoryStream()
                picture.Save(ms, ImageFormat.Png)
                ms.Position = 0
                Using picturePdf = XImage.FromStream(ms)
                    Dim box = p.MediaBox
                    Using g = XGraphics.FromPdfPage(p, XGraphicsPdfPageOptions.Append)
                        g.DrawImage(picturePdf, 0, 0, box.Width, box.Height)
                    End Using
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>All pages as small pictures (for thumbnails), in one run of pdftoppm.</summary>
    Friend Function RenderAllPages(dpi As Integer) As List(Of Bitmap)
        If mDocument Is Nothing OrElse mDocument.PageCount = 0 Then Return New List(Of Bitmap)
        EnsureRenderFile()
        Return PdfRaster.RenderPages(mRenderFile, dpi)
    End Function

    Protected Overrides Sub Finalize()
        Changed()
        MyBase.Finalize()
    End Sub
#End Region
End Class
