''' <summary>
''' Das ScreenShot-Modul: Seiten einfügen und den angezeigten Bildschirmausschnitt archivieren.
''' </summary>
Module ScreenshotModul

    ''' <summary>Wie ScanModul.addGdpIdToTiffStream: hängt das Bild als Seite an das TIFF im Stream an.</summary>
    Public Function addGdpIdToTiffStream(ByVal Stream As IO.Stream, ByVal GdpImageId As Integer) As Boolean
        Return ScanModul.addGdpIdToTiffStream(Stream, GdpImageId)
    End Function

    ''' <summary>
    ''' Archiviert den angezeigten ScreenShot (Kennung "S") zum Patienten/Kontakt oder ins
    ''' Privatarchiv und leert danach die Anzeige.
    ''' </summary>
    Public Sub archiviereScreenshot()
        frmWork.Show()
        frmWork.txtWork.Text = "Archivierung wird durchgeführt..."
        frmWork.pb.Visible = False
        frmWork.Refresh()
        Application.DoEvents()
        If ScanModul.ArchiviereAngezeigtesDokument(frmScreenShot.UcViewerNeu1, frmScreenShot.ucPatientenkontakt, frmScreenShot.ucDokumentation, "S"c, "Archivierung im ScreenShot-Modul") Then
            frmScreenShot.ucDokumentation.cboStichwort.Text = ""
            frmScreenShot.UcViewerNeu1.CloseDocument()
        End If
        frmWork.Close()
    End Sub

End Module
