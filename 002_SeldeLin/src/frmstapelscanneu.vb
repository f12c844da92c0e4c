' Lets the user split a scanned batch into the pages that belong to the current document and the
' rest. On load it blocks the MDI parent and turns frmScannen.PdfScanStream into GdPicture images,
' one per page. Each image is shown in a ucStapelScan preview: a visible pnlMarkiert panel marks
' the page, and the viewer Tag holds the image ID. Taking over writes marked pages back into
' PdfScanStream and unmarked ones into PdfStapelScanRestStream, each as a TIFF, while quitting
' either drops both streams or spools the whole scan for later. Each path that closes the form
' sets StappelscanAbgebrochen and re-enables the MDI parent.
Imports System.IO
Imports NLog
Imports GdPicture12
Imports SeldeLin.Common

Public Class frmStapelScanNeu

    Enum DocumentType
        PDF
        TIFF
        Picture
        Unkown
    End Enum

    Private logger As Logger = LogManager.GetCurrentClassLogger()
    Public gdpPdf As New GdPicturePDF
    Public gdpid As Integer
    ''' <summary>
    ''' Set on each load and read only by ÜbergabeAlleMarkiertenSeitenNeu, which refuses the
    ''' handover while it is Unkown.
    ''' </summary>
    Private DokumentTyp As DocumentType

    ''' <summary>
    ''' Builds one preview per page of the stream. Helpers split TIFF and PDF into pages, an unknown
    ''' format yields no pages, and any other format is read as one image. The IDs stay allocated
    ''' until GdpIdListToTiffStream or ReleaseLastGdpID frees them.
    ''' </summary>
    Public Sub ladeDokumentNeu(ByVal Dokument As MemoryBlockStream)
        Try
            Dim _DocumentFormat As DocumentFormat = GdPictureDocumentUtilities.GetDocumentFormat(Dokument)

            Dim ListegdpIds = New List(Of Integer)

            Select Case _DocumentFormat
                Case DocumentFormat.DocumentFormatTIFF
                    DokumentTyp = DocumentType.TIFF
                    ListegdpIds = MultiPageTiffToGdpIdList(Dokument)
                Case DocumentFormat.DocumentFormatPDF
                    DokumentTyp = DocumentType.PDF
                    ListegdpIds = PDFtoGdpIdList(Dokument)
                Case DocumentFormat.DocumentFormatUNKNOWN
                    ' No image is created, so nothing can be marked and the handover later returns
                    ' False.
                    DokumentTyp = DocumentType.Unkown

                Case Else
                    Using _GdPictureImaging As New GdPictureImaging
                        DokumentTyp = DocumentType.Picture
                        ListegdpIds.Add(_GdPictureImaging.CreateGdPictureImageFromStream(Dokument))
                    End Using
            End Select


            'Bilder aufbereiten und laden

            If ListegdpIds.Count > 0 Then
                ' Layout is suspended so the panel is arranged once after all previews are added,
                ' not once per page.
                FlpVorschau.SuspendLayout()

                'Ladeschleife
                For Each _gdpid As Integer In ListegdpIds
                    Dim _ucStapelScan = New ucStapelScan
                    ' Every page starts unmarked; the visibility of pnlMarkiert is what all later
                    ' code reads as the mark.
                    _ucStapelScan.pnlMarkiert.Visible = False

                    _ucStapelScan.viewer.DisplayFromGdPictureImage(_gdpid)
                    ' The Tag is the only link from a preview back to its image ID, used by the
                    ' merge and release methods.
                    _ucStapelScan.viewer.Tag = _gdpid

                    FlpVorschau.Controls.Add(_ucStapelScan)
                Next

                FlpVorschau.ResumeLayout()
            End If

        Catch ex As Exception
            ' Only this fixed text is logged; previews added before the failure stay in the panel.
            logger.Error("StapelscanNeu.ladeDokumentNeu")
        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles BtnBeenden.Click
        Beenden()
    End Sub

    ''' <summary>
    ''' No discards both streams. Yes first hands the whole PdfScanStream to a ScannerManager under
    ''' the application's Spool folder, then discards them too. Cancel leaves the form open and
    ''' unchanged.
    ''' </summary>
    Private Sub Beenden()
        Dim abfrage = MsgBox("Möchten Sie alle noch vorhandenen Seiten des Dokuments später scannen?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Frage...")

        If abfrage = MsgBoxResult.No Then
            frmScannen.PdfStapelScanRestStream.SetLength(0)
            frmScannen.PdfStapelScanRestStream.Position = 0

            frmScannen.PdfScanStream.SetLength(0)
            frmScannen.PdfScanStream.Position = 0

            frmScannen.UcViewerNeu1.CloseDocument()

            ReleaseLastGdpID()

            StappelscanAbgebrochen = True

            ' The Load handler disabled the parent, so each path that closes this form must enable
            ' it again.
            MDIform.Enabled = True
            Me.Close()
        ElseIf abfrage = MsgBoxResult.Yes Then

            Dim scm As New ScannerManager(New DirectoryInfo(Path.Combine(Application.StartupPath, "Spool")), $"ePrinter_{Environment.UserName}")
            scm.DokHinzufügen(frmScannen.PdfScanStream, 1)
            frmScannen.ScannerManagerLeer()

            frmScannen.PdfStapelScanRestStream.SetLength(0)
            frmScannen.PdfStapelScanRestStream.Position = 0

            frmScannen.PdfScanStream.SetLength(0)
            frmScannen.PdfScanStream.Position = 0

            frmScannen.UcViewerNeu1.CloseDocument()

            ReleaseLastGdpID()

            StappelscanAbgebrochen = True

            MDIform.Enabled = True
            Me.Close()
        End If
    End Sub

    Private Sub frmStapelScanNeu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Hiding the control box removes the title bar close button, so leaving goes through the
        ' button handlers and their cleanup.
        Me.ControlBox = False

        MDIform.Enabled = False

        'Den kompletten Eingangsdatenstream übergeben...
        ladeDokumentNeu(frmScannen.PdfScanStream)
    End Sub

    ''' <summary>
    ''' With no page marked, only a hint is shown. If the handover fails, for example because the
    ''' format is unknown, the form stays open with StappelscanAbgebrochen set to True.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles BtnUebernehmen.Click

        Dim HatMarkierteSeiten As Boolean = False

        For Each cntrl As Control In FlpVorschau.Controls
            ' The cast holds because ladeDokumentNeu is the only code here that adds controls to
            ' FlpVorschau.
            Dim ucs = CType(cntrl, ucStapelScan)
            If ucs.pnlMarkiert.Visible Then
                HatMarkierteSeiten = True
                Exit For
            End If
        Next

        If HatMarkierteSeiten = True Then
            If ÜbergabeAlleMarkiertenSeitenNeu() Then ' Die Seiten waren die zum gleichen Doc gehören.
                StappelscanAbgebrochen = False

                MDIform.Enabled = True
                Me.Close()
            Else
                StappelscanAbgebrochen = True

            End If

        Else
            MessageBox.Show("Bitte Wählen Sie mindestens eine Seite aus.", "Hinweis")
        End If
    End Sub

    Private Sub frmStapelScanNeu_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Example: with four pages where 1 and 3 are marked, the scan stream gets a two-page TIFF of 1
    ''' and 3, and the rest stream one of 2 and 4. Both conversions release the images they consume,
    ''' so afterwards every preview's image is freed.
    ''' </summary>
    Public Function ÜbergabeAlleMarkiertenSeitenNeu() As Boolean
        Try
            If DokumentTyp <> DocumentType.Unkown Then
                frmScannen.PdfScanStream.SetLength(0)

                ' The stream is truncated first so the new TIFF leaves no bytes of the old scan
                ' behind it.
                GdpIdListToTiffStream(MarkierteSeitenZusammenfügen()).CopyTo(frmScannen.PdfScanStream)

                frmScannen.PdfStapelScanRestStream.SetLength(0)

                '##############################################Neue Teilstreams Füllen###########################################
                'Die nicht vorhande dann im reststream für sp3äteren scan oder weiteres verarbeiten
                GdpIdListToTiffStream(NichtMarkierteSeitenZusammenfügen()).CopyTo(frmScannen.PdfStapelScanRestStream)

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            logger.Error(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Collects the image IDs of marked previews in panel order; on failure it returns the IDs
    ''' gathered so far.
    ''' </summary>
    Private Function MarkierteSeitenZusammenfügen() As List(Of Integer)

        Dim GdpIdList As New List(Of Integer)

        Try
            For Each cntrl As Control In FlpVorschau.Controls
                Dim ucs = CType(cntrl, ucStapelScan)

                If ucs.pnlMarkiert.Visible Then
                    GdpIdList.Add(ucs.viewer.Tag)
                End If
            Next

            Return GdpIdList

        Catch ex As Exception
            logger.Error(ex.Message)
            Return GdpIdList
        End Try
    End Function

    ''' <summary>
    ''' Mirror of MarkierteSeitenZusammenfügen, so the two lists together hold each preview's ID
    ''' exactly once.
    ''' </summary>
    Private Function NichtMarkierteSeitenZusammenfügen() As List(Of Integer)

        Dim GdpIdList As New List(Of Integer)

        Try
            For Each cntrl As Control In FlpVorschau.Controls
                Dim ucs = CType(cntrl, ucStapelScan)

                If Not ucs.pnlMarkiert.Visible Then
                    GdpIdList.Add(ucs.viewer.Tag)
                End If
            Next


            Return GdpIdList

        Catch ex As Exception
            logger.Error(ex.Message)
            Return GdpIdList
        End Try
    End Function

    ''' <summary>
    ''' Several IDs become a multipage TIFF, a single ID is saved as it is, and an empty list gives
    ''' an empty stream. Every input ID is released afterwards, so callers must not use those IDs
    ''' again. On error the message is shown and the partly written stream is returned, rewound like
    ''' the normal result for CopyTo.
    ''' </summary>
    Private Function GdpIdListToTiffStream(GdpIdList As List(Of Integer)) As MemoryBlockStream
        Dim TiffStream As New MemoryBlockStream

        Try

            Using gdppicture As New GdPictureImaging
                Dim GdpId As Integer
                Dim TiffCompression As TiffCompression

                If GdpIdList.Count > 1 Then
                    GdpId = gdppicture.TiffCreateMultiPageFromGdPictureImage(GdpIdList(0))

                    For Each GdpImageId As Integer In GdpIdList
                        ' The first page already seeded the multipage image, so it is skipped by
                        ' comparing IDs.
                        If GdpImageId <> GdpIdList(0) Then
                            gdppicture.TiffAppendPageFromGdPictureImage(GdpId, GdpImageId)
                        End If
                    Next

                    ' The compression is chosen once from the assembled image and used for the
                    ' whole save.
                    TiffCompression = GDPicture.ErmittleBesteTiffKomprimeierung(GdpId)
                    gdppicture.SaveAsStream(GdpId, TiffStream, DocumentFormat.DocumentFormatTIFF, TiffCompression)
                    ' The multipage image has its own ID apart from the pages and is freed here;
                    ' the page images are freed in the loop below.
                    gdppicture.ReleaseGdPictureImage(GdpId)
                ElseIf GdpIdList.Count = 1 Then
                    TiffCompression = GDPicture.ErmittleBesteTiffKomprimeierung(GdpIdList(0))
                    gdppicture.SaveAsStream(GdpIdList(0), TiffStream, DocumentFormat.DocumentFormatTIFF, TiffCompression)
                End If

                For Each item In GdpIdList
                    gdppicture.ReleaseGdPictureImage(item)
                Next
            End Using

            TiffStream.Position = 0

            Return TiffStream

        Catch ex As Exception
            frmError.ElFehlerMsgBox(ex)
            TiffStream.Position = 0
            Return TiffStream
        End Try
    End Function

    ''' <summary>
    ''' Used only when quitting; on a successful handover GdpIdListToTiffStream has already freed
    ''' these images.
    ''' </summary>
    Private Sub ReleaseLastGdpID()
        Try
            Using gdppicture As New GdPictureImaging
                For Each cntrl As Control In FlpVorschau.Controls
                    Dim ucs = CType(cntrl, ucStapelScan)
                    gdppicture.ReleaseGdPictureImage(ucs.viewer.Tag)
                Next
            End Using
        Catch ex As Exception
            logger.Error(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables Übernehmen only while at least one preview is marked.
    ''' </summary>
    Private Sub FlpVorschau_Click(sender As Object, e As EventArgs) Handles FlpVorschau.Click
        For Each cntrl As Control In FlpVorschau.Controls
            Dim ucs = CType(cntrl, ucStapelScan)
            If ucs.pnlMarkiert.Visible Then
                BtnUebernehmen.Enabled = True
                Exit Sub
            End If
        Next
        BtnUebernehmen.Enabled = False
    End Sub

    ''' <summary>
    ''' Repeats the check from FlpVorschau_Click, so a click on the form outside the panel also
    ''' refreshes the button.
    ''' </summary>
    Private Sub frmStapelScanNeu_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        For Each cntrl As Control In FlpVorschau.Controls
            Dim ucs = CType(cntrl, ucStapelScan)
            If ucs.pnlMarkiert.Visible Then
                BtnUebernehmen.Enabled = True
                Exit Sub
            End If
        Next
        BtnUebernehmen.Enabled = False
    End Sub
End Class
