' Stand-in for the imaging library GdPicture: the multipage TIFF calls of GdPictureImaging.
' A multipage image is an id whose image has several pages, one of them selected. A
' multipage file opened by TiffSaveAsMultiPageFile is kept under the id it was opened with,
' apart from that id's image (the callers release the image and go on adding to the file),
' and is written in full when a page is added (file) and when it is closed.
Imports System.IO

Partial Public Class GdPictureImaging

    Private NotInheritable Class MultiPageFile
        Friend ReadOnly Pages As New List(Of Bitmap)
        Friend FilePath As String
        Friend Stream As Stream
        Friend Compression As TiffCompression
        Friend Dpi As Integer

        Friend Sub Write()
            If FilePath IsNot Nothing Then
                Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                    Codec.WriteTiff(Pages, fs, Compression, Dpi)
                End Using
            Else
                Codec.WriteTiff(Pages, Stream, Compression, Dpi)
            End If
        End Sub
    End Class

    Private Shared ReadOnly OpenFiles As New Dictionary(Of Integer, MultiPageFile)
    Private mTiffOpenForWrite As Boolean

    Private Function OpenFile(imageID As Integer) As MultiPageFile
        SyncLock OpenFiles
            Dim target As MultiPageFile = Nothing
            OpenFiles.TryGetValue(imageID, target)
            Return target
        End SyncLock
    End Function

    ''' <summary>Recorded; every image may be changed and saved again here.</summary>
    Public Function TiffOpenMultiPageForWrite(OpenForWrite As Boolean) As GdPictureStatus
        mTiffOpenForWrite = OpenForWrite
        mStatus = GdPictureStatus.OK
        Return mStatus
    End Function

    Public Function TiffIsMultiPage(ImageID As Integer) As Boolean
        Dim result = False
        Apply(ImageID, Sub(image) result = image.IsMultiPageTiff)
        Return result
    End Function

    Public Function TiffGetPageCount(ImageID As Integer) As Integer
        Dim result = 0
        Apply(ImageID, Sub(image) result = If(image.IsMultiPageTiff, image.Pages.Count, 0))
        Return result
    End Function

    Public Function TiffSelectPage(ImageID As Integer, Page As Integer) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  If Page < 1 OrElse Page > image.Pages.Count Then Throw New ArgumentOutOfRangeException(NameOf(Page))
                                  image.CurrentPage = Page - 1
                              End Sub)
    End Function

    ''' <summary>A new multipage image whose first page is a copy of the image.</summary>
    Public Function TiffCreateMultiPageFromGdPictureImage(ImageID As Integer) As Integer
        Dim created As GdImage = Nothing
        Apply(ImageID, Sub(image)
                           created = New GdImage With {.IsMultiPageTiff = True}
                           created.Pages.Add(ImageStore.CopyBitmap(image.Bitmap))
                       End Sub)
        If created Is Nothing Then Return 0
        Return ImageStore.Add(created)
    End Function

    ''' <summary>Inserts a copy of an image as page number Page (from 1) of a multipage image.</summary>
    Public Function TiffInsertPageFromGdPictureImage(ImageID As Integer, Page As Integer, SourceImageID As Integer) As GdPictureStatus
        Dim source = ImageStore.Get(SourceImageID)
        If source Is Nothing Then
            mStatus = GdPictureStatus.InvalidParameter
            Return mStatus
        End If
        Dim copy As Bitmap
        SyncLock source
            copy = ImageStore.CopyBitmap(source.Bitmap)
        End SyncLock
        Return Apply(ImageID, Sub(image)
                                  Dim index = Math.Max(0, Math.Min(image.Pages.Count, Page - 1))
                                  image.Pages.Insert(index, copy)
                                  image.IsMultiPageTiff = True
                              End Sub)
    End Function

    Public Function TiffAppendPageFromGdPictureImage(ImageID As Integer, SourceImageID As Integer) As GdPictureStatus
        Dim image = ImageStore.Get(ImageID)
        Return TiffInsertPageFromGdPictureImage(ImageID, If(image Is Nothing, 1, image.Pages.Count + 1), SourceImageID)
    End Function

    Public Function TiffSaveMultiPageToFile(ImageID As Integer, FilePath As String, Compression As TiffCompression) As GdPictureStatus
        Return Apply(ImageID, Sub(image)
                                  Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                                      Codec.WriteTiff(image.Pages, fs, Compression)
                                  End Using
                              End Sub)
    End Function

    ''' <summary>Starts a multipage file with the selected page of the image as its first page.</summary>
    Public Function TiffSaveAsMultiPageFile(ImageID As Integer, FilePath As String, Compression As TiffCompression, Optional Dpi As Integer = 0) As GdPictureStatus
        Return StartMultiPageFile(ImageID, New MultiPageFile With {.FilePath = FilePath, .Compression = Compression, .Dpi = Dpi})
    End Function

    ''' <summary>As the file form; the stream is written when the file is closed.</summary>
    Public Function TiffSaveAsMultiPageFile(ImageID As Integer, Stream As Stream, Compression As TiffCompression, Optional Dpi As Integer = 0) As GdPictureStatus
        Return StartMultiPageFile(ImageID, New MultiPageFile With {.Stream = Stream, .Compression = Compression, .Dpi = Dpi})
    End Function

    Private Function StartMultiPageFile(imageID As Integer, target As MultiPageFile) As GdPictureStatus
        Return Apply(imageID, Sub(image)
                                  target.Pages.Add(ImageStore.CopyBitmap(image.Bitmap))
                                  If target.FilePath IsNot Nothing Then target.Write()
                                  SyncLock OpenFiles
                                      OpenFiles(imageID) = target
                                  End SyncLock
                              End Sub)
    End Function

    ''' <summary>Adds an image as the next page of the multipage file opened under ImageID
    ''' (or of the multipage image ImageID when no file is open under it).</summary>
    Public Function TiffAddToMultiPageFile(ImageID As Integer, SourceImageID As Integer, Optional Compression As TiffCompression = TiffCompression.TiffCompressionAUTO, Optional Dpi As Integer = 0) As GdPictureStatus
        Dim target = OpenFile(ImageID)
        If target Is Nothing Then Return TiffAppendPageFromGdPictureImage(ImageID, SourceImageID)
        Return Apply(SourceImageID, Sub(image)
                                        target.Pages.Add(ImageStore.CopyBitmap(image.Bitmap))
                                        If target.FilePath IsNot Nothing Then target.Write()
                                    End Sub)
    End Function

    Public Function TiffCloseMultiPageFile(ImageID As Integer) As GdPictureStatus
        Dim target = OpenFile(ImageID)
        If target Is Nothing Then
            mStatus = GdPictureStatus.InvalidParameter
            Return mStatus
        End If
        SyncLock OpenFiles
            OpenFiles.Remove(ImageID)
        End SyncLock
        Try
            target.Write()
            mStatus = GdPictureStatus.OK
        Catch ex As Exception
            mStatus = GdPictureStatus.GenericError
        End Try
        For Each p In target.Pages
            p.Dispose()
        Next
        Return mStatus
    End Function
End Class
