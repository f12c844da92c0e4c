' Hosts the archive view as a docked child of the MDI main form and wires the patient contact
' control to the archive list. Patient, tab and archive changes reload or clear the list and
' switch back to the document viewer. The e-mail panel is filled through ClearAttachments followed
' by AddAttachment calls; its reply and forward buttons then open a send form from the shown mail
' and its attachments. A shared temporary zipfile.zip, whose entries are listed in Dateiliste, can
' be unpacked whole, by checked entries, or by double-click. Viewer, list and mail viewer events
' switch the main form's archive ribbon buttons and their tooltips together.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.IO
Imports Ionic.Zip
Imports NLog
Partial Public Class frmArchiv
    'Spiegelt die Menüauswahl Archiv wieder

    Dim logger As Logger = LogManager.GetCurrentClassLogger()

    Public Sub fakeNew()
    End Sub
    ''' <summary>
    ''' Bindet das Entwicklerkey ein
    ''' </summary>
    Sub New()

        ' The license keys are registered on a fresh license manager before InitializeComponent
        ' creates the form's controls.
        Dim lm As New GdPicture12.LicenseManager
        lm.RegisterKEY("GDPICTURE_LICENSE_KEY_1")
        lm.RegisterKEY("GDPICTURE_LICENSE_KEY_2")

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.MdiParent = MDIform
        ' The form belongs to the global MDIform and fills its client area; frmArchiv_Resize then
        ' lays out the inner panels from this size.
        Me.Dock = DockStyle.Fill

    End Sub

    Private Sub frmArchiv_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.PageDown Then
        ElseIf e.KeyCode = Keys.PageUp Then
        End If
    End Sub
    Private Sub frmArchiv_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Anzeige des Default Tabs (Privat)
        Call ucPatientenkontakt.AnzeigeArchiv()
    End Sub
    'Löscht vor dem Laden der ucMailArchiv-Elemente vorherige Attachments aus dem Panel
    Public Sub ClearAttachments()
        Try
            ' Layout is suspended so the panel is laid out once after all removals rather than
            ' after each one.
            pnlAttachments.SuspendLayout()
Start:
            ' Removing a control while For Each runs over the same collection invalidates the
            ' enumerator. So after each removal the loop restarts from the top through the label,
            ' until a full pass finds no ucMailAttachment left. Controls of other types stay in
            ' the panel.
            For Each Attachment As Control In pnlAttachments.Controls
                If TypeOf (Attachment) Is ucMailAttachment Then
                    pnlAttachments.Controls.Remove(Attachment)
                    GoTo Start
                End If
            Next
            pnlAttachments.ResumeLayout()
            pnlAttachments.Refresh()
        Catch ex As Exception
            ' Any failure is passed to the global LogFile helper and the method returns normally,
            ' so callers still go on to add the new attachments.
            LogFile(ex, True, "")
        End Try
    End Sub

    Private Sub ucPatientenkontakt_ArchivChange(Archiv As String, Kategorie As String) Handles ucPatientenkontakt.ArchivChange
        'Reaktion auf eine geänderte Auswahl im Kontaktfeld
        If Archiv = "" And Kategorie = "" Then
            ' Both arguments empty means nothing is selected. The list is emptied of rows and
            ' columns, and the panel, vcx and the mail panel are hidden so that only the document
            ' viewer remains visible.
            ucArchiv.lv.Items.Clear()
            ucArchiv.lv.Columns.Clear()
            Panel1.Visible = False
            vcx.Visible = False
            pnlEMail.Visible = False
            UcViewerNeu1.Visible = True
        Else
            ' Any other combination, including only one of the two being empty, is passed on
            ' unchanged to the private archive load.
            ucArchiv.LoadPrivatArchiv(Archiv, Kategorie)
        End If

    End Sub
    Private Sub ucPatientenkontakt_PatChange(NewPatNr As Integer) Handles ucPatientenkontakt.PatChange
        'Reaktion auf eine geänderte Auswahl des Patienten
        ucArchiv.LoadArchiv(NewPatNr.ToString, "")
        Panel1.Visible = False
        vcx.Visible = False
        pnlEMail.Visible = False
        UcViewerNeu1.Visible = True
    End Sub
    ''' <summary>
    ''' Reagiert auf Tabwechsel
    ''' </summary>
    Private Sub ucPatientenkontakt_TabChanged(AnzeigePrivat As Boolean) Handles ucPatientenkontakt.TabChanged

        ' The list is cleared on every tab change, so nothing from the previous tab stays visible
        ' while the new one loads.
        ucArchiv.lv.Items.Clear()
        ucArchiv.lv.Columns.Clear()
        If AnzeigePrivat Then
            ' On the private tab the archive choice is not offered, and the combo keeps whatever
            ' items it last had.
            ucArchiv.cboArchiv.Enabled = False
        Else
            ucArchiv.cboArchiv.Enabled = True
            ucArchiv.cboArchiv.DropDownStyle = ComboBoxStyle.DropDown
            ' The fixed archive names are rebuilt on each switch to the patient tab, so repeated
            ' switches never add duplicate entries.
            ucArchiv.cboArchiv.Items.Clear()
            ucArchiv.cboArchiv.Items.Add("Alle Archive")
            ucArchiv.cboArchiv.Items.Add("Dokumente")
            ucArchiv.cboArchiv.Items.Add("Bilder")
            ucArchiv.cboArchiv.Items.Add("Photos")
            ucArchiv.cboArchiv.Items.Add("ImageTool")
            ucArchiv.cboArchiv.Items.Add("Dateien")
            ucArchiv.cboArchiv.Items.Add("E-Mails")
            ucArchiv.cboArchiv.DropDownStyle = ComboBoxStyle.DropDownList
            ' Index 0 is "Alle Archive", so the patient tab always opens with every archive of
            ' CurrentPatNr loaded.
            ucArchiv.cboArchiv.SelectedIndex = 0
            ucArchiv.LoadArchiv(CurrentPatNr, "")
        End If
    End Sub
    ''' <summary>
    ''' Packt und öffnet ein ausgewähltes Dokument aus einer ZIP-Datei
    ''' </summary>
    Private Sub Dateiliste_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dateiliste.DoubleClick
        'Entpackt eine Datei aus dem ZIP-File und zeigt diese an
        Try
            ' The first attempt reads the archive without a password. If an entry is encrypted,
            ' Extract raises BadPasswordException and the same steps run again below with the
            ' password set.
            Using zip1 As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                Dim z As ZipEntry
                Dim zipfilename As String
                For p = 0 To Dateiliste.Items.Count - 1
                    If (Dateiliste.Items(p).Selected) Then
                        ' The list shows paths with backslashes while the zip entry names use
                        ' forward slashes, so "a\b.pdf" is compared as "a/b.pdf".
                        zipfilename = Replace(Dateiliste.Items(p).Text, "\", "/")
                        For Each z In zip1
                            If z.FileName = zipfilename Then
                                ' Extraction keeps the entry's folder path under Tempverzeichnis,
                                ' which is why the file is then opened by the list text joined to
                                ' that same folder.
                                z.Extract(Tempverzeichnis, ExtractExistingFileAction.OverwriteSilently)
                            End If
                        Next
                        DateiÖffnen(Tempverzeichnis & Dateiliste.Items(p).Text)
                        ' Only the first selected row is unpacked and opened.
                        Exit For
                    End If
                Next
            End Using
        Catch ex As BadPasswordException
            ' Retry of the block above with the password set on the freshly read archive. A second
            ' failure here is not caught by the sibling handlers and leaves the method.
            Using zip1 As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                zip1.Password = "ZIP_PASSWORD_PLACEHOLDER"
                Dim z As ZipEntry
                Dim zipfilename As String
                For p = 0 To Dateiliste.Items.Count - 1
                    If (Dateiliste.Items(p).Selected) Then
                        zipfilename = Replace(Dateiliste.Items(p).Text, "\", "/")
                        For Each z In zip1
                            If z.FileName = zipfilename Then
                                z.Extract(Tempverzeichnis, ExtractExistingFileAction.OverwriteSilently)
                            End If
                        Next
                        DateiÖffnen(Tempverzeichnis & Dateiliste.Items(p).Text)
                        Exit For
                    End If
                Next
            End Using
        Catch ex As Exception
            logger.Error(ex, "Entpackt eine Datei aus dem ZIP-File und zeigt diese an(1)")
        End Try
    End Sub
    ''' <summary>
    ''' Packt markierte Dokumente aus einer ZIP-Datei und öffnet sie
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Entpackt alle markierten Dateien aus dem ZIP-File 
        Try
            ' The path is reset before the dialog, so an empty path afterwards means the user
            ' cancelled and nothing is extracted.
            MDIform.FolderBrowse.SelectedPath = ""
            MDIform.FolderBrowse.ShowDialog()
            If MDIform.FolderBrowse.SelectedPath = "" Then Exit Sub
            Dim zipf = Tempverzeichnis & "zipfile.zip"

            Dim zipfilename As String
            ' Only checked rows are unpacked, and the archive is opened again for each of them. A
            ' row without a matching entry is skipped silently.
            For i = 0 To Dateiliste.Items.Count - 1
                If Dateiliste.Items(i).Checked Then
                    zipfilename = Replace(Dateiliste.Items(i).Text, "\", "/")
                    Using zip1 As ZipFile = ZipFile.Read(zipf)
                        Dim z As ZipEntry
                        For Each z In zip1
                            If z.FileName = zipfilename Then
                                z.Extract(MDIform.FolderBrowse.SelectedPath, ExtractExistingFileAction.OverwriteSilently)
                            End If
                        Next

                    End Using
                End If
            Next
            ' Both arguments are the chosen target folder; afterwards the folder itself is handed
            ' to DateiÖffnen rather than a single file.
            frmAusgabe.VerzeichnisStruckturEntfernen(MDIform.FolderBrowse.SelectedPath, MDIform.FolderBrowse.SelectedPath)
            DateiÖffnen(MDIform.FolderBrowse.SelectedPath)
        Catch ex As BadPasswordException
            ' Password retry of the loop above. Files already written by the first pass are
            ' overwritten silently, so the result is the same as one clean run.
            Dim zipf = Tempverzeichnis & "zipfile.zip"
            Dim zipfilename As String
            For i = 0 To Dateiliste.Items.Count - 1
                If Dateiliste.Items(i).Checked Then
                    zipfilename = Replace(Dateiliste.Items(i).Text, "\", "/")
                    Using zip1 As ZipFile = ZipFile.Read(zipf)
                        zip1.Password = "ZIP_PASSWORD_PLACEHOLDER"
                        Dim z As ZipEntry
                        For Each z In zip1
                            If z.FileName = zipfilename Then
                                z.Extract(MDIform.FolderBrowse.SelectedPath, ExtractExistingFileAction.OverwriteSilently)
                            End If
                        Next

                    End Using
                End If
            Next
            frmAusgabe.VerzeichnisStruckturEntfernen(MDIform.FolderBrowse.SelectedPath, MDIform.FolderBrowse.SelectedPath)
            DateiÖffnen(MDIform.FolderBrowse.SelectedPath)
        Catch ex As Exception
            logger.Error(ex, "Entpackt alle markierten Dateien aus dem ZIP-File(2)")
        End Try
    End Sub
    ''' <summary>
    ''' Packt alle Dokumente aus einer ZIP-Datei und öffnet sie
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Entpackt alle Dateien aus dem ZIP-File 
        Try
            ' As in Button1_Click, an empty path after the dialog means the user cancelled.
            MDIform.FolderBrowse.SelectedPath = ""
            MDIform.FolderBrowse.ShowDialog()
            If MDIform.FolderBrowse.SelectedPath = "" Then Exit Sub
            Using zip As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                Dim e1 As ZipEntry
                ' Every entry is written into the chosen folder with its stored path, replacing
                ' any existing files.
                For Each e1 In zip
                    e1.Extract(MDIform.FolderBrowse.SelectedPath, ExtractExistingFileAction.OverwriteSilently)
                Next
            End Using
            frmAusgabe.VerzeichnisStruckturEntfernen(MDIform.FolderBrowse.SelectedPath, MDIform.FolderBrowse.SelectedPath)
            DateiÖffnen(MDIform.FolderBrowse.SelectedPath)
        Catch ex As BadPasswordException
            ' Same full extraction again with the password set, reached when the first pass hit an
            ' encrypted entry.
            Using zip As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                zip.Password = "ZIP_PASSWORD_PLACEHOLDER"
                Dim e1 As ZipEntry
                For Each e1 In zip
                    e1.Extract(MDIform.FolderBrowse.SelectedPath, ExtractExistingFileAction.OverwriteSilently)
                Next
            End Using
            frmAusgabe.VerzeichnisStruckturEntfernen(MDIform.FolderBrowse.SelectedPath, MDIform.FolderBrowse.SelectedPath)
            DateiÖffnen(MDIform.FolderBrowse.SelectedPath)
        Catch ex As Exception
            logger.Error(ex, "Entpackt alle Dateien aus dem ZIP-File(3)")
        End Try
    End Sub

    Private Sub frmArchiv_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'Passt die Größe der Anzeigebereiche an das Fenster an
        If Not ArchivIsLoading Then
            ' The display panels take the width to the right of the navigation bar less 2 pixels.
            ' For example, a form 1200 wide with a 200-wide bar gives 998.
            Panel1.Width = Me.Width - NavigationBar.Width - 2
            vcx.Width = Panel1.Width
            UcViewerNeu1.Width = Panel1.Width
            ucArchiv.Height = Me.Height - 270
            pnlEMail.Top = 0
            pnlEMail.Left = NavigationBar.Width
            pnlEMail.Width = Panel1.Width
            pnlEMail.Height = Me.Height
            ' The text boxes stretch so that the button plus 40 pixels still fits. The button is
            ' then placed 20 pixels after the boxes, which leaves a 20-pixel margin at the right
            ' edge of the header.
            txtMailAbsender.Width = pnlMailHeader.Width - txtMailAbsender.Left - cmdAntworten.Width - 40
            txtMailBetreff.Width = txtMailAbsender.Width
            txtMailDatum.Width = txtMailAbsender.Width
            cmdAntworten.Left = txtMailAbsender.Left + txtMailAbsender.Width + 20
            cmdWeiterleiten.Left = cmdAntworten.Left
        End If
    End Sub

    Private Sub eMail_WeiterleitenAntworten(ByVal Antwort As Boolean)
        'Aufruf des Email-Versand Fensters als Weiterleiten oder Antworten-Funktion
        Dim frmNewMail As New frmeMailSend
        ' The send form is shown first and pending messages are processed, so its controls exist
        ' before they are filled below.
        frmNewMail.Show()
        Application.DoEvents()

        If Antwort Then
            frmNewMail.txtBetreff.Text = "AW: " & txtMailBetreff.Text
            Dim Empfänger As String
            Empfänger = txtMailAbsender.Text
            ' Both brackets must appear after the first character. A sender that starts with "<"
            ' or has no brackets is used as it stands.
            If InStr(Empfänger, "<", Microsoft.VisualBasic.CompareMethod.Binary) > 1 And InStr(Empfänger, ">", Microsoft.VisualBasic.CompareMethod.Binary) > 1 Then
                ' Example: "Praxis <abc>" has length 12 and "<" at 8. Right(12 - 8) gives "abc>",
                ' and Left up to the ">" at position 4 minus 1 gives "abc".
                Empfänger = Strings.Right(Empfänger, Len(Empfänger) - InStr(Empfänger, "<", Microsoft.VisualBasic.CompareMethod.Binary))
                Empfänger = Strings.Left(Empfänger, InStr(Empfänger, ">", Microsoft.VisualBasic.CompareMethod.Binary) - 1)
            End If
            frmNewMail.cboEmpfänger.Text = Empfänger
        Else
            frmNewMail.txtBetreff.Text = "FW: " & txtMailBetreff.Text
            ' The Attachments folder is deleted and recreated, so only the current mail's files
            ' are in it when they are attached to the forward.
            If System.IO.Directory.Exists(Tempverzeichnis & "Attachments") Then
                Directory.Delete(Tempverzeichnis & "Attachments", True)
            End If
            System.IO.Directory.CreateDirectory(Tempverzeichnis & "Attachments")

            For Each Attachment As ucMailAttachment In pnlAttachments.Controls
                ' "Nachricht" is the body entry created by AddAttachment, not a file, so it is not
                ' saved.
                If Not Attachment.lblFileName.Text = "Nachricht" Then
                    For Each invalidChar As Char In Path.GetInvalidFileNameChars()
                        Attachment.lblFileName.Text = Attachment.lblFileName.Text.Replace(invalidChar, "")
                    Next
                    ' Invalid filename characters and tabs are stripped again here before the name
                    ' is used as a path, and the cleaned label text is kept.
                    Attachment.lblFileName.Text = Attachment.lblFileName.Text.Replace(ChrW(9), "")
                    Attachment.SaveAttachment(Tempverzeichnis & "Attachments\" & Attachment.lblFileName.Text)
                    frmNewMail.lstAttachments.Items.Add(Tempverzeichnis & "Attachments\" & Attachment.lblFileName.Text)
                End If
            Next
        End If
        frmNewMail.txtMessage.ResetText()
        ' The body is cleared and then receives the signature with a quoted header of date,
        ' recipient and sender. After that the original mail is inserted at the current selection.
        frmNewMail.SignaturEinfügen("Ihre E-Mail vom " & txtMailDatum.Text & vbNewLine &
                                    "Gesendet an: " & txtMailEmpfänger.Text & vbNewLine &
                                    "Gesendet von: " & txtMailAbsender.Text)
        ' HTML is used when the viewer has any, otherwise plain text.
        If ucMailViewer.GetHtmlText <> "" Then
            frmNewMail.txtMessage.Selection.Load(ucMailViewer.GetHtmlText, NorvoZo.StringStreamType.HTMLFormat)
        Else
            frmNewMail.txtMessage.Selection.Load(ucMailViewer.GetText, NorvoZo.StringStreamType.PlainText)
        End If
        frmNewMail.txtMessage.Focus()
    End Sub

    Public Sub AddAttachment(ByVal Filename As String, ByVal Filesize As String, ByVal AttachmentFile As IO.MemoryStream)

        ' An empty panel means this is the first attachment of a mail, so a "Nachricht" entry with
        ' no size is added before it. This relies on ClearAttachments having emptied the panel
        ' first.
        If pnlAttachments.Controls.Count = 0 Then
            'If first attachment then add also the display-field of the email-content
            Dim cntrl As New ucMailAttachment
            cntrl.lblFileName.Text = "Nachricht"
            cntrl.lblFileSize.Text = ""
            pnlAttachments.Controls.Add(cntrl)
        End If

        Dim Attachment As New ucMailAttachment
        Attachment.lblFileName.Text = Filename
        ' Characters that Windows forbids in file names are removed from the shown name, because
        ' eMail_WeiterleitenAntworten later saves the attachment under that name.
        For Each invalidChar As Char In Path.GetInvalidFileNameChars()
            Attachment.lblFileName.Text = Attachment.lblFileName.Text.Replace(invalidChar, "")
        Next
        Attachment.lblFileName.Text = Attachment.lblFileName.Text.Replace(ChrW(9), "")
        Attachment.lblFileSize.Text = Filesize
        Attachment.SetAttachment(AttachmentFile)
        pnlAttachments.Controls.Add(Attachment)
    End Sub

    Private Sub cmdAntworten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAntworten.Click
        eMail_WeiterleitenAntworten(True)
    End Sub

    Private Sub cmdWeiterleiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeiterleiten.Click
        eMail_WeiterleitenAntworten(False)
    End Sub

    Public Sub ucviewerneu1_DokumentGeladen(Sender As Object, e As Boolean) Handles UcViewerNeu1.DokumentGeladen
        ' All three load events pass their flag straight to MenuebandEnable, so the last one
        ' raised decides the ribbon state.
        Call MenuebandEnable(e)
    End Sub

    Public Sub ucArchiv_MenueBandenable(Sender As Object, e As Boolean) Handles ucArchiv.MenueBandenable
        Call MenuebandEnable(e)
    End Sub
    Public Sub ucMailViewer_Emailgeladen(sender As Object, e As Boolean) Handles ucMailViewer.Emailgeladen
        Call MenuebandEnable(e)
    End Sub

    Public Sub ucviewerneu1_BearbeiteGamma(sender As Object, e As Boolean) Handles UcViewerNeu1.BearbeiteGamma
        ' While the viewer reports gamma editing, the list, contact control and ribbon are locked
        ' so the document cannot be changed meanwhile.
        Call MenuebandSeiteEnable(e)
    End Sub
    Public Sub MenuebandEnable(disable As Boolean)
        ' Despite the parameter name, True enables the six archive buttons and False disables
        ' them.
        If Not disable Then
            MDIform.BtnArchivAusgabe.Enabled = False
            MDIform.BtnArchivVergleichen.Enabled = False
            MDIform.BtnArchivDokumentation.Enabled = False
            MDIform.BtnArchivVerschieben.Enabled = False
            MDIform.BtnArchivLöschen.Enabled = False
            MDIform.BtnArchivSignatur.Enabled = False
        Else
            MDIform.BtnArchivAusgabe.Enabled = True
            MDIform.BtnArchivVergleichen.Enabled = True
            MDIform.BtnArchivDokumentation.Enabled = True
            MDIform.BtnArchivVerschieben.Enabled = True
            MDIform.BtnArchivLöschen.Enabled = True
            MDIform.BtnArchivSignatur.Enabled = True
        End If
        ' The tooltips follow the same flag, so a disabled button explains that a document must be
        ' loaded first.
        Call SetTooltipMenuBand(disable)
    End Sub
    Public Sub MenuebandSeiteEnable(disable As Boolean)
        ' True locks the surrounding controls and the whole ribbon; False releases them all.
        If disable Then
            ucArchiv.Enabled = False
            ucPatientenkontakt.Enabled = False
            MDIform.Ribbon.Enabled = False
        Else
            ucArchiv.Enabled = True
            ucPatientenkontakt.Enabled = True
            MDIform.Ribbon.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Liefert die markierten Dokumente des Archivs zurück
    ''' </summary>
    Public Function getSelectedDocuments() As List(Of Dokument)
        Dim listAllDocs As New List(Of Dokument)
        Try
            For Each listItem As ListViewItem In ucArchiv.lv.Items
                ' The file number is read from the second column of each checked row. A
                ' non-numeric value makes CInt fail, which is logged and rethrown.
                If listItem.Checked = True Then
                    Dim doc As New Dokument
                    doc.LadeDokument(CInt(listItem.SubItems(1).Text), CurrentPatNr, dbMandant)
                    listAllDocs.Add(doc)
                End If
            Next
            ' With nothing checked, the user is told and an empty list is returned, never Nothing.
            If listAllDocs.Count = 0 Then
                MessageBox.Show("Sie haben kein Dokument markiert.", "Hinweis")
            End If
            Return listAllDocs
        Catch ex As Exception
            logger.Error(ex, "Es ist ein Fehler beim auslesen der ausgewählten Dokumente im Archiv-Modul aufgetreten. Die ausgewählten Dokumente können nicht ausgelesen werden.")

            Throw
        End Try
    End Function

    ''' <summary>
    ''' liefert das angezeigte Dokument zurück.
    ''' </summary>
    Public Function getDisplayedDocument() As Dokument
        Try
            Dim doc As New Dokument
            ' Priority order: a document shown in the viewer, then the visible mail viewer's
            ' document, and otherwise the list's current file number loaded from the database.
            If UcViewerNeu1.DataType <> ucViewerNeu.Source.null Then
                doc = UcViewerNeu1.Dokument
            ElseIf ucMailViewer.Visible = True Then
                doc = ucMailViewer.Document
            Else
                doc.LadeDokument(ucArchiv.CurrentFileNr, CurrentPatNr, dbMandant)
            End If
            Return doc
        Catch ex As Exception
            logger.Error(ex, "Es ist ein Fehler beim auslesen des ausgewählten Dokuments im Archiv-Modul aufgetreten. Das ausgewählte Dokument konnte nicht ausgelesen werden.")

            Throw
        End Try
    End Function

    Public Sub SetTooltipMenuBand(Enabled As Boolean)
        ' Old tooltips are removed first so each button carries only the text for its new state.
        MDIform.BtnArchivAusgabe.Ttip.RemoveAll()
        MDIform.BtnArchivVergleichen.Ttip.RemoveAll()
        MDIform.BtnArchivDokumentation.Ttip.RemoveAll()
        MDIform.BtnArchivVerschieben.Ttip.RemoveAll()
        MDIform.BtnArchivLöschen.Ttip.RemoveAll()
        MDIform.BtnArchivSignatur.Ttip.RemoveAll()
        If Enabled Then
            MDIform.BtnArchivAusgabe.Ttip.SetToolTip(MDIform.BtnArchivAusgabe, "Exportiert ausgewählte Dokumente aus dem Archiv")
            MDIform.BtnArchivVergleichen.Ttip.SetToolTip(MDIform.BtnArchivVergleichen, "Zeigt Zwei Dokumente nebeneinander an")
            MDIform.BtnArchivDokumentation.Ttip.SetToolTip(MDIform.BtnArchivDokumentation, "Ändert die Beschreibung und Notiz eines Dokuments")
            MDIform.BtnArchivVerschieben.Ttip.SetToolTip(MDIform.BtnArchivVerschieben, "Verschiebt Dokumente von einem Patienten zu einem Anderen")
            MDIform.BtnArchivLöschen.Ttip.SetToolTip(MDIform.BtnArchivLöschen, "Löscht ein Dokument unwiderruflich aus dem Archiv")
            MDIform.BtnArchivSignatur.Ttip.SetToolTip(MDIform.BtnArchivSignatur, "Zeigt die vorhandenen Metadaten eines Dokuments an")
        Else
            MDIform.BtnArchivAusgabe.Ttip.SetToolTip(MDIform.BtnArchivAusgabe, "Bitte Dokument aus dem Archiv laden")
            MDIform.BtnArchivVergleichen.Ttip.SetToolTip(MDIform.BtnArchivVergleichen, "Bitte Dokument aus dem Archiv laden")
            MDIform.BtnArchivDokumentation.Ttip.SetToolTip(MDIform.BtnArchivDokumentation, "Bitte Dokument aus dem Archiv laden")
            MDIform.BtnArchivVerschieben.Ttip.SetToolTip(MDIform.BtnArchivVerschieben, "Bitte Dokument aus dem Archiv laden")
            MDIform.BtnArchivLöschen.Ttip.SetToolTip(MDIform.BtnArchivLöschen, "Bitte Dokument aus dem Archiv laden")
            MDIform.BtnArchivSignatur.Ttip.SetToolTip(MDIform.BtnArchivSignatur, "Bitte Dokument aus dem Archiv laden")
        End If
    End Sub
End Class
