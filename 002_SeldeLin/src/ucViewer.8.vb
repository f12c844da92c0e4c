' Event handlers for the multi-viewer archive control. Viewer9's mouse-up either restores the
' image that was swapped out for a contrast preview or runs Tesseract OCR on the rectangle drawn
' in that viewer. Context-menu items queue the shown item for CD burning, reload the original, or
' reset a stored copy. Edits flagged by Bearbeitet are written back when a viewer loses focus or
' the mouse leaves it: SaveChangesOnPicture burns the annotations in and calls
' SaveChangesToDatabase, which stores a TIFF or PDF in the row for the item selected in
' frmArchiv's list. The video buttons drive the vcx player, and TrackBar1 counts in 100 ms steps.
Imports System.IO
Imports System.Threading
Imports System.IO.Path
Imports System.IO.File
Imports System.Data.SqlClient
Imports GdPicture12
Imports GdPicture

Imports MySql.Data.MySqlClient
Imports SeldeLin.Schreiber
Imports SeldeLin.GDPicture

Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The image slot myImageID(ViewerEins + 7) is the one both branches below work on. A pending
    ''' contrast swap is handled first, so a single mouse-up never does both the swap and OCR.
    ''' </summary>
    Private Sub Viewer9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Viewer9.MouseUp
        'Kontrastbild einsetzen
        If Kontrast = True Then
            Kontrast = False
            ' The contrast image in the slot is released before ClonedImage is put back, so its
            ' handle is not lost. ClonedImage is then zeroed, so the restored handle is not also
            ' kept as a clone.
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins + 7))
            myImageID(ViewerEins + 7) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        'OCR anhand der aktuellen Ansicht
        Dim x As Integer
        Dim y As Integer
        Dim width As Integer
        Dim height As Integer
        If DoOCR = True Then
            ' DoOCR is a one-shot flag and is cleared before the IsRect check. A mouse-up without
            ' a drawn rectangle therefore also ends OCR mode.
            DoOCR = False

            ' There is no information about activated ROI in the viewer. 
            ' We have to setup this information in order to get ROI coordinates.
            If Viewer9.IsRect Then

                ' Reset the OCR engine with a fresh one.
                oGdPictureImaging.ResetROI()
                ' Clearing the context and reinitialising gives each OCR run a fresh Tesseract
                ' state, so no settings carry over from an earlier run.
                oGdPictureImaging.OCRTesseractSetOCRContext(Nothing)
                oGdPictureImaging.OCRTesseractReinit()

                ' Get ROI coordinates on the original image (document).
                Viewer9.GetRectCoordinatesOnDocument(x, y, width, height)

                ' Setup the activated ROI in order to extract the OCR on it.
                ' We use here the Viewer ROI at moment, but you can set your own rectangle.
                oGdPictureImaging.SetROI(x, y, width, height)

                ' Let's do an OCR in ROI context.
                Dim OCRString As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins + 7), "deu", Application.StartupPath + "\OCR", "")

                ' The text is already held in OCRString, so the engine can be cleared before the
                ' dialog is shown.
                oGdPictureImaging.OCRTesseractClear()

                ' Reset the Viewer ROI
                Viewer9.MouseMode = ViewerMouseMode.MouseModeDefault

                ' Show OCR text in dialog.
                frmOCRExport.Show()
                ' DoEvents lets the newly shown frmOCRExport finish showing before its text
                ' control is loaded.
                Application.DoEvents()
                frmOCRExport.txtOCR.Load(OCRString, NorvoZo.StringStreamType.PlainText)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Queues the displayed item for burning in the first free slot of myImageIDBurn, where 0 means
    ''' free. The image is cloned, a label is built from the list row, and every non-empty page of
    ''' myImageID is written to a PDF named after the slot. Example: if slots 0 and 1 are taken, i =
    ''' 2 and the file is Brennen\Daten_2.pdf.
    ''' </summary>
    Private Sub ZumBrennenVormerkenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZumBrennenVormerkenToolStripMenuItem.Click
        Dim i As Integer
        Dim a As Integer
        Dim dr As MySqlDataReader

        ' With no displayed image, nothing is queued and the message at the end is shown instead.
        If myImageIDDisplay <> Nothing Then
            'Bild vormerken
            For i = 0 To 250
                If myImageIDBurn(i) = 0 Then
                    'neues Bild rein
                    frmWork.Show()
                    frmWork.pb.Visible = False
                    frmWork.txtWork.Text = "Datei wird für das Brennen auf CD erstellt..."
                    Application.DoEvents()
                    ' Cloning gives the burn list its own image, independent of the displayed
                    ' handle.
                    myImageIDBurn(i) = oGdPictureImaging.CreateClonedGdPictureImage(myImageIDDisplay)
                    'Namen bestimmen
                    If frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "D" Then
                        myImageIDBurnText(i) = "Dokument: " + frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "S" Then
                        myImageIDBurnText(i) = "ScreenShot: " + frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "P" Then
                        myImageIDBurnText(i) = "Photo: " + frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "B" Then
                        myImageIDBurnText(i) = "Bilder: " + frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "I" Then
                        myImageIDBurnText(i) = "Bild (ImageTool): " + frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    End If
                    ' The shared oGDPicturePDF receives a new document, and pages are added in
                    ' slot order from 0 to 200, skipping empty slots.
                    oGDPicturePDF.NewPDF()
                    For a = 0 To 200
                        If myImageID(a) <> Nothing Then
                            oGDPicturePDF.AddImageFromGdPictureImage(myImageID(a), False, True)
                        End If
                    Next
                    'Bild abspeichern
                    If System.IO.File.Exists(Tempverzeichnis + "Brennen\Daten_" + CStr(i) + ".pdf") = True Then
                        System.IO.File.Delete(Tempverzeichnis + "Brennen\Daten_" + CStr(i) + ".pdf")
                    End If
                    oGDPicturePDF.SaveToFile(Tempverzeichnis + "Brennen\Daten_" + CStr(i) + ".pdf")
                    oGDPicturePDF.CloseDocument()
                    frmWork.Close()
                    ' Only the first free slot is used, so one click queues one item. If all 251
                    ' slots are taken, nothing is queued and no message appears.
                    Exit For
                End If
            Next i
            'Video
            If frmArchiv.ucViewer.VideoVorhanden = True Then
                For i = 0 To 250
                    If myVideoIDBurn(i) = "" Then
                        ' The VideoBrennen folder is created on demand, and an older file with the
                        ' same slot number is deleted before writing.
                        If Not System.IO.Directory.Exists(Tempverzeichnis + "VideoBrennen") Then
                            System.IO.Directory.CreateDirectory(Tempverzeichnis + "VideoBrennen")
                        End If
                        If System.IO.File.Exists(Tempverzeichnis + "VideoBrennen\Video" + CStr(i) + ".wmv") Then
                            System.IO.File.Delete(Tempverzeichnis + "VideoBrennen\Video" + CStr(i) + ".wmv")
                        End If
                        Dim MyData As [Byte]()
                        Dim bytes As UInt32
                        bytes = dr.GetUInt32(dr.GetOrdinal(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(8).Text))
                        ' VB array bounds are inclusive, so New Byte(bytes) has bytes + 1
                        ' elements, and the writes use only the first bytes of them. Example:
                        ' bytes = 1000 gives 1001 elements, of which 1000 are written.
                        MyData = New [Byte](bytes) {}
                        dr.GetBytes(dr.GetOrdinal(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text), 0, MyData, 0, bytes)

                        Dim Stream As New System.IO.FileStream(Tempverzeichnis + "VideoBrennen\Video" + CStr(i) + ".wmv", System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
                        Stream.Write(MyData, 0, bytes)
                        Stream.Close()

                        dr.Close()

                        ' Storing the path marks this video slot as used.
                        myVideoIDBurn(i) = Tempverzeichnis + "VideoBrennen\Video" + CStr(i) + ".wmv"
                    End If
                Next i
            End If
        Else
            MsgBox("Es können derzeit nur Dokumente oder Bilder direkt weitergegeben werden...")
        End If


    End Sub

    ''' <summary>
    ''' Reloads the selected entry: list column 1 gives the file number, column 6 the type code and
    ''' column 7 the copy number. The two calls differ only in the fifth argument, which is True
    ''' when the Privatarchiv tab is selected.
    ''' </summary>
    Private Sub OriginalAnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginalAnzeigenToolStripMenuItem.Click
        Dim CopyNr As Integer

        'Prüfen ob Kopie
        If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) Then
            CopyNr = 0
        Else
            CopyNr = CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text)
        End If

        'Pfad für Datei anzeigen
        If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) <> "Privatarchiv" Then
            ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, False, Nothing, CopyNr)
        Else
            ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, True, Nothing, CopyNr)
        End If

    End Sub

    ''' <summary>
    ''' Serialises the current pages into a MemoryStream and writes them to the selected entry's
    ''' row. The work form shows progress in four steps. Everything runs only while a form named
    ''' frmArchiv is open, and any exception is logged and reported in a message box.
    ''' </summary>
    Private Sub SaveChangesToDatabase()
        Dim OK As Integer
        Dim myOK As Integer
        Dim EncodingType As TiffCompression

        Dim Stream As New MemoryStream
        Try
            For Each f As Form In My.Application.OpenForms
                If f.Name = "frmArchiv" Then
                    frmWork.Show()
                    frmWork.pb.Visible = True
                    frmWork.pb.Value = 0
                    frmWork.pb.Maximum = 4
                    frmWork.txtWork.Text = "Veränderungen werden gespeichert..."
                    frmWork.Refresh()
                    Application.DoEvents()

                    ' A PDF with no pages means the pages are GdPicture images in myImageID. These
                    ' are rebuilt as a multi-page TIFF; otherwise the loaded PDF is saved as it
                    ' is.
                    If oGDPicturePDF.GetPageCount = 0 Then
                        'bis jetzt nur ein Tiff
                        OK = 0
                        myImageIDtoSave = 0
                        ' The first non-empty slot creates the multi-page TIFF and later slots are
                        ' inserted at position myOK + 1. For filled slots 0, 1 and 2 that is a
                        ' create from slot 0, then inserts at positions 2 and 3, which appends the
                        ' pages in order.
                        For myOK = 0 To 199
                            If myImageID(myOK) <> Nothing Then
                                If OK = 0 Then
                                    myImageIDtoSave = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(myImageID(myOK))
                                    OK = 1
                                Else
                                    oGdPictureImaging.TiffInsertPageFromGdPictureImage(myImageIDtoSave, myOK + 1, myImageID(myOK))
                                End If
                            End If
                        Next myOK
                        ' If no slot held an image, myImageIDtoSave is still 0. The save is then
                        ' abandoned before anything is written, and the work form is closed before
                        ' the message appears.
                        If myImageIDtoSave = Nothing Then
                            frmWork.Close()
                            MsgBox("Die Veränderungen können nicht übernommen werden da mindestens eine Seite oder ein Bild vorhanden sein muss. Wenn Sie das gesamte Dokument oder Bild löschen möchten, verwenden Sie bitte die im Archiv dafür vorgesehen Lösch-Funktion oben im Menü")
                            Exit Sub
                        End If

                        frmWork.pb.Value = 1
                        Application.DoEvents()

                        ' The compression is chosen for this image by a helper before saving. The
                        ' temporary multi-page handle is then released and reset, because only the
                        ' stream is needed from here on.
                        EncodingType = GDPicture.ErmittleBesteTiffKomprimeierung(myImageIDtoSave)
                        oGdPictureImaging.SaveAsStream(myImageIDtoSave, Stream, DocumentFormat.DocumentFormatTIFF, EncodingType)
                        oGdPictureImaging.ReleaseGdPictureImage(myImageIDtoSave)
                        myImageIDtoSave = Nothing
                    Else
                        'pdf
                        oGDPicturePDF.SaveToStream(Stream)
                    End If

                    frmWork.pb.Value = 2
                    Application.DoEvents()

                    'get file nr and copy nr
                    Dim NummerFileNr As Integer = CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text)
                    Dim CopyNr As Integer
                    If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) Then
                        CopyNr = 0
                    Else
                        CopyNr = CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text)
                    End If

                    Dim sqlComm As New MySqlCommand
                    Using sqlite_conn As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
                        ' CHANGE A DOCUMENT, SCREENSHOT OR IMAGE
                        frmWork.pb.Value = 3
                        Application.DoEvents()

                        sqlite_conn.Open()
                        ' Copy number 0 updates the original row. The table is Disk for the
                        ' private archive, otherwise Data followed by the last character of
                        ' CurrentPatNr. Example: patient "10457" gives Data7. File_Size is UBound
                        ' + 1, the byte count, so 2048 bytes give UBound 2047 and a size of 2048.
                        If CopyNr = 0 Then
                            If CurrentArchiv = "Privat" Then
                                sqlComm.Connection = sqlite_conn
                                sqlComm.CommandText = "UPDATE seldelin_" & dbMandant & ".Disk SET BinFile=?BinFile, File_Size=?File_Size" &
                                    " WHERE FileNr=?FileNr"
                                sqlComm.Parameters.AddWithValue("?BinFile", Stream.ToArray())
                                sqlComm.Parameters.AddWithValue("?File_Size", UBound(Stream.ToArray()) + 1)
                                sqlComm.Parameters.AddWithValue("?FileNr", CurrentFileNr)
                                sqlComm.ExecuteNonQuery()
                                sqlComm.Parameters.Clear()

                            Else
                                sqlComm.Connection = sqlite_conn
                                sqlComm.CommandText = "UPDATE seldelin_" & dbMandant & ".Data" & Strings.Right(CurrentPatNr, 1) & " SET BinFile=?BinFile, File_Size=?File_Size" &
                                    " WHERE FileNr=?FileNr"
                                sqlComm.Parameters.AddWithValue("?BinFile", Stream.ToArray())
                                sqlComm.Parameters.AddWithValue("?File_Size", UBound(Stream.ToArray()) + 1)
                                sqlComm.Parameters.AddWithValue("?FileNr", CurrentFileNr)
                                sqlComm.ExecuteNonQuery()
                                sqlComm.Parameters.Clear()

                            End If

                        Else
                            'verschlüsseln
                            Dim Stream_Cry As New MemoryStream(Verschluesselung.CryptArrayToByte(Stream.ToArray))

                            Dim SourceTable As Integer
                            If CurrentArchiv = "Privat" Then
                                SourceTable = 10
                            Else
                                SourceTable = CInt(Strings.Right(CurrentPatNr, 1))
                            End If
                            sqlComm.Connection = sqlite_conn
                            sqlComm.CommandText = "UPDATE seldelin_" & dbMandant & ".Disk" &
                                CStr(CopyNr) & " SET CopyBinFile=?CopyBinFile, CopyFile_Size=?CopyFile_Size" &
                                " WHERE FileNr=" & NummerFileNr & " AND SourceTable=" & SourceTable
                            sqlComm.Parameters.AddWithValue("?CopyBinFile", Stream_Cry.ToArray())
                            sqlComm.Parameters.AddWithValue("?CopyFile_Size", UBound(Stream_Cry.ToArray()) + 1)
                            sqlComm.ExecuteNonQuery()
                            sqlComm.Parameters.Clear()
                            Stream_Cry.Close()
                        End If

                        Stream.Close()
                    End Using
                    frmWork.Close()
                    Application.DoEvents()
                    Exit For
                End If
            Next
            'Bereinigen
            SetRaster(LetztesRaster, "")
        Catch ex As Exception
            frmWork.Close()
            Application.DoEvents()
            logger.Error(ex)
            MsgBox("Fehler beim Speichern der veränderten Daten! Bitte wiederholen Sie den Vorgang und melden den Fehler der Hotline.", MsgBoxStyle.Exclamation, "Fehler")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless Bearbeitet is set. Annotations are burnt into the image first so they
    ''' become part of the saved pixels.
    ''' </summary>
    Public Sub SaveChangesOnPicture()
        If Bearbeitet = True Then
            ' Alle Annotationen ins Bild einbrennen und löschen!
            DoAnnBurn()

            For Each f As Form In My.Application.OpenForms
                If f.Name = "frmArchiv" Then

                    ' dbFlag takes the selected entry's type code from list column 6.
                    dbFlag = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text

                    ' DO THE SAVE JOB !!!
                    Bearbeitet = False

                    ' Bearbeitet is cleared before this call, so focus or mouse-leave events fired
                    ' while the save runs DoEvents return at once instead of starting a second
                    ' save. If the save fails, the flag stays cleared and the edit is not retried
                    ' by these events.
                    SaveChangesToDatabase()

                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Viewer1 saves only through its MouseLeave handler, which honours the right-click flag.
    ''' </summary>
    Private Sub Viewer1_LostFocus(sender As Object, e As EventArgs) Handles Viewer1.LostFocus
    End Sub

    Private Sub Viewer2_LostFocus(sender As Object, e As EventArgs) Handles Viewer2.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_LostFocus(sender As Object, e As EventArgs) Handles Viewer3.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_LostFocus(sender As Object, e As EventArgs) Handles Viewer4.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_LostFocus(sender As Object, e As EventArgs) Handles Viewer5.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_LostFocus(sender As Object, e As EventArgs) Handles Viewer6.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_LostFocus(sender As Object, e As EventArgs) Handles Viewer7.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_LostFocus(sender As Object, e As EventArgs) Handles Viewer8.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_LostFocus(sender As Object, e As EventArgs) Handles Viewer9.LostFocus
        SaveChangesOnPicture()
    End Sub

    ''' <summary>
    ''' A right-button press makes the next MouseLeave on Viewer1 skip its save once and clear the
    ''' flag.
    ''' </summary>
    Private Sub viewer1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Viewer1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RechteMaustastegedrückt = True
        End If
    End Sub

    Private Sub Viewer1_MouseLeave(sender As Object, e As EventArgs) Handles Viewer1.MouseLeave
        'gleich erledigt
        If RechteMaustastegedrückt = False Then
            SaveChangesOnPicture()
        Else
            RechteMaustastegedrückt = False
        End If

        ' This runs after the save check above. A note just written is therefore only flagged here
        ' and is saved by a later leave or focus event, not by this one.
        If schreibeNotiz = True Then
            schreibeNotiz = False
            Bearbeitet = True
        End If

    End Sub

    Private Sub Viewer2_MouseLeave(sender As Object, e As EventArgs) Handles Viewer2.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_MouseLeave(sender As Object, e As EventArgs) Handles Viewer3.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_MouseLeave(sender As Object, e As EventArgs) Handles Viewer4.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_MouseLeave(sender As Object, e As EventArgs) Handles Viewer5.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_MouseLeave(sender As Object, e As EventArgs) Handles Viewer6.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_MouseLeave(sender As Object, e As EventArgs) Handles Viewer7.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_MouseLeave(sender As Object, e As EventArgs) Handles Viewer8.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_MouseLeave(sender As Object, e As EventArgs) Handles Viewer9.MouseLeave
        SaveChangesOnPicture()
    End Sub

    ''' <summary>
    ''' Requires UserIsAdmin. The entry is reloaded, then the row for its FileNr in table
    ''' disk&lt;CopyNr&gt; gets CopyFile_Size = 0 and CopyBinFile = 1. The two branches differ only
    ''' in where CopyNr comes from: 0, or list column 7.
    ''' </summary>
    Private Sub OriginalWiederherstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginalWiederherstellenToolStripMenuItem.Click
        'Prüfen ob Kopie
        If UserIsAdmin = False Then
            MsgBox("Sie benötigen für diese Funktion Vollzugriffsrechte!")
            Exit Sub
        End If
        If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) Then
            Dim CopyNr As Integer = 0


            'Pfad für Datei anzeigen
            If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) <> "Privatarchiv" Then
                ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, False, Nothing, CopyNr)
            Else
                ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, True, Nothing, CopyNr)
            End If
            Using sqlite_conn As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
                sqlite_conn.Open()
                Dim sqlComm As New MySqlCommand
                sqlComm.Connection = sqlite_conn
                sqlComm.CommandText = "UPDATE seldelin_" & dbMandant & ".disk" & CopyNr & " SET CopyFile_Size=" & 0 & ", CopyBinFile=" & 1 & " WHERE FileNr=" & CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text)
                sqlComm.ExecuteNonQuery()
            End Using
        Else
            Dim CopyNr As Integer = CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text)


            'Pfad für Datei anzeigen
            If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) <> "Privatarchiv" Then
                ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, False, Nothing, CopyNr)
            Else
                ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, True, Nothing, CopyNr)
            End If

            Using sqlite_conn As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
                sqlite_conn.Open()
                Dim sqlComm As New MySqlCommand
                sqlComm.Connection = sqlite_conn
                sqlComm.CommandText = "UPDATE seldelin_" & dbMandant & ".disk" & CopyNr & " SET CopyFile_Size=" & 0 & ", CopyBinFile=" & 1 & " WHERE FileNr=" & CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text)
                sqlComm.ExecuteNonQuery()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' The mode is chosen by comparing the button caption, leading spaces included, so the captions
    ''' set below must match this text exactly. TrackBar1's maximum is the length in ms divided by
    ''' 100. Example: a 65,000 ms film gives a maximum of 650.
    ''' </summary>
    Private Sub cmdVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVideo.Click
        'Videoanzeige starten
        If cmdVideo.Text = "       Video abspielen" Then
            cmdVideo.Text = "       Bilder anzeigen"
            navBar.Visible = False
            rasterBar.Visible = False
            VideoBar.Visible = True
            FlowPanel.Visible = False
            vcx.Visible = True
            vcx.PlayerOpen(Tempverzeichnis + "VideoFilme\Film.wmv")
            TrackBar1.Minimum = 0
            TrackBar1.Maximum = CInt(vcx.PlayerGetLenMS / 100)
            ' The position timer is not started here; the trackbar follows playback only after
            ' Play enables tmrVideo.
            vcx.PlayerStart()

        Else
            cmdVideo.Text = "       Video abspielen"
            tmrVideo.Enabled = False
            navBar.Visible = True
            rasterBar.Visible = True
            VideoBar.Visible = False
            FlowPanel.Visible = True
            vcx.Visible = False
            ' The player is closed before the temp film is deleted, so the player no longer has
            ' the file open. The delete happens only while frmArchiv is open.
            vcx.PlayerClose()
            For Each f As Form In My.Application.OpenForms
                If f.Name = "frmArchiv" Then
                    If System.IO.File.Exists(Tempverzeichnis + "VideoFilme\Film.wmv") = True Then
                        System.IO.File.Delete(Tempverzeichnis + "VideoFilme\Film.wmv")
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Showing the border only while the pointer is over a flat button acts as a hover highlight
    ''' for cmdVideo, cmdPlay and cmdStop.
    ''' </summary>
    Private Sub cmdVideo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVideo.MouseEnter
        cmdVideo.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub cmdVideo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVideo.MouseLeave
        cmdVideo.FlatAppearance.BorderSize = 0
    End Sub

    Private Sub cmdPlay_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.MouseEnter
        cmdPlay.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub cmdPlay_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.MouseLeave
        cmdPlay.FlatAppearance.BorderSize = 0
    End Sub

    Private Sub cmdStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        ' This button copies the current frame through vcx.CopyFrame.
        vcx.CopyFrame()
    End Sub

    Private Sub cmdStop_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.MouseEnter
        cmdStop.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub cmdStop_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.MouseLeave
        cmdStop.FlatAppearance.BorderSize = 0
    End Sub

    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        vcx.PlayerStart()
        tmrVideo.Enabled = True
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' Trackbar units are 100 ms, so a value of 250 seeks to 25,000 ms.
        vcx.PlayerSetPos(TrackBar1.Value * 100)
    End Sub

    Private Sub tmrVideo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrVideo.Tick
        ' CInt rounds the position to the nearest trackbar unit. Example: 12,345 ms gives 123.45,
        ' shown as 123.
        TrackBar1.Value = CInt(vcx.PlayerGetPos / 100)
    End Sub

    Private Sub cmdPause_Click(sender As Object, e As EventArgs) Handles cmdPause.Click
        ' Stopping the timer as well leaves the trackbar at the last position it showed.
        vcx.PlayerStop()
        tmrVideo.Enabled = False
    End Sub

End Class
