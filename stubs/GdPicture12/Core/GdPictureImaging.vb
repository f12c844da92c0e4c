' Stand-in for the imaging library GdPicture: GdPictureImaging, the image-id API the programs
' call (load, clone, convert, clean up, save, print, release). Written from its callers; the
' pixels are System.Drawing bitmaps held in ImageStore. Every call sets the status GetStat
' returns and does not throw; a call on an id that holds no image does nothing.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class GdPictureImaging
    Implements IDisposable

    Private mStatus As GdPictureStatus = GdPictureStatus.OK
    Private mPrinterName As String = ""
    Private mDocumentName As String = "Document"

    Public Function GetStat() As GdPictureStatus
        Return mStatus
    End Function

    ''' <summary>Runs an action on the image of an id and records the outcome.</summary>
    Private Function Apply(imageID As Integer, action As Action(Of GdImage)) As GdPictureStatus
        Dim image = ImageStore.Get(imageID)
        If image Is Nothing Then
            mStatus = GdPictureStatus.InvalidParameter
            Return mStatus
        End If
        Try
            SyncLock image
                action(image)
            End SyncLock
            mStatus = GdPictureStatus.OK
        Catch ex As Exception
            Trace.WriteLine("GdPictureImaging: " & ex.Message)
            mStatus = GdPictureStatus.GenericError
        End Try
        Return mStatus
    End Function

    Private Function Register(image As GdImage) As Integer
        If image Is Nothing OrElse image.Pages.Count = 0 Then
            mStatus = GdPictureStatus.UnknownImageFormat
            Return 0
        End If
        mStatus = GdPictureStatus.OK
        Return ImageStore.Add(image)
    End Function

#Region "Create and release"
    ''' <summary>
    ''' DirectAccess is ignored and the whole file is read into memory at once, whereas GdPicture
    ''' with DirectAccess reads the pixels from the file as they are needed and keeps the file open.
    ''' </summary>
    Public Function CreateGdPictureImageFromFile(FilePath As String, Optional DirectAccess As Boolean = False) As Integer
        Try
            If Not File.Exists(FilePath) Then
                mStatus = GdPictureStatus.FileNotFound
                Return 0
            End If
            Return Register(Codec.Load(File.ReadAllBytes(FilePath)))
        Catch ex As Exception
            mStatus = GdPictureStatus.GenericError
            Return 0
        End Try
    End Function

    Public Function CreateGdPictureImageFromStream(Stream As Stream) As Integer
        Try
            If Stream.CanSeek Then Stream.Position = 0
            Using ms As New MemoryStream()
                Stream.CopyTo(ms)
                Return Register(Codec.Load(ms.ToArray()))
            End Using
        Catch ex As Exception
            mStatus = GdPictureStatus.GenericError
            Return 0
        End Try
    End Function

    Public Function CreateGdPictureImageFromByteArray(Data As Byte()) As Integer
        Try
            Return Register(Codec.Load(Data))
        Catch ex As Exception
            mStatus = GdPictureStatus.GenericError
            Return 0
        End Try
    End Function

    Public Function CreateGdPictureImageFromBitmap(Bitmap As Bitmap) As Integer
        If Bitmap Is Nothing Then
            mStatus = GdPictureStatus.InvalidParameter
            Return 0
        End If
        Return ImageStore.Add(ImageStore.CopyBitmap(Bitmap))
    End Function

    Public Function CreateGdPictureImageFromClipboard() As Integer
        Try
            Dim picture = Clipboard.GetImage()
            If picture IsNot Nothing Then
                mStatus = GdPictureStatus.OK
                Return ImageStore.Add(ImageStore.CopyBitmap(picture))
            End If
            ' Pictures also travel as "PNG" data (Mono's clipboard keeps no bitmaps).
            Dim png = TryCast(Clipboard.GetData("PNG"), Stream)
            If png IsNot Nothing Then Return CreateGdPictureImageFromStream(png)
        Catch ex As Exception
        End Try
        ' Mono reads no picture another program put on the X clipboard; Debian's xclip hands it on as PNG.
        Try
            Dim start As New ProcessStartInfo("xclip", "-selection clipboard -t image/png -o") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
            Using p = Process.Start(start), png As New MemoryStream()
                p.StandardOutput.BaseStream.CopyTo(png)
                p.WaitForExit()
                If p.ExitCode = 0 AndAlso png.Length > 0 Then
                    png.Position = 0
                    Return CreateGdPictureImageFromStream(png)
                End If
            End Using
        Catch ex As Exception
        End Try
        mStatus = GdPictureStatus.InvalidParameter
        Return 0
    End Function

    ''' <summary>The handle CreateGdPictureImageFromHwnd takes for the whole screen.</summary>
    Public Function GetDesktopHwnd() As IntPtr
        ' Returns zero, not a window handle, unlike GdPicture, which gives the handle of the
        ' desktop window; CreateGdPictureImageFromHwnd here treats zero as the whole screen.
        mStatus = GdPictureStatus.OK
        Return IntPtr.Zero
    End Function

    ''' <summary>A picture of a window of this program, or of the screen for the desktop.</summary>
    Public Function CreateGdPictureImageFromHwnd(Hwnd As IntPtr) As Integer
        Try
            Dim shot As Bitmap
            ' A handle that belongs to no form or control of this program, such as another
            ' program's window, gives a shot of the whole primary screen here, whereas GdPicture
            ' captures the window that the handle names.
            Dim window = If(Hwnd = IntPtr.Zero, Nothing, Control.FromHandle(Hwnd))
            If window IsNot Nothing Then
                shot = New Bitmap(window.Width, window.Height, PixelFormat.Format24bppRgb)
                window.DrawToBitmap(shot, New Rectangle(0, 0, window.Width, window.Height))
            Else
                Dim bounds = Screen.PrimaryScreen.Bounds
                shot = New Bitmap(bounds.Width, bounds.Height, PixelFormat.Format24bppRgb)
                Using g = Graphics.FromImage(shot)
                    g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
                End Using
            End If
            mStatus = GdPictureStatus.OK
            Return ImageStore.Add(shot)
        Catch ex As Exception
            mStatus = GdPictureStatus.GenericError
            Return 0
        End Try
    End Function

    ''' <summary>A new single-page image of the selected page (the callers take the pages of
    ''' a multipage image apart this way).</summary>
    Public Function CreateClonedGdPictureImage(ImageID As Integer) As Integer
        Dim clone As GdImage = Nothing
        Apply(ImageID, Sub(image) clone = image.ClonePage())
        If clone Is Nothing Then Return 0
        Return ImageStore.Add(clone)
    End Function

    Public Function ReleaseGdPictureImage(ImageID As Integer) As GdPictureStatus
        mStatus = If(ImageStore.Remove(ImageID), GdPictureStatus.OK, GdPictureStatus.InvalidParameter)
        Return mStatus
    End Function
#End Region

#Region "Properties of an image"
    Public Function GetWidth(ImageID As Integer) As Integer
        Dim result = 0
        Apply(ImageID, Sub(image) result = image.Bitmap.Width)
        Return result
    End Function

    Public Function GetHeight(ImageID As Integer) As Integer
        Dim result = 0
        Apply(ImageID, Sub(image) result = image.Bitmap.Height)
        Return result
    End Function

    Public Function GetBitDepth(ImageID As Integer) As Integer
        Dim result = 0
        Apply(ImageID, Sub(image) result = System.Drawing.Image.GetPixelFormatSize(image.Bitmap.PixelFormat))
        Return result
    End Function

    Public Function GetPixelFormat(ImageID As Integer) As PixelFormat
        Dim result = PixelFormat.Undefined
        Apply(ImageID, Sub(image) result = image.Bitmap.PixelFormat)
        Return result
    End Function

    ''' <summary>True when every pixel is a shade of grey.</summary>
    Public Function IsGrayscale(ImageID As Integer) As Boolean
        Dim result = False
        Apply(ImageID, Sub(image)
                           Dim bmp = image.Bitmap
                           If (bmp.PixelFormat And PixelFormat.Indexed) <> 0 Then
                               result = ImageOps.IsGrayPalette(bmp)
                               Return
                           End If
                           Dim rgb = ImageOps.To24Bpp(bmp)
                           Dim bd = rgb.LockBits(New Rectangle(0, 0, rgb.Width, rgb.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                           Dim row(rgb.Width * 3 - 1) As Byte
                           result = True
                           For y = 0 To rgb.Height - 1
                               Runtime.InteropServices.Marshal.Copy(bd.Scan0 + y * bd.Stride, row, 0, row.Length)
                               For x = 0 To rgb.Width - 1
                                   If row(x * 3) <> row(x * 3 + 1) OrElse row(x * 3 + 1) <> row(x * 3 + 2) Then result = False : Exit For
                               Next
                               If Not result Then Exit For
                           Next
                           rgb.UnlockBits(bd)
                           rgb.Dispose()
                       End Sub)
        Return result
    End Function

    Public Function IsBlank(ImageID As Integer, Confidence As Double) As Boolean
        Dim result = False
        Apply(ImageID, Sub(image) result = ImageOps.IsBlank(image.Bitmap, Confidence))
        Return result
    End Function
#End Region

#Region "Transformations"
    Public Function Rotate(ImageID As Integer, RotateFlipType As RotateFlipType) As GdPictureStatus
        Return Apply(ImageID, Sub(image) image.Bitmap = ImageOps.RotateFlip(image.Bitmap, RotateFlipType))
    End Function

    Public Function ConvertTo1Bpp(ImageID As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  If image.Bitmap.PixelFormat <> PixelFormat.Format1bppIndexed Then image.Bitmap = ImageOps.To1Bpp(image.Bitmap, 128)
                              End Sub)
    End Function

    ''' <summary>Bitonal by Sauvola's local threshold with factor K over a window of
    ''' WindowSize pixels; the last parameter is taken and not used.</summary>
    Public Function ConvertTo1BppSauvola(ImageID As Integer, K As Double, WindowSize As Integer, Unused As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image) image.Bitmap = ImageOps.Sauvola(image.Bitmap, K, WindowSize))
    End Function

    Public Function ConvertTo24BppRGB(ImageID As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  If image.Bitmap.PixelFormat <> PixelFormat.Format24bppRgb Then image.Bitmap = ImageOps.To24Bpp(image.Bitmap)
                              End Sub)
    End Function

    Public Function ConvertTo8BppGrayScale(ImageID As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image) image.Bitmap = ImageOps.To8BppGray(image.Bitmap))
    End Function

    ''' <summary>Brightness, contrast, saturation and gamma, each -100 to 100.</summary>
    Public Function SetBCSG(ImageID As Integer, Brightness As Integer, Contrast As Integer, Saturation As Integer, Gamma As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image) image.Bitmap = ImageOps.BrightnessContrastSaturationGamma(image.Bitmap, Brightness, Contrast, Saturation, Gamma))
    End Function

    Public Function FxBitonalRemoveIsolatedDots2x2(ImageID As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Dim cleaned = ImageOps.RemoveIsolatedDots2x2(image.Bitmap)
                                  If cleaned IsNot Nothing Then image.Bitmap = ImageOps.ToDepthOf(cleaned, image.Bitmap)
                              End Sub)
    End Function

    ''' <summary>Straightens the page: finds the skew within +/- MaxAngle in steps of AngleStep
    ''' and turns the page back, filling the corners with BackColor. The page keeps its size
    ''' (the last parameter is taken and not used).</summary>
    Public Function AutoDeskew(ImageID As Integer, MaxAngle As Double, BackColor As Color, AngleStep As Double, Unused As Boolean) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Dim angle = ImageOps.FindSkew(image.Bitmap, MaxAngle, AngleStep)
                                  If angle <> 0 Then image.Bitmap = ImageOps.RotateAngle(image.Bitmap, -angle, BackColor)
                              End Sub)
    End Function

    Public Function CropBlackBordersEx(ImageID As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Dim inside = ImageOps.FindInsideBlackBorders(image.Bitmap)
                                  If inside.Size <> image.Bitmap.Size Then image.Bitmap = ImageOps.Crop(image.Bitmap, inside)
                              End Sub)
    End Function
