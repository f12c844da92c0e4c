' Lets the user pick which attachments of an e-mail file to archive for a patient and how they are
' labelled. LadeEmail must be called first: it parses the message, filters its attachments to
' displayable formats, and fills the checked list and _Attachment in the same order, so a list
' index also indexes _Attachment. Selecting an entry previews that attachment. The archive button
' decodes each checked attachment, labels it automatically or through a dialog, saves it, and
' hands the saved documents to a background GDT step. The checkbox options are read from the
' registry on load and written back on every change.
Imports SeldeLin.Common
Imports NLog
Imports MimeKit
Imports GdPicture12
Imports System.IO

Public Class frmEmailAnhangAuswählen
    Private PatientenNummer As Integer
    ''' <summary>
    ''' Holds an empty message until LadeEmail replaces it with the parsed file.
    ''' </summary>
    Private _Email As Object = New MimeKit.MimeMessage()
    Private _EmailDateiPfad As String
    Private _Beschreibung As String
    Private _Notiz As String

    Private _Datum As Date
    ''' <summary>
    ''' Stays Nothing until LadeEmail runs, so the selection and archive handlers depend on that
    ''' call having succeeded.
    ''' </summary>
    Private _Attachment As List(Of MimeKit.MimePart)

    Dim logger As Logger = NLog.LogManager.GetCurrentClassLogger()

    Private Sub frmEmailAnhangAuswählen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The viewer's second tab is removed, leaving only the first.
        UcViewerNeu1.TcUcViewerNeu.TabPages.RemoveAt(1)

        ' A failed read keeps the checkbox's designer state and stores the default value, so the
        ' next load finds a value.
        Try
            CbGesammteEmailArchivieren.Checked = Registrierung.aRegRead("Konfiguration", "eArztBrief_AlsEmailArchivieren")
        Catch
            Registrierung.aRegWrite("Konfiguration", "eArztBrief_AlsEmailArchivieren", True, Programmabschnitt.Allgemein)
        End Try

        Try
            CbAusgewählteAnhängeArchivieren.Checked = Registrierung.aRegRead("Konfiguration", "eArztBrief_AnhängeEinzelnArchivieren")
        Catch ex As Exception
            Registrierung.aRegWrite("Konfiguration", "eArztBrief_AnhängeEinzelnArchivieren", False, Programmabschnitt.Allgemein)
        End Try

        Try
            CbAutoBeschriftung.Checked = Registrierung.aRegRead("Konfiguration", "eArztBrief_AutoDokumentation")
        Catch ex As Exception
            Registrierung.aRegWrite("Konfiguration", "eArztBrief_AutoDokumentation", True, Programmabschnitt.Allgemein)
        End Try

        Try
            CbManuelBeschriftung.Checked = Registrierung.aRegRead("Konfiguration", "eArztBrief_ManuelleDokumentation")
        Catch ex As Exception
            Registrierung.aRegWrite("Konfiguration", "eArztBrief_ManuelleDokumentation", False, Programmabschnitt.Allgemein)
        End Try

        ' Kept on top until archiving starts, when dialogs may need to appear above it.
        TopMost = True

    End Sub

    Public Sub LadeEmail(ByVal EmailDateiPfad As String, ByVal PatNr As Integer, ByVal Beschreibung As String)


        Try
            Dim EmailGDT2 = MimeKit.MimeMessage.Load(EmailDateiPfad)

            PatientenNummer = PatNr

            _EmailDateiPfad = EmailDateiPfad
            _Email = EmailGDT2
            _Beschreibung = Beschreibung

            Dim Patient = Datenbank.SuchePatient(PatNr)
            ' The patient number is padded to four digits, so 42 becomes "0042".
            Me.Text = "Patientennummer: " & Format(CInt(Patient.PatientenNummer), "0000") & "Nachname: " & Trim(Patient.Nachname) & ", Vorname:" & Trim(Patient.Vorname)

            ' Attachments whose file name maps to no known document format are dropped here and
            ' never reach the list.
            Dim supportedAttachments = EmailGDT2.Attachments.Cast(Of MimePart).Where(Function(part) Supported(part)).ToList()
            _Attachment = supportedAttachments
            For Each item As String In supportedAttachments.Select(Of String)(Function(a) a.FileName)
                clbEmailAnhänge.Items.Add(item)
            Next
        Catch ex As Exception
            ' Any failure only gets logged, and the form keeps whatever was filled in before the
            ' exception.
            logger.Error(ex, "frmEmailAnhangAuswählen.LadeEmail")
        End Try
    End Sub

    Private Sub AusgewählteAnhängeArchivieren()
        Me.TopMost = False
        Dim ArzttextBriefe = New List(Of Dokument)
        Try
            ' These are list positions, valid for _Attachment because both were filled in the same
            ' order.
            Dim ausgewähltenAnhänge As Integer() = clbEmailAnhänge.CheckedItemIndices
            Dim Notiz As String
            Using pipelineStream As New MemoryBlockStream
                For Each index As Integer In ausgewähltenAnhänge
                    ' The reused stream is emptied each pass so one attachment's bytes are not
                    ' appended after the previous one's.
                    pipelineStream.Position = 0
                    pipelineStream.SetLength(0)
                    _Attachment(index).Content.DecodeTo(pipelineStream)
                    UcViewerNeu1.ZeigeDokumentAn(pipelineStream)

                    ' Only the auto checkbox decides here, so with both label checkboxes cleared
                    ' each attachment still gets the manual dialog.
                    If CbAutoBeschriftung.Checked = True Then
                        ' A blank description falls back to "eArzt-Brief", and the note becomes
                        ' the attachment's trimmed file name.
                        If Trim(_Beschreibung) = "" Then
                            _Beschreibung = "eArzt-Brief"
                        End If
                        Notiz = Trim(_Attachment(index).ContentDisposition.FileName)
                    Else
                        Dim frmEmailAnhangDokumentation = New frmEmailAnhangDokumentation()
                        frmEmailAnhangDokumentation.LadeBeschreibung(_Beschreibung)
                        frmEmailAnhangDokumentation.ShowDialog()
                        ' Cancelling ends the whole method: attachments already saved in this pass
                        ' stay saved, but the GDT step and Close below are not reached.
                        If frmEmailAnhangDokumentation.Abgebrochen Then
                            Exit Sub
                        End If


                        ' The entered keyword replaces _Beschreibung, so the dialog for the next
                        ' attachment starts with it.
                        _Beschreibung = frmEmailAnhangDokumentation.Earztbrief.Stichwort
                        Notiz = frmEmailAnhangDokumentation.Earztbrief.Notiz
                    End If

                    Dim Dokumentenart As Char

                    If GdPictureDocumentUtilities.GetDocumentFormatFromFileName(_Attachment(index).ContentDisposition.FileName) = GdPicture12.DocumentFormat.DocumentFormatPDF Or 7 Then
                        Dokumentenart = CChar("D")
                    Else
                        Dokumentenart = CChar("P")
                    End If
                    ArzttextBriefe.Add(Archivieren.SaveDocumentToDataBase(PatientenNummer, pipelineStream, Dokumentenart, _Beschreibung, Notiz, False))
                Next
                ' Not awaited, so the form closes while the saved documents are passed one by one
                ' to schreibeGDTeArztBrief, each after a modSQLReg.Wait(500) call.
                Task.Run(Sub()


                             For Each Item As Dokument In ArzttextBriefe
                                 modSQLReg.Wait(500)
                                 EArztBrief.schreibeGDTeArztBrief(Item)
                             Next
                         End Sub)

            End Using

            Me.Close()
        Catch ex As Exception
            logger.Error(ex, "EmailAnhangArchivieren")
        End Try

    End Sub

    ''' <summary>
    ''' The button state follows the checked count only in single-attachment mode; with whole-email
    ''' mode on it stays enabled.
    ''' </summary>
    Private Sub clbEmailAnhänge_ItemCheckStateChanged(sender As Object, e As Elegant.Ui.ListBoxItemEventArgs) Handles clbEmailAnhänge.ItemCheckStateChanged
        Dim Test As Integer() = CType(clbEmailAnhänge, Elegant.Ui.CheckedListBox).CheckedItemIndices
        If CbGesammteEmailArchivieren.Checked = False Then
            If Test.Length = 0 Then
                Btn_Archivieren.Enabled = False
            Else
                Btn_Archivieren.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The two mode checkboxes toggle each other: checking this one clears the other, whose handler
    ''' then sets this one again without a further change event. Each change is persisted.
    ''' </summary>
    Private Sub CbGesammteEmailArchivieren_CheckedChanged(sender As Object, e As EventArgs) Handles CbGesammteEmailArchivieren.CheckedChanged
        If CbGesammteEmailArchivieren.Checked Then
            clbEmailAnhänge.Enabled = False
            CbAusgewählteAnhängeArchivieren.Checked = False
            Btn_Archivieren.Enabled = True
        Else
            clbEmailAnhänge.Enabled = True
            CbAusgewählteAnhängeArchivieren.Checked = True
        End If
        Registrierung.aRegWrite("Konfiguration", "eArztBrief_AlsEmailArchivieren", CbGesammteEmailArchivieren.Checked, Programmabschnitt.Allgemein)
    End Sub

    ''' <summary>
    ''' With no attachments checked, switching to this mode disables the archive button until one is
    ''' checked.
    ''' </summary>
    Private Sub CbAusgewählteAnhängeArchivieren_CheckedChanged(sender As Object, e As EventArgs) Handles CbAusgewählteAnhängeArchivieren.CheckedChanged
        If CbAusgewählteAnhängeArchivieren.Checked Then
            CbGesammteEmailArchivieren.Checked = False
            If clbEmailAnhänge.CheckedItemIndices.Length = 0 Then
                Btn_Archivieren.Enabled = False
            Else
                Btn_Archivieren.Enabled = True
            End If
        Else
            CbGesammteEmailArchivieren.Checked = True
        End If
        Registrierung.aRegWrite("Konfiguration", "eArztBrief_AnhängeEinzelnArchivieren", CbAusgewählteAnhängeArchivieren.Checked, Programmabschnitt.Allgemein)
    End Sub

    ''' <summary>
    ''' Each selection decodes the attachment into a new stream for preview; the selected index
    ''' doubles as the _Attachment index.
    ''' </summary>
    Private Sub clbEmailAnhänge_SelectionChanged(sender As Object, e As EventArgs) Handles clbEmailAnhänge.SelectionChanged
        Dim viewfile As String = CStr(clbEmailAnhänge.SelectedItemIndex)

        Dim Memorystream As MemoryStream = New MemoryStream
        _Attachment(CInt(viewfile)).Content.DecodeTo(Memorystream)
        UcViewerNeu1.ZeigeDokumentAn(Memorystream)
    End Sub

    ''' <summary>
    ''' The format is judged from the file name alone, not from the attachment's content.
    ''' </summary>
    Private Function Supported(ByVal part As MimePart) As Boolean
        If (GdPicture12.GdPictureDocumentUtilities.GetDocumentFormatFromFileName(part.FileName) <> GdPicture12.DocumentFormat.DocumentFormatUNKNOWN) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checking one label mode clears the other, but clearing one does not check the other, so both
    ''' can end up off.
    ''' </summary>
    Private Sub CbAutoBeschriftung_CheckedChanged(sender As Object, e As EventArgs) Handles CbAutoBeschriftung.CheckedChanged
        If CbAutoBeschriftung.Checked Then
            CbManuelBeschriftung.Checked = False
        End If

        Registrierung.aRegWrite("Konfiguration", "eArztBrief_AutoDokumentation", CbAutoBeschriftung.Checked, Programmabschnitt.Allgemein)

    End Sub

    Private Sub CbManuelBeschriftung_CheckedChanged(sender As Object, e As EventArgs) Handles CbManuelBeschriftung.CheckedChanged
        If CbManuelBeschriftung.Checked Then
            CbAutoBeschriftung.Checked = False
        End If

        Registrierung.aRegWrite("Konfiguration", "eArztBrief_ManuelleDokumentation", CbManuelBeschriftung.Checked, Programmabschnitt.Allgemein)
    End Sub

    ''' <summary>
    ''' Whichever mode checkbox is set, the button runs the same routine, which archives only the
    ''' checked attachments.
    ''' </summary>
    Private Sub Btn_Archivieren_Click(sender As Object, e As EventArgs) Handles Btn_Archivieren.Click
        AusgewählteAnhängeArchivieren()

    End Sub
End Class
