' Stand-in for the imaging library GdPicture: the table behind its image ids. An id names one
' image held as System.Drawing bitmaps (one per page for a multipage TIFF); ids are shared by
' every GdPictureImaging, GdViewer and ThumbnailEx of the process, as the callers hand them on.
Imports System.Drawing.Imaging
Imports System.IO

Friend NotInheritable Class GdImage
    Friend ReadOnly Pages As New List(Of Bitmap)
    Friend CurrentPage As Integer
    ''' <summary>Loaded from a TIFF of several pages or made by TiffCreateMultiPage.</summary>
    Friend IsMultiPageTiff As Boolean

    Friend Property Bitmap As Bitmap
        Get
            Return Pages(CurrentPage)
        End Get
        Set(value As Bitmap)
            Dim old = Pages(CurrentPage)
            Pages(CurrentPage) = value
            If old IsNot value Then old.Dispose()
        End Set
    End Property

    ''' <summary>A single-page copy of the selected page.</summary>
    Friend Function ClonePage() As GdImage
        Dim c As New GdImage
        c.Pages.Add(ImageStore.CopyBitmap(Bitmap))
        Return c
    End Function
End Class

Friend NotInheritable Class ImageStore
    Private Shared ReadOnly Images As New Dictionary(Of Integer, GdImage)
    Private Shared NextId As Integer = 1

    Friend Shared Function Add(image As GdImage) As Integer
        SyncLock Images
            Dim id = NextId
            NextId += 1
            Images(id) = image
            Return id
        End SyncLock
    End Function

    Friend Shared Function Add(bitmap As Bitmap) As Integer
        Dim image As New GdImage
        image.Pages.Add(bitmap)
        Return Add(image)
    End Function

    Friend Shared Function [Get](id As Integer) As GdImage
        SyncLock Images
            Dim image As GdImage = Nothing
            Images.TryGetValue(id, image)
            Return image
        End SyncLock
    End Function

    Friend Shared Function Remove(id As Integer) As Boolean
        Dim image As GdImage = Nothing
        SyncLock Images
            If Not Images.TryGetValue(id, image) Then Return False
            Images.Remove(id)
        End SyncLock
        For Each p In image.Pages
            p.Dispose()
        Next
        Return True
    End Function

    ''' <summary>A copy that owns its pixels and keeps the pixel format and resolution.</summary>
    Friend Shared Function CopyBitmap(source As Image) As Bitmap
        Dim copy As Bitmap
        Select Case source.PixelFormat
            Case PixelFormat.Format1bppIndexed, PixelFormat.Format8bppIndexed, PixelFormat.Format4bppIndexed
                copy = New Bitmap(source.Width, source.Height, source.PixelFormat)
                copy.Palette = source.Palette
                Dim src = CType(source, Bitmap)
                Dim rect As New Rectangle(0, 0, source.Width, source.Height)
                Dim sd = src.LockBits(rect, ImageLockMode.ReadOnly, source.PixelFormat)
                Dim dd = copy.LockBits(rect, ImageLockMode.WriteOnly, source.PixelFormat)
                Dim row(Math.Min(Math.Abs(sd.Stride), Math.Abs(dd.Stride)) - 1) As Byte
                For y = 0 To source.Height - 1
                    Runtime.InteropServices.Marshal.Copy(sd.Scan0 + y * sd.Stride, row, 0, row.Length)
                    Runtime.InteropServices.Marshal.Copy(row, 0, dd.Scan0 + y * dd.Stride, row.Length)
                Next
                src.UnlockBits(sd)
                copy.UnlockBits(dd)
            Case Else
                Dim format = If(Image.IsAlphaPixelFormat(source.PixelFormat), PixelFormat.Format32bppArgb, PixelFormat.Format24bppRgb)
                copy = New Bitmap(source.Width, source.Height, format)
                Using g = Graphics.FromImage(copy)
                    g.DrawImage(source, New Rectangle(0, 0, source.Width, source.Height), 0, 0, source.Width, source.Height, GraphicsUnit.Pixel)
                End Using
        End Select
        copy.SetResolution(If(source.HorizontalResolution > 0, source.HorizontalResolution, 96), If(source.VerticalResolution > 0, source.VerticalResolution, 96))
        Return copy
    End Function
End Class
