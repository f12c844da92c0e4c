' Stand-in for the imaging library GdPicture 9: the GdPictureImaging and GdPicturePDF calls
' only the fax server makes (beside the shared ones in ../GdPicture12/Core).
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Public Class GdPictureImaging

    ''' <summary>Grey in 8 bits by the brightness of each pixel.</summary>
    Public Function ConvertTo8BppGrayScaleAdv(ImageID As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image) image.Bitmap = ImageOps.To8BppGray(image.Bitmap))
    End Function

    ''' <summary>Scales the selected page to a width, keeping its aspect ratio.</summary>
    Public Function ResizeWidthRatio(ImageID As Integer, NewWidth As Integer, Interpolation As InterpolationMode) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Dim bmp = image.Bitmap
                                  Dim newHeight = Math.Max(1, CInt(Math.Round(bmp.Height * CDbl(NewWidth) / bmp.Width)))
                                  image.Bitmap = ImageOps.Resize(bmp, NewWidth, newHeight, Interpolation)
                              End Sub)
    End Function

    Public Function SaveAsTIFF(ImageID As Integer, FilePath As String, Compression As TiffCompression) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                                      Codec.WriteTiff(New List(Of Bitmap) From {image.Bitmap}, fs, Compression)
                                  End Using
                              End Sub)
    End Function
End Class

Partial Public Class GdPicturePDF
    ''' <summary>As RenderPageToGdPictureImage.</summary>
    Public Function RenderPageToGdPictureImageEx(Dpi As Integer, RenderFormFields As Boolean) As Integer
        Return RenderPageToGdPictureImage(Dpi, RenderFormFields)
    End Function
End Class