#End Region

#Region "Save"
    Public Function SaveAsStream(ImageID As Integer, Stream As Stream, ImageFormat As DocumentFormat, EncoderParameter As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  ' An editable multipage TIFF is saved with all its pages.
                                  If ImageFormat = DocumentFormat.DocumentFormatTIFF AndAlso image.IsMultiPageTiff Then
                                      Codec.WriteTiff(image.Pages, Stream, CType(EncoderParameter, TiffCompression))
                                  Else
                                      Codec.Save(image.Bitmap, Stream, ImageFormat, EncoderParameter)
                                  End If
                              End Sub)
    End Function

    Public Function SaveAsByteArray(ImageID As Integer, ByRef Data As Byte(), ByRef DataLength As UInteger, ImageFormat As DocumentFormat, EncoderParameter As Integer) As GdPictureStatus
        Dim bytes As Byte() = Nothing
        Apply(ImageID, Sub(image)
                           Using ms As New MemoryStream()
                               Codec.Save(image.Bitmap, ms, ImageFormat, EncoderParameter)
                               bytes = ms.ToArray()
                           End Using
                       End Sub)
        If bytes IsNot Nothing Then
            Data = bytes
            DataLength = CUInt(bytes.Length)
        End If
        Return mStatus
    End Function

    Public Function SaveAsJPEG(ImageID As Integer, FilePath As String, Optional Quality As Integer = 75) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                                      Codec.Save(image.Bitmap, fs, DocumentFormat.DocumentFormatJPEG, Quality)
                                  End Using
                              End Sub)
    End Function

    ''' <summary>The current page as a one-page PDF (PDF/A is not made; the document
    ''' properties are written).</summary>
    Public Function SaveAsPDF(ImageID As Integer, Stream As Stream, PdfA As Boolean, Title As String, Creator As String, Author As String, Subject As String, Keywords As String) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Using pdf As New GdPicturePDF
                                      pdf.NewPDF()
                                      pdf.SetProperties(Title, Creator, Author, Subject, Keywords)
                                      pdf.AddPage(image.Bitmap)
                                      If pdf.SaveToStream(Stream) <> GdPictureStatus.OK Then Throw New IOException("PDF not written")
                                  End Using
                              End Sub)
    End Function

    Public Function SaveAsPDF(ImageID As Integer, FilePath As String, PdfA As Boolean, Title As String, Creator As String, Author As String, Subject As String, Keywords As String) As GdPictureStatus
        Try
            Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                Return SaveAsPDF(ImageID, fs, PdfA, Title, Creator, Author, Subject, Keywords)
            End Using
        Catch ex As Exception
            mStatus = GdPictureStatus.GenericError
            Return mStatus
        End Try
    End Function
