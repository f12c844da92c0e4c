' Displays one document at a time, given as a stream, a byte array or an existing GdPicture image
' id, and lets the user navigate, zoom, annotate, rotate, flip, delete pages, adjust brightness,
' contrast, gamma and saturation, export, and save edits back to the archive. A PDF is held in
' _currentPdf and any other format in the image _currentImage; _documentFormat decides which of
' the two every editing, rendering and saving step uses. Each ZeigeDokumentAn overload first calls
' CloseDocument, which releases the previous image and clears Dokument, and then passes its status
' through Geladen. A caller that shows an archive document must therefore set Dokument after
' ZeigeDokumentAn, as BtnOriginalAnzeigen_Click does. Edits change _currentPdf or _currentImage
' directly, and DokumentNeuAnzeigen then redisplays the document and sets Bearbeitet, which
' SaveAndContinue and DocumentChanged consult.
Imports System.IO
Imports GdPicture12
Imports GdPicture12.Annotations
Imports MySql.Data.MySqlClient
Imports SeldeLin.Common

Partial Public Class ucViewerNeu
    Inherits System.Windows.Forms.UserControl

    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>Woher das angezeigte Dokument kam; null: kein Dokument.</summary>
    Public Enum Source
        null
        Stream
        ''' <summary>
        ''' Set by the overload that takes an image id, whatever format that image really has.
        ''' </summary>
        Tiff
        ByteArray
    End Enum

    ''' <summary>
    ''' Gives GdPicture's PDF format value a name under this control's own type.
    ''' </summary>
    Public Enum EnumDocumentFormat
        PDF = DocumentFormat.DocumentFormatPDF
    End Enum

    ''' <summary>
    ''' The two values Modul returns, depending only on whether Dokument is set.
    ''' </summary>
    Public Enum SeldeLinModul
        Archiv
        Scanner
    End Enum

    ''' <summary>
    ''' WerkzeugAusblenden acts only on Archiv, which hides GbArchiv.
    ''' </summary>
    Public Enum WerkzeugGruppe
        Archiv
    End Enum

    ''' <summary>
    ''' Raised with True by Geladen after a successful load and with False by CloseDocument, so
    ''' showing a new document raises False first and then True.
    ''' </summary>
    Public Event DokumentGeladen(ByVal Sender As Object, ByVal e As Boolean)
    ''' <summary>
    ''' True when the Darstellung tab opens in BtnGamma_Click, False from DarstellungBeenden, which
    ''' CloseDocument also calls while the tab is shown.
    ''' </summary>
    Public Event BearbeiteGamma(ByVal Sender As Object, ByVal e As Boolean)

    ''' <summary>
    ''' The archive record for the displayed document; Nothing for scans, faxes and the like, and it
    ''' controls saving, the save button and the archive actions.
    ''' </summary>
    Public Property Dokument As Dokument
    ''' <summary>
    ''' The unchanged page rendered for the Darstellung preview; every slider change clones it, so
    ''' the adjustments never add up.
    ''' </summary>
    Public Property _gdpIDVorschau As Integer
    ''' <summary>
    ''' The adjusted clone currently shown in GdViewerVorschau; 0 until a slider moves, and
    ''' BtnAnwenden_Click applies changes only when it is not 0.
    ''' </summary>
    Public Property _copyGdpIdVorschau As Integer

    Public DataType As Source = Source.null
    ''' <summary>
    ''' The caller's stream object itself is kept, not a copy; its Position is reset to 0 before
    ''' loading.
    ''' </summary>
    Public GdViewerStream As Stream
    Public GdViewerByteArray As Byte()
    ''' <summary>
    ''' Decides PDF versus image handling everywhere; UNKNOWN means no document is loaded.
    ''' </summary>
    Public _documentFormat As DocumentFormat = DocumentFormat.DocumentFormatUNKNOWN
    ''' <summary>
    ''' GdPicture image id of a non-PDF document; 0 means none. CloseDocument releases it, so the
    ''' viewer owns it.
    ''' </summary>
    Public _currentImage As Integer
    ''' <summary>
    ''' Created once and reused for every PDF: CloseDocument closes it instead of replacing it.
    ''' </summary>
    Public _currentPdf As New GdPicturePDF
    Public _gdPictureImaging As New GdPictureImaging

    Private _bearbeitet As Boolean
    ''' <summary>
    ''' Armed by Bt_Texterkennung_Click and consumed by the next mouse-up that leaves a selection
    ''' rectangle.
    ''' </summary>
    Private DoOCR As Boolean
    Private MausModusVorOCR As ViewerMouseMode
    ''' <summary>
    ''' The page being adjusted, fixed when the Darstellung tab opens, so BtnAnwenden_Click changes
    ''' that page even if the user has since paged elsewhere.
    ''' </summary>
    Private GammaSeite As Integer
    ''' <summary>
    ''' Set while UpdateToolStripUI writes the zoom text, so the combo box's SelectedIndexChanged
    ''' does not set the zoom back to the rounded percentage.
    ''' </summary>
    Private ZoomAnzeigeAktualisieren As Boolean

    Public Sub New()
        InitializeComponent()
        ' Die Darstellung wird nur während der Bearbeitung (BtnGamma) eingeblendet.
        TcUcViewerNeu.TabPages.Remove(TpDarstellung)
        TpDarstellung.Text = "Darstellung"
        ' Val later reads the leading number, e.g. "150 %" gives 150, and the zoom becomes 1.5.
        TsCbZoomInProzent.Items.AddRange(New Object() {"25 %", "50 %", "75 %", "100 %", "150 %", "200 %", "400 %"})
        ' The practice stamp can be set only when a stamp text exists.
        BtnPraxisStempel.Enabled = PraxisStempel <> ""
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub ucViewerNeu_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' BtnKlappe_Click toggles instead of setting a state, so this folds the panel only because
        ' it is open at this point.
        If Not Einstellungen.Anzeige_Vorschau_Sichtbar Then BtnKlappe_Click(BtnKlappe, EventArgs.Empty)
        ' Any saved wheel setting other than Zoom becomes scrolling; passing the menu item as
        ' sender also sets its check mark.
        TsmiMausrad_Click(If(Einstellungen.Anzeige_Funktion_Mausrrad = FunktionMausrad.Zoom, TsmiZoom, TsmiScrollen), EventArgs.Empty)
    End Sub

