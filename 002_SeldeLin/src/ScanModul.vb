' Brings pages into the scan module's document stream and archives what the viewer shows. DoScan
' drives a TWAIN source page by page, while OpenFileFromFolder and DateiImportVerzeichnisNeu load
' PDF, TIFF or image files. Both paths append pages through addGdpIdToPdfStream or
' addGdpIdToTiffStream, which rewrite the whole stream and leave it at position 0 for the viewer.
' The first kept page is handed to OCRAuswerten before its image is released.
' ArchiviereAngezeigtesDokument is the archive path shared with the ScreenShot module; it builds
' the signature, saves the viewer's document and writes database, GDT and mailbox entries in a
' fixed order.
Imports System.IO
Imports GdPicture12
Imports MySql.Data.MySqlClient
Imports SeldeLin.Common

''' <summary>
''' Das Scan-Modul: Scannen in den Dokumentenstream von frmScannen (PdfScanStream), Öffnen von
''' Dateien und Spool-Dokumenten darin, Einfügen von Seiten und Archivieren des angezeigten
''' Dokuments.
''' </summary>
Module ScanModul
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    ''' <summary>True, wenn der Stapelscan-Dialog ohne Übernahme beendet wurde.</summary>
    Public StappelscanAbgebrochen As Boolean

    ''' <summary>
    ''' Scannt über den eingestellten TWAIN-Treiber (Qualität, Farbe und Schacht aus dem Menüband)
    ''' und hängt jede Seite als PDF-Seite an Stream an; leere Seiten werden nach der Einstellung
    ''' aussortiert. Danach wird das Dokument angezeigt und die erste Seite per OCR ausgewertet,
    ''' beim Stapelscan werden die Seiten zuerst in frmStapelScanNeu aufgeteilt.
    ''' </summary>
    Public Sub DoScan(ByVal Stream As MemoryBlockStream, ByVal StapelScan As Boolean, ByVal NoDuplex As Boolean)
        ' Any source or source manager left open is closed before opening, so every scan starts
        ' with the driver chosen now.
        Dim Fenster As IntPtr = MDIform.Handle
        ' Holds the image ID of the first kept page, where 0 means none yet; it stays alive for
        ' OCR and is released in Finally.
        Dim ErsteSeite As Integer = 0
        Try
            oGdPictureImaging.TwainCloseSource()
            oGdPictureImaging.TwainCloseSourceManager(Fenster)
            Dim Treiber As String = frmScannen.ucScannerKonfig.cboKonfigScannerDriver.Text
            If Treiber = "" Then
                MsgBox("Bitte wählen Sie über Menü -> Konfiguration zunächst einen Scanner-Treiber aus.")
                Exit Sub
            End If
            ' If the TWAIN source cannot be opened, the WIA path takes over completely and this
            ' method ends.
            If Not oGdPictureImaging.TwainOpenSource(Fenster, Treiber) Then
                ScannenUeberWiaTreiber(StapelScan, NoDuplex)
                Exit Sub
            End If

            oGdPictureImaging.TwainSetHideUI(True)
            oGdPictureImaging.TwainSetIndicators(False)
            oGdPictureImaging.TwainSetAutoScan(True)
            ' Duplex order matters: it is first switched on when the device reports a mode other
            ' than TWDX_NONE, then forced on by Duplex_Modus_erzwingen, and NoDuplex comes last so
            ' it overrides both.
            oGdPictureImaging.TwainEnableDuplex(oGdPictureImaging.TwainGetDuplexMode() <> TwainDuplexMode.TWDX_NONE)
            If Einstellungen.Duplex_Modus_erzwingen Then oGdPictureImaging.TwainEnableDuplex(True)
            If NoDuplex Then oGdPictureImaging.TwainEnableDuplex(False)

            ' Resolution follows the ribbon quality text: Standard gives 200, Hoch 300 and
            ' Brillant 600; any other text leaves the driver's resolution unchanged.
            If MDIform.DudQualität.Text = "Hoch" Then oGdPictureImaging.TwainSetResolution(300)
            If MDIform.DudQualität.Text = "Brillant" Then oGdPictureImaging.TwainSetResolution(600)
            If MDIform.DudQualität.Text = "Standard" Then oGdPictureImaging.TwainSetResolution(200)
            ' The colour text sets pixel type and bit depth together: 1 bit for black and white, 8
            ' bit for grey, 24 bit for RGB.
            If MDIform.DudFarbe.Text = "SchwarzWeiß" Then
                oGdPictureImaging.TwainSetPixelType(TwainPixelType.TWPT_BW)
                oGdPictureImaging.TwainSetBitDepth(1)
            ElseIf MDIform.DudFarbe.Text = "Graustufen" Then
                oGdPictureImaging.TwainSetPixelType(TwainPixelType.TWPT_GRAY)
                oGdPictureImaging.TwainSetBitDepth(8)
            ElseIf MDIform.DudFarbe.Text = "Farbe" Then
                oGdPictureImaging.TwainSetPixelType(TwainPixelType.TWPT_RGB)
                oGdPictureImaging.TwainSetBitDepth(24)
            End If
            ' Only the exact text "Flachbett" selects the flatbed; every other value uses the
            ' feeder when the device has one.
            If MDIform.DudSchacht.Text = "Flachbett" Then
                oGdPictureImaging.TwainSelectFeeder(False)
                oGdPictureImaging.TwainSetAutoFeed(False)
            Else
                oGdPictureImaging.TwainSetAutoFeed(True)
                oGdPictureImaging.TwainSelectFeeder(oGdPictureImaging.TwainHasFeeder)
            End If

            Dim Schwelle As Double = LeerSeitenSchwelle()
            ' The flatbed gives a single pass; with the feeder the loop repeats while TWAIN
            ' reports a state above TWAIN_SOURCE_ENABLED.
            Do
                ' Each pass acquires one page; 0 means nothing was delivered and the pass adds
                ' nothing.
                Dim Seite As Integer = oGdPictureImaging.TwainAcquireToGdPictureImage(Fenster)
                If Seite <> 0 Then
                    ' Blank detection runs only when the filter setting is not Ausschalten; a
                    ' blank page is released at once and never reaches the stream.
                    If Einstellungen.Filter_für_leere_Seiten <> EnumScannerWeissFilter.Ausschalten AndAlso oGdPictureImaging.IsBlank(Seite, Schwelle) Then
                        oGdPictureImaging.ReleaseGdPictureImage(Seite)
                    Else
                        ' Isolated-dot removal applies only to 1-bit pages, while deskew and
                        ' black-border cropping apply to every kept page before it is appended.
                        If oGdPictureImaging.GetBitDepth(Seite) = 1 Then oGdPictureImaging.FxBitonalRemoveIsolatedDots2x2(Seite)
                        oGdPictureImaging.AutoDeskew(Seite, 12, Color.White, 0.25, False)
                        oGdPictureImaging.CropBlackBordersEx(Seite)
                        addGdpIdToPdfStream(Stream, Seite)
                        ' The first kept page is retained for OCR, and every later page is
                        ' released right after being written, so at most one scanned image stays
                        ' in memory.
                        If ErsteSeite = 0 Then ErsteSeite = Seite Else oGdPictureImaging.ReleaseGdPictureImage(Seite)
                    End If
                End If
            Loop While MDIform.DudSchacht.Text <> "Flachbett" AndAlso oGdPictureImaging.TwainGetState() > TwainStatus.TWAIN_SOURCE_ENABLED

            oGdPictureImaging.TwainCloseSource()
            oGdPictureImaging.TwainCloseSourceManager(Fenster)

            ' With no kept page there is nothing to show or recognise; the early exit still runs
            ' Finally.
            If Stream.Length = 0 Then Exit Sub
            ' For a batch scan the pages are first split in frmStapelScanNeu; if that dialog set
            ' StappelscanAbgebrochen, the viewer stays as it was.
            If StapelScan Then
                frmStapelScanNeu.ShowDialog()
                frmStapelScanNeu.Dispose()
                If StappelscanAbgebrochen Then Exit Sub
            End If
            frmScannen.UcViewerNeu1.CloseDocument()
            frmScannen.UcViewerNeu1.ZeigeDokumentAn(Stream)
            ' OCR runs only for single scans, on the first kept page.
            If Not StapelScan Then OCRAuswerten(ErsteSeite)
            frmScannen.UcDokumentation1.cboStichwort.Focus()
        Catch ex As Exception
            logger.Error(ex, "ScanModul.DoScan")
            MsgBox(ex.Message)
        Finally
            ' Releases the retained first page on every path, errors included; when only blank
            ' pages came in it is still 0 and nothing is released.
            If ErsteSeite <> 0 Then oGdPictureImaging.ReleaseGdPictureImage(ErsteSeite)
        End Try
    End Sub

    ''' <summary>Schwellwert für IsBlank nach der Einstellung "Filter für leere Seiten".</summary>
    Private Function LeerSeitenSchwelle() As Double
        ' Schwach returns 99.8 and Stark 99.0, while Normal and any other value return 99.4. The
        ' value for Ausschalten is computed but not used, because DoScan skips IsBlank then.
        Select Case Einstellungen.Filter_für_leere_Seiten
            Case EnumScannerWeissFilter.Schwach : Return 99.8
            Case EnumScannerWeissFilter.Stark : Return 99.0
            Case Else : Return 99.4
        End Select
    End Function

    ''' <summary>
    ''' Wertet die Seite per OCR aus (Patient, Beschriftung, Postfächer) und trägt das Ergebnis in
    ''' die Dokumentation von frmScannen ein, sofern die Dokumentenerkennung nicht abgeschaltet ist.
    ''' </summary>
    Private Sub OCRAuswerten(ByVal Seite As Integer)
        ' A page ID of 0 or disabled recognition ends here without touching the form.
        If Seite = 0 OrElse Einstellungen.OCR_Dokumentenerkennung_Deaktivieren Then Exit Sub
        ' OCR works on a clone held in the shared OCRImageID, so the caller's page is untouched.
        ' Finally releases the clone and resets OCRImageID to 0 even when recognition throws.
        OCRImageID = oGdPictureImaging.CreateClonedGdPictureImage(Seite)
        Try
            OCRErkennung.OCR_Erkennedaten()
            OCRErkennung.OCR_LadeDaten(frmScannen.UcPatientenkontakt1, frmScannen.UcDokumentation1)
        Finally
            oGdPictureImaging.ReleaseGdPictureImage(OCRImageID)
            OCRImageID = 0
        End Try
    End Sub

    ''' <summary>
    ''' Hängt das Bild als neue Seite an das PDF im Stream an (ein leerer Stream ergibt ein neues
    ''' PDF). Der Stream steht danach am Anfang.
    ''' </summary>
    Public Function addGdpIdToPdfStream(ByVal Stream As Stream, ByVal GdpImageId As Integer) As Boolean
        Try
            ' The updated PDF is written to a separate MemoryStream and copied over Stream only
            ' after both status checks pass, so a failed load or add returns False with Stream's
            ' content unchanged.
            Using pdf As New GdPicturePDF, Ergebnis As New MemoryStream
                ' An empty stream starts a new PDF; otherwise the whole existing document is
                ' loaded from the start, so adding n pages one by one rewrites the document n
                ' times.
                If Stream.Length > 0 Then
                    Stream.Position = 0
                    pdf.LoadFromStream(Stream)
                Else
                    pdf.NewPDF()
                End If
                If pdf.GetStat() <> GdPictureStatus.OK Then Return False
                pdf.AddImageFromGdPictureImage(GdpImageId, False, True)
                If pdf.GetStat() <> GdPictureStatus.OK Then Return False
                pdf.SaveToStream(Ergebnis)
                pdf.CloseDocument()
                ErsetzeInhalt(Stream, Ergebnis)
            End Using
            Return True
        Catch ex As Exception
            logger.Error(ex, "ScanModul.addGdpIdToPdfStream")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Hängt das Bild als neue Seite an das TIFF im Stream an (ein leerer Stream ergibt ein neues
    ''' TIFF). Der Stream steht danach am Anfang.
    ''' </summary>
    Public Function addGdpIdToTiffStream(ByVal Stream As Stream, ByVal GdpImageId As Integer) As Boolean
        Dim Seiten As New List(Of Integer)
        Try
            ' Existing TIFF pages are decoded into image IDs first. The caller's image is cloned
            ' so GdpImageId stays owned by the caller, and Finally releases every ID in Seiten,
            ' the clone included.
            If Stream.Length > 0 Then Seiten = MultiPageTiffToGdpIdList(Stream)
            Seiten.Add(oGdPictureImaging.CreateClonedGdPictureImage(GdpImageId))
            ' The first page starts the multi-page image and the rest follow in order, so the new
            ' page ends up last.
            Dim Mehrseitig As Integer = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(Seiten(0))
            For i As Integer = 1 To Seiten.Count - 1
                oGdPictureImaging.TiffAppendPageFromGdPictureImage(Mehrseitig, Seiten(i))
            Next
            Using Ergebnis As New MemoryStream
                ' Compression is chosen per document by GDPicture.ErmittleBesteTiffKomprimeierung.
                oGdPictureImaging.SaveAsStream(Mehrseitig, Ergebnis, DocumentFormat.DocumentFormatTIFF, GDPicture.ErmittleBesteTiffKomprimeierung(Mehrseitig))
                oGdPictureImaging.ReleaseGdPictureImage(Mehrseitig)
                If oGdPictureImaging.GetStat() <> GdPictureStatus.OK Then Return False
                ErsetzeInhalt(Stream, Ergebnis)
            End Using
            Return True
        Catch ex As Exception
            logger.Error(ex, "ScanModul.addGdpIdToTiffStream")
            Return False
        Finally
            ReleaseGDPImageIdList(Seiten)
        End Try
    End Function

    Private Sub ErsetzeInhalt(ByVal Ziel As Stream, ByVal Quelle As MemoryStream)
        ' Truncates before copying so a shorter result leaves no old bytes behind: 10000 old bytes
        ' replaced by 6000 new ones give a stream of exactly 6000 bytes, rewound to 0 for the next
        ' reader.
        Ziel.SetLength(0)
        Quelle.Position = 0
        Quelle.CopyTo(Ziel)
        Ziel.Position = 0
    End Sub

    ''' <summary>
    ''' Öffnet eine Datei (PDF, TIFF/DAT oder Bild) im Scan-Modul. Zeigt der Betrachter schon ein
    ''' Dokument, werden ihre Seiten angehängt; die erste Seite wird per OCR ausgewertet.
    ''' </summary>
    Public Sub OpenFileFromFolder(ByVal Dateiname As String)
        Dim Seiten As New List(Of Integer)
        Try
            ' The whole file is read into memory, so decoding works on the bytes rather than on
            ' the file.
            Dim Datei As New MemoryBlockStream(File.ReadAllBytes(Dateiname))
            ' The format is detected from the content, not the extension. Anything that is neither
            ' PDF nor TIFF is tried as a single image, and an unreadable file leaves Seiten empty.
            Dim Format As DocumentFormat = GdPictureDocumentUtilities.GetDocumentFormat(Datei)
            If Format = DocumentFormat.DocumentFormatPDF Then
                Seiten = PDFtoGdpIdList(Datei)
            ElseIf Format = DocumentFormat.DocumentFormatTIFF Then
                Seiten = MultiPageTiffToGdpIdList(Datei)
            Else
                Datei.Position = 0
                Dim Bild As Integer = oGdPictureImaging.CreateGdPictureImageFromStream(Datei)
                If Bild <> 0 Then Seiten.Add(Bild)
            End If
            If Seiten.Count = 0 Then
                MsgBox("Die Datei " & Dateiname & " konnte nicht gelesen werden.")
                Exit Sub
            End If

            ' With no document shown the stream is cleared, so the file starts a new document;
            ' otherwise its pages are appended to the one on display.
            If frmScannen.UcViewerNeu1.DataType = ucViewerNeu.Source.null Then frmScannen.PdfScanStream.SetLength(0)
            ' The target format follows the stream: an empty or PDF stream gets PDF pages and an
            ' existing TIFF gets TIFF pages, so a PDF opened onto a shown TIFF is added as TIFF
            ' pages.
            Dim AlsPdf As Boolean = frmScannen.PdfScanStream.Length = 0 OrElse
                GdPictureDocumentUtilities.GetDocumentFormat(frmScannen.PdfScanStream) = DocumentFormat.DocumentFormatPDF
            For Each Seite As Integer In Seiten
                If AlsPdf Then addGdpIdToPdfStream(frmScannen.PdfScanStream, Seite) Else addGdpIdToTiffStream(frmScannen.PdfScanStream, Seite)
            Next
            frmScannen.UcViewerNeu1.CloseDocument()
            frmScannen.UcViewerNeu1.ZeigeDokumentAn(frmScannen.PdfScanStream)
            ' OCR uses the first page of the opened file, not of the combined document; the page
            ' IDs are released only afterwards, in Finally.
            OCRAuswerten(Seiten(0))
        Catch ex As Exception
            logger.Error(ex, "ScanModul.OpenFileFromFolder " & Dateiname)
            MsgBox(ex.Message)
        Finally
            ReleaseGDPImageIdList(Seiten)
        End Try
    End Sub

    ''' <summary>
    ''' Importiert die älteste Datei (PDF, TIF, DAT, PNG, BMP, JPG) des überwachten Ordners in das
    ''' Scan-Modul; mit Stapelscan werden ihre Seiten danach in frmStapelScanNeu aufgeteilt. Mit der
    ''' Einstellung ScanWatchDirDelete = 1 wird die Datei danach gelöscht.
    ''' </summary>
    Public Sub DateiImportVerzeichnisNeu(ByVal Verzeichnis As DirectoryInfo, ByVal StapelScan As Boolean)
        If Not Verzeichnis.Exists Then Exit Sub
        Dim Endungen() As String = {".pdf", ".tif", ".dat", ".png", ".bmp", ".jpg"}
        ' Handles one file per call. It takes the oldest by last write time among the listed
        ' extensions, compared in lower case, and skips files that Daten.IsFileInUse reports as in
        ' use.
        Dim Datei As FileInfo = Verzeichnis.GetFiles().Where(Function(f) Endungen.Contains(f.Extension.ToLower())).
            OrderBy(Function(f) f.LastWriteTime).FirstOrDefault(Function(f) Not Daten.IsFileInUse(f.FullName))
        If Datei Is Nothing Then Exit Sub
        OpenFileFromFolder(Datei.FullName)
        ' The file is deleted only when the registry value is exactly "1", and only after
        ' OpenFileFromFolder has returned.
        If Registrierung.aRegRead("Konfiguration", "ScanWatchDirDelete") = "1" Then Datei.Delete()
        ' The batch dialog opens only if the stream holds something; the viewer is then closed and
        ' reopened only when the dialog was not cancelled.
        If StapelScan AndAlso frmScannen.PdfScanStream.Length > 0 Then
            frmStapelScanNeu.ShowDialog()
            frmStapelScanNeu.Dispose()
            frmScannen.UcViewerNeu1.CloseDocument()
            If Not StappelscanAbgebrochen Then frmScannen.UcViewerNeu1.ZeigeDokumentAn(frmScannen.PdfScanStream)
        End If
    End Sub

    ''' <summary>
    ''' Archiviert das im Scan-Modul angezeigte Dokument (Kennung "D") zum Patienten/Kontakt oder
    ''' ins Privatarchiv.
    ''' </summary>
    Public Sub ArchiviereScan()
        ArchiviereAngezeigtesDokument(frmScannen.UcViewerNeu1, frmScannen.UcPatientenkontakt1, frmScannen.UcDokumentation1, "D"c, "Archivierung im Scan-Modul")
    End Sub

    ''' <summary>
    ''' Der gemeinsame Archivierungsweg des Scan- und des ScreenShot-Moduls: Dokumentation lesen,
    ''' Dateinummer holen, verschlüsseln und signieren, in DataN bzw. Privat und DiskN schreiben,
    ''' GDT-Datei schreiben und die angehakten Postfächer benachrichtigen.
    ''' </summary>
    Friend Function ArchiviereAngezeigtesDokument(ByVal Betrachter As ucViewerNeu, ByVal Kontakt As ucPatientenkontakt, ByVal Dokumentation As ucDokumentation,
                                                  ByVal Flag As Char, ByVal Vorgang As String) As Boolean
        Try
            ' Any selected tab other than "Zum Kontakt" or "Zum Patient" counts as the private
            ' archive. In that case KontaktNr is "0", IsPrivatArchiv is "Ja", and an empty Mandant
            ' falls back to dbMandant.
            Dim Privat As Boolean = Not (Trim(Kontakt.Tab.SelectedTabPage.Text) = "Zum Kontakt" Or Trim(Kontakt.Tab.SelectedTabPage.Text) = "Zum Patient")
            ' Datum goes through CDate, so text that is not a date throws and ends in the error
            ' dialog below; Mandant is stored in lower case.
            Dim Beleg As New defSignaturAsClass With {
                .Computername = My.Computer.Name, .Datum = Format(CDate(Dokumentation.txtDatum.Text), "dd.MM.yyyy"), .Zeit = CStr(TimeOfDay),
                .Flag = Flag, .KontaktName = Kontakt.txtName.Text, .KontaktNr = If(Privat, "0", Kontakt.txtKdNr.Text),
                .KontaktOrt = Kontakt.txtOrt.Text, .KontaktPLZ = Kontakt.txtPLZ.Text, .KontaktStrasse = Kontakt.txtStrasse.Text,
                .Mandant = LCase(Kontakt.txtMandant.Text), .Notiz = Dokumentation.txtNotiz.Text, .Stichwort = Dokumentation.cboStichwort.Text,
                .UserID = LoginBenutzer(0), .UserName = LoginBenutzer(1), .Rechte = Kontakt.cboPrivatRechte.Text,
                .Archiv = Kontakt.cboPrivatArchiv.Text, .Kategorie = Kontakt.cboPrivatKategorie.Text, .IsPrivatArchiv = If(Privat, "Ja", "Nein")}
            If Privat AndAlso Beleg.Mandant = "" Then Beleg.Mandant = dbMandant
            Dim Objekt As New Dokument
            Objekt.LadeSignatur(Beleg)

            Dim Postfächer As New List(Of String)
            For i As Integer = 0 To Dokumentation.cboPostfach.CheckedItems.Count - 1
                Postfächer.Add(Dokumentation.cboPostfach.CheckedItems(i))
            Next

            Using Inhalt As New MemoryBlockStream
                ' Annotations are burned into the pages before saving so they become part of the
                ' archived content; a PDF stays PDF, and any other type is saved as
                ' JPEG-compressed TIFF.
                Betrachter.GdViewer1.BurnAnnotationsToPage(True)
                If Betrachter.GdViewer1.GetDocumentType() = DocumentType.DocumentTypePDF Then
                    Betrachter.GdViewer1.SaveDocumentToPDF(Inhalt)
                Else
                    Betrachter.GdViewer1.SaveDocumentToTIFF(Inhalt, TiffCompression.TiffCompressionJPEG)
                End If
                Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                    Verbindung.Open()
                    Dim Befehl As New MySqlCommand
                    Dim NeueDateiNummer, DiskNummer, Tabelle As Integer
                    ' Order matters: the new file number and table come first, then the content is
                    ' encrypted and stored with the signature. The GDT file is written only for
                    ' non-private documents, and mailbox entries come last, all on the same
                    ' connection.
                    FotoModul.HoleNeueDateiNummer(NeueDateiNummer, DiskNummer, Tabelle, Objekt, Verbindung)
                    Dim Verschlüsselt() As Byte = FotoModul.FotoEncryption(Objekt, Inhalt)
                    FotoModul.SaveFotoToDatabase(Objekt, Verschlüsselt, Tabelle, NeueDateiNummer, DiskNummer, Befehl, Verbindung, Objekt.SchreibeSignaturDataAsString())
                    If Not Privat Then GDTSchnittstelle.GDT_Schreiben(Objekt, NeueDateiNummer, False, "")
                    FotoModul.PostfachEinträgeSchreiben(Postfächer, Objekt, Verbindung, Befehl, NeueDateiNummer)
                End Using
            End Using
            frmStateOK.Show()
            Return True
        Catch ex As Exception
            ' On error the work window is closed and pending messages are handled before the error
            ' dialog shows the exception and Vorgang. Returning False lets callers such as
            ' archiviereScreenshot keep the document displayed.
            frmWork.Close()
            Application.DoEvents()
            frmError.Visible = False
            frmError.txtFehler.Text = ex.ToString()
            frmError.txtException.Text = Vorgang
            frmError.ShowDialog()
            Return False
        End Try
    End Function

End Module