#End Region

#Region "Print"
    Public Function PrintSetActivePrinter(PrinterName As String) As Boolean
        mPrinterName = If(PrinterName, "")
        mStatus = GdPictureStatus.OK
        Return True
    End Function

    Public Sub PrintSetDocumentName(DocumentName As String)
        mDocumentName = DocumentName
        mStatus = GdPictureStatus.OK
    End Sub

    ''' <summary>Prints every page of the image on the active printer, each fitted to the
    ''' paper.</summary>
    Public Function PrintFit(ImageID As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image) PrintPages(image.Pages, mPrinterName, mDocumentName, Nothing, PrintSizeMode.Fit))
    End Function

    ''' <summary>As PrintFit after the user chose the printer; False when cancelled.</summary>
    Public Function PrintDialogFit(ImageID As Integer, Optional Owner As IWin32Window = Nothing) As Boolean
        Dim printed = False
        Apply(ImageID, Sub(image)
                           Using dialog As New PrintDialog()
                               dialog.UseEXDialog = True
                               If mPrinterName <> "" Then dialog.PrinterSettings.PrinterName = mPrinterName
                               If dialog.ShowDialog(Owner) <> DialogResult.OK Then Return
                               PrintPages(image.Pages, dialog.PrinterSettings.PrinterName, mDocumentName, dialog.PrinterSettings, PrintSizeMode.Fit)
                               printed = True
                           End Using
                       End Sub)
        Return printed
    End Function

    Friend Enum PrintSizeMode
        Normal
        Fit
        ActualSize
    End Enum

    ''' <summary>Prints pictures one to a sheet through System.Drawing.Printing.</summary>
    Friend Shared Sub PrintPages(pages As IList(Of Bitmap), printerName As String, documentName As String, settings As PrinterSettings, mode As PrintSizeMode)
        If pages.Count = 0 Then Return
        Using document As New PrintDocument()
            If settings IsNot Nothing Then document.PrinterSettings = settings
            If Not String.IsNullOrEmpty(printerName) Then document.PrinterSettings.PrinterName = printerName
            document.DocumentName = If(documentName, "")
            Dim index = 0
            AddHandler document.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim page = pages(index)
                    Dim area = e.MarginBounds
                    ' Page units are hundredths of an inch.
                    Dim w = page.Width / page.HorizontalResolution * 100, h = page.Height / page.VerticalResolution * 100
                    If mode = PrintSizeMode.Fit OrElse (mode = PrintSizeMode.Normal AndAlso (w > area.Width OrElse h > area.Height)) Then
                        Dim f = Math.Min(area.Width / w, area.Height / h)
                        w *= f : h *= f
                    End If
                    e.Graphics.DrawImage(page, CSng(area.Left + (area.Width - w) / 2), CSng(area.Top + (area.Height - h) / 2), CSng(w), CSng(h))
                    index += 1
                    e.HasMorePages = index < pages.Count
                End Sub
            document.Print()
        End Using
    End Sub
#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Images belong to their ids, not to this object: they stay until released.
    End Sub
End Class
