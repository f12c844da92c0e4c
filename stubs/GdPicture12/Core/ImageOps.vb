' Stand-in for the imaging library GdPicture: the pixel work behind GdPictureImaging (colour
' depth, rotation, brightness/contrast/gamma, blank-page test, deskew, border crop, speck
' removal, adaptive thresholding), on System.Drawing bitmaps.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Pixel work on System.Drawing bitmaps, done through LockBits and Marshal.Copy one row at a time
''' so that row padding (stride) is skipped. Most methods first turn the picture into a row-major
''' array of brightness values with Gray: indexed pictures go through a palette lookup, others are
''' read as 24-bit using luma weights 299/587/114 per 1000. They then work on that array or on a
''' black mask built from it, and build the result with FromGray (8-bit grey palette) or FromBlack
''' (1-bit, where a set bit is white). Operations that draw in 24 or 32 bits go back through
''' ToDepthOf or To24Bpp. ToDepthOf thresholds 1-bit sources at 128 and regreys grey-palette 8-bit
''' sources. The source resolution is copied to the result, with the two values swapped on quarter
''' turns.
''' </summary>
Friend NotInheritable Class ImageOps

    Friend Shared Function IsGrayPalette(bmp As Bitmap) As Boolean
        If (bmp.PixelFormat And PixelFormat.Indexed) = 0 Then Return False
        For Each c In bmp.Palette.Entries
            If c.R <> c.G OrElse c.G <> c.B Then Return False
        Next
        Return True
    End Function

    Friend Shared Function PaletteIndexIsBlack(bmp As Bitmap, index As Integer) As Boolean
        Dim entries = bmp.Palette.Entries
        If entries.Length <= 1 Then Return index = 0
        Dim other = If(index = 0, 1, 0)
        Return Luma(entries(index)) < Luma(entries(other))
    End Function

    Private Shared Function Luma(c As Color) As Integer
        Return (c.R * 299 + c.G * 587 + c.B * 114) \ 1000
    End Function

    ''' <summary>The brightness (0 to 255) of every pixel, row by row.</summary>
    Friend Shared Function Gray(bmp As Bitmap) As Byte()
        Dim w = bmp.Width, h = bmp.Height
        Dim result(w * h - 1) As Byte
        Select Case bmp.PixelFormat
            Case PixelFormat.Format1bppIndexed, PixelFormat.Format8bppIndexed
                Dim entries = bmp.Palette.Entries
                Dim lut(255) As Byte
                For i = 0 To Math.Min(entries.Length, 256) - 1
                    lut(i) = CByte(Luma(entries(i)))
                Next
                Dim bd = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, bmp.PixelFormat)
                Dim one = bmp.PixelFormat = PixelFormat.Format1bppIndexed
                Dim row(If(one, (w + 7) \ 8, w) - 1) As Byte
                For y = 0 To h - 1
                    Marshal.Copy(bd.Scan0 + y * bd.Stride, row, 0, row.Length)
                    For x = 0 To w - 1
                        Dim index = If(one, (row(x >> 3) >> (7 - (x And 7))) And 1, CInt(row(x)))
                        result(y * w + x) = lut(index)
                    Next
                Next
                bmp.UnlockBits(bd)
            Case Else
                Dim rgb = If(bmp.PixelFormat = PixelFormat.Format24bppRgb, bmp, To24Bpp(bmp))
                Dim bd = rgb.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                Dim row(w * 3 - 1) As Byte
                For y = 0 To h - 1
                    Marshal.Copy(bd.Scan0 + y * bd.Stride, row, 0, row.Length)
                    For x = 0 To w - 1
                        result(y * w + x) = CByte((row(x * 3 + 2) * 299 + row(x * 3 + 1) * 587 + row(x * 3) * 114) \ 1000)
                    Next
                Next
                rgb.UnlockBits(bd)
                If rgb IsNot bmp Then rgb.Dispose()
        End Select
        Return result
    End Function

    Friend Shared Function FromGray(values As Byte(), w As Integer, h As Integer, template As Image) As Bitmap
        Dim bmp As New Bitmap(w, h, PixelFormat.Format8bppIndexed)
        bmp.Palette = Codec.GrayPalette(bmp.Palette, 256)
        Dim bd = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
        For y = 0 To h - 1
            Marshal.Copy(values, y * w, bd.Scan0 + y * bd.Stride, w)
        Next
        bmp.UnlockBits(bd)
        bmp.SetResolution(template.HorizontalResolution, template.VerticalResolution)
        Return bmp
    End Function

    ''' <summary>A 1-bit bitmap (palette black, white) of the pixels marked black.</summary>
    Friend Shared Function FromBlack(black As Boolean(), w As Integer, h As Integer, template As Image) As Bitmap
        Dim bmp As New Bitmap(w, h, PixelFormat.Format1bppIndexed)
        bmp.Palette = Codec.GrayPalette(bmp.Palette, 2)
        Dim bd = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format1bppIndexed)
        Dim row((w + 7) \ 8 - 1) As Byte
        For y = 0 To h - 1
            Array.Clear(row, 0, row.Length)
            For x = 0 To w - 1
                If Not black(y * w + x) Then row(x >> 3) = CByte(row(x >> 3) Or (&H80 >> (x And 7)))
            Next
            Marshal.Copy(row, 0, bd.Scan0 + y * bd.Stride, row.Length)
        Next
        bmp.UnlockBits(bd)
        bmp.SetResolution(template.HorizontalResolution, template.VerticalResolution)
        Return bmp
    End Function

    Friend Shared Function To1Bpp(bmp As Bitmap, threshold As Integer) As Bitmap
        Dim g = Gray(bmp)
        Dim black(g.Length - 1) As Boolean
        For i = 0 To g.Length - 1
            black(i) = g(i) < threshold
        Next
        Return FromBlack(black, bmp.Width, bmp.Height, bmp)
    End Function

    Friend Shared Function To8BppGray(bmp As Bitmap) As Bitmap
        Return FromGray(Gray(bmp), bmp.Width, bmp.Height, bmp)
    End Function

    Friend Shared Function To24Bpp(bmp As Image) As Bitmap
        Dim copy As New Bitmap(bmp.Width, bmp.Height, PixelFormat.Format24bppRgb)
        copy.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution)
        Using g = Graphics.FromImage(copy)
            g.Clear(Color.White)
            g.DrawImage(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
        End Using
        Return copy
    End Function

    ''' <summary>Back to the colour depth of the original after work done in 24 bits.</summary>
    Friend Shared Function ToDepthOf(work As Bitmap, original As Bitmap) As Bitmap
        Select Case original.PixelFormat
            Case PixelFormat.Format1bppIndexed
                Return To1Bpp(work, 128)
            Case PixelFormat.Format8bppIndexed
                If IsGrayPalette(original) Then Return To8BppGray(work)
        End Select
        Return work
    End Function

    Friend Shared Function Crop(bmp As Bitmap, rect As Rectangle) As Bitmap
        rect.Intersect(New Rectangle(0, 0, bmp.Width, bmp.Height))
        If rect.Width <= 0 OrElse rect.Height <= 0 Then Return Nothing
        If (bmp.PixelFormat And PixelFormat.Indexed) <> 0 Then
            Dim g = Gray(bmp)
            If bmp.PixelFormat = PixelFormat.Format1bppIndexed Then
                Dim black(rect.Width * rect.Height - 1) As Boolean
                For y = 0 To rect.Height - 1
                    For x = 0 To rect.Width - 1
                        black(y * rect.Width + x) = g((rect.Y + y) * bmp.Width + rect.X + x) < 128
                    Next
                Next
                Return FromBlack(black, rect.Width, rect.Height, bmp)
            End If
            Dim values(rect.Width * rect.Height - 1) As Byte
            For y = 0 To rect.Height - 1
                Buffer.BlockCopy(g, (rect.Y + y) * bmp.Width + rect.X, values, y * rect.Width, rect.Width)
            Next
            Return FromGray(values, rect.Width, rect.Height, bmp)
        End If
        Dim result As New Bitmap(rect.Width, rect.Height, If(Image.IsAlphaPixelFormat(bmp.PixelFormat), PixelFormat.Format32bppArgb, PixelFormat.Format24bppRgb))
        result.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution)
        Using gr = Graphics.FromImage(result)
            gr.DrawImage(bmp, New Rectangle(0, 0, rect.Width, rect.Height), rect, GraphicsUnit.Pixel)
        End Using
        Return result
    End Function

    ''' <summary>Turns and mirrors in steps of 90 degrees, keeping the colour depth. The pixels
    ''' are moved here (libgdiplus' RotateFlip corrupts memory on some bitmaps).</summary>
    Friend Shared Function RotateFlip(bmp As Bitmap, kind As RotateFlipType) As Bitmap
        Dim turns = CInt(kind) And 3
        Dim flipX = CInt(kind) >= 4
        Dim w = bmp.Width, h = bmp.Height
        Dim format = If(Image.IsAlphaPixelFormat(bmp.PixelFormat), PixelFormat.Format32bppArgb, PixelFormat.Format32bppRgb)
        Dim work = If(bmp.PixelFormat = format, bmp, New Bitmap(w, h, format))
        If work IsNot bmp Then
            Using g = Graphics.FromImage(work)
                g.DrawImage(bmp, New Rectangle(0, 0, w, h), 0, 0, w, h, GraphicsUnit.Pixel)
            End Using
        End If
        Dim src(w * h - 1) As Integer
        Dim sd = work.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, format)
        For y = 0 To h - 1
            Marshal.Copy(sd.Scan0 + y * sd.Stride, src, y * w, w)
        Next
        work.UnlockBits(sd)
        If work IsNot bmp Then work.Dispose()
        Dim dw = If(turns Mod 2 = 1, h, w), dh = If(turns Mod 2 = 1, w, h)
        Dim dst(dw * dh - 1) As Integer
        For y = 0 To dh - 1
            For x = 0 To dw - 1
                Dim tx = If(flipX, dw - 1 - x, x)
                Dim sx, sy As Integer
                Select Case turns
                    Case 0 : sx = tx : sy = y
                    Case 1 : sx = y : sy = h - 1 - tx
                    Case 2 : sx = w - 1 - tx : sy = h - 1 - y
                    Case Else : sx = w - 1 - y : sy = tx
                End Select
                dst(y * dw + x) = src(sy * w + sx)
            Next
        Next
        Dim turned As New Bitmap(dw, dh, format)
        Dim dd = turned.LockBits(New Rectangle(0, 0, dw, dh), ImageLockMode.WriteOnly, format)
        For y = 0 To dh - 1
            Marshal.Copy(dst, y * dw, dd.Scan0 + y * dd.Stride, dw)
        Next
        turned.UnlockBits(dd)
        Dim dpiX = bmp.HorizontalResolution, dpiY = bmp.VerticalResolution
        turned.SetResolution(If(turns Mod 2 = 1, dpiY, dpiX), If(turns Mod 2 = 1, dpiX, dpiY))
        If (bmp.PixelFormat And PixelFormat.Indexed) = 0 Then
            If Image.IsAlphaPixelFormat(bmp.PixelFormat) Then Return turned
            Dim rgb = To24Bpp(turned)
            turned.Dispose()
            Return rgb
        End If
        Dim result = ToDepthOf(turned, bmp)
        If result IsNot turned Then turned.Dispose()
        Return result
    End Function

    ''' <summary>Turns by any angle (clockwise in degrees) around the centre, same size,
    ''' uncovered corners filled with the background colour.</summary>
    Friend Shared Function RotateAngle(bmp As Bitmap, angle As Double, background As Color) As Bitmap
        Dim work As New Bitmap(bmp.Width, bmp.Height, PixelFormat.Format24bppRgb)
        work.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution)
        Using g = Graphics.FromImage(work)
            g.Clear(background)
            g.InterpolationMode = InterpolationMode.Bilinear
            g.TranslateTransform(bmp.Width / 2.0F, bmp.Height / 2.0F)
            g.RotateTransform(CSng(angle))
            g.TranslateTransform(-bmp.Width / 2.0F, -bmp.Height / 2.0F)
            g.DrawImage(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
        End Using
        Dim result = ToDepthOf(work, bmp)
        If result IsNot work Then work.Dispose()
        Return result
    End Function

    Friend Shared Function Resize(bmp As Bitmap, width As Integer, height As Integer, mode As InterpolationMode) As Bitmap
        Dim work As New Bitmap(width, height, PixelFormat.Format24bppRgb)
        work.SetResolution(CSng(bmp.HorizontalResolution * width / bmp.Width), CSng(bmp.VerticalResolution * height / bmp.Height))
        Using g = Graphics.FromImage(work)
            g.InterpolationMode = mode
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            g.DrawImage(bmp, New Rectangle(0, 0, width, height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
        End Using
        Dim result = ToDepthOf(work, bmp)
        If result IsNot work Then work.Dispose()
        Return result
    End Function

    ''' <summary>Brightness, contrast, saturation and gamma, each from -100 to 100 (0 leaves
    ''' the image as it is).</summary>
    Friend Shared Function BrightnessContrastSaturationGamma(bmp As Bitmap, brightness As Integer, contrast As Integer, saturation As Integer, gamma As Integer) As Bitmap
        Dim lut(255) As Byte
        Dim cf = ((100 + Math.Max(-100, Math.Min(100, contrast))) / 100.0) ^ 2
        Dim bf = Math.Max(-100, Math.Min(100, brightness)) * 1.275
        Dim ge = 2 ^ (-Math.Max(-100, Math.Min(100, gamma)) / 50.0)
        For v = 0 To 255
            Dim x = (v - 127.5) * cf + 127.5 + bf
            x = Math.Max(0, Math.Min(255, x))
            x = 255 * (x / 255) ^ ge
            lut(v) = CByte(Math.Round(Math.Max(0, Math.Min(255, x))))
        Next
        If (bmp.PixelFormat And PixelFormat.Indexed) <> 0 Then
            ' Indexed pictures keep their pixels; only their palette changes.
            Dim copy = ImageStore.CopyBitmap(bmp)
            Dim pal = copy.Palette
            For i = 0 To pal.Entries.Length - 1
                Dim c = pal.Entries(i)
                pal.Entries(i) = Color.FromArgb(c.A, lut(c.R), lut(c.G), lut(c.B))
            Next
            copy.Palette = pal
            Return copy
        End If
        Dim sf = (100 + Math.Max(-100, Math.Min(100, saturation))) / 100.0
        Dim result = To24Bpp(bmp)
        Dim bd = result.LockBits(New Rectangle(0, 0, result.Width, result.Height), ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
        Dim row(result.Width * 3 - 1) As Byte
        For y = 0 To result.Height - 1
            Marshal.Copy(bd.Scan0 + y * bd.Stride, row, 0, row.Length)
            For x = 0 To result.Width - 1
                Dim b = CDbl(lut(row(x * 3))), g = CDbl(lut(row(x * 3 + 1))), r = CDbl(lut(row(x * 3 + 2)))
                If sf <> 1 Then
                    Dim l = 0.299 * r + 0.587 * g + 0.114 * b
                    r = l + (r - l) * sf : g = l + (g - l) * sf : b = l + (b - l) * sf
                End If
                row(x * 3) = CByte(Math.Max(0, Math.Min(255, b)))
                row(x * 3 + 1) = CByte(Math.Max(0, Math.Min(255, g)))
                row(x * 3 + 2) = CByte(Math.Max(0, Math.Min(255, r)))
            Next
            Marshal.Copy(row, 0, bd.Scan0 + y * bd.Stride, row.Length)
        Next
        result.UnlockBits(bd)
        Return result
    End Function

    ''' <summary>True when at least the given percentage of the page is empty. The page
    ''' (without a 3% margin at each edge, where scanners leave shadows) is cut into squares of
    ''' an eighth of an inch; a square with at least 2% dark pixels holds content, so specks and
    ''' dust do not count but a few lines of text do.</summary>
    Friend Shared Function IsBlank(bmp As Bitmap, confidence As Double) As Boolean
        Dim g = Gray(bmp)
        Dim w = bmp.Width, h = bmp.Height
        Dim tile = Math.Max(8, CInt(If(bmp.HorizontalResolution > 0, bmp.HorizontalResolution, 96) / 8))
        Dim mx = w * 3 \ 100, my = h * 3 \ 100
        Dim total = 0, empty = 0
        For ty = my To h - 1 - my Step tile
            For tx = mx To w - 1 - mx Step tile
                Dim dark = 0, count = 0
                For y = ty To Math.Min(ty + tile, h - my) - 1
                    For x = tx To Math.Min(tx + tile, w - mx) - 1
                        count += 1
                        If g(y * w + x) < 128 Then dark += 1
                    Next
                Next
                If count = 0 Then Continue For
                total += 1
                If dark * 50 < count Then empty += 1
            Next
        Next
        If total = 0 Then Return True
        Return empty * 100.0 / total >= confidence
    End Function

    ''' <summary>Clears black specks of at most 2 x 2 pixels with only white around them.</summary>
    Friend Shared Function RemoveIsolatedDots2x2(bmp As Bitmap) As Bitmap
        Dim w = bmp.Width, h = bmp.Height
        Dim g = Gray(bmp)
        Dim black(g.Length - 1) As Boolean
        For i = 0 To g.Length - 1
            black(i) = g(i) < 128
        Next
        Dim isBlack = Function(x As Integer, y As Integer) x >= 0 AndAlso y >= 0 AndAlso x < w AndAlso y < h AndAlso black(y * w + x)
        Dim clear As New List(Of Integer)
        For y = 0 To h - 1
            For x = 0 To w - 1
                If Not black(y * w + x) Then Continue For
                ' The speck is the 2 x 2 block starting here (or up/left of here); the ring of 12
                ' pixels around it must be white.
                For Each dy In {0, -1}
                    For Each dx In {0, -1}
                        Dim ox = x + dx, oy = y + dy
                        Dim ringWhite = True
                        For ry = oy - 1 To oy + 2
                            For rx = ox - 1 To ox + 2
                                If (ry = oy OrElse ry = oy + 1) AndAlso (rx = ox OrElse rx = ox + 1) Then Continue For
                                If isBlack(rx, ry) Then ringWhite = False : Exit For
                            Next
                            If Not ringWhite Then Exit For
                        Next
                        If ringWhite Then
                            clear.Add(y * w + x)
                            GoTo NextPixel
                        End If
                    Next
                Next
NextPixel:
            Next
        Next
        If clear.Count = 0 Then Return Nothing
        For Each i In clear
            black(i) = False
        Next
        Return FromBlack(black, w, h, bmp)
    End Function

    ''' <summary>The skew of the text lines in degrees (clockwise positive) within +/- maxAngle,
    ''' found as the angle whose row profile of dark pixels is sharpest.</summary>
    Friend Shared Function FindSkew(bmp As Bitmap, maxAngle As Double, stepAngle As Double) As Double
        Dim scale = Math.Max(1, CInt(Math.Ceiling(Math.Max(bmp.Width, bmp.Height) / 1000.0)))
        Dim g = Gray(bmp)
        Dim w = bmp.Width, h = bmp.Height
        Dim xs As New List(Of Double), ys As New List(Of Double)
        For y = 0 To h - 1 Step scale
            For x = 0 To w - 1 Step scale
                If g(y * w + x) < 128 Then xs.Add(x / scale) : ys.Add(y / scale)
            Next
        Next
        If xs.Count < 20 OrElse stepAngle <= 0 Then Return 0
        Dim diag = CInt(Math.Sqrt((w / scale) ^ 2 + (h / scale) ^ 2)) + 2
        Dim best = 0.0, bestScore = -1.0
        Dim counts(2 * diag) As Integer
        Dim a = -maxAngle
        Do While a <= maxAngle + 0.000001
            Array.Clear(counts, 0, counts.Length)
            Dim t = Math.Tan(a * Math.PI / 180)
            For i = 0 To xs.Count - 1
                Dim r = CInt(ys(i) - xs(i) * t) + diag
                If r >= 0 AndAlso r < counts.Length Then counts(r) += 1
            Next
            Dim score = 0.0
            For i = 1 To counts.Length - 1
                Dim d = CDbl(counts(i) - counts(i - 1))
                score += d * d
            Next
            If score > bestScore OrElse (score = bestScore AndAlso Math.Abs(a) < Math.Abs(best)) Then bestScore = score : best = a
            a += stepAngle
        Loop
        Return best
    End Function

    ''' <summary>The part of the page inside the dark borders a scanner leaves (rows and columns
    ''' at the edges that are mostly dark).</summary>
    Friend Shared Function FindInsideBlackBorders(bmp As Bitmap) As Rectangle
        Dim w = bmp.Width, h = bmp.Height
        Dim g = Gray(bmp)
        Dim darkRow = Function(y As Integer, x0 As Integer, x1 As Integer)
                          Dim n = 0
                          For x = x0 To x1
                              If g(y * w + x) < 96 Then n += 1
                          Next
                          Return n * 2 > (x1 - x0 + 1)
                      End Function
        Dim darkCol = Function(x As Integer, y0 As Integer, y1 As Integer)
                          Dim n = 0
                          For y = y0 To y1
                              If g(y * w + x) < 96 Then n += 1
                          Next
                          Return n * 2 > (y1 - y0 + 1)
                      End Function
        Dim top = 0, bottom = h - 1, left = 0, right = w - 1
        Do While top < h \ 4 AndAlso darkRow(top, left, right) : top += 1 : Loop
        Do While bottom > h - 1 - h \ 4 AndAlso darkRow(bottom, left, right) : bottom -= 1 : Loop
        Do While left < w \ 4 AndAlso darkCol(left, top, bottom) : left += 1 : Loop
        Do While right > w - 1 - w \ 4 AndAlso darkCol(right, top, bottom) : right -= 1 : Loop
        Return New Rectangle(left, top, right - left + 1, bottom - top + 1)
    End Function

    ''' <summary>Adaptive (Sauvola) thresholding: a pixel is black when it is darker than
    ''' mean * (1 + k * (deviation / 128 - 1)) of the window around it.</summary>
    Friend Shared Function Sauvola(bmp As Bitmap, k As Double, windowSize As Integer) As Bitmap
        Dim w = bmp.Width, h = bmp.Height
        Dim g = Gray(bmp)
        Dim sum((w + 1) * (h + 1) - 1) As Double, sq((w + 1) * (h + 1) - 1) As Double
        For y = 1 To h
            Dim rs = 0.0, rq = 0.0
            For x = 1 To w
                Dim v = CDbl(g((y - 1) * w + x - 1))
                rs += v : rq += v * v
                sum(y * (w + 1) + x) = sum((y - 1) * (w + 1) + x) + rs
                sq(y * (w + 1) + x) = sq((y - 1) * (w + 1) + x) + rq
            Next
        Next
        Dim r = Math.Max(1, windowSize \ 2)
        Dim black(g.Length - 1) As Boolean
        For y = 0 To h - 1
            Dim y0 = Math.Max(0, y - r), y1 = Math.Min(h, y + r + 1)
            For x = 0 To w - 1
                Dim x0 = Math.Max(0, x - r), x1 = Math.Min(w, x + r + 1)
                Dim n = (x1 - x0) * (y1 - y0)
                Dim s = sum(y1 * (w + 1) + x1) - sum(y0 * (w + 1) + x1) - sum(y1 * (w + 1) + x0) + sum(y0 * (w + 1) + x0)
                Dim q = sq(y1 * (w + 1) + x1) - sq(y0 * (w + 1) + x1) - sq(y1 * (w + 1) + x0) + sq(y0 * (w + 1) + x0)
                Dim mean = s / n
                Dim dev = Math.Sqrt(Math.Max(0, q / n - mean * mean))
                black(y * w + x) = g(y * w + x) <= mean * (1 + k * (dev / 128 - 1))
            Next
        Next
        Return FromBlack(black, w, h, bmp)
    End Function
End Class
