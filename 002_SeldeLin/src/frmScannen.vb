' Runs the scanning workspace. OpenFileFromHDD loads PDF, TIFF and image files page by page into
' the shared myImageID slots, cleans each page, keeps an untouched copy and gives a clone to the
' background OCR worker. It then refreshes the viewer, waits for bkOCR to finish and fills the
' patient and documentation panels from the result. A timer imports files from a watched folder,
' but only while the viewer is empty. On close, the shown document is written to a temporary
' backup PDF, which the next load reopens and deletes. Ribbon buttons and tooltips on the MDI
' parent follow whether a document is shown and whether the patient, archive and keyword inputs
' allow archiving.
Imports System.Drawing.Imaging
Imports System.IO
Imports SeldeLin.Common

Public Class frmScannen

    ''' <summary>
    ''' Output stream handed to DoScan when the form auto-starts a scan in the Shown handler.
    ''' </summary>
    Public PdfScanStream As MemoryBlockStream = New MemoryBlockStream
    Public PdfStapelScanRestStream As MemoryBlockStream = New MemoryBlockStream

#Region "Events"

    Public Event BeschriftungErstellt(sender As Object, e As Boolean)

#End Region

    ''' <summary>
    ''' MdiParent and Dock are set before InitializeComponent, so the form always opens as an MDI
    ''' child of MDIform that fills the client area.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.MdiParent = MDIform
        Me.Dock = DockStyle.Fill
        InitializeComponent()
    End Sub

    Public Sub fakeNew()

    End Sub

    Private Sub frmScannen_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing saves the current document as a backup so an unarchived scan survives until the
        ' next load of this form.
        AutomatischSpeichern()
    End Sub
    ''' <summary>
    ''' Does nothing when the viewer holds no document. Any older backup PDF is deleted first, so
    ''' only the latest document is restored by Scannen_Load.
    ''' </summary>
    Public Sub AutomatischSpeichern()
        If UcViewerNeu1.DataType <> ucViewerNeu.Source.null Then
            If System.IO.File.Exists(Path.Combine(Tempverzeichnis, "scan_temp_backup.pdf")) Then System.IO.File.Delete(Path.Combine(Tempverzeichnis, "scan_temp_backup.pdf"))
            UcViewerNeu1.GdViewer1.SaveDocumentToPDF(System.IO.Path.Combine(Tempverzeichnis, "scan_temp_backup.pdf"))
        End If

    End Sub

    Private Sub Scannen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        navBarScannerKonfig.Expanded = False

        ' The import timer starts only when the watched-folder text names an existing directory.
        ' Otherwise folder polling stays off until FolderWatcherCheck turns it on.
        If IO.Directory.Exists(ucScannerKonfig.txtScannerFolderWatch.Text) Then tmrDateiimport.Enabled = True

        'Standardwerte laden
        If Einstellungen.Scanner_Standard_Farben = EnumScannerFarben.Farbe Then MDIform.DudFarbe.Text = "Farbe"
        ' Each setting is tested against all three values. A value outside those cases leaves the
        ' drop-down text unchanged.
        If Einstellungen.Scanner_Standard_Farben = EnumScannerFarben.Graustufen Then MDIform.DudFarbe.Text = "Graustufen"
        If Einstellungen.Scanner_Standard_Farben = EnumScannerFarben.SchwarzWeiß Then MDIform.DudFarbe.Text = "SchwarzWeiß"

        If Einstellungen.Scanner_Standard_Qualität = EnumScannerQualität.Standard Then MDIform.DudQualität.Text = "Standard"
        If Einstellungen.Scanner_Standard_Qualität = EnumScannerQualität.Hoch Then MDIform.DudQualität.Text = "Hoch"
        If Einstellungen.Scanner_Standard_Qualität = EnumScannerQualität.Brillant Then MDIform.DudQualität.Text = "Brillant"

        If Einstellungen.Scanner_Standard_Schacht = EnumScannerSchacht.Standard Then MDIform.DudSchacht.Text = "Standard"
        If Einstellungen.Scanner_Standard_Schacht = EnumScannerSchacht.Flachbett Then MDIform.DudSchacht.Text = "Flachbett"
        If Einstellungen.Scanner_Standard_Schacht = EnumScannerSchacht.Dokumenteneinzug Then MDIform.DudSchacht.Text = "Dokumenteneinzug"

        '---
        'Prüfen ob aus dem letzten Start ein Backup-Scan existiert
        '---
        If System.IO.File.Exists(Path.Combine(Tempverzeichnis, "scan_temp_backup.tif")) Then
            ' A TIFF backup and a PDF backup are both restored if both exist. Each is deleted
            ' right after opening, so it is restored only once.
            OpenFileFromFolder(Path.Combine(Tempverzeichnis, "scan_temp_backup.tif"))

            System.IO.File.Delete(Path.Combine(Tempverzeichnis, "scan_temp_backup.tif"))
        End If
        If System.IO.File.Exists(Path.Combine(Tempverzeichnis, "scan_temp_backup.pdf")) Then
            OpenFileFromFolder(Path.Combine(Tempverzeichnis, "scan_temp_backup.pdf"))
            System.IO.File.Delete(Path.Combine(Tempverzeichnis, "scan_temp_backup.pdf"))
        End If

        ' The archive tool group is hidden in the viewer here, since archiving is driven by the
        ' ribbon button that DarfArchivieren enables.
        UcViewerNeu1.WerkzeugAusblenden(ucViewerNeu.WerkzeugGruppe.Archiv)


        SetNormalTooltips()


    End Sub



    ''' <summary>
    ''' Lädt Document aus Lokaler Festplatte in die Arbeitsansicht
    ''' </summary>
    Sub OpenFileFromHDD(Filename As String, Optional ByVal DeleteAfterRead As Boolean = False, Optional ByVal SilentMode As Boolean = False, Optional ByVal NoOCR As Boolean = False)
        ' n is reused as the loop counter of the slot search and later of the page loops, so its
        ' value carries over between them.
        Dim n As Integer = 0
        Dim MultipageID As String
        Dim FromPageNr As Integer = 0
        Dim blankvalue As Double

        'Es wird der Arbeitsplatz ViewDocument verwendet
        frmWork.Show()

        frmWork.txtWork.Text = "Datei wird analysiert..."
        frmWork.Refresh()

        '---
        'Prüfen ob aus aus Filename Seiten in den aktuellen Scan/Barbeitungsstapel geladen werden sollen oder eine neue Datei verarbeitet wird
        '--- 
        If Einstellungen.Filter_für_leere_Seiten = EnumScannerWeissFilter.Normal Then
            ' Maps the blank-page filter level to the IsBlank threshold: Schwach 99.8, Normal
            ' 99.4, Stark 99.0. With Ausschalten, blankvalue stays 0, but every IsBlank call is
            ' then skipped by its own guard.
            blankvalue = 99.4
        ElseIf Einstellungen.Filter_für_leere_Seiten = EnumScannerWeissFilter.Schwach Then
            blankvalue = 99.8
        ElseIf Einstellungen.Filter_für_leere_Seiten = EnumScannerWeissFilter.Stark Then
            blankvalue = 99.0
        End If

        ' New pages go into the first empty slot of myImageID, so a file opened while a stack is
        ' shown is appended after its pages. Example: with slots 0 to 2 filled, FromPageNr becomes
        ' 3.
        For n = 0 To 199
            If myImageID(n) = 0 Then FromPageNr = n : Exit For
        Next

        '---
        'Falls wir nicht in der Gruppe Scannen sind, dann dahin wechseln
        '---

        If MDIform.Ribbon.CurrentTabPage.Text = "Scannen" Then
            Dim ScannenOffen As Boolean = False
            For Each fF As Form In My.Application.OpenForms
                If fF.Name = "frmScannen" Then
                    ScannenOffen = True
                    Exit For
                End If
            Next
            If ScannenOffen = False Then Application.DoEvents()
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages(1)
        End If

        ' The type is chosen from the last three characters only, lowercased. For example,
        ' "scan.TIFF" ends in "iff" and "foto.jpeg" in "peg", so both fall to the final Else:
        ' nothing is loaded and the file is not deleted.
        If LCase(Strings.Right(Filename, 3)) = "pdf" Then
            frmWork.txtWork.Text = "Datei wird geladen..."
            frmWork.Refresh()
            oGDPicturePDF.LoadFromFile(Filename, False)
            ' The progress bar is sized to the page count before the loop, so its Value of n stays
            ' within range.
            frmWork.pb.Maximum = oGDPicturePDF.GetPageCount

            For n = 1 To oGDPicturePDF.GetPageCount
                frmWork.txtWork.Text = "Lese Seite " & n & " von " & oGDPicturePDF.GetPageCount
                frmWork.pb.Value = n
                frmWork.Refresh()
                oGDPicturePDF.SelectPage(n)
                ' Each page is rendered at 200 DPI into the current slot.
                myImageID(FromPageNr) = oGDPicturePDF.RenderPageToGdPictureImage(200, True)

                '---
                'Leere Seiten aussortieren
                '---

                If Einstellungen.Filter_für_leere_Seiten <> EnumScannerWeissFilter.Ausschalten Then
                    ' A blank page is released and its slot reset to 0. Continue For skips the
                    ' FromPageNr increment, so the next page reuses the same slot and no gap is
                    ' left in the stack.
                    If oGdPictureImaging.IsBlank(myImageID(FromPageNr), blankvalue) Then
                        oGdPictureImaging.ReleaseGdPictureImage(myImageID(FromPageNr))
                        myImageID(FromPageNr) = 0
                        Continue For
                    End If
                End If

                '---
                'S/W Handling
                '---
                If oGdPictureImaging.GetBitDepth(myImageID(FromPageNr)) = 1 Then
                    ' Bitonal pages get isolated 2x2 dots removed before deskew and black-border
                    ' cropping run on every page.
                    oGdPictureImaging.FxBitonalRemoveIsolatedDots2x2(myImageID(FromPageNr))
                End If
                oGdPictureImaging.AutoDeskew(myImageID(FromPageNr), 12, Color.White, 0.25, False)
                oGdPictureImaging.CropBlackBordersEx(myImageID(FromPageNr))

                ' Only the PDF branch converts pages to 24 bpp RGB.
                oGdPictureImaging.ConvertTo24BppRGB(myImageID(FromPageNr))

                ' myImageIDOriginal keeps a clone taken after cleanup, parallel to the working
                ' image in myImageID.
                myImageIDOriginal(FromPageNr) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(FromPageNr))

                ' In this branch only NoOCR decides whether recognition starts. OCRImageID is
                ' replaced on every page, and the worker is started only when it is idle.
                If NoOCR = False Then

                    OCRImageID = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(FromPageNr))
                    'Erkennung starten
                    If Not bkOCR.IsBusy Then bkOCR.RunWorkerAsync()
                End If
                FromPageNr = FromPageNr + 1
            Next
            oGDPicturePDF.CloseDocument()

        ElseIf LCase(Strings.Right(Filename, 3)) = "tif" Or LCase(Strings.Right(Filename, 3)) = "dat" Then
            MultipageID = oGdPictureImaging.CreateGdPictureImageFromFile(Filename)

            ' A page count of 0 marks a single-page image rather than a multipage TIFF.
            If oGdPictureImaging.TiffGetPageCount(MultipageID) = 0 Then
                myImageID(FromPageNr + n) = oGdPictureImaging.CreateClonedGdPictureImage(MultipageID)
                '---
                'Leere Seiten aussortieren
                '---
                If Einstellungen.Filter_für_leere_Seiten <> EnumScannerWeissFilter.Ausschalten Then
                    If oGdPictureImaging.IsBlank(myImageID(FromPageNr + n), blankvalue) Then
                        oGdPictureImaging.ReleaseGdPictureImage(myImageID(FromPageNr + n))
                        myImageID(FromPageNr + n) = 0
                        ' A blank single-page file ends the method early: the work dialog closes,
                        ' and the source file is neither deleted nor shown.
                        frmWork.Close()
                        Exit Sub
                    End If
                End If

                '---
                'S/W Handling
                '---
                If oGdPictureImaging.GetBitDepth(myImageID(FromPageNr + n)) = 1 Then
                    oGdPictureImaging.FxBitonalRemoveIsolatedDots2x2(myImageID(FromPageNr + n))
                End If
                '--- 
                oGdPictureImaging.AutoDeskew(myImageID(FromPageNr + n), 12, Color.White, 0.25, False)
                oGdPictureImaging.CropBlackBordersEx(myImageID(FromPageNr + n))

                myImageIDOriginal(FromPageNr + n) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(FromPageNr + n))

                If Einstellungen.OCR_Dokumentenerkennung_Deaktivieren = False Then
                    OCRImageID = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(FromPageNr + n))
                    'Erkennung starten
                    If bkOCR.IsBusy = False And NoOCR = False Then bkOCR.RunWorkerAsync()
                End If

            Else
                '---
                'Mehrseitige Datei...
                '--- 
                For n = 1 To oGdPictureImaging.TiffGetPageCount(MultipageID)
                    ' Cleanup runs on the selected page of the multipage image itself. Only
                    ' afterwards is it cloned into both slot arrays.
                    oGdPictureImaging.TiffSelectPage(MultipageID, n)

                    '---
                    'Leere Seiten aussortieren
                    '---

                    If Einstellungen.Filter_für_leere_Seiten <> EnumScannerWeissFilter.Ausschalten Then
                        ' A blank TIFF page is skipped before a slot is used. Example: for a
                        ' 3-page file with page 2 blank and FromPageNr 5, page 1 goes to slot 5
                        ' and page 3 to slot 6.
                        If oGdPictureImaging.IsBlank(MultipageID, blankvalue) Then
                            Continue For
                        End If
                    End If

                    '---
                    'S/W Handling
                    '---
                    If oGdPictureImaging.GetBitDepth(MultipageID) = 1 Then
                        oGdPictureImaging.FxBitonalRemoveIsolatedDots2x2(MultipageID)
                    End If
                    '--- 
                    oGdPictureImaging.AutoDeskew(MultipageID, 12.0, Color.White, 0.25, False)
                    oGdPictureImaging.CropBlackBordersEx(MultipageID)
                    myImageID(FromPageNr) = oGdPictureImaging.CreateClonedGdPictureImage(MultipageID)
                    myImageIDOriginal(FromPageNr) = oGdPictureImaging.CreateClonedGdPictureImage(MultipageID)
                    If Einstellungen.OCR_Dokumentenerkennung_Deaktivieren = False Then
                        ' OCR is started only for page 1. If page 1 was blank and skipped, no
                        ' recognition is started for this file.
                        If n = 1 And NoOCR = False Then
                            OCRImageID = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(FromPageNr))
                            'Erkennung starten
                            If bkOCR.IsBusy = False Then bkOCR.RunWorkerAsync()
                        End If
                    End If
                    FromPageNr = FromPageNr + 1

                Next
            End If
            ' The multipage image can be released because every kept page was cloned into the slot
            ' arrays.
            oGdPictureImaging.ReleaseGdPictureImage(MultipageID)

        ElseIf LCase(Strings.Right(Filename, 3)) = "png" Or LCase(Strings.Right(Filename, 3)) = "bmp" Or LCase(Strings.Right(Filename, 3)) = "jpg" Then
            myImageID(FromPageNr) = oGdPictureImaging.CreateGdPictureImageFromFile(Filename)

            '---
            'Leere Seiten aussortieren
            '--- 
            If Einstellungen.Filter_für_leere_Seiten <> EnumScannerWeissFilter.Ausschalten Then
                If oGdPictureImaging.IsBlank(myImageID(FromPageNr), blankvalue) Then
                    oGdPictureImaging.ReleaseGdPictureImage(myImageID(FromPageNr))
                    myImageID(FromPageNr) = 0
                    frmWork.Close()
                    Exit Sub
                End If
            End If

            '---
            'S/W Handling
            '---
            If oGdPictureImaging.GetBitDepth(myImageID(FromPageNr)) = 1 Then
                oGdPictureImaging.FxBitonalRemoveIsolatedDots2x2(myImageID(FromPageNr))
            End If
            '--- 
            Try
                ' Deskew and crop failures on photos are swallowed, so the image stays as loaded
                ' and processing continues.
                oGdPictureImaging.AutoDeskew(myImageID(FromPageNr), 12, Color.White, 0.25, False)
                oGdPictureImaging.CropBlackBordersEx(myImageID(FromPageNr))
            Catch
                'Kann bei manchen Foto verfahren probleme required black Border error machen
            End Try

            myImageIDOriginal(FromPageNr) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(FromPageNr))
            If Einstellungen.OCR_Dokumentenerkennung_Deaktivieren = False Then
                OCRImageID = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(FromPageNr))
                'Erkennung starten
                If bkOCR.IsBusy = False And NoOCR = False Then bkOCR.RunWorkerAsync()
            End If
        Else
            frmWork.Close()
            Exit Sub
        End If


        ' The source file is deleted when the registry switch is "1" or the caller asks for it. In
        ' the PDF branch this also happens when every page was blank.
        If Registrierung.aRegRead("Konfiguration", "ScanWatchDirDelete") = "1" Or DeleteAfterRead = True Then Kill(Filename)
        frmWork.txtWork.Text = "Ansicht wird aktualisiert..."
        frmWork.Refresh()

        ' SilentMode skips the view refresh and the OCR evaluation but still deletes the file and
        ' closes the work dialog.
        If SilentMode = False Then
            ucViewer.SetSeiteEins(1)
            ucViewer.DoLoad()
            If Einstellungen.OCR_Dokumentenerkennung_Deaktivieren = False Then
                frmWork.txtWork.Text = "Warte auf OCR-Daten..."
                frmWork.pb.Value = 1
                frmWork.pb.Maximum = 2
                frmWork.Refresh()
                ' Messages are pumped until the background worker stops, so the UI stays
                ' responsive. The wait checks only the OCR setting, not NoOCR, and ends at once if
                ' no recognition was started.
                While bkOCR.IsBusy = True
                    Application.DoEvents()
                End While
                frmWork.txtWork.Text = "Werte OCR-Daten aus..."
                frmWork.Refresh()
                ' OCR_LadeDaten runs only after the worker is idle, so it reads results from the
                ' finished recognition.
                OCR_LadeDaten(UcPatientenkontakt1, UcDokumentation1)
            End If
        End If
        frmWork.Close()
    End Sub

    Sub DateiImportVerzeichnis(Verzeichnis As String)
        Try
            ' The timer is stopped during the import, so a later tick cannot start a second import
            ' of the same folder.
            tmrDateiimport.Enabled = False
            If String.IsNullOrEmpty(Verzeichnis) = False Then
                ' A null or empty path skips the import. The timer state is still re-evaluated
                ' afterwards.
                DateiImportVerzeichnisNeu(New DirectoryInfo(Verzeichnis), ucScannerKonfig.chkImportStapelScan.Checked)
            End If
            FolderWatcherCheck()
        Catch ex As Exception
            frmError.ElFehlerMsgBox(ex.Message)
            ' The timer is re-evaluated on failure too, so one failed import does not switch
            ' folder watching off for good.
            FolderWatcherCheck()
        End Try
    End Sub

    Private Sub tmrDateiimport_Tick(sender As Object, e As System.EventArgs) Handles tmrDateiimport.Tick
        ' The folder path is read from the text box on each tick, so a changed path applies from
        ' the next tick.
        DateiImportVerzeichnis(ucScannerKonfig.txtScannerFolderWatch.Text)
    End Sub


    Private Sub bkOCR_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bkOCR.DoWork
        Try
            ' Runs on the worker thread. Exceptions are only logged, so the worker ends normally
            ' and the wait loop in OpenFileFromHDD always finishes.
            OCR_Erkennedaten()

        Catch ex As Exception
            LogFile(ex)
        End Try
    End Sub


    Private Sub frmScannen_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' When the setting is on, a scan starts as soon as the form is first shown. The
        ' scanner-manager group is updated afterwards either way.
        If Einstellungen.Scanner_sofort_starten_beim_laden = True Then DoScan(PdfScanStream, ucScannerKonfig.chkImportStapelScan.Checked, False)
        ScannerManagerLeer()
    End Sub

    Private Sub frmScannen_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged

    End Sub

    Public Sub ucviewerneu1_DokumentGeladen(Sender As Object, e As Boolean) Handles UcViewerNeu1.DokumentGeladen
        ' The viewer's flag says whether a document is now shown, and it drives the ribbon
        ' buttons.
        MenuebandEnableStandard(e)
    End Sub

    Private Sub UcViewerNeu1_BearbeiteGamma(Sender As Object, e As Boolean) Handles UcViewerNeu1.BearbeiteGamma
        ' While gamma editing is active, the whole ribbon and both side panels are locked, and
        ' they are unlocked when it ends.
        MenuebandEnableGammaBearbeiten(e)
        MenuebandSeiteEnable(e)

    End Sub

    Private Sub ucPatientenkontakt1_Patchange(NewPatNr As Integer) Handles UcPatientenkontakt1.PatChange
        ' Each change to patient, tab, private archive or keyword re-checks whether archiving is
        ' allowed.
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt1_TabChanged(AnzeigePrivatArchiv As Boolean) Handles UcPatientenkontakt1.TabChanged
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt1_PrivatArchivChanged() Handles UcPatientenkontakt1.PrivatArchivChanged
        DarfArchivieren()
    End Sub

    Private Sub ucDokumentation1_BescheibungEingetragen(Sender As Object) Handles UcDokumentation1.BeschreibungEingetragen
        DarfArchivieren()
    End Sub

    Private Sub DarfArchivieren(Optional ByVal Privatarchiv As Boolean = False)
        ' Archiving needs a shown document, a keyword, and either a customer number or a selected
        ' private archive on a tab whose caption contains "Privatarchiv". Example: document shown
        ' and keyword set, but no customer number and the private-archive combo at index -1, so
        ' the button is disabled.
        If Not UcViewerNeu1.DataType = ucViewerNeu.Source.null And ((UcPatientenkontakt1.txtKdNr.Text <> "" Or (UcPatientenkontakt1.Tab.SelectedTabPage.Text.Contains("Privatarchiv") And Not UcPatientenkontakt1.cboPrivatArchiv.SelectedIndex = -1))) And UcDokumentation1.cboStichwort.Text <> "" Then
            MDIform.BtnScannenArchivieren.Enabled = True
            SetDarfArchivierenTooltips(False)
        Else
            MDIform.BtnScannenArchivieren.Enabled = False
            SetDarfArchivierenTooltips(True)
        End If
    End Sub

    Sub FolderWatcherCheck()
        ' The timer runs only while the viewer is empty, so an automatic import never replaces a
        ' document still being edited.
        If UcViewerNeu1.DataType = ucViewerNeu.Source.null Then
            tmrDateiimport.Enabled = True
        Else
            tmrDateiimport.Enabled = False
        End If
    End Sub

    Sub MenuebandEnableStandard(enable As Boolean)
        ' With a document shown, the scanner manager is disabled, so its next document cannot
        ' replace the current one until it is archived or deleted.
        If enable = True Then
            MDIform.BtnScannenOcrErkennung.Enabled = True
            MDIform.BtnScannenLöschen.Enabled = True
            MDIform.BtnScannerManager.Enabled = False
        Else
            ' The archive button is turned off here, and DarfArchivieren below then recomputes it
            ' from the current inputs.
            MDIform.BtnScannenArchivieren.Enabled = False
            MDIform.BtnScannenOcrErkennung.Enabled = False
            MDIform.BtnScannenLöschen.Enabled = False
            MDIform.BtnScannerManager.Enabled = True

        End If
        DarfArchivieren()
        SetMenuBandStandardtooltipsTest(enable)
    End Sub

    Sub MenuebandEnableGammaBearbeiten(disable As Boolean)
        ' Here True disables the whole ribbon.
        If disable = True Then MDIform.Ribbon.Enabled = False Else MDIform.Ribbon.Enabled = True
    End Sub

    Private Sub SetDarfArchivierenTooltips(disable As Boolean)
        ' The previous texts on the button's Ttip are cleared first, so only one hint stays
        ' attached.
        MDIform.BtnScannenArchivieren.Ttip.RemoveAll()
        If disable = True Then
            MDIform.BtnScannenArchivieren.Ttip.SetToolTip(MDIform.BtnScannenArchivieren, "Zum archivieren muss ein Dokument angezeigt, ein Patient ausgewählt und eine Beschriftung eingegeben werden")
        Else
            MDIform.BtnScannenArchivieren.Ttip.SetToolTip(MDIform.BtnScannenArchivieren, "Archiviert das angezeigte Dokument.")
        End If
    End Sub

    ''' <summary>
    ''' Called with the enable flag of MenuebandEnableStandard, so True means a document is shown
    ''' and the texts describe the active buttons.
    ''' </summary>
    Private Sub SetMenuBandStandardtooltipsTest(disable As Boolean)
        MDIform.BtnScannenOcrErkennung.Ttip.RemoveAll()
        MDIform.BtnScannenLöschen.Ttip.RemoveAll()
        MDIform.BtnScannerManager.Ttip.RemoveAll()
        If disable = True Then
            MDIform.BtnScannenOcrErkennung.Ttip.SetToolTip(MDIform.BtnScannenOcrErkennung, "Öffnet die Texterkennung")
            MDIform.BtnScannenLöschen.Ttip.SetToolTip(MDIform.BtnScannenLöschen, "Löscht das angezeigte Dokument vollständig")
            MDIform.BtnScannerManager.Ttip.SetToolTip(MDIform.BtnScannerManager, "Bitte zuerst das angezeigte Dokument archivieren oder löschen")


        Else
            MDIform.BtnScannenOcrErkennung.Ttip.SetToolTip(MDIform.BtnScannenOcrErkennung, "Bitte zuerst Dokument scannen, einfügen oder importieren")
            MDIform.BtnScannenLöschen.Ttip.SetToolTip(MDIform.BtnScannenLöschen, "Bitte zuerst Dokument scannen, einfügen oder importieren")
            MDIform.BtnScannerManager.Ttip.SetToolTip(MDIform.BtnScannerManager, "Zeigt das nächste Dokument im Scanner-Manager an")
        End If
    End Sub

    Private Sub SetNormalTooltips()
        MDIform.BtnScannenScannen.Ttip.SetToolTip(MDIform.BtnScannenScannen, "Scannen ein Dokument mit")
        MDIform.BtnScannenStapelScannen.Ttip.SetToolTip(MDIform.BtnScannenStapelScannen, "Stapelscan")
        MDIform.BtnScannenEinfügen.Ttip.SetToolTip(MDIform.BtnScannenEinfügen, "Fügt ein Dokument aus der Zwischenablage ein")
        MDIform.BtnScannenImportieren.Ttip.SetToolTip(MDIform.BtnScannenImportieren, "Importiert ein Dokument aus dem Explorer")
    End Sub

    Sub MenuebandSeiteEnable(disable As Boolean)
        ' Here True disables the documentation and patient panels.
        If disable = True Then
            UcDokumentation1.Enabled = False
            UcPatientenkontakt1.Enabled = False
        Else
            UcDokumentation1.Enabled = True
            UcPatientenkontakt1.Enabled = True
        End If
    End Sub

    Public Sub ScannerManagerLeer()
        Try
            ' Reads the Spool folder under the startup path, using a name built from the current
            ' Windows user name.
            Dim mgr As New ScannerManager(New DirectoryInfo(Path.Combine(Application.StartupPath, "Spool")), String.Format("ePrinter_{0}", Environment.UserName))
            ' The scanner-manager ribbon group is shown only while there is at least one waiting
            ' document. Errors are reported to the user instead of stopping the form.
            If mgr.AnzahlDokumente > 0 Then
                MDIform.RgScannerManager.Visible = True
            Else
                MDIform.RgScannerManager.Visible = False
            End If
        Catch ex As Exception
            frmError.ElFehlerMsgBox(ex)
        End Try

    End Sub

End Class
