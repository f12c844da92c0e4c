' Wraps the shared GdPicture imaging and PDF objects for three jobs: freeing cached image handles,
' turning a PDF into a multipage TIFF, and picking a TIFF compression from an image's bit depth.
' The cleanup routine also resets the shared handle arrays and closes any open PDF document.
Option Strict Off
Option Explicit On

Module GDPicture
    Public Sub ClearImageRAM()
        Dim i As Integer

        ' Zero marks an empty slot in both arrays, so each handle is set back to zero after
        ' release to prevent a second release.
        For i = 0 To 199
            If myImageID(i) <> 0 Then
                oGdPictureImaging.ReleaseGdPictureImage(myImageID(i))
                myImageID(i) = 0
            End If

            If myImageIDOriginal(i) <> 0 Then
                oGdPictureImaging.ReleaseGdPictureImage(myImageIDOriginal(i))
                myImageIDOriginal(i) = 0
            End If
        Next

        If myImageIDDisplay <> 0 Then oGdPictureImaging.ReleaseGdPictureImage(myImageIDDisplay)

        oGDPicturePDF.CloseDocument()
    End Sub

    Public Sub ConvertPDFtoTIF(ByVal Quelldatei As String, ByVal Zieldatei As String)
        Dim pic As Integer, newMultipage As Integer, Page As Integer
        oGDPicturePDF.LoadFromFile(Quelldatei, True)
        Dim i As Integer = oGDPicturePDF.GetPageCount
        For Page = 1 To i
            oGDPicturePDF.SelectPage(Page)
            Try
                ' On an exception the same render is tried once more; a second failure escapes the
                ' loop.
                pic = oGDPicturePDF.RenderPageToGdPictureImage(200, True)
                oGdPictureImaging.ConvertTo24BppRGB(pic)
            Catch ex As Exception
                pic = oGDPicturePDF.RenderPageToGdPictureImage(200, True)
                oGdPictureImaging.ConvertTo24BppRGB(pic)
            End Try

            ' Page 1 creates the multipage handle, and later pages are inserted into it at their
            ' page number.
            If Page = 1 Then
                newMultipage = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(pic)
            Else
                oGdPictureImaging.TiffInsertPageFromGdPictureImage(newMultipage, Page, pic)
            End If
            ' The rendered page is released once it has been added to the TIFF.
            oGdPictureImaging.ReleaseGdPictureImage(pic)
        Next
        oGDPicturePDF.CloseDocument()
        oGdPictureImaging.TiffSaveMultiPageToFile(newMultipage, Zieldatei, GdPicture12.TiffCompression.TiffCompressionCCITT3)
    End Sub

    Public Function ErmittleBesteTiffKomprimeierung(ByVal GDPImageID As Integer) As GdPicture12.TiffCompression
        Dim Bits As Integer, Compression As GdPicture12.TiffCompression = GdPicture12.TiffCompression.TiffCompressionLZW

        Bits = oGdPictureImaging.GetBitDepth(GDPImageID)

        ' For example, 1 bit gives CCITT4, 8 or 24 bits give JPEG, and any other depth keeps LZW.
        Select Case Bits
            Case 1
                Return GdPicture12.TiffCompression.TiffCompressionCCITT4
            Case 8
                ' Changes the caller's image in place before JPEG is returned.
                If oGdPictureImaging.IsGrayscale(GDPImageID) Then oGdPictureImaging.ConvertTo8BppGrayScale(GDPImageID)
                Return GdPicture12.TiffCompression.TiffCompressionJPEG
            Case 24
                Return GdPicture12.TiffCompression.TiffCompressionJPEG
        End Select
        Return Compression
    End Function
End Module
