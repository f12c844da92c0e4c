' Loads one archived file from the MySQL archive into the left or right viewer of a side-by-side
' comparison form, and frees the GdPicture images when the form closes. ReadToViewer reads a
' single row from the mandant's Disk table. It takes the copy blob when CopyFile_Size is nonzero
' and the original blob otherwise, passes the bytes through DeCryptArrayToByte and opens the
' result as a memory stream. Viewer 1 fills nImageID_Viewer1 and nImageID_1, and any other value
' fills nImageID_Viewer2 and nImageID_2. The closing handler releases these same handles.
Imports MySql.Data.MySqlClient
Imports System.IO

Public Class frmVergleichen

    Private Sub UcPnlHeader1_Load(sender As Object, e As EventArgs) Handles UcPnlHeader1.Load

    End Sub

    ''' <summary>
    ''' Releases each nonzero per-page handle and zeroes its slot, then releases the two whole-file
    ''' images; slots 0 to 199 are the range this loop clears.
    ''' </summary>
    Private Sub frmVergleichen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        For x As Integer = 0 To 199
            If Not nImageID_1(x) = 0 Then oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(x)) : nImageID_1(x) = 0
            If Not nImageID_2(x) = 0 Then oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(x)) : nImageID_2(x) = 0
        Next
        If Not nImageID_Viewer1 = 0 Then oGdPictureImaging.ReleaseGdPictureImage(nImageID_Viewer1)
        If Not nImageID_Viewer2 = 0 Then oGdPictureImaging.ReleaseGdPictureImage(nImageID_Viewer2)
    End Sub

    Private Sub frmVergleichen_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Viewer 1 targets the left viewer and any other value the right one; Flag picks which archive
    ''' raster setting is applied afterwards.
    ''' </summary>
    Public Sub ReadToViewer(ByVal PatNr As String, ByVal FileNr As Integer, ByVal Flag As String, ByVal Privatarchiv As Boolean, ByVal Disk As Integer, ByVal Viewer As Integer)
        Dim cmd As New MySqlCommand

        Dim intI As Integer
        Dim lngFileSize As UInt32
        Dim arr() As Byte
        Dim mstream As System.IO.MemoryStream

        Dim AnzMod As Integer
        Dim intCopyFile As Integer

        Using mdbCon As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            mdbCon.Open()
            MDIform.Cursor = Cursors.WaitCursor

            ' Outside the private archive, the last character of PatNr is the SourceTable, so
            ' "12345" queries SourceTable 5; CInt throws if that character is not a digit. The
            ' private archive always uses 10.
            If Privatarchiv = False Then AnzMod = CInt(Microsoft.VisualBasic.Right(PatNr, 1))
            CurrentFileNr = FileNr
            cmd.Connection = mdbCon

            cmd.CommandTimeout = 4000

            If Privatarchiv = True Then AnzMod = 10

            ' The database and table names are concatenated into the SQL text because parameters
            ' cannot stand for identifiers; only FileNr and SourceTable are bound as parameters.
            cmd.CommandText = "SELECT BinFile, File_Size, CopyBinFile, CopyFile_Size, SigData, VideoFile, Video_File_Size FROM " & _
                "seldelin_" & dbMandant & ".Disk" & Disk & " USE INDEX (IdxFileNr, IdxSourceTable) WHERE `FileNr`=@FileNr AND `SourceTable`=@SourceTable"
            cmd.Parameters.AddWithValue("@FileNr", FileNr)
            cmd.Parameters.AddWithValue("@SourceTable", AnzMod)
            Dim reader As MySql.Data.MySqlClient.MySqlDataReader
            reader = cmd.ExecuteReader

            ' Only the first matching row is read. With no row, the cursor is reset and the method
            ' returns without touching either viewer, while Using still disposes the connection.
            reader.Read()

            If reader.HasRows = False Then
                reader.Close()
                MDIform.Cursor = Cursors.Default
                Return
            End If

            ' Example: File_Size 5000 and CopyFile_Size 1200 give a 1200-byte array filled from
            ' CopyBinFile; the array is sized exactly so GetBytes fills it completely.
            intCopyFile = reader.GetInt32("CopyFile_Size")
            If intCopyFile = 0 Then
                lngFileSize = reader.GetInt32("File_Size")
                ReDim arr(lngFileSize - 1)
                reader.GetBytes(reader.GetOrdinal("BinFile"), 0, arr, 0, lngFileSize)
            Else
                lngFileSize = reader.GetInt32("CopyFile_Size")
                ReDim arr(lngFileSize - 1)
                reader.GetBytes(reader.GetOrdinal("CopyBinFile"), 0, arr, 0, lngFileSize)
            End If

            ' The stream is built before the connection closes and is used after the Using block
            ' ends.
            mstream = New MemoryStream(DeCryptArrayToByte(arr))
            reader.Close()
        End Using

        If Viewer = 1 Then
            ' A zero handle means GdPicture could not open the stream as an image, so it goes to
            ' the PDF viewer. A page count of 0 stores one clone in slot 0. Otherwise page n is
            ' selected and cloned into slot n-1, so 3 pages fill slots 0, 1 and 2.
            nImageID_Viewer1 = oGdPictureImaging.CreateGdPictureImageFromStream(mstream)
            If nImageID_Viewer1 Then
                If oGdPictureImaging.TiffGetPageCount(nImageID_Viewer1) = 0 Then
                    nImageID_1(0) = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_Viewer1)
                Else
                    For intI = 1 To oGdPictureImaging.TiffGetPageCount(nImageID_Viewer1)
                        Call oGdPictureImaging.TiffSelectPage(nImageID_Viewer1, intI)
                        nImageID_1(intI - 1) = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_Viewer1)
                    Next
                End If
            Else
                oGDPicturePDFucViewerLeft.LoadFromStream(mstream)
            End If
            ' Jumps to page one. For "D", raster setting 1 also sets zoom to viewer width.
            Me.ViewerLeft.SetSeiteEins(1)

            If Flag = "D" Then
                Me.ViewerLeft.SetRaster(AnzeigeRasterArchiv_Dokumente, Flag)
                If AnzeigeRasterArchiv_Dokumente = 1 Then Me.ViewerLeft.SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeWidthViewer)
            End If

            If Flag = "B" Then Me.ViewerLeft.SetRaster(AnzeigeRasterArchiv_Video, Flag)
            If Flag = "S" Then Me.ViewerLeft.SetRaster(AnzeigeRasterArchiv_ScreenShot, Flag)
            If Flag = "P" Then Me.ViewerLeft.SetRaster(AnzeigeRasterArchiv_Photo, Flag)
            If Flag = "I" Then Me.ViewerLeft.SetRaster(AnzeigeRasterArchiv_Image, Flag)

        Else

            ' Same steps as the left branch, using the right-hand handles and viewer.
            nImageID_Viewer2 = oGdPictureImaging.CreateGdPictureImageFromStream(mstream)
            If nImageID_Viewer2 Then
                If oGdPictureImaging.TiffGetPageCount(nImageID_Viewer2) = 0 Then
                    nImageID_2(0) = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_Viewer2)
                Else
                    For intI = 1 To oGdPictureImaging.TiffGetPageCount(nImageID_Viewer2)
                        Call oGdPictureImaging.TiffSelectPage(nImageID_Viewer2, intI)
                        nImageID_2(intI - 1) = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_Viewer2)
                    Next
                End If
            Else
                oGDPicturePDFucViewerRight.LoadFromStream(mstream)
                Dim lMax As Long = oGDPicturePDF.GetPageCount
            End If
            Me.ViewerRight.SetSeiteEins(1)

            If Flag = "D" Then
                Me.ViewerRight.SetRaster(AnzeigeRasterArchiv_Dokumente, Flag)
                If AnzeigeRasterArchiv_Dokumente = 1 Then Me.ViewerRight.SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeWidthViewer)
            End If

            If Flag = "B" Then Me.ViewerRight.SetRaster(AnzeigeRasterArchiv_Video, Flag)
            If Flag = "S" Then Me.ViewerRight.SetRaster(AnzeigeRasterArchiv_ScreenShot, Flag)
            If Flag = "P" Then Me.ViewerRight.SetRaster(AnzeigeRasterArchiv_Photo, Flag)
            If Flag = "I" Then Me.ViewerRight.SetRaster(AnzeigeRasterArchiv_Image, Flag)

        End If

        MDIform.Cursor = Cursors.Default
    End Sub

End Class
