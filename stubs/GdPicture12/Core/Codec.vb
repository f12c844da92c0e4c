' Stand-in for the imaging library GdPicture: reading and writing of image files. TIFF (all
' pages, 1-bit fax pages kept 1-bit, CCITT/LZW/JPEG compression) goes through LibTiff.NET;
' JPEG, PNG, BMP and GIF through System.Drawing; PBM is read and written here.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports BitMiracle.LibTiff.Classic

Friend NotInheritable Class Codec

    ''' <summary>The format named by the first bytes of a file.</summary>
    Friend Shared Function DetectFormat(header As Byte()) As DocumentFormat
        If header Is Nothing OrElse header.Length < 4 Then Return DocumentFormat.DocumentFormatUNKNOWN
        If header(0) = &H25 AndAlso header(1) = &H50 AndAlso header(2) = &H44 AndAlso header(3) = &H46 Then Return DocumentFormat.DocumentFormatPDF
        If (header(0) = &H49 AndAlso header(1) = &H49 AndAlso header(2) = 42 AndAlso header(3) = 0) OrElse
           (header(0) = &H4D AndAlso header(1) = &H4D AndAlso header(2) = 0 AndAlso header(3) = 42) Then Return DocumentFormat.DocumentFormatTIFF
        If header(0) = &HFF AndAlso header(1) = &HD8 AndAlso header(2) = &HFF Then Return DocumentFormat.DocumentFormatJPEG
        If header(0) = &H89 AndAlso header(1) = &H50 AndAlso header(2) = &H4E AndAlso header(3) = &H47 Then Return DocumentFormat.DocumentFormatPNG
        If header(0) = &H42 AndAlso header(1) = &H4D Then Return DocumentFormat.DocumentFormatBMP
        If header(0) = &H50 AndAlso (header(1) = &H31 OrElse header(1) = &H34) AndAlso (header(2) = 10 OrElse header(2) = 13 OrElse header(2) = 32 OrElse header(2) = 9) Then Return DocumentFormat.DocumentFormatPBM
        Return DocumentFormat.DocumentFormatUNKNOWN
    End Function

    Friend Shared Function FormatFromFileName(fileName As String) As DocumentFormat
        Select Case LCase(Path.GetExtension(If(fileName, "")))
            Case ".pdf" : Return DocumentFormat.DocumentFormatPDF
            Case ".tif", ".tiff" : Return DocumentFormat.DocumentFormatTIFF
            Case ".jpg", ".jpeg", ".jpe", ".jfif" : Return DocumentFormat.DocumentFormatJPEG
            Case ".png" : Return DocumentFormat.DocumentFormatPNG
            Case ".bmp", ".dib" : Return DocumentFormat.DocumentFormatBMP
            Case ".pbm" : Return DocumentFormat.DocumentFormatPBM
        End Select
        Return DocumentFormat.DocumentFormatUNKNOWN
    End Function

    ''' <summary>All pages of an image file, or Nothing when the bytes are no image.</summary>
    Friend Shared Function Load(data As Byte()) As GdImage
        Dim format = DetectFormat(data)
        Select Case format
            Case DocumentFormat.DocumentFormatPDF
                Return Nothing
            Case DocumentFormat.DocumentFormatTIFF
                Return LoadTiff(data)
            Case DocumentFormat.DocumentFormatPBM
                Dim image As New GdImage
                image.Pages.Add(LoadPbm(data))
                Return image
        End Select
        Try
            Using ms As New MemoryStream(data, False)
                Using source = System.Drawing.Image.FromStream(ms)
                    Dim image As New GdImage
                    image.Pages.Add(ImageStore.CopyBitmap(source))
                    Return image
                End Using
            End Using
        Catch ex As ArgumentException
            Return Nothing
        Catch ex As OutOfMemoryException
            Return Nothing
        End Try
    End Function

