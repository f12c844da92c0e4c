' Handles mouse, focus and context-menu events for the viewers of the left document view, and
' writes edited pages back to the MySQL archive. On mouse-up, viewers 4 to 9 either finish a
' contrast preview by swapping ClonedImage into their slot of nImageID_1, or run Tesseract OCR on
' a drawn rectangle and show the text in frmOCRExport. Leaving a viewer or losing focus calls
' SaveChangesOnPicture, which, once Bearbeitet is set, calls DoAnnBurn and then
' SaveChangesToDatabase. That method builds either a multipage TIFF from the nonzero nImageID_1
' slots or the current PDF, and updates a table chosen by archive type and LOEfile_Size. Much of
' the data comes from the row selected in frmArchiv.ucArchiv.lv: subitem 1 is the file number, 3
' the label, 6 the type letter and 7 the size selector.
Imports System.IO
Imports GdPicture12
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports SeldeLin.Common
Imports System.Drawing
Imports System.Drawing.Imaging
Imports SeldeLin.Tools
Imports NLog

Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

#Region "Viewer"

#End Region

    ''' <summary>
    ''' Viewer4 maps to slot ViewerEins + 2, and each later viewer adds one, so Viewer9 uses
    ''' ViewerEins + 7. A pending contrast preview takes priority over OCR: when Kontrast is set,
    ''' the handler swaps the image and returns, even if DoOCR is also set.
    ''' </summary>
    Private Sub Viewer4_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer4.MouseUp
        Dim _left As Integer
        Dim _top As Integer
        Dim _width As Integer
        Dim _height As Integer
        Dim rchText As String

        If Kontrast = True Then
            Kontrast = False

            ' The image currently in the slot is released before its handle is overwritten, so the
            ' cloned image becomes the only one the slot owns.
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins + 2))
            nImageID_1(ViewerEins + 2) = ClonedImage
            ' ClonedImage is reset so a later mouse-up cannot hand the same image handle to a
            ' second slot.
            ClonedImage = 0
            Exit Sub
        End If

        ' DoOCR is cleared before the rectangle check, so a mouse-up with no rectangle drawn still
        ' ends OCR mode without recognizing anything.
        If DoOCR = True Then
            DoOCR = False

            If Viewer4.IsRect() Then
                ' Any earlier region of interest is reset before the engine is set up, so only the
                ' rectangle set below limits the recognition.
                oGdPictureImaging.ResetROI()

                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                ' The coordinates are taken on the document, in image pixels rather than screen
                ' pixels, which is the space SetROI works in for the image in this slot.
                Viewer4.GetRectCoordinatesOnDocument(_left, _top, _width, _height)
                oGdPictureImaging.SetROI(_left, _top, _width, _height)
                ' German ("deu") recognition data is read from the OCR folder under the
                ' application's startup path. The result is later loaded as rich text.
                rchText = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins + 2), "deu", Application.StartupPath & "\OCR", "")
                ' The Tesseract state is cleared right after each run, so every OCR call starts
                ' with the reinit above.
                oGdPictureImaging.OCRTesseractClear()

                ' The mouse mode is returned to default so the next drag on this viewer does not
                ' draw another OCR rectangle.
                Viewer4.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                ' The export form is shown and allowed to process pending messages before its text
                ' box is filled.
                Application.DoEvents()

                frmOCRExport.txtOCR.Load(rchText, NorvoZo.StringStreamType.RichTextFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer4_MouseUp, working on slot ViewerEins + 3.
    ''' </summary>
    Private Sub Viewer5_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer5.MouseUp
        Dim _left As Integer
        Dim _top As Integer
        Dim _width As Integer
        Dim _height As Integer
        Dim rchText As String

        If Kontrast = True Then
            Kontrast = False

            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins + 3))
            nImageID_1(ViewerEins + 3) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer5.IsRect() Then
                oGdPictureImaging.ResetROI()

                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer5.GetRectCoordinatesOnDocument(_left, _top, _width, _height)
                oGdPictureImaging.SetROI(_left, _top, _width, _height)
                rchText = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins + 3), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer5.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                Application.DoEvents()

                frmOCRExport.txtOCR.Load(rchText, NorvoZo.StringStreamType.RichTextFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer4_MouseUp, working on slot ViewerEins + 4.
    ''' </summary>
    Private Sub Viewer6_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer6.MouseUp
        Dim _left As Integer
        Dim _top As Integer
        Dim _width As Integer
        Dim _height As Integer
        Dim rchText As String

        If Kontrast = True Then
            Kontrast = False

            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins + 4))
            nImageID_1(ViewerEins + 4) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer6.IsRect() Then
                oGdPictureImaging.ResetROI()

                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer6.GetRectCoordinatesOnDocument(_left, _top, _width, _height)
                oGdPictureImaging.SetROI(_left, _top, _width, _height)
                rchText = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins + 4), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer6.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                Application.DoEvents()

                frmOCRExport.txtOCR.Load(rchText, NorvoZo.StringStreamType.RichTextFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer4_MouseUp, working on slot ViewerEins + 5.
    ''' </summary>
    Private Sub Viewer7_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer7.MouseUp
        Dim _left As Integer
        Dim _top As Integer
        Dim _width As Integer
        Dim _height As Integer
        Dim rchText As String

        If Kontrast = True Then
            Kontrast = False

            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins + 5))
            nImageID_1(ViewerEins + 5) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer7.IsRect() Then
                oGdPictureImaging.ResetROI()

                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer7.GetRectCoordinatesOnDocument(_left, _top, _width, _height)
                oGdPictureImaging.SetROI(_left, _top, _width, _height)
                rchText = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins + 5), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer7.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                Application.DoEvents()

                frmOCRExport.txtOCR.Load(rchText, NorvoZo.StringStreamType.RichTextFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer4_MouseUp, working on slot ViewerEins + 6.
    ''' </summary>
    Private Sub Viewer8_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer8.MouseUp
        Dim _left As Integer
        Dim _top As Integer
        Dim _width As Integer
        Dim _height As Integer
        Dim rchText As String

        If Kontrast = True Then
            Kontrast = False

            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins + 6))
            nImageID_1(ViewerEins + 6) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer8.IsRect() Then
                oGdPictureImaging.ResetROI()

                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer8.GetRectCoordinatesOnDocument(_left, _top, _width, _height)
                oGdPictureImaging.SetROI(_left, _top, _width, _height)
                rchText = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins + 6), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer8.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                Application.DoEvents()

                frmOCRExport.txtOCR.Load(rchText, NorvoZo.StringStreamType.RichTextFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer4_MouseUp, working on slot ViewerEins + 7.
    ''' </summary>
    Private Sub Viewer9_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer9.MouseUp
        Dim _left As Integer
        Dim _top As Integer
        Dim _width As Integer
        Dim _height As Integer
        Dim rchText As String

        If Kontrast = True Then
            Kontrast = False

            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins + 7))
            nImageID_1(ViewerEins + 7) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer9.IsRect() Then
                oGdPictureImaging.ResetROI()

                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer9.GetRectCoordinatesOnDocument(_left, _top, _width, _height)
                oGdPictureImaging.SetROI(_left, _top, _width, _height)
                rchText = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins + 7), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer9.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                Application.DoEvents()

                frmOCRExport.txtOCR.Load(rchText, NorvoZo.StringStreamType.RichTextFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Queues the displayed item for burning in the first free slot of myImageIDBurn. The slot gets
    ''' a clone of the displayed image, a label, and a PDF of the current pages saved as
    ''' Daten_&lt;slot&gt;.pdf. If all 251 slots from 0 to 250 are taken, nothing happens and no
    ''' message appears.
    ''' </summary>
    Private Sub ZumBrennenVormerkenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZumBrennenVormerkenToolStripMenuItem.Click
        ' A value of 0 means nothing is displayed, so there is nothing to clone.
        If myImageIDDisplay = 0 Then
            MsgBox("Es können derzeit nur Dokumente oder Bilder direkt weitergegeben werden...")
            Exit Sub
        End If

        For i = 0 To 250
            ' A zero entry marks a free slot. The clone stored here makes the slot occupied for
            ' later calls.
            If myImageIDBurn(i) = 0 Then
                frmWork.Show()
                frmWork.pb.Visible = False
                frmWork.txtWork.Text = "Datei wird für das Brennen auf CD erstellt..."
                Application.DoEvents()

                myImageIDBurn(i) = oGdPictureImaging.CreateClonedGdPictureImage(myImageIDDisplay)

                ' The label prefix comes from the type letter in subitem 6: D, S, P, B or I. Any
                ' other letter leaves myImageIDBurnText(i) as it was. The title is taken from
                ' subitem 3.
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

                oGDPicturePDFucViewerLeft.NewPDF()
                ' Every nonzero page slot from 0 through 200 is added as a PDF page, in slot
                ' order.
                For k = 0 To 200
                    If nImageID_1(k) <> 0 Then
                        oGDPicturePDFucViewerLeft.AddImageFromGdPictureImage(nImageID_1(k), False, True)
                    End If
                Next

                ' File name and burn slot share their index, so slot 3 writes Daten_3.pdf. An
                ' existing file of that name is deleted first, then replaced.
                If IO.File.Exists(Tempverzeichnis & "Brennen\Daten_" & i & ".pdf") Then
                    IO.File.Delete(Tempverzeichnis & "Brennen\Daten_" & i & ".pdf")
                End If
                oGDPicturePDFucViewerLeft.SaveToFile(Tempverzeichnis & "Brennen\Daten_" & i & ".pdf")
                ' The shared PDF object is closed after saving so the next NewPDF call starts
                ' empty.
                oGDPicturePDFucViewerLeft.CloseDocument()

                frmWork.Close()

                ' Exit For stops the search, so one click fills exactly one slot.
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads the selected entry through ReadFromDatabase with the third argument True. The fifth
    ''' argument is True only when the selected tab's trimmed text is "Privatarchiv".
    ''' </summary>
    Private Sub OriginalAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OriginalAnzeigenToolStripMenuItem.Click
        Dim LOEfile_Size As Integer
        If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) Then
            LOEfile_Size = 0
        Else
            ' CInt throws if the column text is empty or not numeric.
            LOEfile_Size = CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text)
        End If

        If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) <> "Privatarchiv" Then
            ReadFromDatabase(CurrentPatNr, CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text), True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, False, , LOEfile_Size)
        Else
            ReadFromDatabase(CurrentPatNr, CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text), True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, True, , LOEfile_Size)
        End If
    End Sub

    ''' <summary>
    ''' Writes the edited document of the selected archive row to the database. When LOEfile_Size is
    ''' 0, it overwrites BinFile and File_Size. Otherwise, it stores the bytes after passing them
    ''' through Verschluesselung.CryptArrayToByte, in CopyBinFile and CopyFile_Size of table
    ''' Disk&lt;LOEfile_Size&gt;. Any exception is logged and reported in a message box, and is not
    ''' rethrown.
    ''' </summary>
    Private Sub SaveChangesToDatabase()
        Dim tmpDataOrig As System.IO.MemoryStream
        Dim aryFileContent() As Byte
        Dim method As Integer
        Dim TableFileNr As Integer
        Dim TableSource As Integer
        Dim ReorderedFilename As String
        Dim NeueBilderAufSeiteGescannt As Boolean
        Dim FileNr As Integer
        Dim NeuesBildText As String
        Dim BesteDichte As Integer
        Dim TiffCompression As TiffCompression
        Dim LetztesBestesRaster As Integer

        tmpDataOrig = New System.IO.MemoryStream

        Try
            ' The save runs only while frmArchiv is open, because the file number and size come
            ' from its selected list row. Exit For at the end limits it to one pass.
            For Each frm As Form In My.Application.OpenForms
                If frm.Name = "frmArchiv" Then
                    frmWork.Show()
                    frmWork.pb.Visible = True
                    frmWork.pb.Value = 0
                    ' The progress bar goes up in steps: 1 after the TIFF is built, 2 when the
                    ' stream is ready, 3 when the connection is opened.
                    frmWork.pb.Maximum = 4

                    frmWork.txtWork.Text = "Veränderungen werden gespeichert..."
                    frmWork.Refresh()
                    Application.DoEvents()

                    ' An empty PDF object means the document is held as separate images, so the
                    ' file is rebuilt from the page slots. Otherwise, the PDF itself is saved.
                    If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                        'Zu speicherndes bild neu erstellen aus Versatzstücken
                        NeueBilderAufSeiteGescannt = False
                        myImageIDtoSave = 0
                        For k = 0 To 199
                            If nImageID_1(k) <> 0 Then
                                If NeueBilderAufSeiteGescannt = False Then
                                    ' The first nonzero slot creates the multipage TIFF, and each
                                    ' later one is inserted at position k + 1. For example, with
                                    ' slots 0 and 1 filled, the TIFF is created from slot 0 and
                                    ' slot 1 is inserted at position 2.
                                    myImageIDtoSave = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(nImageID_1(k))
                                    NeueBilderAufSeiteGescannt = True
                                Else
                                    oGdPictureImaging.TiffInsertPageFromGdPictureImage(myImageIDtoSave, k + 1, nImageID_1(k))
                                End If
                            End If
                        Next

                        ' With no filled slot there is nothing to save. The user is pointed to the
                        ' archive's delete function, and the method returns before any database
                        ' write.
                        If myImageIDtoSave = 0 Then
                            frmWork.Close()
                            MsgBox("Die Veränderungen können nicht übernommen werden da mindestens eine " & _
                                    "Seite oder ein Bild vorhanden sein muss. Wenn Sie das gesamte Dokument oder " & _
                                    "Bild löschen möchten, verwenden Sie bitte die im Archiv dafür vorgesehen Lösch-Funktion oben im Menü")
                            Exit Sub
                        End If

                        frmWork.pb.Value = 1
                        Application.DoEvents()

                        ' The compression is chosen per image by
                        ' GDPicture.ErmittleBesteTiffKomprimeierung. After streaming, the TIFF is
                        ' released and myImageIDtoSave is reset so no handle is left behind.
                        TiffCompression = GDPicture.ErmittleBesteTiffKomprimeierung(myImageIDtoSave)
                        oGdPictureImaging.SaveAsStream(myImageIDtoSave, tmpDataOrig, DocumentFormat.DocumentFormatTIFF, TiffCompression)
                        oGdPictureImaging.ReleaseGdPictureImage(myImageIDtoSave)
                        myImageIDtoSave = 0
                    Else
                        oGDPicturePDFucViewerLeft.SaveToStream(tmpDataOrig)
                    End If

                    frmWork.pb.Value = 2
                    Application.DoEvents()

                    ' FileNr is used only for the copy-table update. The BinFile updates match on
                    ' CurrentFileNr instead.
                    FileNr = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text
                    Dim LOEfile_Size As Integer
                    If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) Then
                        LOEfile_Size = 0
                    Else
                        LOEfile_Size = CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text)
                    End If

                    Dim dbUpdateCommand = New MySqlCommand

                    'In Datenbank speichern
                    Using connection = Datenbank.OeffneSeldeLinDatenbankVerbindung
                        frmWork.pb.Value = 3
                        Application.DoEvents()

                        connection.Open()

                        ' A size selector of 0 overwrites the stored file. Private archive entries
                        ' go to table Disk, and others go to Data<last character of CurrentPatNr>,
                        ' so patient number 10457 writes to Data7.
                        If LOEfile_Size = 0 Then
                            If CurrentArchiv = "Privat" Then
                                'Datensatz neu schreiben
                                dbUpdateCommand.Connection = connection
                                dbUpdateCommand.CommandText = _
                                    "UPDATE seldelin_" & dbMandant & ".Disk SET BinFile=?BinFile, File_Size=?File_Size WHERE FileNr=" & _
                                        CurrentFileNr
                                dbUpdateCommand.Parameters.AddWithValue("?BinFile", tmpDataOrig.ToArray())
                                ' UBound + 1 is the byte count. For example, a stream of 2048
                                ' bytes has UBound 2047, so File_Size is 2048.
                                dbUpdateCommand.Parameters.AddWithValue("?File_Size", UBound(tmpDataOrig.ToArray) + 1)
                                dbUpdateCommand.ExecuteNonQuery()
                                ' Parameters are cleared after each execution because the same
                                ' command object may be reused.
                                dbUpdateCommand.Parameters.Clear()
                            Else
                                'Datensatz neu schreiben
                                dbUpdateCommand.Connection = connection
                                dbUpdateCommand.CommandText = "UPDATE seldelin_" & dbMandant & ".Data" & Microsoft.VisualBasic.Right(CurrentPatNr, 1) & _
                                    " SET BinFile=?BinFile, File_Size=?File_Size WHERE FileNr=" & CurrentFileNr
                                dbUpdateCommand.Parameters.AddWithValue("?BinFile", tmpDataOrig.ToArray())
                                dbUpdateCommand.Parameters.AddWithValue("?File_Size", UBound(tmpDataOrig.ToArray) + 1)
                                dbUpdateCommand.ExecuteNonQuery()
                                dbUpdateCommand.Parameters.Clear()
                            End If
                        Else
                            ' When a size selector is set, BinFile is left untouched. The stored
                            ' bytes go only into CopyBinFile of Disk<LOEfile_Size>, so selector 3
                            ' writes to Disk3.
                            Dim tmpData = New System.IO.MemoryStream(Verschluesselung.CryptArrayToByte(tmpDataOrig.ToArray))

                            'CopyBinFile schreiben
                            If CurrentArchiv = "Privat" Then
                                ' SourceTable is 10 for the private archive, or 0 to 9 from the
                                ' last digit of the patient number, so private rows never share a
                                ' value with a Data table.
                                TableSource = 10
                            Else
                                TableSource = CInt(Microsoft.VisualBasic.Right(CurrentPatNr, 1))
                            End If

                            dbUpdateCommand.Connection = connection
                            dbUpdateCommand.CommandText = "UPDATE seldelin_" & dbMandant & ".Disk" & LOEfile_Size & _
                                " SET CopyBinFile=?CopyBinFile, CopyFile_Size=?CopyFile_Size WHERE FileNr=" & FileNr & _
                                                          " AND SourceTable=" & TableSource
                            dbUpdateCommand.Parameters.AddWithValue("?CopyBinFile", tmpData.ToArray())
                            dbUpdateCommand.Parameters.AddWithValue("?CopyFile_Size", UBound(tmpData.ToArray) + 1)
                            dbUpdateCommand.ExecuteNonQuery()
                            dbUpdateCommand.Parameters.Clear()

                            tmpData.Close()
                        End If

                        tmpDataOrig.Close()
                    End Using

                    frmWork.Close()
                    Application.DoEvents()
                    Exit For
                End If
            Next

            ' SetRaster runs after the loop even when frmArchiv was not open. The early Exit Sub
            ' above skips it.
            Call SetRaster(LetztesRaster, "")
        Catch ex As Exception
            ' The progress form is closed first so the error message is not hidden behind it.
            frmWork.Close()
            Application.DoEvents()

            logger.Error(ex)

            MsgBox("Fehler beim Speichern der veränderten Daten! Bitte wiederholen Sie den Vorgang und melden den Fehler der Hotline.", MsgBoxStyle.Exclamation, "Fehler")
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point used by the viewers' leave and focus handlers. It does nothing unless
    ''' Bearbeitet is set.
    ''' </summary>
    Public Sub SaveChangesOnPicture()
        Dim tmpBurnDate As String
        Dim paths() As String
        Dim tmp As String

        If Bearbeitet Then
            ' DoAnnBurn runs before the save, so the image state it leaves behind is what
            ' SaveChangesToDatabase writes.
            Call DoAnnBurn()

            For Each frm As Form In My.Application.OpenForms
                If frm.Name = "frmArchiv" Then
                    ' dbFlag receives the type letter of the selected row before saving.
                    dbFlag = frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text
                    ' Bearbeitet is cleared before the save. SaveChangesToDatabase pumps messages
                    ' with DoEvents, and a MouseLeave or LostFocus raised then finds the flag off
                    ' and does not start a second save. A failed save is therefore not retried
                    ' automatically.
                    Bearbeitet = False

                    Call SaveChangesToDatabase()

                    Exit For
                End If
            Next
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Viewer1 saves only through MouseLeave. Its LostFocus handler does nothing.
    ''' </summary>
    Private Sub Viewer1_LostFocus(sender As Object, e As EventArgs) Handles Viewer1.LostFocus
    End Sub

    ''' <summary>
    ''' The LostFocus handlers of viewers 2 to 9 all save pending edits.
    ''' </summary>
    Private Sub Viewer2_LostFocus(sender As Object, e As EventArgs) Handles Viewer2.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_LostFocus(sender As Object, e As EventArgs) Handles Viewer3.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_LostFocus(sender As Object, e As EventArgs) Handles Viewer4.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_LostFocus(sender As Object, e As EventArgs) Handles Viewer5.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_LostFocus(sender As Object, e As EventArgs) Handles Viewer6.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_LostFocus(sender As Object, e As EventArgs) Handles Viewer7.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_LostFocus(sender As Object, e As EventArgs) Handles Viewer8.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_LostFocus(sender As Object, e As EventArgs) Handles Viewer9.LostFocus
        Call SaveChangesOnPicture()
    End Sub

    ''' <summary>
    ''' A right-button press is remembered so the next MouseLeave of Viewer1 skips the save once.
    ''' </summary>
    Private Sub viewer1_MouseDown(sender As Object, e As MouseEventArgs) Handles Viewer1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RechteMaustastegedrückt = True
        End If
    End Sub

    ''' <summary>
    ''' The save check runs before schreibeNotiz is handled. Edits marked here are therefore saved
    ''' on a later leave or focus event, not on this one.
    ''' </summary>
    Private Sub Viewer1_MouseLeave(sender As Object, e As EventArgs) Handles Viewer1.MouseLeave
        If RechteMaustastegedrückt = False Then
            Call SaveChangesOnPicture()
        Else
            ' The right-button flag is consumed here, so only one MouseLeave is skipped per
            ' right-button press.
            RechteMaustastegedrückt = False
        End If

        If schreibeNotiz Then
            schreibeNotiz = False

            Bearbeitet = True
        End If
    End Sub

    ''' <summary>
    ''' Viewers 2 to 9 save on every mouse leave, with no right-button exception.
    ''' </summary>
    Private Sub Viewer2_MouseLeave(sender As Object, e As EventArgs) Handles Viewer2.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_MouseLeave(sender As Object, e As EventArgs) Handles Viewer3.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_MouseLeave(sender As Object, e As EventArgs) Handles Viewer4.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_MouseLeave(sender As Object, e As EventArgs) Handles Viewer5.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_MouseLeave(sender As Object, e As EventArgs) Handles Viewer6.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_MouseLeave(sender As Object, e As EventArgs) Handles Viewer7.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_MouseLeave(sender As Object, e As EventArgs) Handles Viewer8.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_MouseLeave(sender As Object, e As EventArgs) Handles Viewer9.MouseLeave
        Call SaveChangesOnPicture()
    End Sub

    ''' <summary>
    ''' Restores the selected entry, for administrators only. It first reloads the entry through
    ''' ReadFromDatabase, then resets CopyFile_Size to 0 and CopyBinFile to 1 in table
    ''' disk&lt;LOEfile_Size&gt;, matched by the selected file number.
    ''' </summary>
    Private Sub OriginalWiederherstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OriginalWiederherstellenToolStripMenuItem.Click
        If UserIsAdmin = False Then
            MsgBox("Sie benötigen für diese Funktion Vollzugriffsrechte!")
            Exit Sub
        End If

        Dim LOEfile_Size As Integer
        If IsDBNull(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text) Then
            LOEfile_Size = 0
        Else
            LOEfile_Size = CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(7).Text)
        End If

        If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) <> "Privatarchiv" Then
            ReadFromDatabase(CurrentPatNr, CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text), True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, False, , LOEfile_Size)
        Else
            ReadFromDatabase(CurrentPatNr, CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text), True, frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text, True, , LOEfile_Size)
        End If

        ' The Using block disposes the connection after the single update.
        Using MySQLConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
            MySQLConnection.Open()

            Dim cmdUp As New MySqlCommand("UPDATE seldelin_" & dbMandant & ".disk" & LOEfile_Size & " SET CopyFile_Size=0, CopyBinFile=" & 1 & " WHERE FileNr=" & _
                                          CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text), MySQLConnection)
            cmdUp.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Empty Load handler. Viewer1 needs no setup here.
    ''' </summary>
    Private Sub Viewer1_Load(sender As Object, e As EventArgs) Handles Viewer1.Load

    End Sub
End Class
