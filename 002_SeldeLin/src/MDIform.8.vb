' Handles the main MDI window's ribbon buttons for fax, e-mail, scanning, photos, files and help,
' mostly by driving controls on other forms and refreshing them afterwards. Fax and e-mail
' deletions change the seldelin_z database first, through ExecuteSQLCommand or a MySqlConnection,
' and then reload or trim the visible grid so it matches. DeleteMail is shared: the e-mail cleanup
' button selects rows by date and hands them to it, and it serves the mailbox grid as well as
' POP3/IMAP folders. A BackgroundWorker walks the loaded mailbox table and copies each account
' into the shared eMail_* fields before starting that account's download. Errors are mostly passed
' to LogFile rather than shown.
Imports System.ComponentModel
Imports System.IO
Imports Elegant.Ui
Imports SeldeLin.Common
Imports MimeKit
Imports MySql.Data.MySqlClient
Imports Ionic.Zip
Imports System.Threading
Imports NorvoZo

Partial Public Class MDIform
    Inherits System.Windows.Forms.Form
    Implements INotifyPropertyChanged

#Region "Fax"

    ''' <summary>
    ''' Re-queues the selected fax by setting FaxOK=0 and Warteschlange=1, then reloads the journal.
    ''' Column 0 of the journal grid holds the table's Index key.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFaxErneutVersenden.Click
        ' SelectedRows(0) below would fail on an empty grid, so the handler returns early.
        If frmFax.ucFaxJournal.Grid1.Rows.Count < 1 Then Exit Sub
        Try
            'Markierten Eintrag in SQL aktuell halten
            ExecuteSQLCommand("UPDATE seldelin_z.Fax SET FaxOK=0, Warteschlange=1 WHERE `Index`=" & CInt(frmFax.ucFaxJournal.Grid1.Item(0, frmFax.ucFaxJournal.Grid1.SelectedRows(0).Index).Value))
            frmFax.ucFaxJournal.LoadFaxList()
            frmStateOK.Show()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a whole category of the fax journal. It is admin-only and needs "ja" typed as
    ''' confirmation. For incoming faxes (optEingang), filter 0 deletes unseen and 1 deletes seen
    ''' faxes. For outgoing faxes, 0 deletes failed ones still queued, 1 failed ones no longer
    ''' queued, and 2 successfully sent ones. Any other filter index deletes nothing but still
    ''' reloads the list.
    ''' </summary>
    Private Sub Button48_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFaxListeLöschen.Click
        If Not UserIsAdmin Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        Dim Frage As String
        ' The prompt wording depends only on filter index 0, not on optEingang.
        If frmFax.ucFaxJournal.cboFilter.SelectedIndex = 0 Then
            Frage = "ACHTUNG! Es werden wirklich alle Daten im Faxeingang gelöscht, wenn Sie diesen Vorgang ausführen! Die Daten sind dann unwiderruflich gelöscht! Bestätigen Sie bitte den Vorgang, indem Sie unten ''ja'' eintippen und auf ''OK'' klicken."
        Else
            Frage = "ACHTUNG! Es werden wirklich alle Daten im Faxausgang gelöscht, wenn Sie diesen Vorgang ausführen! Die Daten sind dann unwiderruflich gelöscht! Bestätigen Sie bitte den Vorgang, indem Sie unten ''ja'' eintippen und auf ''OK'' klicken."
        End If

        ' LCase makes "Ja" or "JA" count too; Cancel returns an empty string and so also aborts.
        If LCase(InputBox(Frage, "V O R S I C H T !!!")) <> "ja" Then Exit Sub
        Try
            If frmFax.ucFaxJournal.optEingang.Checked Then
                If frmFax.ucFaxJournal.cboFilter.SelectedIndex = 0 Then
                    ExecuteSQLCommand("DELETE FROM seldelin_z.Fax WHERE ArchivEingang=1 AND Gesehen=0")
                ElseIf frmFax.ucFaxJournal.cboFilter.SelectedIndex = 1 Then
                    ExecuteSQLCommand("DELETE FROM seldelin_z.Fax WHERE ArchivEingang=1 AND Gesehen=1")
                End If
            Else
                If frmFax.ucFaxJournal.cboFilter.SelectedIndex = 0 Then
                    ExecuteSQLCommand("DELETE FROM seldelin_z.Fax WHERE ArchivEingang=0 AND FaxOK=0 AND Warteschlange=1")
                ElseIf frmFax.ucFaxJournal.cboFilter.SelectedIndex = 1 Then
                    ExecuteSQLCommand("DELETE FROM seldelin_z.Fax WHERE ArchivEingang=0 AND FaxOK=0 AND Warteschlange=0")
                ElseIf frmFax.ucFaxJournal.cboFilter.SelectedIndex = 2 Then
                    ExecuteSQLCommand("DELETE FROM seldelin_z.Fax WHERE ArchivEingang=0 AND FaxOK=1")
                End If
            End If
            frmFax.ucFaxJournal.LoadFaxList()
            frmStateOK.Show()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub
#End Region

#Region "Email"
    ''' <summary>
    ''' Shows the search modally, then closes the default instance once it returns.
    ''' </summary>
    Private Sub Button67_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEmailSuchen.Click
        Try
            frmeMailSuche.ShowDialog()
            frmeMailSuche.Close()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Markiert in der angezeigten Liste alle E-Mails bis einschließlich zum eingegebenen Datum und
    ''' löscht sie wie die Schaltfläche Löschen, mit deren Rückfrage.
    ''' </summary>
    Private Sub BtnEmailBereinigen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEmailBereinigen.Click
        Try
            ' Proposes the date six months before today in dd.MM.yyyy format. IsDate rejects
            ' Cancel (an empty string) and unparsable input.
            Dim Bis As String = InputBox("E-Mails bis einschließlich zum Datum löschen:", "E-Mails bereinigen", Format(Date.Today.AddMonths(-6), "dd.MM.yyyy"))
            If Not IsDate(Bis) Then Exit Sub
            frmeMail.Grid.ClearSelection()
            For Each Zeile As DataGridViewRow In frmeMail.Grid.Rows
                ' Only the first ten characters are compared, so a value shaped like dd.MM.yyyy
                ' HH:mm is reduced to its date part. Rows without a parsable prefix stay
                ' unselected.
                Dim Datum As String = Strings.Left(Convert.ToString(Zeile.Cells("DatumZeit").Value), 10)
                ' The comparison is inclusive, so mails on the entered day itself are selected
                ' too.
                If IsDate(Datum) AndAlso CDate(Datum) <= CDate(Bis) Then Zeile.Selected = True
            Next
            ' The row selection is the handoff to DeleteMail, which asks its own confirmation for
            ' the folders where it does so.
            If frmeMail.Grid.SelectedRows.Count > 0 Then DeleteMail()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Schreibt hinter jeden Ordner des E-Mail-Baums die aktuelle Zahl seiner ungelesenen E-Mails,
    ''' gezählt wie beim Aufbau des Baums (ucEMail.Anzahl_Ungelesene_eMails).
    ''' </summary>
    Public Sub aktualisiere_TreeView_bezüglich_ungelesener_Mails(ByVal Baum As TreeView)
        ' For each top-level account node, removes the old counter, has Anzahl_Ungelesene_eMails
        ' count the unread mails into Anzahl, and appends the count. It then recurses into the
        ' subfolders. The personal mailbox and the public folder are counted under fixed names,
        ' with the public one using the "public" user; all other accounts use the node text and
        ' the login user.
        Try
            ' The user key has the form "<LoginBenutzer(0)> - <LoginBenutzer(1)>" and must match
            ' how mails are stored for that user.
            Dim Benutzer As String = LoginBenutzer(0) & " - " & LoginBenutzer(1)
            For Each Konto As TreeNode In Baum.Nodes
                Dim Kontoname As String = Konto.Text
                frmeMail.ucEMail.Email_Zähler_entfernen(Kontoname)
                Dim KontoBenutzer As String = Benutzer
                Dim Anzahl As Integer
                If Konto.Name = "pst_Postfach" Then
                    frmeMail.ucEMail.Anzahl_Ungelesene_eMails("Persönliches Postfach", Anzahl, Benutzer, "pst_Postfach")
                ElseIf Konto.Name = "pst_Öffentlich" Then
                    ' Subfolders of the public folder are counted under the Public user, not the
                    ' login user.
                    KontoBenutzer = "Public"
                    frmeMail.ucEMail.Anzahl_Ungelesene_eMails("Öffentlicher Ordner", Anzahl, "public", "pst_Öffentlich")
                Else
                    frmeMail.ucEMail.Anzahl_Ungelesene_eMails(Kontoname, Anzahl, Benutzer)
                End If
                ' The node text becomes the name followed by the count in parentheses, for example
                ' a name followed by "(3)".
                Konto.Text = Kontoname & "(" & Anzahl & ")"
                ' Public-folder subfolders are counted against the fixed name "Öffentlicher
                ' Ordner" instead of the node text, matching the top-level call above.
                aktualisiere_Unterordner(Konto, If(Konto.Name = "pst_Öffentlich", "Öffentlicher Ordner", Kontoname), KontoBenutzer)
            Next
        Catch ex As Exception
            logger.Error(ex, "Ungelesene E-Mails zählen")
        End Try
    End Sub

    ''' <summary>
    ''' Ordner "Konto_pst_Eingang" zählt die E-Mails des Kontos mit TreeViewNode pst_Eingang, ein
    ''' IMAP-Ordner die mit seinem Namen.
    ''' </summary>
    Private Sub aktualisiere_Unterordner(ByVal Knoten As TreeNode, ByVal Kontoname As String, ByVal Benutzer As String)
        ' Walks the tree depth-first; every level is counted against the top-level account name
        ' and user passed down.
        For Each Ordner As TreeNode In Knoten.Nodes
            Dim Ordnername As String = Ordner.Text
            frmeMail.ucEMail.Email_Zähler_entfernen(Ordnername)
            Dim Ablage As String = Ordnername
            ' Node names containing "pst_" are reduced to the part from the last "pst_" onward, so
            ' "Konto_pst_Eingang" becomes "pst_Eingang". Other folders, such as IMAP ones, are
            ' counted under their display text.
            If Ordner.Name.Contains("pst_") Then Ablage = Ordner.Name.Substring(Ordner.Name.LastIndexOf("pst_"))
            Dim Anzahl As Integer
            frmeMail.ucEMail.Anzahl_Ungelesene_eMails(Kontoname, Anzahl, Benutzer, Ablage)
            Ordner.Text = Ordnername & "(" & Anzahl & ")"
            aktualisiere_Unterordner(Ordner, Kontoname, Benutzer)
        Next
    End Sub
#End Region

#Region "Hilfe"

    ''' <summary>
    ''' The news form stays hidden while the product history and news list load under the wait
    ''' cursor. It is then shown modally and closed.
    ''' </summary>
    Private Sub Button56_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnStartSeldeLinNews.Click
        Cursor = Cursors.WaitCursor
        frmSeldeLinNews.Visible = False
        frmSeldeLinNews.LoadProductHistory()
        frmSeldeLinNews.MyLoadNewsListe("")
        Cursor = Cursors.Default
        frmSeldeLinNews.ShowDialog()
        frmSeldeLinNews.Close()
    End Sub
#End Region


    Private Sub btnPhoto_Dicom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFotoDicom.Click
        frmPhoto.LoadDicomCD()
    End Sub


    Private Sub Button57_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEmailDrucken.Click
        Try
            frmeMail.ucMailViewer.PrintData("")
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the window from the tray icon. DoEvents between Show, BringToFront and Activate
    ''' lets each window change be processed before the next, and the ribbon then switches to the
    ''' tab page at index 8.
    ''' </summary>
    Private Sub NotifyMail_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyMail.MouseClick
        Me.NotifyMail.Visible = False
        Show()
        Application.DoEvents()
        BringToFront()
        Application.DoEvents()
        Activate()
        Application.DoEvents()
        Ribbon.CurrentTabPage = Ribbon.TabPages(8)
    End Sub