#Region "TIFF"
    Private Shared Function LoadTiff(data As Byte()) As GdImage
        Using ms As New MemoryStream(data, False)
            Using tif = Tiff.ClientOpen("in-memory", "r", ms, New TiffStream())
                If tif Is Nothing Then Return Nothing
                Dim image As New GdImage
                Dim count = tif.NumberOfDirectories()
                For i As Short = 0 To CShort(count - 1)
                    tif.SetDirectory(i)
                    image.Pages.Add(ReadTiffPage(tif))
                Next
                image.IsMultiPageTiff = count > 1
                Return image
            End Using
        End Using
    End Function

    Private Shared Function FieldInt(tif As Tiff, tag As TiffTag, fallback As Integer) As Integer
        Dim v = tif.GetField(tag)
        If v Is Nothing Then Return fallback
        Return v(0).ToInt()
    End Function

    Private Shared Function ReadTiffPage(tif As Tiff) As Bitmap
        Dim width = FieldInt(tif, TiffTag.IMAGEWIDTH, 0)
        Dim height = FieldInt(tif, TiffTag.IMAGELENGTH, 0)
        Dim bits = FieldInt(tif, TiffTag.BITSPERSAMPLE, 1)
        Dim samples = FieldInt(tif, TiffTag.SAMPLESPERPIXEL, 1)
        Dim photometricValue = CType(FieldInt(tif, TiffTag.PHOTOMETRIC, Photometric.MINISWHITE), Photometric)
        Dim pageCompression = CType(FieldInt(tif, TiffTag.COMPRESSION, BitMiracle.LibTiff.Classic.Compression.NONE), BitMiracle.LibTiff.Classic.Compression)
        Dim dpiX As Single = 200, dpiY As Single = 200
        Dim xr = tif.GetField(TiffTag.XRESOLUTION), yr = tif.GetField(TiffTag.YRESOLUTION)
        If xr IsNot Nothing Then dpiX = xr(0).ToFloat()
        If yr IsNot Nothing Then dpiY = yr(0).ToFloat()
        If FieldInt(tif, TiffTag.RESOLUTIONUNIT, ResUnit.INCH) = ResUnit.CENTIMETER Then dpiX *= 2.54F : dpiY *= 2.54F
        If dpiX <= 0 Then dpiX = 200
        If dpiY <= 0 Then dpiY = dpiX
        ' Fax pages in normal resolution have half the vertical resolution; they keep their rows.
        Dim bmp As Bitmap
        Dim scanline(tif.ScanlineSize() - 1) As Byte
        If samples = 1 AndAlso (bits = 1 OrElse bits = 8) AndAlso tif.IsTiled() = False AndAlso
           (photometricValue = Photometric.MINISWHITE OrElse photometricValue = Photometric.MINISBLACK) AndAlso
           pageCompression <> BitMiracle.LibTiff.Classic.Compression.OJPEG Then
            Dim format = If(bits = 1, PixelFormat.Format1bppIndexed, PixelFormat.Format8bppIndexed)
            bmp = New Bitmap(width, height, format)
            bmp.Palette = GrayPalette(bmp.Palette, If(bits = 1, 2, 256))
            Dim invert = (photometricValue = Photometric.MINISWHITE)
            Dim bd = bmp.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, format)
            Dim rowBytes = Math.Min(scanline.Length, bd.Stride)
            For y = 0 To height - 1
                tif.ReadScanline(scanline, y)
                If invert Then
                    For x = 0 To rowBytes - 1
                        scanline(x) = CByte(scanline(x) Xor &HFF)
                    Next
                End If
                Marshal.Copy(scanline, 0, bd.Scan0 + y * bd.Stride, rowBytes)
            Next
            bmp.UnlockBits(bd)
        Else
            Dim raster(width * height - 1) As Integer
            tif.ReadRGBAImageOriented(width, height, raster, Orientation.TOPLEFT)
            bmp = New Bitmap(width, height, PixelFormat.Format24bppRgb)
            Dim bd = bmp.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
            Dim row(bd.Stride - 1) As Byte
            For y = 0 To height - 1
                For x = 0 To width - 1
                    Dim p = raster(y * width + x)
                    row(x * 3) = CByte(Tiff.GetB(p))
                    row(x * 3 + 1) = CByte(Tiff.GetG(p))
                    row(x * 3 + 2) = CByte(Tiff.GetR(p))
                Next
                Marshal.Copy(row, 0, bd.Scan0 + y * bd.Stride, row.Length)
            Next
            bmp.UnlockBits(bd)
        End If
        bmp.SetResolution(dpiX, dpiY)
        Return bmp
    End Function

    ''' <summary>Writes pages as one TIFF. CCITT compression makes 1-bit pages of pages that
    ''' are not; JPEG makes 24-bit pages of 1-bit ones.</summary>
    Friend Shared Sub WriteTiff(pages As IList(Of Bitmap), target As Stream, compression As TiffCompression, Optional dpi As Integer = 0)
        Dim buffer As New MemoryStream()
        Using tif = Tiff.ClientOpen("in-memory", "w", buffer, New NonClosingTiffStream())
            For i = 0 To pages.Count - 1
                WriteTiffPage(tif, pages(i), compression, dpi, i, pages.Count)
            Next
        End Using
        buffer.Position = 0
        buffer.CopyTo(target)
    End Sub

    Private Shared Sub WriteTiffPage(tif As Tiff, page As Bitmap, compression As TiffCompression, dpi As Integer, index As Integer, count As Integer)
        Dim source = page
        Dim kind As Integer ' 1 = bitonal, 8 = gray, 24 = colour
        Select Case compression
            Case TiffCompression.TiffCompressionCCITT3, TiffCompression.TiffCompressionCCITT4
                kind = 1
            Case TiffCompression.TiffCompressionJPEG
                kind = If(page.PixelFormat = PixelFormat.Format8bppIndexed AndAlso ImageOps.IsGrayPalette(page), 8, 24)
            Case Else
                If page.PixelFormat = PixelFormat.Format1bppIndexed Then
                    kind = 1
                ElseIf page.PixelFormat = PixelFormat.Format8bppIndexed AndAlso ImageOps.IsGrayPalette(page) Then
                    kind = 8
                Else
                    kind = 24
                End If
        End Select
        Dim converted As Bitmap = Nothing
        If kind = 1 AndAlso page.PixelFormat <> PixelFormat.Format1bppIndexed Then converted = ImageOps.To1Bpp(page, 128)
        If kind = 24 AndAlso page.PixelFormat <> PixelFormat.Format24bppRgb Then converted = ImageOps.To24Bpp(page)
        If converted IsNot Nothing Then source = converted

        Dim codecCompression As BitMiracle.LibTiff.Classic.Compression
        Select Case compression
            Case TiffCompression.TiffCompressionCCITT3 : codecCompression = BitMiracle.LibTiff.Classic.Compression.CCITTFAX3
            Case TiffCompression.TiffCompressionCCITT4 : codecCompression = BitMiracle.LibTiff.Classic.Compression.CCITTFAX4
            Case TiffCompression.TiffCompressionJPEG : codecCompression = BitMiracle.LibTiff.Classic.Compression.JPEG
            Case TiffCompression.TiffCompressionLZW : codecCompression = BitMiracle.LibTiff.Classic.Compression.LZW
            Case Else ' AUTO and plain numbers: the best lossless compression for the page
                codecCompression = If(kind = 1, BitMiracle.LibTiff.Classic.Compression.CCITTFAX4, BitMiracle.LibTiff.Classic.Compression.LZW)
        End Select

        Dim width = source.Width, height = source.Height
        tif.SetField(TiffTag.IMAGEWIDTH, width)
        tif.SetField(TiffTag.IMAGELENGTH, height)
        tif.SetField(TiffTag.BITSPERSAMPLE, If(kind = 24, 8, kind))
        tif.SetField(TiffTag.SAMPLESPERPIXEL, If(kind = 24, 3, 1))
        tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
        tif.SetField(TiffTag.COMPRESSION, codecCompression)
        tif.SetField(TiffTag.PHOTOMETRIC, If(kind = 1, Photometric.MINISWHITE, If(kind = 8, Photometric.MINISBLACK, Photometric.RGB)))
        If codecCompression = BitMiracle.LibTiff.Classic.Compression.JPEG Then tif.SetField(TiffTag.JPEGQUALITY, 85)
        tif.SetField(TiffTag.ROWSPERSTRIP, If(codecCompression = BitMiracle.LibTiff.Classic.Compression.JPEG, 16, height))
        Dim resX As Single = If(dpi > 0, dpi, source.HorizontalResolution)
        Dim resY As Single = If(dpi > 0, dpi, source.VerticalResolution)
        tif.SetField(TiffTag.XRESOLUTION, resX)
        tif.SetField(TiffTag.YRESOLUTION, resY)
        tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
        If count > 1 Then
            tif.SetField(TiffTag.SUBFILETYPE, FileType.PAGE)
            tif.SetField(TiffTag.PAGENUMBER, index, count)
        End If

        Dim bd = source.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, source.PixelFormat)
        Dim rowBytes = If(kind = 1, (width + 7) \ 8, If(kind = 8, width, width * 3))
        Dim row(rowBytes - 1) As Byte
        Dim blackIsZero = (kind = 1 AndAlso ImageOps.PaletteIndexIsBlack(source, 0))
        For y = 0 To height - 1
            Marshal.Copy(bd.Scan0 + y * bd.Stride, row, 0, rowBytes)
            If kind = 1 AndAlso blackIsZero Then
                ' System.Drawing keeps black as 0; TIFF min-is-white keeps black as 1.
                For x = 0 To rowBytes - 1
                    row(x) = CByte(row(x) Xor &HFF)
                Next
            ElseIf kind = 8 Then
                Dim pal = source.Palette.Entries
                For x = 0 To rowBytes - 1
                    row(x) = pal(row(x)).R
                Next
            ElseIf kind = 24 Then
                For x = 0 To width - 1
                    Dim b = row(x * 3)
                    row(x * 3) = row(x * 3 + 2)
                    row(x * 3 + 2) = b
                Next
            End If
            tif.WriteScanline(row, y)
        Next
        source.UnlockBits(bd)
        tif.WriteDirectory()
        If converted IsNot Nothing Then converted.Dispose()
    End Sub

    Private Class NonClosingTiffStream
        Inherits TiffStream
        Public Overrides Sub Close(clientData As Object)
        End Sub
    End Class

    Friend Shared Function GrayPalette(palette As ColorPalette, count As Integer) As ColorPalette
        For i = 0 To count - 1
            Dim v = If(count = 2, i * 255, i)
            palette.Entries(i) = Color.FromArgb(v, v, v)
        Next
        Return palette
    End Function