#Region "Eigenschaften"
    Public Property Bearbeitet As Boolean
        Get
            Return _bearbeitet
        End Get
        Set(value As Boolean)
            _bearbeitet = value
            ' The save button appears only for an edited archive document, because saving writes
            ' to that document's database entry.
            BtnSpeichern.Visible = value AndAlso Dokument IsNot Nothing
        End Set
    End Property

    ''' <summary>Nur Dokumente aus dem Archiv haben ein Dokument; alles andere kommt vom Scanner, Fax usw.</summary>
    Public ReadOnly Property Modul As SeldeLinModul
        Get
            If Dokument Is Nothing Then Return SeldeLinModul.Scanner
            Return SeldeLinModul.Archiv
        End Get
    End Property
#End Region

#Region "Dokument anzeigen"
    Public Function ZeigeDokumentAn(ByVal DokumentStream As Stream) As GdPictureStatus
        CloseDocument()
        DataType = Source.Stream
        ' The stream is kept as given; StreamAnzeigen resets its position before loading.
        GdViewerStream = DokumentStream
        Return StreamAnzeigen()
    End Function

    Public Function ZeigeDokumentAn(ByVal DokumentArray() As Byte) As GdPictureStatus
        CloseDocument()
        DataType = Source.ByteArray
        GdViewerByteArray = DokumentArray
        ' Wrapped in a MemoryStream so the byte array takes the same loading path as a stream.
        GdViewerStream = New MemoryStream(DokumentArray)
        Return StreamAnzeigen()
    End Function

    ''' <summary>Das Bild gehört danach dem Viewer und wird beim Schließen freigegeben.</summary>
    Public Function ZeigeDokumentAn(ByVal DokumentGdpImageID As Integer) As GdPictureStatus
        CloseDocument()
        DataType = Source.Tiff
        ' Treated as TIFF, so saving goes through SaveDocumentToTIFF and page selection uses the
        ' TIFF page calls.
        _documentFormat = DocumentFormat.DocumentFormatTIFF
        _currentImage = DokumentGdpImageID
        Return Geladen(GdViewer1.DisplayFromGdPictureImage(_currentImage))
    End Function

    ''' <summary>PDF-Dokumente werden als GdPicturePDF, alle anderen als Bild gehalten; Änderungen gehen in diese.</summary>
    Private Function StreamAnzeigen() As GdPictureStatus
        ' A missing stream is reported like any failed load: Geladen resets DataType and the
        ' status goes back to the caller.
        If GdViewerStream Is Nothing Then Return Geladen(GdPictureStatus.InvalidParameter)
        _documentFormat = GdPictureDocumentUtilities.GetDocumentFormat(GdViewerStream)
        ' Detecting the format reads from the stream, so without this rewind the load would start
        ' mid-stream and fail.
        GdViewerStream.Position = 0
        If _documentFormat = DocumentFormat.DocumentFormatPDF Then
            ' On a failed PDF load the PDF object's own status is returned instead of a display
            ' status.
            If _currentPdf.LoadFromStream(GdViewerStream) <> GdPictureStatus.OK Then Return Geladen(_currentPdf.GetStat())
            Return Geladen(GdViewer1.DisplayFromGdPicturePDF(_currentPdf))
        End If
        _currentImage = _gdPictureImaging.CreateGdPictureImageFromStream(GdViewerStream)
        ' An image id of 0 means the image could not be created from the stream.
        If _currentImage = 0 Then Return Geladen(_gdPictureImaging.GetStat())
        Return Geladen(GdViewer1.DisplayFromGdPictureImage(_currentImage))
    End Function

    Private Function Geladen(ByVal Status As GdPictureStatus) As GdPictureStatus
        ' On failure only DataType is reset; CloseDocument has already emptied the viewer, so the
        ' control shows nothing and DokumentGeladen(True) is not raised.
        If Status <> GdPictureStatus.OK Then
            DataType = Source.null
            Return Status
        End If
        Me.Enabled = True
        ' Thumbnails are built from what the viewer now shows, one per page.
        ThumbnailEx1.LoadFromGdViewer(GdViewer1)
        UpdateToolStripUI()
        RaiseEvent DokumentGeladen(Me, True)
        Return Status
    End Function

    Public Sub CloseDocument()
        ' Ends the brightness editing first so its preview images are released and
        ' BearbeiteGamma(False) is raised before the document goes away.
        If TcUcViewerNeu.TabPages.Contains(TpDarstellung) Then DarstellungBeenden()
        GdViewer1.CloseDocument()
        ThumbnailEx1.ClearAllItems()
        _currentPdf.CloseDocument()
        ' Releases the document image, including an id handed in through ZeigeDokumentAn(Integer).
        If _currentImage <> 0 Then _gdPictureImaging.ReleaseGdPictureImage(_currentImage)
        _currentImage = 0
        _documentFormat = DocumentFormat.DocumentFormatUNKNOWN
        DataType = Source.null
        GdViewerStream = Nothing
        GdViewerByteArray = Nothing
        ' Cleared before Bearbeitet, so the Bearbeitet setter hides the save button.
        Dokument = Nothing
        Bearbeitet = False
        RaiseEvent DokumentGeladen(Me, False)
    End Sub

    Public Sub ClearViewer()
        CloseDocument()
        ' On top of CloseDocument, also clears what GdViewer1 still shows.
        GdViewer1.Clear()
    End Sub

    Private Sub UpdateToolStripUI()
        TstbAktuelleSeite.Text = GdViewer1.CurrentPage.ToString
        ZoomAnzeigeAktualisieren = True
        ' E.g. a zoom of 1.234 gives CInt(123.4) = 123 and the text "123 %"; a text that matches a
        ' list entry can select it and raise SelectedIndexChanged, which the flag makes the
        ' handler ignore.
        TsCbZoomInProzent.Text = CInt(GdViewer1.Zoom * 100).ToString & " %"
        ZoomAnzeigeAktualisieren = False
    End Sub

    ''' <summary>Zeigt das geänderte Dokument neu an und merkt die Änderung vor.</summary>
    Private Sub DokumentNeuAnzeigen(ByVal Seite As Integer)
        If _documentFormat = DocumentFormat.DocumentFormatPDF Then
            ' The edit changed _currentPdf or _currentImage, not the viewer, so the document has
            ' to be displayed again from it.
            GdViewer1.DisplayFromGdPicturePDF(_currentPdf)
        Else
            GdViewer1.DisplayFromGdPictureImage(_currentImage)
        End If
        ThumbnailEx1.LoadFromGdViewer(GdViewer1)
        ' Keeps the page valid after a deletion: deleting page 5 of 5 leaves 4 pages, so page 4 is
        ' shown.
        GdViewer1.DisplayPage(Math.Min(Seite, GdViewer1.PageCount))
        UpdateToolStripUI()
        Bearbeitet = True
    End Sub

    Private Sub SeiteWählen(ByVal Seite As Integer)
        ' A single-page image has no pages to select, so Seite is ignored for it.
        If _gdPictureImaging.TiffIsMultiPage(_currentImage) Then _gdPictureImaging.TiffSelectPage(_currentImage, Seite)
    End Sub

    Private Function Seitenbild(ByVal Seite As Integer, ByVal Dpi As Integer) As Integer
        ' With no document there is nothing to render, and 0 is returned like a failed image.
        If DataType = Source.null Then Return 0
        If _documentFormat = DocumentFormat.DocumentFormatPDF Then
            _currentPdf.SelectPage(Seite)
            ' Renders the PDF page at the given dpi into a new image; the caller releases it.
            Return _currentPdf.RenderPageToGdPictureImage(Dpi, True)
        End If
        SeiteWählen(Seite)
        ' For images, a clone with the wanted page selected, so the caller can release it without
        ' touching _currentImage.
        Return _gdPictureImaging.CreateClonedGdPictureImage(_currentImage)
    End Function

    ''' <summary>Eine Seite des angezeigten Dokuments als neues Bild; der Aufrufer gibt es frei.</summary>
    Public Function getPagAsGdPictureIDfromDisplayedDocument(ByVal Seite As Integer) As Integer
        ' Renders PDF pages at 300 dpi; the brightness preview, single-page PDF export and the
        ' edited PDF page all go through this.
        Return Seitenbild(Seite, 300)
    End Function
#End Region

#Region "Werkzeuge ein-/ausblenden"
    Public Sub AlleWerkzeugeAnzeigen()
        GbBearbeiten.Visible = True
        GbAnnotation.Visible = True
        GbExport.Visible = True
        GbArchiv.Visible = True
        GbSonstiges.Visible = True
    End Sub

    Public Sub NurWerkzeugExportundSonstigesAnzeigen()
        GbBearbeiten.Visible = False
        GbAnnotation.Visible = False
        GbArchiv.Visible = False
        GbExport.Visible = True
        GbSonstiges.Visible = True
    End Sub

    Public Sub WerkzeugAusblenden(ByVal Gruppe As WerkzeugGruppe)
        ' Only the archive group can be hidden this way; AlleWerkzeugeAnzeigen shows it again.
        If Gruppe = WerkzeugGruppe.Archiv Then GbArchiv.Visible = False
    End Sub

    Public Sub UIausblenden()
        ' Hides the panel BtnKlappe folds, the folding button itself and the page navigation
        ' strip.
        SplitContainer1.Panel2Collapsed = True
        BtnKlappe.Visible = False
        TsNavigation.Visible = False
    End Sub

    Private Sub BtnKlappe_Click(sender As Object, e As EventArgs) Handles BtnKlappe.Click
        ' The button text shows the current state: ">" means the panel is open and this click
        ' folds it.
        If Trim(BtnKlappe.Text) = ">" Then
            SplitContainer1.Panel2Collapsed = True
            BtnKlappe.Text = "<"
        Else
            SplitContainer1.Panel2Collapsed = False
            BtnKlappe.Text = ">"
        End If
    End Sub
#End Region

#Region "Speichern und Drucken"
    ''' <summary>True, wenn das Archiv-Dokument verändert wurde und (bei ask) der Benutzer speichern möchte.</summary>
    Public Function DocumentChanged(ByVal ask As Boolean) As Boolean
        ' Only an edited archive document counts as changed; without Dokument there is nowhere to
        ' save.
        If Not Bearbeitet OrElse Dokument Is Nothing Then Return False
        If Not ask Then Return True
        ' On Yes, Bearbeitet stays True so that the caller saves; on No, it is cleared so that
        ' later calls return False without asking.
        If MessageBox.Show("Das Dokument wurde verändert. Möchten Sie die Veränderungen speichern?", "SeldeLin", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then Return True
        Bearbeitet = False
        Return False
    End Function

    ''' <summary>False, wenn der Benutzer abbricht oder das Speichern misslingt.</summary>
    Public Function SaveAndContinue() As Boolean
        ' Nothing to save means the caller can go on without asking.
        If Not Bearbeitet OrElse Dokument Is Nothing Then Return True
        Select Case MessageBox.Show("Das Dokument wurde verändert. Möchten Sie die Veränderungen speichern?", "SeldeLin", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Yes
                Return DokumentSpeichern()
            Case DialogResult.No
                Bearbeitet = False
                Return True
            ' Cancel, or closing the message box, stops the caller's action.
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>Schreibt das veränderte Dokument als Kopie zum Original in die Datenbank.</summary>
    Private Function DokumentSpeichern() As Boolean
        Try
            ' Annotations are burned into the page first; otherwise the saved data would leave
            ' them out.
            If GdViewer1.GetAnnotationCount <> 0 Then GdViewer1.BurnAnnotationsToPage(False)
            Using ms As New MemoryBlockStream()
                If _documentFormat = DocumentFormat.DocumentFormatPDF Then
                    _currentPdf.SaveToStream(ms)
                ElseIf _documentFormat = DocumentFormat.DocumentFormatTIFF Then
                    ' The compression is chosen by ErmittleBesteTiffKomprimeierung from the
                    ' current image.
                    GdViewer1.SaveDocumentToTIFF(ms, ErmittleBesteTiffKomprimeierung(_currentImage))
                Else
                    ' Other image formats are saved in their own format, with 97 passed as the
                    ' quality.
                    _gdPictureImaging.SaveAsStream(_currentImage, ms, _documentFormat, 97)
                End If
                ' The patient number is passed as an Integer; a failure here or while writing the
                ' stream lands in the Catch block, which leaves Bearbeitet set.
                UpdateDataEntry(Dokument.FileNr, Dokument.Disk, CInt(Dokument.PatientZumDokument.PatientenNummer), ms)
            End Using
            Bearbeitet = False
            Return True
        Catch ex As Exception
            logger.Error(ex, "Die Veränderungen am Dokument konnten nicht gespeichert werden.")
            MessageBox.Show("Fehler beim Speichern der veränderten Daten! Bitte wiederholen Sie den Vorgang und melden den Fehler der Hotline.", "Fehler")
            Return False
        End Try
    End Function

    Private Sub BtnSpeichern_Click(sender As Object, e As EventArgs) Handles BtnSpeichern.Click
        DokumentSpeichern()
    End Sub

    Public Sub Drucken()
        ' Only archive documents get a print job name, their Stichwort.
        If Dokument IsNot Nothing Then GdViewer1.PrintSetDocumentName(Dokument.Stichwort)
        ' Always the whole document; the print dialog then scales each page to fit the paper.
        GdViewer1.PrintSetFromToPage(1, GdViewer1.PageCount)
        GdViewer1.PrintDialog(PrintSizeOption.PrintSizeOptionFit)
    End Sub

    Private Sub BtnDrucken_Click(sender As Object, e As EventArgs) Handles BtnDrucken.Click
        Drucken()
    End Sub
#End Region

#Region "Navigation und Zoom"
    Private Sub TsbtnErsteSeite_Click(sender As Object, e As EventArgs) Handles TsbtnErsteSeite.Click
        GdViewer1.DisplayPage(1)
        UpdateToolStripUI()
    End Sub

    Private Sub TsbVorherigeSeite_Click(sender As Object, e As EventArgs) Handles TsbVorherigeSeite.Click
        GdViewer1.DisplayPreviousPage()
        UpdateToolStripUI()
    End Sub

    Private Sub TsbNächsteSeite_Click(sender As Object, e As EventArgs) Handles TsbNächsteSeite.Click
        GdViewer1.DisplayNextPage()
        UpdateToolStripUI()
    End Sub

    Private Sub TsBtnLetzteSeite_Click(sender As Object, e As EventArgs) Handles TsBtnLetzteSeite.Click
        GdViewer1.DisplayPage(GdViewer1.PageCount)
        UpdateToolStripUI()
    End Sub

    Private Sub TstbAktuelleSeite_KeyUp(sender As Object, e As KeyEventArgs) Handles TstbAktuelleSeite.KeyUp
        Dim Seite As Integer
        ' A text that is not a number is ignored and stays in the box until a valid entry or a
        ' page change.
        If Not Integer.TryParse(TstbAktuelleSeite.Text, Seite) Then Exit Sub
        ' An out-of-range number, e.g. 9 in a 4-page document, is replaced with the current page
        ' by UpdateToolStripUI.
        If Seite > 0 And Seite <= GdViewer1.PageCount Then
            GdViewer1.DisplayPage(Seite)
        Else
            UpdateToolStripUI()
        End If
    End Sub

    Private Sub ThumbnailEx1_ItemSelectionChanged(Idx As Integer, Selected As Boolean) Handles ThumbnailEx1.ItemSelectionChanged
        If Not Selected Then Exit Sub
        ' Thumbnail indexes count from 0, pages from 1.
        GdViewer1.DisplayPage(Idx + 1)
        UpdateToolStripUI()
    End Sub

    Private Sub TsbtnVergrößern_Click(sender As Object, e As EventArgs) Handles TsbtnVergrößern.Click
        ' With a ZoomStep of 25, a zoom of 1.0 becomes 1.25; TsBtnVerkleinern divides by the same
        ' factor, so one click of each gets back to 1.0.
        GdViewer1.Zoom = GdViewer1.Zoom * (1 + GdViewer1.ZoomStep / 100)
        UpdateToolStripUI()
    End Sub

    Private Sub TsBtnVerkleinern_Click(sender As Object, e As EventArgs) Handles TsBtnVerkleinern.Click
        GdViewer1.Zoom = GdViewer1.Zoom / (1 + GdViewer1.ZoomStep / 100)
        UpdateToolStripUI()
    End Sub

    Private Sub TsCbZoomInProzent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TsCbZoomInProzent.SelectedIndexChanged
        ' Skips the selection made by UpdateToolStripUI itself and an empty selection.
        If ZoomAnzeigeAktualisieren OrElse TsCbZoomInProzent.SelectedItem Is Nothing Then Exit Sub
        GdViewer1.Zoom = Val(TsCbZoomInProzent.SelectedItem) / 100
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The fixed zoom modes change the zoom factor, so the zoom text is refreshed afterwards.
        GdViewer1.ZoomMode = ViewerZoomMode.ZoomModeWidthViewer
        UpdateToolStripUI()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        GdViewer1.ZoomMode = ViewerZoomMode.ZoomMode100
        UpdateToolStripUI()
    End Sub

    Private Sub TSBtnVollbild_Click(sender As Object, e As EventArgs) Handles TSBtnVollbild.Click
        GdViewer1.ZoomMode = ViewerZoomMode.ZoomModeFitToViewer
        UpdateToolStripUI()
    End Sub

    ''' <summary>Mausrad: ohne Funktion, Zoom, Scrollen oder Seiten durchlaufen (eine Seite je Drehung).</summary>
    Private Sub TsmiMausrad_Click(sender As Object, e As EventArgs) Handles TsmiKeineFunktion.Click, TsmiZoom.Click, TsmiScrollen.Click, TsmiBlättern.Click
        ' Scrollen and Blättern both use vertical scrolling; Blättern also turns off continuous
        ' view so that one page shows at a time and GdViewer1_MouseWheel turns the pages.
        GdViewer1.EnableMouseWheel = sender IsNot TsmiKeineFunktion
        GdViewer1.MouseWheelMode = If(sender Is TsmiZoom, ViewerMouseWheelMode.MouseWheelModeZoom, ViewerMouseWheelMode.MouseWheelModeVerticalScroll)
        GdViewer1.ContinuousViewMode = sender IsNot TsmiBlättern
        ' Makes the four entries act like option buttons: only the chosen one is checked.
        For Each Eintrag As ToolStripMenuItem In TsDdBtnMouseWheel.DropDownItems
            Eintrag.Checked = Eintrag Is sender
        Next
    End Sub

    Private Sub GdViewer1_MouseWheel(sender As Object, e As MouseEventArgs) Handles GdViewer1.MouseWheel
        If Not TsmiBlättern.Checked Then Exit Sub
        ' Turning the wheel toward the user (negative Delta) goes to the next page, away from the
        ' user to the previous one, one page per wheel event.
        If e.Delta < 0 Then GdViewer1.DisplayNextPage() Else GdViewer1.DisplayPreviousPage()
        UpdateToolStripUI()
    End Sub

    Private Sub Vorschaugröße_Click(sender As Object, e As EventArgs) Handles VorschauGroßToolStripMenuItem.Click, VorschauMittelToolStripMenuItem.Click, VorschauKleinToolStripMenuItem.Click
        ' Large 256, medium 160, anything else small at 96, the same for width and height.
        Dim Größe As Integer = If(sender Is VorschauGroßToolStripMenuItem, 256, If(sender Is VorschauMittelToolStripMenuItem, 160, 96))
        ThumbnailEx1.SetItemsSize(Größe, Größe)
        ThumbnailEx1.Refresh()
    End Sub
#End Region

#Region "Annotationen"
    Private Sub AnnotationGestartet()
        ' Lets the user cancel the annotation just started; it is hidden again once the annotation
        ' is placed or cancelled.
        Button1.Visible = True
        If IsFormLoaded("frmScannen") Then MDIform.DudFarbe.Text = "Farbe"
    End Sub

    Private Sub Stempeln(ByVal Text As String)
        ' The same fixed color for the stamp text and its border.
        Dim Farbe As Color = Color.FromArgb(255, 65, 106, 28)
        GdViewer1.AddRubberStampAnnotInteractive(Text, Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        AnnotationGestartet()
    End Sub

    Private Sub BtnFreihandZeichnen_Click(sender As Object, e As EventArgs) Handles BtnFreihandZeichnen.Click
        GdViewer1.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        AnnotationGestartet()
    End Sub

    Private Sub BtnRechtekigeMarkierung_Click(sender As Object, e As EventArgs) Handles BtnRechtekigeMarkierung.Click
        GdViewer1.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        AnnotationGestartet()
    End Sub

    Private Sub BtnRechtekigerRahmen_Click(sender As Object, e As EventArgs) Handles BtnRechtekigerRahmen.Click
        GdViewer1.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        AnnotationGestartet()
    End Sub

    Private Sub BtnTextFeld_Click(sender As Object, e As EventArgs) Handles BtnTextFeld.Click
        GdViewer1.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        AnnotationGestartet()
    End Sub

    Private Sub BtnGeradeLinie_Click(sender As Object, e As EventArgs) Handles BtnGeradeLinie.Click
        GdViewer1.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        AnnotationGestartet()
    End Sub

    Private Sub BtnPfeil_Click(sender As Object, e As EventArgs) Handles BtnPfeil.Click
        GdViewer1.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        AnnotationGestartet()
    End Sub

    Private Sub BtnLineal_Click(sender As Object, e As EventArgs) Handles BtnLineal.Click
        ' Measures in centimetres; its color and font size are set after it is placed, in
        ' GdViewer1_AnnotationAddedByUser.
        GdViewer1.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, Annotation.UnitMode.cm)
        AnnotationGestartet()
    End Sub

    Private Sub BtnErledigt_Click(sender As Object, e As EventArgs) Handles BtnErledigt.Click
        Stempeln("Erledigt")
    End Sub

    Private Sub BtnWirdBearbeitet_Click(sender As Object, e As EventArgs) Handles BtnWirdBearbeitet.Click
        Stempeln("Wird bearbeitet...")
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Stempeln("Zu Ihrer Information")
    End Sub

    Private Sub BtnPraxisStempel_Click(sender As Object, e As EventArgs) Handles BtnPraxisStempel.Click
        ' Uses the stored practice stamp text in black; the button is enabled only when that text
        ' is not empty.
        GdViewer1.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        AnnotationGestartet()
    End Sub

    Private Sub DdButtonStempel_Click(sender As Object, e As EventArgs) Handles DdButtonStempel.Click
        ' Rechecked each time the stamp menu opens, so a stamp text changed elsewhere is taken
        ' into account.
        BtnPraxisStempel.Enabled = PraxisStempel <> ""
    End Sub

    ''' <summary>Text des Praxis-Stempels bearbeiten.</summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Assigning the field connects the dialog's PraxisStempelGeändert event to the handler
        ' below for as long as the dialog is open.
        StempelOption = New frmPraxisStempel
        StempelOption.ShowDialog()
        StempelOption.Dispose()
    End Sub

    Private Sub StempelOption_PraxisStempelGeändert(Sender As Object) Handles StempelOption.PraxisStempelGeändert
        BtnPraxisStempel.Enabled = PraxisStempel <> ""
    End Sub

    ''' <summary>Beendet das Setzen der gewählten Annotation.</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        GdViewer1.CancelLastAnnotInteractiveAdd()
        Button1.Visible = False
    End Sub

    Private Sub GdViewer1_AnnotationAddedByUser(AnnotationIdx As Integer) Handles GdViewer1.AnnotationAddedByUser
        ' Only rulers get extra settings: red text at 12 points.
        Dim Lineal As AnnotationRuler = TryCast(GdViewer1.GetAnnotationFromIdx(AnnotationIdx), AnnotationRuler)
        If Lineal IsNot Nothing Then
            Lineal.ForeColor = Color.Red
            Lineal.FontSize = 12
        End If
        Button1.Visible = False
        ' Only annotations the user has placed mark the document as edited; BtnSpeichern then
        ' appears for archive documents.
        Bearbeitet = True
    End Sub

    Private Sub GdViewer1_OnCustomAnnotationPaint(Annot As AnnotationCustom, g As Graphics) Handles GdViewer1.OnCustomAnnotationPaint
        Select Case Annot.ModelID
            ' Draws a triangle with its tip at the top: with Left 2, Top 3, Width 1 and Height 1
            ' the corners are (1.5, 3.5), (2, 2.5) and (2.5, 3.5).
            Case 1  'Pfeilspitze
                Using p As New Drawing2D.GraphicsPath()
                    p.AddLine(New PointF(Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2), New PointF(Annot.Left, Annot.Top - Annot.Height / 2))
                    p.AddLine(New PointF(Annot.Left, Annot.Top - Annot.Height / 2), New PointF(Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2))
                    p.CloseFigure()
                    g.DrawPath(New Pen(Brushes.Red, 0.1F), p)
                End Using
            Case 2  'Kreuz
                ' The cross is shrunk to 0.01 by 0.01 on every paint, whatever size it was created
                ' with.
                Annot.Width = 0.01
                Annot.Height = 0.01
                g.DrawLine(New Pen(Brushes.Red, 0.1F), Annot.Left - Annot.Width / 2, Annot.Top - Annot.Height / 2, Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2)
                g.DrawLine(New Pen(Brushes.Red, 0.1F), Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2, Annot.Left + Annot.Width / 2, Annot.Top - Annot.Height / 2)
        End Select
        ' Each paint of a custom annotation also starts frmImage's tmrAddAnn while that form is
        ' loaded.
        If IsFormLoaded("frmImage") Then
            frmImage.tmrAddAnn.Enabled = True
        End If
    End Sub
#End Region

#Region "Bearbeiten"
    Private Sub SeiteDrehen(ByVal Drehung As RotateFlipType)
        ' Turns only the current page, and the same page is shown afterwards.
        Dim Seite As Integer = GdViewer1.CurrentPage
        If _documentFormat = DocumentFormat.DocumentFormatPDF Then
            _currentPdf.SelectPage(Seite)
            ' PDF pages know only two cases here: a horizontal flip, and a 90-degree turn for any
            ' other value.
            If Drehung = RotateFlipType.RotateNoneFlipX Then _currentPdf.FlipPage(True, False) Else _currentPdf.RotatePage(90)
        Else
            SeiteWählen(Seite)
            ' Images take the RotateFlipType directly, after the current page of a multi-page TIFF
            ' is selected.
            _gdPictureImaging.Rotate(_currentImage, Drehung)
        End If
        DokumentNeuAnzeigen(Seite)
    End Sub

    Private Sub BtnUm90GradDrehen_Click(sender As Object, e As EventArgs) Handles BtnUm90GradDrehen.Click
        SeiteDrehen(RotateFlipType.Rotate90FlipNone)
    End Sub

    Private Sub BtnSpiegeln_Click(sender As Object, e As EventArgs) Handles BtnSpiegeln.Click
        SeiteDrehen(RotateFlipType.RotateNoneFlipX)
    End Sub

    Private Sub BtnLöschen_Click(sender As Object, e As EventArgs) Handles BtnLöschen.Click
        ' The last page can never be deleted, which also keeps the image path below from building
        ' an empty image.
        If GdViewer1.PageCount < 2 Then
            MessageBox.Show("Das Dokument muss mindestens eine Seite behalten.", "SeldeLin")
            Exit Sub
        End If
        If MessageBox.Show("Wollen Sie die ausgewählte Seite des Dokuments wirklich löschen?", "SeldeLin", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
        Dim Seite As Integer = GdViewer1.CurrentPage
        If _documentFormat = DocumentFormat.DocumentFormatPDF Then
            _currentPdf.DeletePage(Seite)
        Else
            ' Das Bild wird ohne die Seite neu aufgebaut.
            Dim Neu As Integer = 0
            ' E.g. with 3 pages and page 2 deleted, page 1 starts the new multi-page image and
            ' page 3 is appended to it.
            For i As Integer = 1 To GdViewer1.PageCount
                If i <> Seite Then
                    SeiteWählen(i)
                    If Neu = 0 Then
                        Neu = _gdPictureImaging.TiffCreateMultiPageFromGdPictureImage(_currentImage)
                    Else
                        _gdPictureImaging.TiffAppendPageFromGdPictureImage(Neu, _currentImage)
                    End If
                End If
            Next
            ' The old image is released and replaced by the new one, which CloseDocument will
            ' release later.
            _gdPictureImaging.ReleaseGdPictureImage(_currentImage)
            _currentImage = Neu
        End If
        DokumentNeuAnzeigen(Seite)
    End Sub

    ''' <summary>Helligkeit, Kontrast, Gamma und Sättigung der angezeigten Seite in der Vorschau bearbeiten.</summary>
    Private Sub BtnGamma_Click(sender As Object, e As EventArgs) Handles BtnGamma.Click
        ' The page is fixed now, since the user may still page through the document while editing.
        GammaSeite = GdViewer1.CurrentPage
        _gdpIDVorschau = getPagAsGdPictureIDfromDisplayedDocument(GammaSeite)
        ' 0 means no document is loaded, and then the tab does not open.
        If _gdpIDVorschau = 0 Then Exit Sub
        ' The preview first shows the page unchanged, at 300 dpi for PDFs.
        GdViewerVorschau.DisplayFromGdPictureImage(_gdpIDVorschau)
        TcUcViewerNeu.TabPages.Add(TpDarstellung)
        TcUcViewerNeu.SelectedTab = TpDarstellung
        RaiseEvent BearbeiteGamma(Me, True)
    End Sub

    Private Sub Tb_ValueChanged(sender As Object, e As EventArgs) Handles TbHelligkeit.ValueChanged, TbKontrast.ValueChanged, TbGamma.ValueChanged, TbSättigung.ValueChanged
        ' The value labels always update, even when no preview exists.
        LbWertHelligkeit.Text = TbHelligkeit.Value.ToString
        LbWertKontrast.Text = TbKontrast.Value.ToString
        LbWertGamma.Text = TbGamma.Value.ToString
        LbWertSättigung.Text = TbSättigung.Value.ToString
        If _gdpIDVorschau = 0 Then Exit Sub
        ' Immer vom Original aus, damit sich die Werte nicht aufaddieren.
        Dim Alt As Integer = _copyGdpIdVorschau
        _copyGdpIdVorschau = _gdPictureImaging.CreateClonedGdPictureImage(_gdpIDVorschau)
        ' The slider values go onto the fresh clone: moving brightness to 10 and then 20 gives +20
        ' on the original, not +30.
        _gdPictureImaging.SetBCSG(_copyGdpIdVorschau, TbHelligkeit.Value, TbKontrast.Value, TbSättigung.Value, TbGamma.Value)
        GdViewerVorschau.DisplayFromGdPictureImage(_copyGdpIdVorschau)
        ' The old clone is released only after the new one is shown, so the preview never shows a
        ' released image.
        If Alt <> 0 Then _gdPictureImaging.ReleaseGdPictureImage(Alt)
    End Sub

    Private Sub WerteZurücksetzen()
        ' Each assignment raises Tb_ValueChanged, so with an open preview the clone is rebuilt
        ' with the values reset so far.
        TbHelligkeit.Value = 0
        TbKontrast.Value = 0
        TbGamma.Value = 0
        TbSättigung.Value = 0
    End Sub

    Private Sub BtnZurücksetzen_Click(sender As Object, e As EventArgs) Handles BtnZurücksetzen.Click
        WerteZurücksetzen()
    End Sub

    Private Sub BtnAbbrechen_Click(sender As Object, e As EventArgs) Handles BtnAbbrechen.Click
        DarstellungBeenden()
    End Sub

    Private Sub BtnAnwenden_Click(sender As Object, e As EventArgs) Handles BtnAnwenden.Click
        ' Applies only if a slider has moved; after BtnZurücksetzen the clone still exists and
        ' all-zero values are applied.
        If _copyGdpIdVorschau <> 0 Then
            If _documentFormat = DocumentFormat.DocumentFormatPDF Then
                ' Die bearbeitete Seite wird angehängt und an die Stelle der alten geschoben.
                Dim PDFTemp As New GdPicturePDF
                Using ms As New MemoryStream
                    ' The adjusted page becomes a one-page PDF in memory so that it can be cloned
                    ' into the document.
                    _gdPictureImaging.SaveAsPDF(_copyGdpIdVorschau, ms, False, "", "", "", "", "")
                    PDFTemp.LoadFromStream(ms)
                    _currentPdf.ClonePage(PDFTemp, 1)
                    PDFTemp.CloseDocument()
                End Using
                _currentPdf.DeletePage(GammaSeite)
                ' With 5 pages and GammaSeite 2: the clone becomes page 6, deleting page 2 leaves
                ' it as page 5, and this moves it to page 2.
                _currentPdf.MovePage(_currentPdf.GetPageCount, GammaSeite)
            Else
                SeiteWählen(GammaSeite)
                ' For images the adjustment is applied to the selected page of the document image
                ' itself, with the same slider values as the preview.
                _gdPictureImaging.SetBCSG(_currentImage, TbHelligkeit.Value, TbKontrast.Value, TbSättigung.Value, TbGamma.Value)
            End If
            DokumentNeuAnzeigen(GammaSeite)
        End If
        ' Ends the editing whether or not anything was applied, releasing both preview images.
        DarstellungBeenden()
    End Sub

    Public Sub DarstellungBeenden()
        ' Zurück zu den Werkzeugen, bevor die Seite geht (Mono wählt sonst die entfernte Seite an).
        If TcUcViewerNeu.SelectedTab Is TpDarstellung Then TcUcViewerNeu.SelectedTab = TpWerkzeuge
        TcUcViewerNeu.TabPages.Remove(TpDarstellung)
        GdViewerVorschau.CloseDocument()
        ' Both preview images are owned here; they are released before the ids go back to 0.
        If _copyGdpIdVorschau <> 0 Then _gdPictureImaging.ReleaseGdPictureImage(_copyGdpIdVorschau)
        If _gdpIDVorschau <> 0 Then _gdPictureImaging.ReleaseGdPictureImage(_gdpIDVorschau)
        _copyGdpIdVorschau = 0
        _gdpIDVorschau = 0
        ' The ids are already 0, so resetting the sliders only updates the labels and builds no
        ' new preview.
        WerteZurücksetzen()
        RaiseEvent BearbeiteGamma(Me, False)
    End Sub
#End Region

#Region "Archiv"
    Private Sub BtnOriginalAnzeigen_Click(sender As Object, e As EventArgs) Handles BtnOriginalAnzeigen.Click
        ' Pending edits are saved or discarded first; Cancel or a failed save keeps the current
        ' view.
        If Dokument Is Nothing OrElse Not SaveAndContinue() Then Exit Sub
        ' Kept aside because ZeigeDokumentAn calls CloseDocument, which sets Dokument to Nothing.
        Dim Original As Dokument = Dokument
        ' Whatever LoadDocumentFromDatabase returns is shown through the ZeigeDokumentAn overload
        ' that matches its type.
        ZeigeDokumentAn(LoadDocumentFromDatabase(Original, True))
        Dokument = Original
    End Sub

    ''' <summary>Entfernt die gespeicherte Kopie, danach wird wieder das Original geladen.</summary>
    Private Sub BtnOriginalWiederherstellen_Click(sender As Object, e As EventArgs) Handles BtnOriginalWiederherstellen.Click
        If UserIsAdmin = False Then
            MsgBox("Sie benötigen für diese Funktion Vollzugriffsrechte!")
            Exit Sub
        End If
        If Dokument Is Nothing Then Exit Sub
        Try
            Using conn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                conn.Open()
                ' Clears the stored copy of this file in the client's Disk table so the original
                ' is what remains.
                Dim cmd As New MySqlCommand("UPDATE seldelin_" & dbMandant & ".Disk" & Dokument.Disk & " SET CopyFile_Size=0, CopyBinFile=NULL WHERE FileNr=@FileNr AND SourceTable=@SourceTable", conn)
                cmd.Parameters.AddWithValue("@FileNr", Dokument.FileNr)
                ' Private archive documents use 10, others the last digit of the patient number,
                ' e.g. 1234 gives 4.
                cmd.Parameters.AddWithValue("@SourceTable", If(Dokument.IsPrivatarchiv, 10, Dokument.PatientZumDokument.PatientenNummer Mod 10))
                cmd.ExecuteNonQuery()
            End Using
            ' Cleared first so that the reload below does not ask whether to save edits.
            Bearbeitet = False
            BtnOriginalAnzeigen_Click(BtnOriginalAnzeigen, EventArgs.Empty)
        Catch ex As Exception
            logger.Error(ex, "Das Original konnte nicht wiederhergestellt werden.")
            MessageBox.Show("Das Original konnte nicht wiederhergestellt werden.", "Fehler")
        End Try
    End Sub

    Private Sub BtnSignatur_Click(sender As Object, e As EventArgs) Handles BtnSignatur.Click
        frmDigitaleSignatur.ShowDialog()
        frmDigitaleSignatur.Dispose()
    End Sub
#End Region

#Region "Export"
    ''' <summary>Angezeigte Seite oder ganzes Dokument mit den Annotationen als PDF-Datei.</summary>
    Private Sub PdfSchreiben(ByVal Datei As String, ByVal NurAngezeigteSeite As Boolean)
        ' Annotations are burned in so the PDF includes them.
        If GdViewer1.GetAnnotationCount <> 0 Then GdViewer1.BurnAnnotationsToPage(False)
        If File.Exists(Datei) Then File.Delete(Datei)
        If NurAngezeigteSeite Then
            ' Renders the page at 300 dpi into a new image, which is released after saving.
            Dim Seite As Integer = getPagAsGdPictureIDfromDisplayedDocument(GdViewer1.CurrentPage)
            _gdPictureImaging.SaveAsPDF(Seite, Datei, False, "", "", "", "", "")
            _gdPictureImaging.ReleaseGdPictureImage(Seite)
        Else
            GdViewer1.SaveDocumentToPDF(Datei)
        End If
    End Sub

    Private Sub PdfExport_Click(sender As Object, e As EventArgs) Handles BtnPageToPdf.Click, BtngesammtesDokumentToPdf.Click
        SaveFileDialog1.Filter = "PDF Datei (*.pdf)|*.pdf"
        SaveFileDialog1.FileName = ""
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        PdfSchreiben(SaveFileDialog1.FileName, sender Is BtnPageToPdf)
    End Sub

    Private Sub EmailExport_Click(sender As Object, e As EventArgs) Handles btnPageToEmail.Click, BtngesammtesDokumentToEmail.Click
        ' Always the same file name in the temp folder, so each mail export overwrites the
        ' previous one.
        Dim Datei As String = Tempverzeichnis & "PDF-Dokument.pdf"
        PdfSchreiben(Datei, sender Is btnPageToEmail)
        frmeMailSend.Show()
        frmeMailSend.lstAttachments.Items.Add(Datei)
    End Sub

    Private Sub BtnZwischenablage_Click(sender As Object, e As EventArgs) Handles BtnZwischenablage.Click
        ' Burned in first so the clipboard copy shows the annotations.
        If GdViewer1.GetAnnotationCount <> 0 Then GdViewer1.BurnAnnotationsToPage(False)
        GdViewer1.CopyToClipboard()
    End Sub

    ''' <summary>Fügt die angezeigte Seite als Bild in das geöffnete Word-Dokument ein.</summary>
    Private Sub BtnWord_Click(sender As Object, e As EventArgs) Handles BtnWord.Click
        Try
            Dim wordapp As Microsoft.Office.Interop.Word.Application
            Try
                ' Attaches to a running Word; if there is none, the user gets the message and
                ' nothing is exported.
                wordapp = CType(GetObject(, "Word.Application"), Microsoft.Office.Interop.Word.Application)
            Catch
                MsgBox("Ein Fehler ist aufgetrehten!" & vbNewLine & vbNewLine & "Vergewissern Sie sich, dass das Programm Microsoft Word bereits ausgeführt wird und ein Dokument geöffnet wurde.")
                Exit Sub
            End Try
            Dim Datei As String = Tempverzeichnis & "wordtemp.jpg"
            If File.Exists(Datei) Then File.Delete(Datei)
            If GdViewer1.GetAnnotationCount <> 0 Then GdViewer1.BurnAnnotationsToPage(False)
            ' Written to a fixed temp file at JPEG quality 100, then inserted from there.
            GdViewer1.SaveDocumentToJPEG(Datei, 100)
            Dim oshape As Microsoft.Office.Interop.Word.InlineShape = wordapp.Selection.InlineShapes.AddPicture(FileName:=Datei, LinkToFile:=False, SaveWithDocument:=True)
            oshape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            ' Width 200 points; with the locked aspect ratio the height follows.
            oshape.Width = 200.0
            frmStateOK.Show()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub
#End Region

#Region "Sonstiges"
    Private Sub BtnFormat_Click(sender As Object, e As EventArgs) Handles BtnFormat.Click
        ' Strips the enum prefix, e.g. DocumentFormatPDF is shown as PDF.
        MessageBox.Show("Das Dokument liegt im Format " & _documentFormat.ToString.Replace("DocumentFormat", "") & " vor.", "SeldeLin")
    End Sub

    ''' <summary>Texterkennung: Der Benutzer markiert einen Bereich, beim Loslassen der Maus wird er ausgelesen.</summary>
    Private Sub Bt_Texterkennung_Click(sender As Object, e As EventArgs) Handles Bt_Texterkennung.Click
        DoOCR = True
        ' Kept so the previous mouse mode can be restored once the area has been read.
        MausModusVorOCR = GdViewer1.MouseMode
        GdViewer1.MouseMode = ViewerMouseMode.MouseModeAreaSelection
    End Sub

    Private Sub GdViewer1_MouseUp(sender As Object, e As MouseEventArgs) Handles GdViewer1.MouseUp
        ' Every mouse-up refreshes the page and zoom display, e.g. after zooming with the mouse.
        UpdateToolStripUI()
        ' Reads only when a recognition was armed and a rectangle was drawn; other mouse-ups leave
        ' DoOCR set.
        If Not DoOCR OrElse Not GdViewer1.IsRect Then Exit Sub
        ' Disarmed at once so that a later mouse-up does not read again.
        DoOCR = False
        Dim x, y, w, h As Integer
        ' Clears any earlier region of interest and selection before this reading.
        _gdPictureImaging.ResetROI()
        GdViewer1.RemoveAllRegions()
        _gdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
        _gdPictureImaging.OCRTesseractReinit()
        ' Koordinaten auf dem Dokument: PDF-Seiten werden dafür mit 150 dpi gerendert.
        GdViewer1.GetRectCoordinatesOnDocument(x, y, w, h)
        ' The region is set before the page image is made, and is reset again after the reading.
        _gdPictureImaging.SetROI(x, y, w, h)
        Dim Seite As Integer = Seitenbild(GdViewer1.CurrentPage, 150)
        ' German recognition, with the Tesseract data in the OCR folder beside the program.
        Dim strOCR As String = _gdPictureImaging.OCRTesseractDoOCR(Seite, "deu", Application.StartupPath & "\OCR", "")
        _gdPictureImaging.OCRTesseractClear()
        _gdPictureImaging.ResetROI()
        ' Releases the rendered page image that Seitenbild created.
        _gdPictureImaging.ReleaseGdPictureImage(Seite)
        GdViewer1.MouseMode = MausModusVorOCR
        frmOCRExport.Show()
        ' Lets the form appear before the text is loaded into it.
        Application.DoEvents()
        frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
    End Sub
#End Region
End Class