#Region "Scannen"
    Private Sub Button16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnScannenScannen.Click
        ' Flushes the shared PDF scan stream before DoScan writes a new scan into it.
        frmScannen.PdfScanStream.Flush()
        ScanModul.DoScan(frmScannen.PdfScanStream, False, False)
    End Sub


    Private Sub Button64_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button64.Click
        Dim fr As New frmDateiEntschlüsseln
        fr.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs OCR on page 1 of the displayed document. The configuration dialog comes first, then the
    ''' page's image ID is stored in OCRImageID before the worker starts.
    ''' </summary>
    Private Sub Button68_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnScannenOcrErkennung.Click
        frmOCRKonfig.ShowDialog()
        frmOCRKonfig.Close()
        OCRImageID = frmScannen.UcViewerNeu1.getPagAsGdPictureIDfromDisplayedDocument(1)
        ' RunWorkerAsync throws if the worker is already running; that exception is swallowed
        ' here.
        Try
            frmScannen.bkOCR.RunWorkerAsync()
        Catch ex As Exception

        End Try

        ' Waits by pumping messages until the OCR worker finishes, so the status window keeps
        ' painting. Only then are the results loaded into the patient contact and documentation
        ' controls; if the worker did not start, nothing is evaluated.
        If frmScannen.bkOCR.IsBusy Then
            frmWork.Show()
            frmWork.pb.Visible = False
            frmWork.txtWork.Text = "Warte auf OCR-Daten..."
            frmWork.Refresh()
            Application.DoEvents()
            While frmScannen.bkOCR.IsBusy
                Application.DoEvents()
            End While
            frmWork.txtWork.Text = "Werte OCR-Daten aus..."
            frmWork.Refresh()
            OCRErkennung.OCR_LadeDaten(frmScannen.UcPatientenkontakt1, frmScannen.UcDokumentation1)
            frmWork.Close()
        End If
    End Sub
