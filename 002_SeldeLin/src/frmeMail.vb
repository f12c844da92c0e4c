' Shows mail, document and fax entries from a grid in an embedded viewer, with an attachment pane
' and patient and documentation panes that are filled from the selected entry. Grid clicks, arrow
' keys and a double-click timer all go through EintragAnzeigen, which hands drafts to LoadEntwurf
' and everything else to LoadMail. LoadMail either reads stored document or fax pages through
' ReadFromDatabase and the shared myImageID slots, or parses the stored message bytes into a
' MailMessage and fills the viewer, the header fields and the attachment controls. Grid.Tag holds
' the kind of folder on display, such as "POP3", "IMAP", "PostBox", "Suche" or "Entwürfe", and
' steers most branches, while grid columns are always read by position. Selection and patient
' changes re-evaluate which ribbon buttons on the MDI parent are enabled. StartMailSystem runs
' from Shown, after Load, and selects the default account's inbox before it loads the first row.
Imports GdPicture12
Imports ComponentPro.Net.Mail
Imports System.IO
Imports MySql.Data.MySqlClient
Imports NLog


Public Class frmeMail

#Region " Private Variables "

    Dim LastSizeAnhänge As Integer

    ''' <summary>
    ''' Stays True until StartMailSystem clears it. While it is True, SplitContainer_SplitterMoved
    ''' does not store the splitter distance, so layout changes during Load, including restoring
    ''' SplitterDistance from the settings, do not overwrite the saved value.
    ''' </summary>
    Dim eMailIsLoading As Boolean = True

    ''' <summary>
    ''' Row under the mouse when Grid_MouseMove starts a drag. MoveMailToNewFolder uses it as the
    ''' row whose Index column keys the database update.
    ''' </summary>
    Dim DragAndDropRowIndex As Integer

    ''' <summary>
    ''' Time of the last left button press on the grid. Grid_MouseMove starts a drag only once 250
    ''' ms have passed since then, so an ordinary click does not turn into a drag.
    ''' </summary>
    Private mouseDownTime As DateTime = Now

    ' Create Logger
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

#End Region

#Region " Event Handlers "

    Public Sub fakeNew()
    End Sub

    ''' <summary>
    ''' Raised by Grid_SelectionChanged with True when a grid cell is selected and with False when
    ''' none is. The form handles it itself in EmailAusgewähltAktion.
    ''' </summary>
    Public Event EmailAusgewählt(ByVal Sender As Object, ByVal e As Boolean)


    ''' <summary>
    ''' Initializes the form.
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()

        ' Register the imaging licence.
        Dim oLicenseManager As New GdPicture12.LicenseManager
        ' Both keys are registered in the constructor, before InitializeComponent creates any
        ' designer control.
        oLicenseManager.RegisterKEY("<GDPICTURE_LICENSE_KEY>")
        oLicenseManager.RegisterKEY("<GDPICTURE_ACTIVATION_KEY>")

        ' Mono re-creates a form whose MdiParent is first set in Load and fails while it is
        ' being shown, so the parent is set before; the Load keeps the same parent.
        Me.MdiParent = MDIform
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Handles the load event.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmeMail_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Set ToolTips
        SetNormalToolTip()

        ' Disable Buttons, archiv button disabled.
        DarfArchivieren()

        ' Set Parent and fit to screen
        Me.MdiParent = MDIform
        ' Fill docking makes the child form take the whole client area of the MDI parent.
        Me.Dock = DockStyle.Fill
        ' Drafts use this timer to tell a click from a double click. A single click starts it and
        ' shows the draft after 200 ms, unless a double click stops the timer first and opens the
        ' draft in the send window.
        tmrGridDblClick.Interval = 200

        Try
            ' Expand groupbars
            Me.navEMail.Expanded = True
            Me.navPat.Expanded = True
            Me.navDoku.Expanded = False

            ' Hide the notify icon while the mail system loads the mails.
            MDIform.NotifyMail.Visible = False

            ' Set the splitter position if one was saved before.
            With SplitContainer
                ' Zero or less means no position was saved, and the designer default is kept.
                ' eMailIsLoading is still True here, so the SplitterMoved event caused by this
                ' assignment does not write the value back.
                If Einstellungen.eMail_Pos_Splitter1 > 0 Then .SplitterDistance = Einstellungen.eMail_Pos_Splitter1
            End With

        Catch ex As Exception

            ' Errors are written both to LogFile and to NLog. Load then finishes normally, so the
            ' form is shown even if part of the setup failed.
            LogFile(ex, True, "")
            logger.Error(ex, "frmeMail_Load")

        End Try
    End Sub

    ''' <summary>
    ''' Removes all attachments from the attachments pane.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearAttachments()

        Try

            ' Layout is suspended so the panel does not lay itself out again after each removal.
            Me.pnlAttachments.SuspendLayout()

            ' Remove all attachments from the attachments panel

Tag:        Dim c As Control
            ' Removing a control changes the Controls collection that For Each is enumerating.
            ' After each removal the loop therefore restarts at the Tag label, and it ends once a
            ' full pass finds no ucMailAttachment. Controls of any other type stay in the panel.
            For Each c In Me.pnlAttachments.Controls
                If TypeOf c Is ucMailAttachment Then
                    Me.pnlAttachments.Controls.Remove(c)
                    GoTo Tag
                End If
            Next

            Me.pnlAttachments.ResumeLayout()
            Me.pnlAttachments.Refresh()

        Catch ex As Exception

            LogFile(ex, True, "")
            logger.Error(ex, "ClearAttachments")

        End Try

    End Sub

    ''' <summary>
    ''' Adds an attachment to the attachments pane.
    ''' </summary>
    ''' <param name="Filename">Filename.</param>
    ''' <param name="Filesize">File size.</param>
    ''' <param name="AttachmentFile">MemoryStream of the attachment.</param>
    ''' <remarks></remarks>
    Public Sub AddAttachment(ByVal Filename As String, ByVal Filesize As String, ByVal AttachmentFile As MemoryStream)

        ' Is the pane empty? Add the message entry first.

        If Me.pnlAttachments.Controls.Count = 0 Then

            ' When the panel is empty, the first entry added is a pseudo-attachment labelled
            ' "Nachricht" with a blank size. SetAttachment is never called for it, so it stands
            ' for the message itself rather than a file.
            Dim NewUcMailAttachmentMsg As New ucMailAttachment

            With NewUcMailAttachmentMsg
                .lblFileName.Text = "Nachricht"
                .lblFileSize.Text = ""
            End With

            Me.pnlAttachments.Controls.Add(NewUcMailAttachmentMsg)
        End If

        Dim NewUcMailAttachment As New ucMailAttachment

        'Bereinige  Dateiname von illegalen Zeichen
        NewUcMailAttachment.lblFileName.Text = Filename
        ' Every character the platform reports as invalid in file names is stripped from the
        ' label. For example, "Befund/Anlage.pdf" is shown as "BefundAnlage.pdf". Only the label
        ' changes; the stream is unchanged.
        For Each Zeichen As Char In IO.Path.GetInvalidFileNameChars
            NewUcMailAttachment.lblFileName.Text = NewUcMailAttachment.lblFileName.Text.Replace(Zeichen, "")
        Next
        ' Tabs are removed explicitly, whatever the platform's list of invalid characters
        ' contains.
        NewUcMailAttachment.lblFileName.Text = NewUcMailAttachment.lblFileName.Text.Replace(vbTab, "")
        NewUcMailAttachment.lblFileSize.Text = Filesize

        ' The stream is handed to the control as it is, and Filesize is shown as given, without
        ' formatting.
        NewUcMailAttachment.SetAttachment(AttachmentFile)
        Me.pnlAttachments.Controls.Add(NewUcMailAttachment)

        ' The panel is shown on every add. LoadMail hides it again when a message has no
        ' attachments.
        Me.pnlAttachments.Visible = True

    End Sub

    ''' <summary>
    ''' Represents the LoadMail Sub to load a selected Mail and work with it.
    ''' </summary>
    ''' <param name="RowIndex">DataGridView Index, represents the selected mail Index.</param>
    ''' <remarks></remarks>
    Public Sub LoadMail(ByVal RowIndex As Integer, Optional InNewWindow As Boolean = False)

        ' Shows grid row RowIndex in this form's viewer, or in a new frmeMailRead when InNewWindow
        ' is set. An unread row is first marked read in the grid, in the database and in the tree
        ' node's unread count. Postbox rows load their pages from the data tables, and all other
        ' rows parse the message stored in column 4. Any exception ends up in the outer handler,
        ' which logs it; whatever was already displayed stays on screen.
        Try
#Region " Parameters and early Outs "

            ' Check if the user passed an invalid row index, if so, then exit here.

            If RowIndex = -1 Then Exit Sub

            ' Indices beyond the last row are not checked here. They raise an exception, which the
            ' outer handler logs.
            If Me.Grid.Rows.Count = 0 Then Exit Sub

            ' Change row font so user can see it's already read.
            ' Update the database. Set gelesen value to true.
            Dim i As Integer

            ' Stays Nothing unless InNewWindow is set. It is then passed as Nothing to
            ' ReadFromDatabase, and every other use of it sits behind an InNewWindow check.
            Dim newMailWindow As frmeMailRead = Nothing

            ' Select the current row.
            Me.Grid.Rows(RowIndex).Selected = True

            ' If the entry is unread, mark it as read.
            Try

                ' For mail folders, an empty column 6 means unread, and a DBNull in column 6 skips
                ' marking. Marking read switches the row to a regular 9.5 pt font, sets Gelesen=1
                ' on the eMails row keyed by column 10, and recalculates the unread count shown on
                ' the selected tree node.
                If Not IsDBNull(Grid.Item(6, RowIndex).Value) Then
                    If Grid.Tag = "POP3" Or Grid.Tag = "IMAP" Or Grid.Tag = "PostBox" Then
                        If String.IsNullOrEmpty(Grid.Item(6, RowIndex).Value) Then
                            Grid.Rows(RowIndex).DefaultCellStyle.Font = New Font("Verdana", 9.5, FontStyle.Regular)
                            ExecuteSQLCommand("UPDATE seldelin_z.eMails SET Gelesen=1 WHERE `Index`=" & Grid.Item(10, RowIndex).Value)

                            ' Update 
                            Ungelesenen_Emails_aktualisieren(CStr(Me.ucEMail.TreeView.SelectedNode.Text), Me.ucEMail.TreeView.SelectedNode.Name)
                        End If
                    End If
                End If

            Catch ex As Exception
                ' This inner handler keeps a failure while marking read from stopping the entry
                ' from being displayed.
                logger.Error(ex, "LoadMail 1")
            End Try

            ' Is the entry a postbox entry (document/fax) or a mail?
            Dim PostfachEintrag As Boolean
            ' In search results, column 7 names the folder a row came from, and "pst_Postfach"
            ' marks a postbox entry. Elsewhere a row is a postbox entry when the grid shows the
            ' PostBox folder or when column 1 reads "Dokument/Fax".
            If Grid.Tag = "Suche" Then
                PostfachEintrag = (CStr(Me.Grid.Item(7, RowIndex).Value) = "pst_Postfach")
            Else
                PostfachEintrag = CBool(Grid.Tag = "PostBox" Or Me.Grid.Item(1, RowIndex).Value = "Dokument/Fax")
            End If

#End Region

            ' For postbox entries, column 11 decides read state. Both DBNull and 0 count as unread
            ' and are marked read the same way as mail rows.
            If PostfachEintrag Then

                If IsDBNull(Grid.Item(11, RowIndex).Value) = True Then
                    Grid.Rows(RowIndex).DefaultCellStyle.Font = New Font("Verdana", 9.5, FontStyle.Regular)
                    ExecuteSQLCommand("UPDATE seldelin_z.eMails SET Gelesen=1 WHERE `Index`=" & Grid.Item(10, RowIndex).Value)

                    ' Update 
                    Ungelesenen_Emails_aktualisieren(CStr(Me.ucEMail.TreeView.SelectedNode.Text), Me.ucEMail.TreeView.SelectedNode.Name)

                ElseIf Grid.Item(11, RowIndex).Value = 0 Then
                    Grid.Rows(RowIndex).DefaultCellStyle.Font = New Font("Verdana", 9.5, FontStyle.Regular)
                    ExecuteSQLCommand("UPDATE seldelin_z.eMails SET Gelesen=1 WHERE `Index`=" & Grid.Item(10, RowIndex).Value)

                    ' Update 
                    Ungelesenen_Emails_aktualisieren(CStr(Me.ucEMail.TreeView.SelectedNode.Text), Me.ucEMail.TreeView.SelectedNode.Name)
                End If

                ' Deleted postbox entries can't be shown.
                If Me.Grid.Item(1, RowIndex).Value = "Dokument/Fax" Then
                    ' A column 1 value of "Dokument/Fax" marks a deleted postbox entry. Such a row
                    ' is always a postbox entry (see above), so it always ends here, after it has
                    ' already been marked read.
                    MsgBox("Gelöschte Postfacheinträge können nicht mehr angezeigt werden...")
                    Exit Sub
                End If


                ' Clear any attachments from the control.
                Me.ucMailViewer.Clear()
                ' The viewer, its image memory and the attachment pane are cleared before new
                ' pages are read. Otherwise the previous entry's pages or attachments would remain
                ' visible.
                Me.ucMailViewer.ucViewer.ClearViewerImageRAM()
                ClearAttachments()

                ' Prepare new window if needed.
                If InNewWindow Then
                    newMailWindow = New frmeMailRead
                    ' The new window is shown before any data is loaded; the steps below fill it.
                    newMailWindow.Show()
                End If

#Region " Load Mail Data "

                ' Open a connection to the eMail/Fax database.
                Dim cmd_ As MySqlCommand
                Dim rd___ As MySqlDataReader
                ' The Disk value of the stored file, read from the matching table and passed on to
                ' ReadFromDatabase.
                Dim FaxDiskDrive As Integer

                Using db As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()

                    ' Open a connection to the database.
                    cmd_ = New MySqlCommand
                    db.Open()
                    cmd_.Connection = db


                    ' If column 6 is "Privat", the entry lies in the private archive.

                    If (CStr(Me.Grid.Item(6, RowIndex).Value) = "Privat") Then

                        ' The Disk value comes from the per-user schema seldelin_ plus
                        ' LoginBenutzer(4), keyed by the FileNr in column 9. If no row matches,
                        ' GetInt16 throws, the outer handler logs it, and nothing is shown.
                        cmd_.CommandText = "SELECT Disk FROM seldelin_" & LoginBenutzer(4) & ".privat WHERE FileNr=" & CInt(Me.Grid.Item(9, RowIndex).Value)
                        rd___ = cmd_.ExecuteReader
                        rd___.Read()
                        FaxDiskDrive = rd___.GetInt16(0)
                        rd___.Close()

                        ' Arguments in order are: column 5, the FileNr from column 9, False, the
                        ' type letter from column 3, True for the private archive, the target
                        ' window (Nothing for this form), and the disk value just read.
                        ReadFromDatabase(CStr(Me.Grid.Item(5, RowIndex).Value), CInt(Me.Grid.Item(9, RowIndex).Value), False, CStr(Me.Grid.Item(3, RowIndex).Value), True, newMailWindow, FaxDiskDrive)

                    Else

                        ' Outside the private archive, the table name is "Data" followed by the
                        ' last character of column 5. For example, a column 5 value ending in "3"
                        ' reads table Data3 of the per-user schema.
                        cmd_.CommandText = "SELECT Disk FROM seldelin_" & LoginBenutzer(4) & ".Data" & Strings.Right(CStr(Me.Grid.Item(5, RowIndex).Value), 1) & " WHERE FileNr=" & CInt(Me.Grid.Item(9, RowIndex).Value)
                        rd___ = cmd_.ExecuteReader
                        rd___.Read()
                        FaxDiskDrive = rd___.GetInt16(0)
                        rd___.Close()

                        ' Same call as for the private archive, except that the private-archive
                        ' flag is False.
                        ReadFromDatabase(CStr(Me.Grid.Item(5, RowIndex).Value), CInt(Me.Grid.Item(9, RowIndex).Value), False, CStr(Me.Grid.Item(3, RowIndex).Value), False, newMailWindow, FaxDiskDrive)

                    End If

                End Using

#End Region

#Region " Show Mail "

                ' Display the document/fax within the Viewer.
                Dim i1 As Integer
                ' Slots 0 to 200 of myImageID are scanned. Each non-zero ID is handed to the new
                ' window's viewer, under the same slot number, in both ucViewer and ucMailViewer.
                ' The slot is then reset to 0, so the shared array starts empty for the next load.
                If InNewWindow Then
                    ' Erase all previous images
                    For i1 = 0 To 200

                        ' Was there an image in the array at this position?
                        If myImageID(i1) <> 0 Then
                            newMailWindow.ucMailViewer.ucViewer.SetImageID(i1, myImageID(i1))
                            newMailWindow.ucMailViewer.SetImageID(i1, myImageID(i1))
                            myImageID(i1) = 0
                        End If

                    Next

                    ' Display the picture of a document or fax.

                    If Me.Grid.Item(3, RowIndex).Value = "D" Then
                        Call newMailWindow.ucMailViewer.DisplayData("", "", 1)
                        newMailWindow.ucMailViewer.ucViewer.SetRaster(1, "")
                        newMailWindow.ucMailViewer.txtMessage.Visible = False
                        newMailWindow.ucMailViewer.WebBrowser.Visible = False
                        newMailWindow.ucMailViewer.ucViewer.Visible = True

                    ElseIf Me.Grid.Item(3, RowIndex).Value <> "E" Then
                        Call newMailWindow.ucMailViewer.DisplayData("", "", 4)
                        newMailWindow.ucMailViewer.ucViewer.SetRaster(4, "")
                        newMailWindow.ucMailViewer.txtMessage.Visible = False
                        newMailWindow.ucMailViewer.WebBrowser.Visible = False
                        newMailWindow.ucMailViewer.ucViewer.Visible = True
                    End If

                    ' Display the header info.
                    newMailWindow.txtAbsender.Text = ""
                    newMailWindow.txtCC.Text = ""
                    ' The subject comes from the grid's CurrentRow, not from RowIndex. Sender, CC,
                    ' recipient and info stay empty for postbox entries.
                    newMailWindow.txtBetreff.Text = CStr(Me.Grid.Item(1, Me.Grid.CurrentRow.Index).Value)
                    newMailWindow.txtEmpfänger.Text = ""
                    newMailWindow.txtMailInfos.Text = ""

                    newMailWindow.Text = newMailWindow.txtBetreff.Text


                    ' The type "postbox" and the column 10 key identify the entry to the read
                    ' window. For mail, the type is Grid.Tag and the key comes from column 0
                    ' instead.
                    newMailWindow.txtMailType.Text = "postbox"
                    newMailWindow.txtMailIndex.Text = CStr(Me.Grid.Item(10, RowIndex).Value)

                Else

                    'Erase all previous images
                    For i = 0 To 200

                        ' Was there an image in the array at this position?
                        If myImageID(i) <> 0 Then
                            Me.ucMailViewer.ucViewer.SetImageID(i, myImageID(i))
                            myImageID(i) = 0
                        End If

                    Next

                    ' Display the picture of a document or fax, or the web browser.
                    If Me.Grid.Item(3, RowIndex).Value = "D" Then
                        ' When the PostBox folder itself is shown, neither "D" nor other types get
                        ' DisplayData or page setup here. In other folders the viewer goes to page
                        ' 1 before the raster is set.
                        If Grid.Tag <> "PostBox" Then
                            Call Me.ucMailViewer.DisplayData("", "", 1)
                            Me.ucMailViewer.ucViewer.SetSeiteEins(1)
                            Me.ucMailViewer.ucViewer.SetRaster(1, "")
                            Me.ucMailViewer.txtMessage.Visible = False
                            Me.ucMailViewer.WebBrowser.Visible = False
                            Me.ucMailViewer.ucViewer.Visible = True
                        End If

                    ElseIf Me.Grid.Item(3, RowIndex).Value = "E" Then
                        Me.ucMailViewer.txtMessage.Visible = False
                        Me.ucMailViewer.WebBrowser.Visible = True
                        Me.ucMailViewer.ucViewer.Visible = False
                        Me.ucMailViewer.Visible = True
                    Else
                        If Grid.Tag <> "PostBox" Then
                            Call Me.ucMailViewer.DisplayData("", "", 4)
                            Me.ucMailViewer.ucViewer.SetSeiteEins(1)
                            Me.ucMailViewer.ucViewer.SetRaster(4, "")
                        End If
                    End If

                    ' The keyword is the column 1 text before "(Patient", trimmed. For example,
                    ' "Befund (Patient 12)" gives "Befund". If the text lacks "(Patient", IndexOf
                    ' returns -1 and Substring throws, so the outer handler logs it and the date
                    ' below is not filled.
                    Me.ucDokumentation.cboStichwort.Text = Me.Grid.Item(1, RowIndex).Value.Substring(0, Me.Grid.Item(1, RowIndex).Value.IndexOf("(Patient")).Trim

                    ' Change the date format before assigning it to the UI
                    Dim dateParse As String = Me.Grid.Item(2, RowIndex).Value.trim
                    Dim result As DateTime

                    ' The pattern uses hh, so only hours 01 to 12 match. Any string that does not
                    ' match exactly goes to ExtrahiereDatum instead.
                    If DateTime.TryParseExact(dateParse, "dd.MM.yyyy - hh:mm:ss", _
                                              System.Globalization.CultureInfo.InvariantCulture, _
                                              System.Globalization.DateTimeStyles.None, _
                                              result) Then    ' Datum im Deutschen Format abspeichern.

                        ' ToString formats with the current culture and includes the time.
                        Me.ucDokumentation.txtDatum.Text = result.ToString()
                    Else
                        Me.ucDokumentation.txtDatum.Text = ExtrahiereDatum(dateParse)
                    End If


                End If

#End Region

            Else

#Region " Load Mail "

                ' Open a new window if needed.
                If InNewWindow Then
                    newMailWindow = New frmeMailRead
                    newMailWindow.Show()
                End If

                ' Display the mail within the Viewer.
                GDPicture.ClearImageRAM()
                ClearAttachments()

                Dim mm As ComponentPro.Net.Mail.MailMessage
                ' Column 4 holds the raw message bytes. They are wrapped in a MemoryStream and
                ' parsed by the MailMessage constructor.
                mm = New ComponentPro.Net.Mail.MailMessage(GetMemoryStreamFromGrid(Me.Grid.Item(4, RowIndex).Value))

                ' Initialize the viewer (and MailMessage)
                If InNewWindow Then
                    ' The viewer receives both the plain-text body and the HTML body, with mode 1.
                    newMailWindow.ucMailViewer.DisplayData(mm.BodyText, mm.BodyHtml, 1)
                Else
                    Me.ucMailViewer.DisplayData(mm.BodyText, mm.BodyHtml, 1)
                End If


                ' Fill the header of the new window with the MailMessage data
                If InNewWindow Then
                    newMailWindow.txtAbsender.Text = mm.From.ToString()
                    newMailWindow.txtBetreff.Text = mm.Subject.ToString()
                    newMailWindow.txtCC.Text = mm.Cc.ToString()
                    newMailWindow.txtEmpfänger.Text = mm.To.ToString()

                    ' Set Date Received.
                    If (mm.ReceivedDate <> Nothing And mm.Date <> Nothing) Then
                        newMailWindow.txtMailInfos.Text = "Gesendet am: " & mm.ReceivedDate.ToString & " und empfangen am " & mm.Date.ToString
                    End If

                    newMailWindow.Text = newMailWindow.txtBetreff.Text

                    newMailWindow.txtMailType.Text = CStr(Me.Grid.Tag)
                    ' The read window gets column 0 as the key, the selected tree node name as the
                    ' folder, and column 8 as the unique ID.
                    newMailWindow.txtMailIndex.Text = CStr(Me.Grid.Item(0, RowIndex).Value)
                    newMailWindow.txtImapFolder.Text = Me.ucEMail.TreeView.SelectedNode.Name
                    newMailWindow.txtUniqueID.Text = Me.Grid.Item(8, RowIndex).Value.ToString


                End If

                ' Lets pending window messages run, so the viewer and the new window can repaint
                ' before the patient lookup that follows.
                Application.DoEvents()

                ' The subject becomes the keyword, and DarfArchivieren needs a non-empty keyword
                ' before it enables archiving.
                Me.ucDokumentation.cboStichwort.Text = mm.Subject   ' Der E-Mail Betreff entspricht der Beschriftung

                Try

                    ' If the date cannot be converted, the exception is swallowed and the previous
                    ' date stays in the documentation pane.
                    Me.ucDokumentation.txtDatum.Text = FormatDateTime(CDate(mm.Date.ToString), DateFormat.ShortDate)
                    Me.ucDokumentation.txtDatum.Value = CDate(FormatDateTime(CDate(mm.Date.ToString), DateFormat.ShortDate))   ' Datum im Deutschen Format abspeichern.

                Catch ex As Exception

                End Try


                'Die Patientdaten auslesen aus der Datenbank eMail Tabelle
                Try
                    ' Slot 3 gets the bare address. The From text is cut after its first "<" and
                    ' then before its first ">", so "Name <...>" keeps only what lies between the
                    ' brackets. Without "<", InStr returns 0 and the whole text is kept; without
                    ' ">", Left gets -1 and throws, which is logged below.
                    FindMailAutoCompleteArchivData(3) = mm.From.ToString
                    FindMailAutoCompleteArchivData(3) = Strings.Right(FindMailAutoCompleteArchivData(3), Len(FindMailAutoCompleteArchivData(3)) - InStr(FindMailAutoCompleteArchivData(3), "<"))
                    FindMailAutoCompleteArchivData(3) = Strings.Left(FindMailAutoCompleteArchivData(3), InStr(FindMailAutoCompleteArchivData(3), ">") - 1)
                    ' After the lookup, slot 0 decides what happens. "NOTFOUND" changes nothing. A
                    ' non-empty value is a patient number, which is passed to ChangePat and
                    ' loaded. An empty value selects the next tab and shows the private archive
                    ' from slot 1 and the category from slot 2.
                    FindMailAutoCompleteArchiv("")
                    If FindMailAutoCompleteArchivData(0) <> "NOTFOUND" Then
                        If FindMailAutoCompleteArchivData(0) <> "" Then
                            ChangePat(CInt(FindMailAutoCompleteArchivData(0)))         ' Übergibt Ersten Patienten treffer der Patienten Nr an Kdnummer

                            Me.ucPatientenkontakt.LoadPat()
                        Else
                            Me.ucPatientenkontakt.Tab.SelectNextTab()   ' Neue Registerkarte für Privatarchiv
                            Me.ucPatientenkontakt.cboPrivatArchiv.Text = FindMailAutoCompleteArchivData(1) 'Privatarchiv anzeigen
                            Me.ucPatientenkontakt.cboPrivatKategorie.Text = FindMailAutoCompleteArchivData(2)   'Kategorie anzeigen
                        End If
                    End If
                Catch ex As Exception
                    logger.Error(ex, "LoadMAil 2")
                End Try

                ' init the attachments pane

                For i = 0 To mm.Attachments.Count - 1

                    ' Get the attachment as MemoryStream

                    Dim ms As New MemoryStream

                    mm.Attachments(i).Save(ms)

                    ' Add an item in the attachments pane
                    If Not InNewWindow Then
                        AddAttachment(mm.Attachments(i).Name, mm.Attachments(i).GetContentLength, ms)
                    Else
                        newMailWindow.AddAttachment(mm.Attachments(i).Name, mm.Attachments(i).GetContentLength, ms)
                    End If
                Next

                ' Did the message have any attachments? If not, hide the attachments pane.

                If Not InNewWindow Then
                    ' With attachments, each control in the pane gets DoResize once all
                    ' attachments have been added.
                    If mm.Attachments.Count = 0 Then
                        Me.pnlAttachments.Visible = False
                    Else
                        Me.pnlAttachments.Visible = True
                        Dim ucViewerAttachment As ucMailAttachment
                        For Each ucViewerAttachment In Me.pnlAttachments.Controls
                            ucViewerAttachment.DoResize()
                        Next
                    End If
                Else
                    If mm.Attachments.Count = 0 Then
                        newMailWindow.pnlAttachments.Visible = False
                    Else
                        newMailWindow.pnlAttachments.Visible = True
                        Dim ucViewerAttachment As ucMailAttachment
                        For Each ucViewerAttachment In newMailWindow.pnlAttachments.Controls
                            ucViewerAttachment.DoResize()
                        Next
                    End If
                End If

                ' #############################ANHÄNGE AUTOMATISCH ÖFFNEN ##############################

                ' Automatisches Öffnen von Anhänge
                If (mm.Attachments.Count > 0) Then

                    ' Jeden Empfänger durchlaufen.
                    If Einstellungen.EMail_Anhänge_Sofort_Öffnen <> "" Then
                        For Each s As String In Einstellungen.EMail_Anhänge_Sofort_Öffnen.Split(CChar(";"))
                            ' Empfänger.
                            Dim EmpfängerString As String = s.Trim
                            If EmpfängerString.Length > 0 Then
                                ' Wenn es der richtige Sender ist Attachment laden.
                                If InStr(LCase(mm.From.ToString), LCase(EmpfängerString)) > 1 Or LCase(mm.From.ToString) = LCase(EmpfängerString) Then
                                    Dim ms As New System.IO.MemoryStream

                                    mm.Attachments(0).Save(ms)

                                    If Not InNewWindow Then

                                        ' Only the first attachment is opened, and only when its
                                        ' name ends in pdf, jpg, bmp, png or tif, ignoring case.
                                        ' "Scan.TIF" opens; "Scan.tiff" ends in "iff" and does
                                        ' not. Each matching list entry opens it again.
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "pdf" Then
                                            Me.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "jpg" Then
                                            Me.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "bmp" Then
                                            Me.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "png" Then
                                            Me.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "tif" Then
                                            Me.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If

                                    Else

                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "pdf" Then
                                            newMailWindow.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "jpg" Then
                                            newMailWindow.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "bmp" Then
                                            newMailWindow.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "png" Then
                                            newMailWindow.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If
                                        If Strings.Right(LCase(mm.Attachments(0).FileName), 3) = "tif" Then
                                            newMailWindow.ucMailViewer.ZeigeAnhang(ms, mm.Attachments(0).FileName)
                                        End If


                                    End If

                                End If
                            End If
                        Next s
                    End If
                End If

                ' ######################################################################################

#End Region

            End If

        Catch ex As Exception

            LogFile(ex, True, "")
            logger.Error(ex, "LoadMail Gesamt")

        End Try

    End Sub

    ''' <summary>
    ''' Represents the LoadEntwurf Sub which handles selection of a draft mail.
    ''' </summary>
    ''' <param name="RowIndex"></param>
    ''' <remarks></remarks>
    Public Sub LoadEntwurf(ByVal RowIndex As Integer)

        ' Reopens a draft in a new send window. Body, recipients, subject and priority are copied,
        ' and the attachments are written into a temp folder and listed. The draft is then deleted
        ' from the database and removed from the grid, so afterwards it exists only in the send
        ' window.
        Try
            ' Check if the user passed an invalid row index, if so, then exit here.
            If RowIndex = -1 Then Exit Sub
            If Me.Grid.Rows.Count = 0 Then Exit Sub

            ' Open a new send window.
            Dim MyEmailSendFrm As frmeMailSend = New frmeMailSend

            ' Tempverzeichnis is joined by plain concatenation, so it must already end with a
            ' directory separator.
            Dim attachmentsPath As String = Tempverzeichnis & "Attachments"


            MyEmailSendFrm.Show()


            Dim myMail As ComponentPro.Net.Mail.MailMessage
            myMail = New ComponentPro.Net.Mail.MailMessage(GetMemoryStreamFromGrid(Me.Grid.Item(4, RowIndex).Value))

            MyEmailSendFrm.txtMessage.Load(myMail.BodyHtml, NorvoZo.StringStreamType.HTMLFormat)
            MyEmailSendFrm.cboEmpfänger.Text = myMail.To.ToString
            MyEmailSendFrm.txtBetreff.Text = myMail.Subject.ToString
            MyEmailSendFrm.cboCC.Text = myMail.Cc.ToString
            MyEmailSendFrm.cboBCC.Text = myMail.Bcc.ToString


            ' Only priorities 0, -1 and 1 are mapped. Any other value leaves the checkboxes as the
            ' send form sets them.
            If myMail.Priority = 0 Then MyEmailSendFrm.chkPrioNormal.Checked = True
            If myMail.Priority = -1 Then MyEmailSendFrm.chkPrioNiedrig.Checked = True
            If myMail.Priority = 1 Then MyEmailSendFrm.chkPrioHoch.Checked = True


            'Das Attachment Temp Verzeichnis wird geleert
            Dim di As New IO.DirectoryInfo(attachmentsPath)
            ' Files are deleted first because Directory.Delete without the recursive flag needs an
            ' empty folder. Any subfolder would make that call throw.
            Dim aryFi As IO.FileInfo() = di.GetFiles
            Dim fi As IO.FileInfo
            For Each fi In aryFi
                fi.Delete()
            Next
            If Directory.Exists(attachmentsPath) Then
                System.IO.Directory.Delete(attachmentsPath)
            End If

            System.IO.Directory.CreateDirectory(attachmentsPath)

            ' The folder's full path with exactly one trailing separator serves as the prefix that
            ' each saved file must start with.
            Dim attachmentsFullPath As String = Path.GetFullPath(attachmentsPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar

            For i As Integer = 0 To myMail.Attachments.Count - 1
                'Die Attachments werden in das Temp Verzeichnis gespeichert

                Dim attachmentFile As String = Path.GetFullPath(Path.Combine(attachmentsPath, Path.GetFileName(myMail.Attachments(i).Name)))
                If attachmentFile.Length > attachmentsFullPath.Length AndAlso attachmentFile.StartsWith(attachmentsFullPath, StringComparison.OrdinalIgnoreCase) Then
                    myMail.Attachments(i).Save(attachmentFile)
                    MyEmailSendFrm.lstAttachments.Items.Add(attachmentFile)
                End If
            Next


            myMail = Nothing
            Using db As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                db.Open()

                Dim cmd As New MySqlCommand
                ' The draft row, keyed by column 0, is deleted only after its content has been
                ' copied into the send window.
                cmd.CommandText = "DELETE FROM seldelin_z.eMails WHERE `Index`=" & CInt(Me.Grid.Item(0, RowIndex).Value)
                cmd.Connection = db
                cmd.ExecuteNonQuery()
            End Using

            ' The grid row goes too, so the list matches the database without a reload.
            Grid.Rows.RemoveAt(RowIndex)

            Me.Grid.Refresh()

            ' Clear any attachments from the control.
            Me.ucMailViewer.Clear()
            ClearAttachments()

        Catch ex As Exception
            LogFile(ex, True, "")
            logger.Error(ex, "LoadEntwurf")
        End Try

    End Sub

    ''' <summary>
    ''' Returns a memory stream obtained from a byte array handed over by the data grid view.
    ''' </summary>
    ''' <param name="MyByte">Byte Array representing the mail body.</param>
    ''' <returns>MemoryStream.</returns>
    ''' <remarks></remarks>
    Private Function GetMemoryStreamFromGrid(ByVal MyByte() As Byte) As MemoryStream

        Return New MemoryStream(MyByte)

    End Function

    ''' <summary>
    ''' Shows the selected Mail Control.
    ''' </summary>
    ''' <param name="MyRowIndex">Index of the selected mail control.</param>
    ''' <param name="InNewWindow">Defines whether the mail should be shown in a new window.</param>
    ''' <remarks></remarks>
    Public Sub EintragAnzeigen(Optional ByVal MyRowIndex As Integer = 0, Optional ByVal InNewWindow As Boolean = False)

        ' Dispatches a row to LoadEntwurf or LoadMail. Drafts go to LoadEntwurf only with
        ' InNewWindow, so a single click on a draft shows it through LoadMail in this form's
        ' viewer. Negative indices and an empty grid end here.
        If MyRowIndex = -1 Or Grid.Rows.Count = 0 Then Exit Sub

        ' Show the mail in a read window.

        Try
            ' Open a draft in the send window.
            If Grid.Tag = "Entwürfe" And InNewWindow = True Then
                LoadEntwurf(MyRowIndex)

            Else

                If InNewWindow = False Then

                    ' Check if the user passed an invalid row index, if so, then exit here.

                    If MyRowIndex = -1 Or Grid.Rows.Count = 0 Then

                        Me.ucMailViewer.Clear()
                        ClearAttachments()
                        pnlAttachments.Visible = False
                        Exit Sub
                    End If

                    LoadMail(MyRowIndex, False)

                Else

                    ' Check if the user passed an invalid row index, if so, then exit here.

                    If MyRowIndex = -1 Or Grid.Rows.Count = 0 Then

                        Me.ucMailViewer.Clear()
                        ClearAttachments()
                        pnlAttachments.Visible = False
                        Exit Sub
                    End If

                    LoadMail(MyRowIndex, True)
                End If


            End If
        Catch ex As Exception
            ' In the draft folder, exceptions end the method without logging.
            If Grid.Tag = "Entwürfe" Then Exit Sub
            LogFile(ex, True, "")
            logger.Error(ex, "EintragAnzeigen")
        End Try


    End Sub

    ''' <summary>
    ''' Displays the selected mail message view in the viewer pane.
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments.</param>
    ''' <remarks></remarks>
    Public Sub Grid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellClick

        ' Display the mail information if a mail item was selected.
        ' Drafts wait for a possible double click.

        If Me.Grid.Tag = "Entwürfe" Then
            ' The row index waits in the timer's Tag. tmrGridDblClick_Tick shows the row unless
            ' Grid_CellDoubleClick stops the timer first. Header clicks pass -1, which
            ' EintragAnzeigen ignores.
            tmrGridDblClick.Tag = e.RowIndex
            tmrGridDblClick.Start()
        Else
            EintragAnzeigen(e.RowIndex, False)
        End If

    End Sub

#End Region

#Region " Group Navigation Control, Splitter Changes"

    ' Beim Ausklappen der E-Mail Navigationsleiste werden alle anderen Leisten automatisch eingeklappt. Und umgekehrt.
    Private Sub navPat_ExpandedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles navPat.ExpandedChanged

        ' The three groupbars are kept in step. Expanding navPat or navDoku expands both and
        ' collapses navEMail, and expanding navEMail collapses both others. Each Expanded
        ' assignment here can raise the other handlers, which set the same combination again.
        If navPat.Expanded = True Then
            navEMail.Expanded = False
            navDoku.Expanded = True
        Else
            navEMail.Expanded = True
            navDoku.Expanded = False
        End If

    End Sub

    Private Sub navDoku_ExpandedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles navDoku.ExpandedChanged

        If navDoku.Expanded = True Then
            navPat.Expanded = True
            navEMail.Expanded = False
        Else
            navPat.Expanded = False
            navEMail.Expanded = True
        End If

    End Sub

    Private Sub navEMail_ExpandedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles navEMail.ExpandedChanged

        If navEMail.Expanded = True Then
            navPat.Expanded = False
            navDoku.Expanded = False
        Else
            navPat.Expanded = True
            navDoku.Expanded = True
        End If

    End Sub

    Private Sub SplitContainer_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles SplitContainer.SplitterMoved

        ' The splitter position is saved into the settings only after StartMailSystem has cleared
        ' eMailIsLoading.
        If Not eMailIsLoading Then Einstellungen.eMail_Pos_Splitter1 = SplitContainer.SplitterDistance
    End Sub

    Private Sub frmeMail_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Resizing is passed on so that ucEMail can lay out its own controls.
        Me.ucEMail.DoResize()

    End Sub

#End Region

#Region " Mail Startup Procedures "

    ''' <summary>
    ''' Starts the mail system.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmeMail_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Shown fires after Load, when the form is first displayed, so mail loading starts once
        ' the form is visible.
        StartMailSystem()

    End Sub

    ''' <summary>
    ''' Clears eMailIsLoading, loads the mailbox control, and selects the inbox of the user's
    ''' default account. It then shows the first grid row and marks it read. The wait cursor on the
    ''' MDI parent covers this work.
    ''' </summary>
    Public Sub StartMailSystem()

        ' The eMailIsLoading is used to prevent any SPLITCONTAINER events to perform any
        ' registry activities while the form is loading. 
        eMailIsLoading = False

        ' Lets the freshly shown form paint before the mailbox control is loaded.
        Application.DoEvents()

        ' Load the Mailbox Data
        If Not Me.DesignMode Then
            Me.ucEMail.LoadControl()
        End If

        MDIform.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Using db As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            Dim cmd As New MySqlCommand
            db.Open()
            cmd.Connection = db
            ' The default account is the row with POP3Sec2='default' for BenutzerID, which is
            ' LoginBenutzer(0) and LoginBenutzer(1) joined by " - ". Only the first matching row
            ' is read.
            cmd.CommandText = "SELECT * FROM seldelin_z.eMailKonten WHERE POP3Sec2='default' AND BenutzerID=@BenutzerID"
            cmd.Parameters.AddWithValue("@BenutzerID", LoginBenutzer(0) & " - " & LoginBenutzer(1))
            Dim rd As MySqlDataReader = cmd.ExecuteReader()
            rd.Read()

            ' HasRows guards the GetString calls when no default account exists. For accounts
            ' whose column 2 is not "POP3/SMTP", the root node whose text equals column 16 is
            ' selected. Then the first child whose text contains "inbox", in any case, is selected
            ' and expanded.
            If rd.HasRows Then
                If rd.GetString(2) <> "POP3/SMTP" Then
                    For Each RootNode As TreeNode In Me.ucEMail.TreeView.Nodes
                        If RootNode.Text = rd.GetString(16) Then
                            Me.ucEMail.TreeView.SelectedNode = RootNode
                            Me.ucEMail.TreeView.SelectedNode.EnsureVisible()
                            Me.ucEMail.TreeView.SelectedNode.Expand()

                            For Each ChildNode As TreeNode In Me.ucEMail.TreeView.SelectedNode.Nodes
                                If InStr(LCase(ChildNode.Text), "inbox") > 0 Then
                                    Me.ucEMail.TreeView.SelectedNode = ChildNode
                                    Me.ucEMail.TreeView.SelectedNode.EnsureVisible()
                                    Me.ucEMail.TreeView.SelectedNode.Expand()
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If
            End If

            rd.Close()

        End Using

        ' The first row is shown in this form and then marked read. Column 11 = 0 switches it to a
        ' regular 9 pt font, and the Gelesen update on column 10 runs either way. Failures are
        ' only logged.
        If Grid.Rows.Count > 0 Then

            ' Load the first mail from the datagridview control.
            LoadMail(0, False)
            Try
                If Grid.Item(11, 0).Value = 0 Then
                    Grid.Rows(0).DefaultCellStyle.Font = New Font("Verdana", 9, FontStyle.Regular)
                End If
                ExecuteSQLCommand("UPDATE seldelin_z.eMails SET Gelesen=1 WHERE `Index`=" & Grid.Item(10, 0).Value)
            Catch ex As Exception
                logger.Error(ex, "StartMailsystem")
            End Try

        End If

        MDIform.Cursor = Cursors.Default


    End Sub

#End Region

#Region " Fenster Verhalten "

    Private Sub pnlAttachments_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlAttachments.MouseEnter

    End Sub

    Private Sub Grid_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.MouseEnter

    End Sub

    Private Sub Grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick

        ' Stopping the timer cancels the pending single-click display, so only the new-window
        ' display, or LoadEntwurf for drafts, runs.
        tmrGridDblClick.Stop()

        EintragAnzeigen(e.RowIndex, True)

    End Sub

    Private Sub pnlAttachments_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlAttachments.Paint

    End Sub

#End Region

    Private Sub ucEMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucEMail.Load


    End Sub

    Private Sub ucEMail_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucEMail.MouseEnter


    End Sub

#Region "Cell Click"


    Private Sub tmrGridDblClick_Tick(sender As Object, e As EventArgs) Handles tmrGridDblClick.Tick
        tmrGridDblClick.Stop()
        ' No double click arrived within the interval, so the stored row is shown in this form.
        EintragAnzeigen(CInt(tmrGridDblClick.Tag), False)
    End Sub

#End Region

    Private Sub Grid_KeyUp(sender As Object, e As KeyEventArgs) Handles Grid.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then

            ' KeyUp arrives after the arrow key has moved the selection, so the first selected row
            ' is the new one.
            EintragAnzeigen(Grid.SelectedRows(0).Index, False)

        ElseIf e.KeyCode = Keys.Delete Then

            If Grid.Rows.Count > 0 Then

                ' Delete is passed to the MDI parent only when the grid has rows.
                MDIform.DeleteMail()
            End If
        End If

    End Sub

    Private Sub Grid_MouseUp(sender As Object, e As MouseEventArgs) Handles Grid.MouseUp

        ' The move menu opens only for a right click in a POP3 grid while the deleted-items node
        ' pst_Gelöscht is selected.
        If e.Button = Windows.Forms.MouseButtons.Right And Grid.Tag = "POP3" And ucEMail.TreeView.SelectedNode.Name = "pst_Gelöscht" Then
            cMenüGelöscht.Show(Grid, e.Location)
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected rows to folder Zielordner by updating TreeViewNode on each row, keyed by
    ''' column 0, and then removing the rows from the grid. Afterwards Index holds the position of
    ''' the last removed row. The row now at that position is selected, or else the last row, and
    ''' loaded. For example, removing row 2 of five selects the former row 3, now at index 2, and
    ''' removing row 4 of five selects row 3.
    ''' </summary>
    Public Sub EintragVonGelöschtVerschieben(Zielordner As String)

        Dim cmd As New MySqlCommand
        Using db As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            db.Open()
            cmd.Connection = db
            cmd.Parameters.AddWithValue("@Zielordner", If(Zielordner, ""))

            For i As Integer = 0 To Grid.SelectedRows.Count - 1
                cmd.CommandText = "UPDATE seldelin_z.eMails SET TreeViewNode=@Zielordner WHERE `Index`=" & CInt(Grid.Item(0, Grid.SelectedRows.Item(i).Index).Value)
                cmd.ExecuteNonQuery()
            Next

            Dim Index As Integer

            For Each R As DataGridViewRow In Grid.SelectedRows
                Index = R.Index
                Grid.Rows.Remove(R)
            Next

            Grid.Refresh()

            Try

                If Grid.Rows.Count = 0 Then
                    ' Clear any attachments from the control.
                    Me.ucMailViewer.Clear()
                    ClearAttachments()
                Else
                    Grid.ClearSelection()
                    If Index <= Grid.Rows.Count - 1 Then
                        Grid.Rows(Index).Selected = True
                    ElseIf Grid.Rows.Count > 0 Then
                        Grid.Rows(Grid.Rows.Count - 1).Selected = True
                    Else
                        Grid.Rows(0).Selected = True
                    End If

                    LoadMail(Grid.SelectedRows(0).Index)
                End If
            Catch ex As Exception
                logger.Error(ex, "EintragVonGelöschtVerschieben")
            End Try
            ' The cursor is reset even when reselecting or loading failed, because the handler
            ' above catches those errors.
            Me.Cursor = Cursors.Default
        End Using
    End Sub

    ''' <summary>
    ''' The three menu items move entries to the inbox, the sent items or the drafts.
    ''' </summary>
    Private Sub VerschiebenNachPosteingangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerschiebenNachPosteingangToolStripMenuItem.Click

        EintragVonGelöschtVerschieben("pst_Eingang")

    End Sub

    Private Sub VerschiebenNachToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerschiebenNachToolStripMenuItem.Click

        EintragVonGelöschtVerschieben("pst_Gesendet")

    End Sub

    Private Sub VerschiebenNachEntwürfeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerschiebenNachEntwürfeToolStripMenuItem.Click

        EintragVonGelöschtVerschieben("pst_Entwürfe")

    End Sub

    Private Sub Grid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Grid.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mouseDownTime = Now
        End If

    End Sub

    Private Sub Grid_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Grid.MouseMove

        If Grid.Rows.Count = 0 Then Exit Sub
        If Grid.SelectedRows.Count = 0 Then Exit Sub
        ' A drag needs the left button held for more than 250 ms since Grid_MouseDown. The
        ' DataGridViewRow under the mouse is passed as the drag data with the Copy effect, and a
        ' header or empty area (index -1) starts nothing.
        If (e.Button = Windows.Forms.MouseButtons.Left) And (Now > mouseDownTime.AddMilliseconds(250)) Then
            'Get the location of the mouse to know which cell the drag started from
            Dim hti As DataGridView.HitTestInfo = Grid.HitTest(e.X, e.Y)
            DragAndDropRowIndex = hti.RowIndex
            If DragAndDropRowIndex <> -1 Then
                'now initialize the drag & drop, passing the row that was clicked.
                Grid.DoDragDrop(Grid.Rows(hti.RowIndex), DragDropEffects.Copy) 'passing a row object that can later be cast
            End If


        End If

    End Sub

#Region "Postfach Fenster"

    ''' <summary>
    ''' Stores the folder a dropped row belongs to, then removes the selected rows and reselects as
    ''' EintragVonGelöschtVerschieben does.
    ''' </summary>
    Public Sub MoveMailToNewFolder(ByVal DestinationNode As String, ByVal TreeViewKonto As String)

        Dim MoveToNode As String

        Using db As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()

            Dim cmd As New MySqlCommand
            Dim index As Integer

            ' Node names are converted as follows. With "\", the text after the first "\" is kept
            ' and the remaining "\" become "~", so "Konto\INBOX\Archiv" gives "INBOX~Archiv".
            ' "pst_Öffentlich" and "pst_Postfach" stay whole. Otherwise the text after the first
            ' "_" is kept, so "pst_Eingang" gives "Eingang". With no match, MoveToNode stays
            ' Nothing and "" is stored.
            If DestinationNode.Contains("\") Then
                MoveToNode = Strings.Right(DestinationNode, DestinationNode.Length - InStr(DestinationNode, "\"))
                MoveToNode = MoveToNode.Replace("\", "~")

            ElseIf DestinationNode.Contains("pst_Öffentlich") Or DestinationNode.Contains("pst_Postfach") Then
                MoveToNode = DestinationNode
            ElseIf DestinationNode.Contains("_") Then
                MoveToNode = Strings.Right(DestinationNode, DestinationNode.Length - InStr(DestinationNode, "_"))
            End If

            db.Open()
            cmd.Connection = db
            cmd.Parameters.AddWithValue("@TreeViewNode", If(MoveToNode, ""))
            cmd.Parameters.AddWithValue("@TreeViewKonto", If(TreeViewKonto, ""))

            ' Update the item location in the database
            Try

                For i As Integer = 0 To Grid.SelectedRows.Count - 1
                    ' The key comes from the row where the drag started. Gelesen is reset to 0, so
                    ' the moved entry counts as unread in its new folder.
                    cmd.CommandText = "UPDATE seldelin_z.eMails SET TreeViewNode=@TreeViewNode, TreeViewKonto =@TreeViewKonto, Gelesen =0  WHERE `Index`=" & CInt(Grid.Item(0, DragAndDropRowIndex).Value)
                    cmd.ExecuteNonQuery()
                Next

            Catch ex As Exception

                ' A failed update is shown to the user and logged. The rows are still removed from
                ' the grid below.
                MsgBox(ex.Message)
                logger.Error(ex, "MoveMailToNewFolder 1")
            End Try

            ' Remove the entry from the grid

            For Each R As DataGridViewRow In Grid.SelectedRows
                index = R.Index
                Grid.Rows.Remove(R)
            Next

            Grid.Refresh()

            Try

                If Grid.Rows.Count = 0 Then
                    ' Clear any attachments from the control.
                    Me.ucMailViewer.Clear()
                    ClearAttachments()
                Else
                    Grid.ClearSelection()
                    If index <= Grid.Rows.Count - 1 Then
                        Grid.Rows(index).Selected = True
                    ElseIf Grid.Rows.Count > 0 Then
                        Grid.Rows(Grid.Rows.Count - 1).Selected = True
                    Else
                        Grid.Rows(0).Selected = True
                    End If

                    LoadMail(Grid.SelectedRows(0).Index)
                End If
            Catch ex As Exception
                logger.Error(ex, "MoveToNewMailFolder 2")
            End Try

            Me.Cursor = Cursors.Default
        End Using
    End Sub

    ' Email Unreaded Count
    Private Sub Ungelesenen_Emails_aktualisieren(ByVal CurrentNodeText As String, ByVal CurrentNodeName As String)

        '######################################################################################################################
        ' Anzahl der ungelesenen Mails im Text des Knotens aktualisieren
        '######################################################################################################################

        Dim Anzahl As Integer = 0

        ' zu aktualisierender Text Node und TAGNODE
        Me.ucEMail.Email_Zähler_entfernen(CurrentNodeText)

        ' Aktueller Pfad
        Dim curPath As String
        Dim curTagNode As String

        ' The selected node's name decides which folder tag and account text are used to count.
        ' With "\", the tag is built as in MoveMailToNewFolder, and curPath goes through
        ' get_Wurzelknoten and is then passed to Email_Zähler_entfernen. The two pst_ folders use
        ' fixed texts. Otherwise, "Konto_Eingang" gives tag "Eingang" and path "Konto", the path
        ' taken before the first "_".
        If CurrentNodeName.Contains("\") Then
            curTagNode = Strings.Right(CurrentNodeName, CurrentNodeName.Length - InStr(CurrentNodeName, "\"))
            curTagNode = curTagNode.Replace("\", "~")
            Me.ucEMail.get_Wurzelknoten(Me.ucEMail.TreeView.SelectedNode, curPath)
            ' Update den Konto Root Knoten CurrentNode Text
            Me.ucEMail.Email_Zähler_entfernen(curPath)
        ElseIf CurrentNodeName.Contains("pst_Postfach") Then
            curTagNode = "pst_Postfach"
            curPath = "Persönliches Postfach"

        ElseIf CurrentNodeName.Contains("pst_Öffentlich") Then
            curTagNode = "pst_Öffentlich"
            curPath = "Öffentlicher Ordner"

        Else
            curTagNode = Strings.Right(CurrentNodeName, CurrentNodeName.Length - InStr(CurrentNodeName, "_"))
            Me.ucEMail.get_Wurzelknoten(Me.ucEMail.TreeView.SelectedNode, curPath)
            curPath = Strings.Left(CurrentNodeName, InStr(CurrentNodeName, "_") - 1)
        End If

        ' Anzahl starts at 0 and is handed to Anzahl_Ungelesene_eMails together with the user's
        ' BenutzerID. Its value afterwards is appended in brackets; for example, "Eingang" with 3
        ' becomes "Eingang(3)".
        Me.ucEMail.Anzahl_Ungelesene_eMails(curPath, Anzahl, LoginBenutzer(0) & " - " & LoginBenutzer(1), curTagNode)

        ' Update Tree Node Text with the new Number
        CurrentNodeText = CurrentNodeText & "(" & Anzahl & ")"
        Me.ucEMail.TreeView.SelectedNode.Text = CurrentNodeText

    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' e is True when a row is selected, so the buttons are disabled with Not e: True enables them
    ''' and False disables them.
    ''' </summary>
    Public Sub EmailAusgewähltAktion(ByVal Sender As Object, ByVal e As Boolean) Handles Me.EmailAusgewählt

        ' Wenn eine EMail ausgewählt ist, dann die Buttons Antworten, Weiterleiten, Löschen und Drucken einschalten
        ' Tooltips setzen
        EmailButnEnable(Not e)


    End Sub

    ' Darf archiviert werden???
    Private Sub ucPatientenkontakt_Patchange(ByVal NewPatNr As Integer) Handles ucPatientenkontakt.PatChange
        ' Archiving is re-checked whenever the patient, the patient tab, the private archive or
        ' the description changes.
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt1_TabChanged(ByVal AnzeigePrivatArchiv As Boolean) Handles ucPatientenkontakt.TabChanged
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt_PrivatArchivChanged() Handles ucPatientenkontakt.PrivatArchivChanged
        DarfArchivieren()
    End Sub

    Private Sub ucDokumentation_BescheibungEingetragen(ByVal Sender As Object) Handles ucDokumentation.BeschreibungEingetragen
        DarfArchivieren()
    End Sub

    Private Sub Grid_SelectionChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles Grid.SelectionChanged

        Dim i As Integer

        Try
            ' SelectedCells(0) throws when nothing is selected, and that exception is turned into
            ' -1.
            i = Grid.SelectedCells(0).RowIndex
        Catch ex As Exception
            i = -1 ' Bedeutet nichts ist ausgewählt
        End Try


        If i <> -1 Then
            RaiseEvent EmailAusgewählt(Me, True)
        Else
            RaiseEvent EmailAusgewählt(Me, False)
        End If


    End Sub

    ' Menueband und Patientenpanel Disablen (WennGammaBearbeiten = True)
    Private Sub ucMailViewer_BearbeiteGamma(ByVal Sender As Object, ByVal e As Boolean) Handles ucMailViewer.BearbeiteGamma
        ' True disables the ribbon, the grid and both side panes while gamma is being edited.
        ' False enables them again.
        MenuebandEnableGammaBearbeiten(e)
        MenuebandSeiteEnable(e)
    End Sub

#End Region

#Region " Private Functions and Subs "

    Private Sub EmailButnEnable(ByVal disable As Boolean)

        If disable Then
            MDIform.BtnEmailAntworten.Enabled = False
            MDIform.BtnEmailWeiterleiten.Enabled = False
            MDIform.BtnEmailLöschen.Enabled = False
            MDIform.BtnEmailDrucken.Enabled = False
        Else
            MDIform.BtnEmailAntworten.Enabled = True
            MDIform.BtnEmailWeiterleiten.Enabled = True
            MDIform.BtnEmailLöschen.Enabled = True
            MDIform.BtnEmailDrucken.Enabled = True
        End If
        SetMenuBandEmailToolTip(disable)
    End Sub

    Private Sub DarfArchivieren(Optional ByVal Privatarchiv As Boolean = False)

        Dim Auswahl As Integer

        Try
            Auswahl = Grid.SelectedCells(0).RowIndex
        Catch ex As Exception
            Auswahl = -1 ' Bedeutet nichts ist ausgewählt
        End Try


        ' Archiving is allowed only when a grid cell is selected and the keyword is non-empty. In
        ' addition, either txtKdNr must hold a patient number, or the private-archive tab must be
        ' active with an archive chosen.
        If Auswahl <> -1 And _
            (Me.ucPatientenkontakt.txtKdNr.Text <> "" Or ((Me.ucPatientenkontakt.Tab.SelectedTabPage.Text.Contains("Privatarchiv") And Me.ucPatientenkontakt.cboPrivatArchiv.SelectedIndex <> -1))) _
            And Me.ucDokumentation.cboStichwort.Text <> "" Then

            ' Menüband archivieren
            MDIform.BtnEmailArchivieren.Enabled = True
            SetDarfArchivierenTooltips(False)
        Else
            ' Menüband archivieren
            MDIform.BtnEmailArchivieren.Enabled = False
            SetDarfArchivierenTooltips(True)

        End If

    End Sub

    Public Sub MenuebandEnableGammaBearbeiten(ByVal disable As Boolean)
        If disable Then
            MDIform.Ribbon.Enabled = False
            Grid.Enabled = False
        Else
            MDIform.Ribbon.Enabled = True
            Grid.Enabled = True
        End If

    End Sub

    Public Sub MenuebandSeiteEnable(ByVal disable As Boolean)
        If disable Then
            Me.ucDokumentation.Enabled = False
            Me.ucPatientenkontakt.Enabled = False

        Else
            Me.ucDokumentation.Enabled = True
            Me.ucPatientenkontakt.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The tooltips on these four buttons do not depend on the selection, so they are set once from
    ''' Load.
    ''' </summary>
    Private Sub SetNormalToolTip()
        MDIform.BtnEmailNeueEmail.Ttip.SetToolTip(MDIform.BtnEmailNeueEmail, "Eine neue E-Mail verfassen.")
        MDIform.BtnEmailSendenUndEmpfangen.Ttip.SetToolTip(MDIform.BtnEmailSendenUndEmpfangen, "Überprüft ob neue E-Mails vorhanden sind und versendet E-Mails aus der Warteschlange sofort.")
        MDIform.BtnEmailSuchen.Ttip.SetToolTip(MDIform.BtnEmailSuchen, "Alle E-Mail Konten durchsuchen.")
        MDIform.BtnEmailBereinigen.Ttip.SetToolTip(MDIform.BtnEmailBereinigen, "Löscht Sie alle E-Mails für einen bestimmten Zeitraum oder nach einem bestimmten Status um ihr Postfach zu beschleunigen.")

    End Sub

    Private Sub SetDarfArchivierenTooltips(ByVal disable As Boolean)

        MDIform.BtnScannenArchivieren.Ttip.RemoveAll()

        If disable Then

            ' The disabled text names the three conditions that DarfArchivieren checks.
            MDIform.BtnEmailArchivieren.Ttip.SetToolTip(MDIform.BtnEmailArchivieren, "Zum archivieren muss eine E-Mail angezeigt, ein Patient ausgewählt und eine Beschriftung eingegeben werden")
        Else
            MDIform.BtnEmailArchivieren.Ttip.SetToolTip(MDIform.BtnEmailArchivieren, "Archiviert die angezeigte E-Mail.")
        End If

    End Sub

    Private Sub SetMenuBandEmailToolTip(ByVal disable As Boolean)

        ' Existing tooltips are removed before the new texts are set on the four
        ' selection-dependent buttons.
        MDIform.BtnEmailAntworten.Ttip.RemoveAll()
        MDIform.BtnEmailWeiterleiten.Ttip.RemoveAll()
        MDIform.BtnEmailLöschen.Ttip.RemoveAll()
        MDIform.BtnEmailDrucken.Ttip.RemoveAll()

        If disable Then
            MDIform.BtnEmailAntworten.Ttip.SetToolTip(MDIform.BtnEmailAntworten, "Bitte eine E-Mail Auswählen.")
            MDIform.BtnEmailWeiterleiten.Ttip.SetToolTip(MDIform.BtnEmailWeiterleiten, "Bitte eine E-Mail Auswählen.")
            MDIform.BtnEmailLöschen.Ttip.SetToolTip(MDIform.BtnEmailLöschen, "Bitte eine E-Mail Auswählen.")
            MDIform.BtnEmailDrucken.Ttip.SetToolTip(MDIform.BtnEmailDrucken, "Bitte eine E-Mail Auswählen.")

        Else

            MDIform.BtnEmailAntworten.Ttip.SetToolTip(MDIform.BtnEmailAntworten, "Antwortet auf die Ausgewählte E-Mail.")
            MDIform.BtnEmailWeiterleiten.Ttip.SetToolTip(MDIform.BtnEmailWeiterleiten, "Leitet die Ausgewählte E-Mail weiter")
            MDIform.BtnEmailLöschen.Ttip.SetToolTip(MDIform.BtnEmailLöschen, "Löscht die Ausgewählte E-Mail")
            MDIform.BtnEmailDrucken.Ttip.SetToolTip(MDIform.BtnEmailDrucken, "Druckt den E-Mail Text.")

        End If

    End Sub

#End Region

End Class
