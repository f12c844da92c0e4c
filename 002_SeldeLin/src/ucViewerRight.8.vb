' Event handlers for the right-hand viewer control: editing the pages held in nImageID_2, writing
' them back to the MySQL archive, and playing a video in place of the page panel. Viewer9's
' mouse-up either ends a contrast preview or runs Tesseract OCR on a drawn rectangle. Focus loss
' or mouse leave on the viewers calls SaveChangesOnPicture, which burns in annotations and then
' calls SaveChangesToDatabase only while Bearbeitet is set. SaveChangesToDatabase packs the pages
' as a TIFF or PDF stream and writes it to a table chosen from the file extension and archive
' type. The menu handlers and saves all read the row currently selected in frmArchiv.ucArchiv.lv,
' so a row must be selected when they run.
Imports NLog
Imports MySql.Data.MySqlClient
Imports GdPicture12
Partial Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

#Region "Viewer"

    Private Sub Viewer9_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Viewer9.MouseUp

        ' A set Kontrast flag means the mouse-up ends a preview. The image in slot ViewerEins + 7
        ' is released and replaced by the handle kept in ClonedImage. ClonedImage is then zeroed
        ' so the same handle is not put back a second time.
        If Kontrast = True Then
            Kontrast = False

            ' Bild wiederherstellen
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins + 7))
            ' The old handle is released before the slot is overwritten; done the other way round,
            ' the handle would be lost and the image never freed.
            nImageID_2(ViewerEins + 7) = ClonedImage
            ClonedImage = 0

        ElseIf DoOCR = True Then

            Dim x1, y1, x2, y2 As Integer
            Dim retText As String

            ' The flag is cleared before the rectangle check, so a mouse-up with no rectangle
            ' drawn still leaves OCR mode and recognizes nothing.
            DoOCR = False

            If Viewer9.IsRect = True Then

                ' Any region left from earlier work is reset and the engine is reinitialised
                ' before the new region is set, so only the current rectangle is read.
                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDefault)
                oGdPictureImaging.OCRTesseractReinit()

                ' Get Rectangle Coordinates
                Viewer9.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                ' Set ROI (without any transformation)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)

                ' Recognition runs on the region of slot ViewerEins + 7 only, with language "deu"
                ' and the OCR data folder under the application start path. The clear call that
                ' follows drops the engine's state before the next run.
                retText = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins + 7), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer9.MouseMode = ViewerMouseMode.MouseModeDefault

                ' fenster mit OCR-Text anzeigen
                frmOCRExport.Show()
                ' DoEvents lets the export form finish showing before the recognized text is
                ' loaded into txtOCR.
                Application.DoEvents()
                frmOCRExport.txtOCR.Load(retText, NorvoZo.StringStreamType.PlainText)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Uses the first zero entry among myImageIDBurn(0..250) and stops there. It clones the
    ''' displayed image into that entry and stores a label in myImageIDBurnText. It then writes
    ''' every non-zero nImageID_2 slot from 0 to 200 as a page of a new PDF named after the entry
    ''' index. If all 251 entries are taken, nothing happens and no message appears.
    ''' </summary>
    Private Sub ZumBrennenVormerkenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZumBrennenVormerkenToolStripMenuItem.Click
        Dim i, x As Integer

        ' die Brenndateien kopieren
        If myImageIDDisplay <> 0 Then
            For i = 0 To 250
                If myImageIDBurn(i) = 0 Then
                    frmWork.Show()
                    frmWork.pb.Visible = False
                    frmWork.txtWork.Text = "Datei wird für das Brennen auf CD erstellt..."
                    Application.DoEvents()

                    myImageIDBurn(i) = oGdPictureImaging.CreateClonedGdPictureImage(myImageIDDisplay)

                    If frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "D" Then
                        myImageIDBurnText(i) = "Dokument: " & frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "S" Then
                        myImageIDBurnText(i) = "ScreenShot: " & frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "P" Then
                        myImageIDBurnText(i) = "Photo: " & frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "B" Then
                        myImageIDBurnText(i) = "Bilder: " & frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "I" Then
                        myImageIDBurnText(i) = "Bild (ImageTool): " & frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text
                    End If

                    oGDPicturePDFucViewerRight.NewPDF()
                    For x = 0 To 200
                        If nImageID_2(x) <> 0 Then
                            oGDPicturePDFucViewerRight.AddImageFromGdPictureImage(nImageID_2(x), False, True)
                        End If
                    Next

                    ' The file name carries the entry index; entry 3 gives Brennen\Daten_3.pdf
                    ' under Tempverzeichnis. An old file of that name is deleted before the new
                    ' PDF is saved.
                    If System.IO.File.Exists(Tempverzeichnis & "Brennen\Daten_" & i & ".pdf") = True Then
                        System.IO.File.Delete(Tempverzeichnis & "Brennen\Daten_" & i & ".pdf")
                    End If

                    oGDPicturePDFucViewerRight.SaveToFile(Tempverzeichnis & "Brennen\Daten_" & i & ".pdf")
                    oGDPicturePDFucViewerRight.CloseDocument()

                    frmWork.Close()
                    Exit For
                End If

            Next

        Else
            MsgBox("Es können derzeit nur Dokumente oder Bilder direkt weitergegeben werden...")
        End If

    End Sub

    ''' <summary>
    ''' Reloads the selected entry through ReadFromDatabase, passing the number from subitem 7 as
    ''' the last argument. Subitem 7 must hold an integer, or the implicit conversion throws. The
    ''' fifth argument is True only when the selected tab caption, trimmed, is "Privatarchiv".
    ''' </summary>
    Private Sub OriginalAnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginalAnzeigenToolStripMenuItem.Click
        Dim x As Integer

        If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) = True Then
            x = 0
        Else
            x = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text
        End If

        If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) <> "Privatarchiv" Then
            ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, False, Nothing, x)
        Else
            ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, True, Nothing, x)
        End If
    End Sub

    ''' <summary>
    ''' Does its work only while a form named frmArchiv is open, and moves the progress bar through
    ''' 0 to 4. With an empty PDF document the image slots become a TIFF; otherwise the PDF itself
    ''' is saved. The stream then goes to BinFile, or to CopyBinFile when a file extension is set.
    ''' Any exception closes the work window, is logged, and shows a message, so nothing is
    ''' rethrown.
    ''' </summary>
    Private Sub SaveChangesToDatabase()
        Dim Formularbogen As Integer
        Dim r As Integer
        Dim PatNr, CopySource, FileExtension As Integer
        Dim sql As String
        Dim dbCommand As MySqlCommand

        Dim myMemoryStream As New System.IO.MemoryStream
        Dim myMemoryStream2 As System.IO.MemoryStream

        Try

            For Each frm As Form In My.Application.OpenForms
                If frm.Name = "frmArchiv" Then

                    frmWork.Show()
                    frmWork.pb.Visible = True
                    frmWork.pb.Value = 0
                    frmWork.pb.Maximum = 4
                    frmWork.txtWork.Text = "Veränderungen werden gespeichert..."
                    frmWork.Refresh()
                    Application.DoEvents()

                    ' A page count of zero means the viewer holds separate images rather than a
                    ' PDF, so a TIFF is built from nImageID_2.
                    If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                        ' Tiff erstellen
                        Formularbogen = 0
                        myImageIDtoSave = 0
                        For r = 0 To 199
                            If nImageID_2(r) <> 0 Then
                                If Formularbogen = 0 Then
                                    ' The first non-zero slot creates the multi-page TIFF, and
                                    ' later slots are inserted at position r + 1. With slots 0, 1
                                    ' and 2 filled, slot 0 becomes page 1, slot 1 is inserted at 2
                                    ' and slot 2 at 3.
                                    myImageIDtoSave = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(nImageID_2(r)) ' Create an empty GdPicture Tiff image with first page
                                    Formularbogen = 1
                                Else
                                    oGdPictureImaging.TiffInsertPageFromGdPictureImage(myImageIDtoSave, r + 1, nImageID_2(r)) ' insert new page into the Tiff image
                                End If
                            End If
                        Next
                        ' No filled slot means there is nothing to save. The work window is closed
                        ' first so it does not stay open behind the message, and Exit Sub also
                        ' skips SetRaster.
                        If myImageIDtoSave = 0 Then
                            frmWork.Close()
                            MsgBox("Die Veränderungen können nicht übernommen werden da mindestens eine Seite oder ein Bild vorhanden sein muss. Wenn Sie das gesamte Dokument oder Bild löschen möchten, verwenden Sie bitte die im Archiv dafür vorgesehen Lösch-Funktion oben im Menü")
                            Exit Sub
                        End If

                        frmWork.pb.Value = 1
                        Application.DoEvents()

                        Dim Kompression As TiffCompression
                        Kompression = GDPicture.ErmittleBesteTiffKomprimeierung(myImageIDtoSave)
                        oGdPictureImaging.SaveAsStream(myImageIDtoSave, myMemoryStream, DocumentFormat.DocumentFormatTIFF, Kompression)
                        ' The TIFF handle is released once its bytes are in myMemoryStream; from
                        ' here on the stream alone carries the data.
                        oGdPictureImaging.ReleaseGdPictureImage(myImageIDtoSave)
                        myImageIDtoSave = 0
                    Else
                        ' PDF erstellen
                        oGDPicturePDFucViewerRight.SaveToStream(myMemoryStream)
                    End If


                    frmWork.pb.Value = 2
                    Application.DoEvents()

                    ' Binfile live updaten
                    PatNr = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text

                    ' FileExtension ermitteln
                    If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) = True Then
                        ' Zero selects the main record; any other value names a DiskN table whose
                        ' copy columns receive the data.
                        FileExtension = 0
                    Else
                        FileExtension = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text
                    End If

                    ' Datenbank öffnen
                    dbCommand = New MySqlCommand
                    ' Using disposes the connection even when a command throws. The Catch below
                    ' then handles the error.
                    Using con As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()

                        frmWork.pb.Value = 3
                        Application.DoEvents()

                        con.Open()

                        ' With no extension, BinFile of the record CurrentFileNr is overwritten,
                        ' in Disk for the private archive or in a DataN table otherwise.
                        If FileExtension = 0 Then

                            If CurrentArchiv = "Privat" Then
                                With dbCommand
                                    .Connection = con
                                    sql = "UPDATE seldelin_" & dbMandant & ".Disk SET"
                                    sql &= " BinFile=?BinFile, File_Size=?File_Size"
                                    sql &= " WHERE FileNr=?FileNr"
                                    .CommandText = sql

                                    .Parameters.AddWithValue("?BinFile", myMemoryStream.ToArray)
                                    ' UBound + 1 is the byte count; a 1000-byte stream gives
                                    ' UBound 999 and File_Size 1000, and an empty stream gives -1
                                    ' + 1 = 0.
                                    .Parameters.AddWithValue("?File_Size", UBound(myMemoryStream.ToArray) + 1)
                                    .Parameters.AddWithValue("?FileNr", CurrentFileNr)
                                    .ExecuteNonQuery()
                                    .Parameters.Clear()
                                End With
                            Else
                                '--------------------------------------------------
                                '   Bei KIS Export Binfile live updaten
                                '--------------------------------------------------
                                With dbCommand
                                    .Connection = con
                                    ' The table suffix is the last character of CurrentPatNr;
                                    ' CurrentPatNr "12345" selects table Data5.
                                    sql = "UPDATE seldelin_" & dbMandant & ".Data" & Strings.Right(CurrentPatNr, 1) & " SET"
                                    sql &= " BinFile=?BinFile, File_Size=?File_Size"
                                    sql &= " WHERE FileNr=?FileNr"
                                    .CommandText = sql

                                    .Parameters.AddWithValue("?BinFile", myMemoryStream.ToArray)
                                    .Parameters.AddWithValue("?File_Size", UBound(myMemoryStream.ToArray) + 1)
                                    .Parameters.AddWithValue("?FileNr", CurrentFileNr)
                                    .ExecuteNonQuery()
                                    .Parameters.Clear()
                                End With
                            End If

                        Else
                            ' The bytes pass through CryptArrayToByte before storage, and the copy
                            ' size below is taken from that result, not from the raw stream.
                            myMemoryStream2 = New System.IO.MemoryStream(CryptArrayToByte(myMemoryStream.ToArray)) ' evtl. verschlüsseln

                            If CurrentArchiv = "Privat" Then
                                ' SourceTable is 10 for the private archive and otherwise the last
                                ' digit of CurrentPatNr; "4711" gives 1.
                                CopySource = 10
                            Else
                                CopySource = Strings.Right(CurrentPatNr, 1)
                            End If

                            With dbCommand
                                .Connection = con
                                sql = "UPDATE seldelin_" & dbMandant & ".Disk" & FileExtension & " SET"
                                sql &= " CopyBinFile=?CopyBinFile, CopyFile_Size=?CopyFile_Size"
                                ' The row is matched by FileNr equal to PatNr from subitem 1
                                ' together with SourceTable, not by CurrentFileNr as in the
                                ' branches above.
                                sql &= " WHERE FileNr=" & PatNr & " AND SourceTable=" & CopySource
                                .CommandText = sql

                                .Parameters.AddWithValue("?CopyBinFile", myMemoryStream2.ToArray)
                                .Parameters.AddWithValue("?CopyFile_Size", UBound(myMemoryStream2.ToArray) + 1)
                                .ExecuteNonQuery()
                                .Parameters.Clear()

                                myMemoryStream2.Close()
                            End With
                        End If

                        myMemoryStream.Close()
                    End Using

                    frmWork.Close()
                    Application.DoEvents()

                    ' Only the first form named frmArchiv is handled.
                    Exit For
                End If
            Next

            ' Runs after the loop even when no frmArchiv was open. It is skipped on an exception
            ' and on the empty-image exit.
            SetRaster(LetztesRaster, "")
        Catch ex As Exception
            frmWork.Close()
            Application.DoEvents()
            logger.Error(ex)
            MsgBox("Fehler beim Speichern der veränderten Daten! Bitte wiederholen Sie den Vorgang und melden den Fehler der Hotline.", vbExclamation, "Fehler")
        End Try
    End Sub


    ' bearbeitete Datei der Datenbank übergeben
    Public Sub SaveChangesOnPicture()
        ' Nothing happens unless Bearbeitet is set. The flag is cleared before saving, so a
        ' LostFocus followed by a MouseLeave writes only once. If frmArchiv is not open, the flag
        ' stays set and a later event tries again.
        If Bearbeitet = True Then
            ' Annotationen verarbeiten und in Dokument fest einbrennen
            DoAnnBurn()

            For Each frm As Form In My.Application.OpenForms
                If frm.Name = "frmArchiv" Then
                    ' dbFlag takes the type letter of the selected row before the save runs.
                    dbFlag = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text
                    Bearbeitet = False
                    SaveChangesToDatabase()
                    Exit For
                End If
            Next
        End If
    End Sub


    ' Änderungen speichern, wenn der Viewer nicht mehr den Fokus hat
    Private Sub Viewer1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer1.LostFocus
    End Sub


    ''' <summary>
    ''' Viewers 2 to 9 save on focus loss and on mouse leave alike, while Viewer1's LostFocus
    ''' handler above is empty.
    ''' </summary>
    Private Sub Viewer2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer2.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer3.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer4.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer5.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer6.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer7.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer8.LostFocus
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer9.LostFocus
        SaveChangesOnPicture()
    End Sub

    ''' <summary>
    ''' A right-button press on Viewer1 makes its next MouseLeave skip the save once and clear the
    ''' flag.
    ''' </summary>
    Private Sub viewer1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Viewer1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            RechteMaustastegedrückt = True
        End If
    End Sub

    ' Änderungen speichern, wenn die Maus vom Viewer runter geht und in ein TreeView geht (zuerst hier)
    ' else: die Maus geht vom Viewer runter und in ein FlowLayoutPanel
    Private Sub Viewer1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer1.MouseLeave
        If RechteMaustastegedrückt = False Then
            SaveChangesOnPicture()
        Else
            RechteMaustastegedrückt = False
        End If

        ' Bearbeitet is set here after the save check, so a pending note is saved on a later
        ' trigger, not on this leave.
        If schreibeNotiz = True Then
            schreibeNotiz = False
            Bearbeitet = True
        End If

    End Sub

    ''' <summary>
    ''' Like the LostFocus handlers, mouse leave on viewers 2 to 9 saves with no right-button
    ''' exception.
    ''' </summary>
    Private Sub Viewer2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer2.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer3.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer4.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer5.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer6.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer7.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer8.MouseLeave
        SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer9.MouseLeave
        SaveChangesOnPicture()
    End Sub


    ''' <summary>
    ''' Only for admin users. It reloads the selected entry exactly as OriginalAnzeigen does. It
    ''' then sets CopyFile_Size to 0 and CopyBinFile to 1 in table diskX for the row whose FileNr is
    ''' subitem 1, which must be numeric for CInt.
    ''' </summary>
    Private Sub OriginalWiederherstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginalWiederherstellenToolStripMenuItem.Click
        Dim x As Integer
        Dim dbCommand As MySqlCommand
        Dim sql As String

        If UserIsAdmin = False Then
            MsgBox("Sie benötigen für diese Funktion Vollzugriffsrechte!")
            Exit Sub
        End If

        If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) = True Then
            x = 0
        Else
            x = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text
        End If

        If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) <> "Privatarchiv" Then
            ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, False, Nothing, x)
        Else
            ReadFromDatabase(CurrentPatNr, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text, True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, True, Nothing, x)
        End If

        ' Datenbank öffnen
        Using con As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            con.Open()

            ' The table suffix x comes from subitem 7, so x = 0 addresses table disk0.
            sql = "UPDATE seldelin_" & dbMandant & ".disk" & x & " SET"
            sql &= " CopyFile_Size=" & 0 & ", CopyBinFile=" & 1
            sql &= " WHERE FileNr=" & CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text)

            dbCommand = New MySqlCommand(sql, con)
            dbCommand.ExecuteNonQuery()
        End Using

    End Sub


#End Region

    Private Sub Viewer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer1.Load

    End Sub

#Region "Video"

    ''' <summary>
    ''' The mode is chosen by comparing the button caption, leading spaces included, so the caption
    ''' text must stay exactly as written here. Opening hides the page panels and starts Film.wmv
    ''' from the temp folder. Closing stops the timer, restores the panels, closes the player, and
    ''' deletes the file only while frmArchiv is open.
    ''' </summary>
    Private Sub cmdVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVideo.Click
        If cmdVideo.Text = "       Video abspielen" Then
            cmdVideo.Text = "       Bilder anzeigen"
            navBar.Visible = False
            rasterBar.Visible = False
            VideoBar.Visible = True
            FlowPanel.Visible = False
            vcx.Visible = True
            vcx.PlayerOpen(Tempverzeichnis & "VideoFilme\Film.wmv")
            TrackBar1.Minimum = 0
            ' One track bar step stands for 100 ms; a 65,000 ms film gives Maximum 650. The
            ' division result is rounded to an integer on assignment.
            TrackBar1.Maximum = vcx.PlayerGetLenMS / 100
            ' The timer is not enabled here, so the track bar only follows playback after cmdPlay
            ' has been clicked.
            vcx.PlayerStart()
        Else
            cmdVideo.Text = "       Video abspielen"
            tmrVideo.Enabled = False
            navBar.Visible = True
            rasterBar.Visible = True
            VideoBar.Visible = False
            FlowPanel.Visible = True
            vcx.Visible = False
            vcx.PlayerClose()
            For Each frm As Form In My.Application.OpenForms
                If frm.Name = "frmArchiv" Then
                    If System.IO.File.Exists(Tempverzeichnis & "VideoFilme\Film.wmv") = True Then
                        System.IO.File.Delete(Tempverzeichnis & "VideoFilme\Film.wmv")
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The three buttons show a one-pixel border only while the mouse is over them.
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
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        ' This button copies the current frame; playback is halted by cmdPause.
        vcx.CopyFrame()
    End Sub
    Private Sub cmdStop_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.MouseEnter
        cmdStop.FlatAppearance.BorderSize = 1
    End Sub
    Private Sub cmdStop_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.MouseLeave
        cmdStop.FlatAppearance.BorderSize = 0
    End Sub
    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        ' Playback and the timer start together so the track bar follows the position.
        vcx.PlayerStart()
        tmrVideo.Enabled = True
    End Sub
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' Track bar value 42 seeks to 42 × 100 = 4200 ms.
        vcx.PlayerSetPos(TrackBar1.Value * 100)
    End Sub
    Private Sub tmrVideo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrVideo.Tick
        ' The inverse of the seek scale: a position of 4200 ms sets the bar to 42.
        TrackBar1.Value = vcx.PlayerGetPos / 100
    End Sub
    Private Sub cmdPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPause.Click
        ' The timer is stopped with the player so the bar stays where playback halted.
        vcx.PlayerStop()
        tmrVideo.Enabled = False
    End Sub

#End Region

End Class