#End Region

#Region "Photos"
    ''' <summary>
    ''' Sets the current tool on the image form and starts interactive placement of a custom
    ''' annotation on its viewer.
    ''' </summary>
    Private Sub Button72_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnImageToolXSetzen.Click
        frmImage.AktuellesWerkzeug = frmImage.enAktuellesWerkzeug.XSetzen
        frmImage.UcViewerNeu1.GdViewer1.AddCustomAnnotInteractive(2)
    End Sub

    ''' <summary>
    ''' Cancels any pending interactive annotation and switches to editor mode so existing
    ''' annotations can be selected.
    ''' </summary>
    Private Sub Button73_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnImageToolAuswahl.Click
        frmImage.UcViewerNeu1.GdViewer1.CancelLastAnnotInteractiveAdd()
        frmImage.UcViewerNeu1.GdViewer1.SetAnnotationEditorMode(True)
    End Sub

    ''' <summary>
    ''' After a Yes/No question, deletes each selected photo file from disk and removes it from the
    ''' thumbnail list.
    ''' </summary>
    Private Sub Button74_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFotoLöschen.Click
        Dim Antwort As MsgBoxResult = MsgBox("Möchten Sie wirklich die markierten Photos unwiderruflich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "VORSICHT!")
        If Antwort = MsgBoxResult.No Then Exit Sub
        frmWork.Show()
        frmWork.pb.Visible = False
        frmWork.txtWork.Text = "Photos werden gelöscht..."
        frmWork.Refresh()
        Application.DoEvents()
        For i As Integer = 0 To frmPhoto.thumb.ItemCount - 1
            ' RemoveItem shifts the next item into index i, so this inner loop keeps deleting for
            ' as long as the item now at i is selected.
            Do While frmPhoto.thumb.GetItemSelectState(i)
                File.Delete(frmPhoto.thumb.GetItemFileSource(i))
                frmPhoto.thumb.RemoveItem(i)
            Loop
        Next
        frmWork.Close()
    End Sub
#End Region

#Region "Dateien"
    ''' <summary>
    ''' Hides the main window and unloads all forms.
    ''' </summary>
    Private Sub btnDateien_Zurück_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDateienZurück.Click
        Visible = False
        UnloadAllForms()
    End Sub


    ''' <summary>
    ''' Archives only with a files licence and at least one selected item; otherwise it shows a
    ''' message and stops.
    ''' </summary>
    Private Sub btnDateien_Archivieren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDateienArchivieren.Click
        If LizenzDateien = False Then
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0123 - 456 789")
            Exit Sub
        End If
        If frmDateien.IstItemAusgewählt() = False Then
            MsgBox("Bitte Wählen Sie mindestens eine Datei aus, die Sie archivieren möchten!")
            Exit Sub
        End If
        DateiArchivieren()

    End Sub


    ''' <summary>
    ''' Favourite 1 does nothing unless its directory is configured. The directory loads only if it
    ''' exists, but the navigation bars are arranged either way, and the standard ribbon buttons are
    ''' enabled in every case. Favourites 2 and 3 below follow the same steps with their own
    ''' settings.
    ''' </summary>
    Private Sub btnDateien_Fav1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDateienFreierButton1.Click
        If Einstellungen.Dateien_Favorit1_Verzeichnis <> "" Then
            If Directory.Exists(Einstellungen.Dateien_Favorit1_Verzeichnis) Then
                frmDateien.LoadDirectory(Einstellungen.Dateien_Favorit1_Verzeichnis)
            End If
            frmDateien.navBarArchiv.Expanded = True
            frmDateien.navBarDoku.Expanded = True
            frmDateien.navBarFax.Expanded = False
        End If
        frmDateien.MenuebandEnableStandard(True)
    End Sub
    Private Sub btnDateien_Fav2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDateienFreierButton2.Click
        If Einstellungen.Dateien_Favorit2_Verzeichnis <> "" Then
            If Directory.Exists(Einstellungen.Dateien_Favorit2_Verzeichnis) Then
                frmDateien.LoadDirectory(Einstellungen.Dateien_Favorit2_Verzeichnis)
            End If
            frmDateien.navBarArchiv.Expanded = True
            frmDateien.navBarDoku.Expanded = True
            frmDateien.navBarFax.Expanded = False
        End If
        frmDateien.MenuebandEnableStandard(True)
    End Sub
    Private Sub btnDateien_Fav3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDateienFreierButton3.Click
        If Einstellungen.Dateien_Favorit3_Verzeichnis <> "" Then
            If Directory.Exists(Einstellungen.Dateien_Favorit3_Verzeichnis) Then
                frmDateien.LoadDirectory(Einstellungen.Dateien_Favorit3_Verzeichnis)
            End If
            frmDateien.navBarArchiv.Expanded = True
            frmDateien.navBarDoku.Expanded = True
            frmDateien.navBarFax.Expanded = False
        End If
        frmDateien.MenuebandEnableStandard(True)
    End Sub
#End Region

#Region "Timer to Send and Recieve eMails (BackgroundWorker 'bkWorkerMail')"

    ''' <summary>
    ''' Background mail fetch. It runs only with an e-mail licence and while neither the IMAP nor
    ''' the POP3 download worker is busy. Column 0 of each mailbox row selects POP3 ("POP3/SMTP") or
    ''' the IMAP INBOX, columns 1 to 7 fill the connection fields, column 8 the public-folder flag,
    ''' and column 9 the account label.
    ''' </summary>
    Private Sub bkWorkerMail_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bkWorkerMail.DoWork


        If LizenzEMail Then
            If Not (frmeMail.ucEMail.bkImapDownload.IsBusy Or frmeMail.ucEMail.bkPOP3Download.IsBusy) Then
                LoadEMailPostfächer()
                ' Reads at most 241 rows and stops at the first one whose type column is empty.
                For z As Integer = 0 To 240

                    If eMail_Postfächer(z, 0) = "" Then Exit For
                    eMail_ServerName = eMail_Postfächer(z, 1)
                    eMail_ServerPort = eMail_Postfächer(z, 2)
                    eMail_Username = eMail_Postfächer(z, 3)
                    eMail_Passwort = eMail_Postfächer(z, 4)
                    eMail_Adresse = eMail_Postfächer(z, 5)
                    eMail_Verschlüsselung = eMail_Postfächer(z, 6)
                    eMail_DeleteOption = eMail_Postfächer(z, 7)
                    ' The flag counts as set only when column 8 compares equal to 1; a value that
                    ' cannot be compared falls into the Catch and means False.
                    Try
                        If eMail_Postfächer(z, 8) = 1 Then
                            eMail_StoreInPublicFolder = True
                        Else
                            eMail_StoreInPublicFolder = False
                        End If
                    Catch ex As Exception
                        eMail_StoreInPublicFolder = False
                    End Try

                    eMail_Kontobezeichnung = eMail_Postfächer(z, 9)
                    ' Checked again for each account, so an account is skipped while a download
                    ' worker from an earlier account is still running.
                    If frmeMail.ucEMail.bkImapDownload.IsBusy = False And frmeMail.ucEMail.bkPOP3Download.IsBusy = False Then
                        If eMail_Postfächer(z, 0) = "POP3/SMTP" Then
                            eMail_POP3Download()
                        Else
                            eMail_IMAPDownload("INBOX")
                        End If
                    End If
                Next
                ' Clearing this flag marks the send/receive run as finished;
                ' tmrSendenUndEmpfangen_Tick acts only while it is False.
                eMail_StatusSendenUndEmpfangen = False
            End If

        End If

    End Sub
#End Region


#Region "Back to Main Screen at End of Mailing Events"
    ''' <summary>
    ''' Deletes the selected e-mails in two modes chosen by Grid.Tag. "PostBox" grids delete rows by
    ''' the Index in column 10. Other grids use the Index in column 0: inside a pst_Gelöscht folder
    ''' they delete permanently, along with the UniqueID from column 8, and elsewhere they move
    ''' mails to pst_Gelöscht. IMAP grids also delete on the server. Afterwards the removed rows
    ''' leave the grid and a neighbouring mail is selected and loaded.
    ''' </summary>
    Sub DeleteMail()

        Try
            ' With no rows there is nothing to delete, so no connection is opened.
            If frmeMail.Grid.Rows.Count = 0 Then Exit Sub
            Using myConnection As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
                myConnection.Open()
                Dim myCommand As New MySqlCommand
                Dim MailZeile As Integer


                If frmeMail.Grid.Tag = "PostBox" Then
                    If MsgBox("Möchten Sie wirklich die markierten Einträge aus dem E-Mail Modul löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Frage") = vbNo Then Exit Sub
                    Cursor = Cursors.WaitCursor
                    For x As Integer = 0 To frmeMail.Grid.SelectedRows.Count - 1
                        myCommand.Connection = myConnection
                        myCommand.CommandText = "DELETE FROM seldelin_z.eMails WHERE `Index`=" & CInt(frmeMail.Grid.Item(10, frmeMail.Grid.SelectedRows(x).Index).Value)
                        myCommand.ExecuteNonQuery()
                    Next
                    ' The connection is closed before the grid work; the Using block would also
                    ' dispose it.
                    myConnection.Close()
                    'Datensätze aus UCGrid entfernen
                    For Each dr As DataGridViewRow In frmeMail.Grid.SelectedRows
                        ' MailZeile ends as the index of the row removed last. With 10 rows and
                        ' row 4 removed, the row that moves into index 4 is selected. If the last
                        ' of 5 rows is removed, index 4 no longer exists and row 3 is selected
                        ' instead.
                        MailZeile = dr.Index
                        frmeMail.Grid.Rows.Remove(dr)
                    Next
                    frmeMail.Grid.Refresh()
                    frmeMail.ucMailViewer.Clear()
                    frmeMail.ClearAttachments()
                    Try
                        If frmeMail.Grid.Rows.Count = 0 Then
                            frmeMail.ucMailViewer.Clear()
                            frmeMail.ClearAttachments()
                        Else
                            frmeMail.Grid.ClearSelection()
                            If frmeMail.Grid.Rows.Count - 1 >= MailZeile Then
                                frmeMail.Grid.Rows(MailZeile).Selected = True
                            Else
                                If frmeMail.Grid.Rows.Count > 0 Then
                                    frmeMail.Grid.Rows(frmeMail.Grid.Rows.Count - 1).Selected = True
                                Else
                                    frmeMail.Grid.Rows(0).Selected = True
                                End If

                            End If
                            frmeMail.LoadMail(frmeMail.Grid.SelectedRows(0).Index, False)
                        End If

                    Catch ex As Exception

                    End Try
                    Cursor = Cursors.Default
                Else
                    Dim SelectedMailDeleted As Boolean = False
                    ' This branch assumes a folder node is selected in the tree. A mail that is
                    ' already in the deleted-items folder is removed for good; otherwise it is
                    ' only moved.
                    If frmeMail.ucEMail.TreeView.SelectedNode.Name.Contains("pst_Gelöscht") Then
                        SelectedMailDeleted = True
                        'Nicht abfragen, wenn nach Versand gelöschte Emails archiviert werden sollen.
                        If EmailNachVersandArchivieren = False AndAlso MsgBox("Möchten Sie wirklich die markierten Einträge aus dem E-Mail Modul löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Frage") = vbNo Then Exit Sub
                    End If
                    Cursor = Cursors.WaitCursor
                    myCommand.Connection = myConnection

                    For x As Integer = 0 To frmeMail.Grid.SelectedRows.Count - 1
                        If frmeMail.ucEMail.TreeView.SelectedNode.Name.Contains("pst_Gelöscht") Then
                            ' A permanent delete also removes the stored UniqueID entry keyed by
                            ' column 8, using a parameter that is cleared again after each row.
                            myCommand.CommandText = "DELETE FROM seldelin_z.eMails WHERE `Index`=" & CInt(frmeMail.Grid.Item(0, frmeMail.Grid.SelectedRows(x).Index).Value)
                            myCommand.ExecuteNonQuery()
                            myCommand.CommandText = "DELETE FROM seldelin_z.eMailUniqueID WHERE UniqueID=@UniqueID"
                            myCommand.Parameters.Clear()
                            myCommand.Parameters.AddWithValue("@UniqueID", Convert.ToString(frmeMail.Grid.Item(8, frmeMail.Grid.SelectedRows(x).Index).Value))
                            myCommand.ExecuteNonQuery()
                            myCommand.Parameters.Clear()
                        Else
                            ' A soft delete moves the mail to pst_Gelöscht and marks it unread, so
                            ' it shows in that folder's unread count.
                            myCommand.CommandText = "UPDATE seldelin_z.eMails SET TreeViewNode='pst_Gelöscht', Gelesen='0' WHERE `Index`=" & CInt(frmeMail.Grid.Item(0, frmeMail.Grid.SelectedRows(x).Index).Value)
                            myCommand.ExecuteNonQuery()
                        End If
                    Next

                    ' Server deletion runs after the database changes. The question is asked
                    ' inside the loop, once per selected row, unless the mail was already in the
                    ' deleted folder or EmailNachVersandArchivieren is set.
                    If frmeMail.Grid.Tag = "IMAP" Then
                        For x As Integer = 0 To frmeMail.Grid.SelectedRows.Count - 1
                            If SelectedMailDeleted = False AndAlso EmailNachVersandArchivieren = False AndAlso MsgBox("Möchten Sie wirklich die markierten E-Mails aus dem E-Mail Modul löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Frage...") = vbNo Then
                                Cursor = Cursors.Default
                                Exit Sub
                            End If
                            ' Rows without a server ID in column 8 are skipped for server
                            ' deletion.
                            If Not IsDBNull(frmeMail.Grid.Item(8, frmeMail.Grid.SelectedRows(x).Index).Value) Then
                                frmeMail.ucEMail.DeleteIMAPMail(CStr(frmeMail.Grid.Item(8, frmeMail.Grid.SelectedRows(x).Index).Value))
                            End If
                        Next
                    End If
                    'Datensätze aus UCGrid entfernen
                    For Each dr As DataGridViewRow In frmeMail.Grid.SelectedRows
                        MailZeile = dr.Index
                        frmeMail.Grid.Rows.Remove(dr)
                    Next
                    frmeMail.Grid.Refresh()
                    frmeMail.ucMailViewer.Clear()
                    frmeMail.ClearAttachments()
                    Try
                        If frmeMail.Grid.Rows.Count = 0 Then
                            frmeMail.ucMailViewer.Clear()
                            frmeMail.ClearAttachments()
                        Else
                            frmeMail.Grid.ClearSelection()
                            If frmeMail.Grid.Rows.Count - 1 >= MailZeile Then
                                frmeMail.Grid.Rows(MailZeile).Selected = True
                            Else
                                If frmeMail.Grid.Rows.Count > 0 Then
                                    frmeMail.Grid.Rows(frmeMail.Grid.Rows.Count - 1).Selected = True
                                Else
                                    frmeMail.Grid.Rows(0).Selected = True
                                End If

                            End If
                            frmeMail.LoadMail(frmeMail.Grid.SelectedRows(0).Index, False)
                        End If

                    Catch ex As Exception

                    End Try
                    Cursor = Cursors.Default
                End If
            End Using
        Catch ex As Exception
            Cursor = Cursors.Default
            LogFile(ex, True, "")
        End Try


    End Sub
#End Region

    ''' <summary>
    ''' When no send/receive run is active, the timer disables itself. On Error Resume Next makes
    ''' every failing statement here continue silently.
    ''' </summary>
    Private Sub tmrSendenUndEmpfangen_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrSendenUndEmpfangen.Tick
        On Error Resume Next
        If eMail_StatusSendenUndEmpfangen = False Then
            tmrSendenUndEmpfangen.Enabled = False
            If IsFormLoaded("frmeMail") = True Then
                If frmeMail.Grid.Tag = "POP3" = True Or frmeMail.Grid.Tag = "IMAP" = True Then
                    If frmeMail.Grid.SelectedRows.Count > 1 Then Exit Sub
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Admin-only log dialog, shown modally and disposed afterwards.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        If Not UserIsAdmin Then
            MsgBox("Sie benötigen Vollzugriffsrechte um diese Liste anzuzeigen.")
            Exit Sub
        End If
        frmProtokoll.ShowDialog()
        frmProtokoll.Dispose()
    End Sub

End Class
