' Reads the chosen file into memory and splits it into GdPicture image IDs: PDF pages through
' PDFtoGdpIdList, everything else through MultiPageTiffToGdpIdList. The first page is cloned into
' the shared OCRImageID, and OCRErkennung.OCR_Erkennedaten leaves its findings in OCRDaten for
' display. The Finally block clears OCRImageID, releases the page list and resets the cursor on
' every path, including errors and the early exit for an unreadable file.
Imports System.IO
Imports GdPicture12
Imports SeldeLin.Common

''' <summary>
''' Prüft die OCR-Dokumentenerkennung an einer Datei (PDF, TIFF oder Bild): die erste Seite wird
''' wie beim Scannen mit den Regeln aus dt_OCRKonfig ausgewertet, und das Ergebnis wird
''' angezeigt, ohne etwas zu dokumentieren.
''' </summary>
Public Class frm_OCR_test

    Private Sub btnDatei_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDatei.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Unterstütze Formate|*.pdf;*.tif;*.tiff;*.dat;*.jpg;*.png;*.bmp"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then txtDatei.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub btnErkennen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnErkennen.Click
        txtErgebnis.Text = ""
        Dim Seiten As New List(Of Integer)
        Try
            Dim Datei As New MemoryBlockStream(File.ReadAllBytes(txtDatei.Text))
            ' The format is detected from the content, not the extension, so any file that is not
            ' a PDF takes the TIFF/image path.
            If GdPictureDocumentUtilities.GetDocumentFormat(Datei) = DocumentFormat.DocumentFormatPDF Then
                Seiten = PDFtoGdpIdList(Datei)
            Else
                Seiten = MultiPageTiffToGdpIdList(Datei)
            End If
            If Seiten.Count = 0 Then
                MsgBox("Die Datei " & txtDatei.Text & " konnte nicht gelesen werden.")
                ' Leaving inside Try still runs Finally, so the page list is released and the
                ' cursor reset.
                Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            ' OCR_Erkennedaten gibt das Bild in OCRImageID selbst wieder frei.
            OCRImageID = oGdPictureImaging.CreateClonedGdPictureImage(Seiten(0))
            OCRErkennung.OCR_Erkennedaten()
            txtErgebnis.Text = "Regel gefunden: " & If(OCRDaten.OCR_Erfolgreich, "Ja", "Nein") & vbCrLf &
                               "Patient: " & OCRDaten.OCR_Patientenname & vbCrLf &
                               "Geburtsdatum: " & OCRDaten.OCR_Geburtsdatum & vbCrLf &
                               "Briefdatum: " & OCRDaten.OCR_Briefdatum & vbCrLf &
                               "Beschriftung: " & OCRDaten.OCR_Beschriftung & vbCrLf &
                               "Notiz: " & OCRDaten.OCR_Notiz & vbCrLf &
                               "Postfächer: " & Replace(OCRDaten.OCR_Postfächer, "~", ", ")
        Catch ex As Exception
            ' Errors are only logged; the result box stays empty.
            LogFile(ex, True, "frm_OCR_test")
        Finally
            ' Reset so no later code sees the ID of an image that OCR has already released.
            OCRImageID = 0
            ReleaseGDPImageIdList(Seiten)
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSchließen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSchließen.Click
        Me.Close()
    End Sub

End Class