#End Region

#Region "PBM"
    Private Shared Function LoadPbm(data As Byte()) As Bitmap
        Dim pos = 2
        Dim binary = (data(1) = &H34)
        Dim readNumber = Function() As Integer
                             Do While pos < data.Length
                                 If data(pos) = &H23 Then ' comment
                                     Do While pos < data.Length AndAlso data(pos) <> 10
                                         pos += 1
                                     Loop
                                 ElseIf data(pos) < &H30 OrElse data(pos) > &H39 Then
                                     pos += 1
                                 Else
                                     Exit Do
                                 End If
                             Loop
                             Dim n = 0
                             Do While pos < data.Length AndAlso data(pos) >= &H30 AndAlso data(pos) <= &H39
                                 n = n * 10 + (data(pos) - &H30)
                                 pos += 1
                             Loop
                             Return n
                         End Function
        Dim width = readNumber(), height = readNumber()
        pos += 1
        Dim bmp As New Bitmap(width, height, PixelFormat.Format1bppIndexed)
        bmp.Palette = GrayPalette(bmp.Palette, 2)
        Dim bd = bmp.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format1bppIndexed)
        Dim rowBytes = (width + 7) \ 8
        Dim row(rowBytes - 1) As Byte
        For y = 0 To height - 1
            If binary Then
                For x = 0 To rowBytes - 1
                    Dim i = pos + y * rowBytes + x
                    ' PBM keeps black as 1, System.Drawing as 0.
                    row(x) = CByte(If(i < data.Length, data(i), 0) Xor &HFF)
                Next
            Else
                Array.Clear(row, 0, rowBytes)
                For x = 0 To width - 1
                    Do While pos < data.Length AndAlso data(pos) <> &H30 AndAlso data(pos) <> &H31
                        pos += 1
                    Loop
                    Dim black = pos < data.Length AndAlso data(pos) = &H31
                    pos += 1
                    If Not black Then row(x \ 8) = CByte(row(x \ 8) Or (&H80 >> (x Mod 8)))
                Next
            End If
            Marshal.Copy(row, 0, bd.Scan0 + y * bd.Stride, rowBytes)
        Next
        bmp.UnlockBits(bd)
        Return bmp
    End Function

    ''' <summary>Binary PBM (P4) of the page made bitonal.</summary>
    Private Shared Sub WritePbm(page As Bitmap, target As Stream)
        Dim bitonal = If(page.PixelFormat = PixelFormat.Format1bppIndexed, page, ImageOps.To1Bpp(page, 128))
        Dim header = Text.Encoding.ASCII.GetBytes("P4" & vbLf & bitonal.Width & " " & bitonal.Height & vbLf)
        target.Write(header, 0, header.Length)
        Dim bd = bitonal.LockBits(New Rectangle(0, 0, bitonal.Width, bitonal.Height), ImageLockMode.ReadOnly, PixelFormat.Format1bppIndexed)
        Dim rowBytes = (bitonal.Width + 7) \ 8
        Dim row(rowBytes - 1) As Byte
        Dim blackIsZero = ImageOps.PaletteIndexIsBlack(bitonal, 0)
        For y = 0 To bitonal.Height - 1
            Marshal.Copy(bd.Scan0 + y * bd.Stride, row, 0, rowBytes)
            If blackIsZero Then
                For x = 0 To rowBytes - 1
                    row(x) = CByte(row(x) Xor &HFF)
                Next
            End If
            target.Write(row, 0, rowBytes)
        Next
        bitonal.UnlockBits(bd)
        If bitonal IsNot page Then bitonal.Dispose()
    End Sub
#End Region

    ''' <summary>Writes the current page in a format; for JPEG the parameter is the quality,
    ''' for TIFF the compression.</summary>
    Friend Shared Sub Save(page As Bitmap, target As Stream, format As DocumentFormat, parameter As Integer)
        Select Case format
            Case DocumentFormat.DocumentFormatTIFF
                WriteTiff(New List(Of Bitmap) From {page}, target, CType(parameter, TiffCompression))
            Case DocumentFormat.DocumentFormatPBM
                WritePbm(page, target)
            Case DocumentFormat.DocumentFormatJPEG
                Dim quality = If(parameter >= 1 AndAlso parameter <= 100, parameter, 90)
                Dim rgb = If(page.PixelFormat = PixelFormat.Format24bppRgb, page, ImageOps.To24Bpp(page))
                Dim encoder = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
                Using ps As New EncoderParameters(1)
                    ps.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, CLng(quality))
                    rgb.Save(target, encoder, ps)
                End Using
                If rgb IsNot page Then rgb.Dispose()
            Case DocumentFormat.DocumentFormatPNG
                page.Save(target, ImageFormat.Png)
            Case DocumentFormat.DocumentFormatBMP
                page.Save(target, ImageFormat.Bmp)
            Case DocumentFormat.DocumentFormatPDF
                Using pdf As New GdPicturePDF
                    pdf.NewPDF()
                    pdf.AddPage(page)
                    pdf.SaveToStream(target)
                End Using
            Case Else
                ' Formats without a case of their own, GIF among them, throw here, whereas
                ' GdPicture itself can also write GIF files.
                Throw New ArgumentException("unknown document format " & CInt(format))
        End Select
    End Sub
End Class
