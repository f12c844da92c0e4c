' These handlers drive the e-mail and fax toolbar of the main window. Most of them open, fill or
' refresh other forms and log any exceptions. The archive handler is the longest path. It reads
' the selected mail's stored bytes from seldelin_z.eMails, hashes them, then compresses and
' encrypts them. It writes a metadata row, a blob row and one postbox notice per checked
' recipient, then deletes the mail through the delete button's handler. The handlers share
' module-level state such as Signatur, dbPostfach, dbPatKontakt and the frmeMail grid selection.
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Permissions
Imports MimeKit
Imports MimeKit.Utils
Imports NLog
Imports NorvoZo
Imports System.Threading
Imports SeldeLin.Common.Model
Partial Public Class MDIform
    Inherits System.Windows.Forms.Form
    Implements INotifyPropertyChanged

    Private Sub ePrinterWatcher_Created(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles ePrinterWatcher.Created

        ' DirectToSendFax is a one-shot switch: it is cleared before the dialog opens, so the next
        ' created file goes to frmEPrinter unless the flag is set again.
        If DirectToSendFax Then
            DirectToSendFax = False
            frmFaxSenden.Visible = False
            frmFaxSenden.Tag = ""
            frmFaxSenden.ShowDialog()
        Else
            frmEPrinter.Show()
        End If

    End Sub

    Private Sub Button41_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmailZurück.Click

        ' The window is hidden first, so it disappears before GUI.UnloadAllForms tears down the
        ' other forms.
        Me.Visible = False
        GUI.UnloadAllForms()

    End Sub

    Private Sub Button53_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmailSendenUndEmpfangen.Click

        Try

            ' The license check comes first, so an unlicensed user never starts the background
            ' worker or touches the tree view.
            If LizenzEMail = False Then
                ' not licensed
                MsgBox("Sie verfügen über keine gültige Lizenz für diese Funktion. Bitte setzen Sie sich mit Ihrem Systemhaus In Verbindung.")
                Exit Sub
            End If

            ' A new send/receive run starts only when the worker is idle. The timestamp and timer
            ' are set before RunWorkerAsync, so the timer sees the run as active from the start.
            If bkWorkerMail.IsBusy = False Then

                eMail_StatusSendenUndEmpfangen = True
                eMail_StatusLastSendenUndEmpfangen = DateTime.Now
                tmrSendenUndEmpfangen.Enabled = True

                While bkWorkerMail.IsBusy
                    MsgBox("E-mails werden vom Server abgerufen. Bitte warten...")
                End While

                bkWorkerMail.RunWorkerAsync()

            End If


            ' This runs right after the worker is started, not after it finishes. The unread
            ' counts it shows therefore reflect the mailbox as it was before this fetch.
            aktualisiere_TreeView_bezüglich_ungelesener_Mails(frmeMail.ucEMail.TreeView)


        Catch ex As Exception
            LogFile(ex, True, "")
            ' Besides being logged, the full exception text, stack trace included, is shown to the
            ' user.
            MsgBox(ex.ToString())
        End Try

    End Sub

    Private Sub Button42_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmailNeueEmail.Click

        Try

            Dim frmSendmail = New frmeMailSend

            frmSendmail.Show()

        Catch ex As Exception
            LogFile(ex, True, "")
        End Try

    End Sub

    Private Sub Button65_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmailLöschen.Click

        DeleteMail()

    End Sub

    Private Sub Button40_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmailAntworten.Click

        Try
            ' True selects the reply path: "AW:" subject, the sender as recipient, and no
            ' attachments copied.
            Email_WeiterleitenAntworten(True)

        Catch ex As Exception
            LogFile(ex, True, "")
        End Try

    End Sub

    Private Sub Email_WeiterleitenAntworten(ByVal Antwort As Boolean)

        ' The send form is created and shown before any checks, so it stays open and empty when
        ' the grid is empty or has no selected row.
        Dim frmSendmail = New frmeMailSend

        Try
            Dim Empfänger As String = ""
            Dim n As Boolean

            frmSendmail.Show()

            If frmeMail.Grid.Rows.Count = 0 Then
                Exit Sub
            End If

            ' SelectedRows(0) throws when no row is selected. The inner Catch turns that into a
            ' quiet exit, leaving the blank send form open.
            Try
                n = frmeMail.Grid.SelectedRows(0).Cells(0).Value = -2
            Catch ex As Exception
                Exit Sub
            End Try

            ' Postbox entries work differently from normal mails. Their subject sits in column 1,
            ' and the viewer content is saved as a PDF and attached for both reply and forward.
            If frmeMail.Grid.Tag = "PostBox" Then

                frmSendmail.txtBetreff.Text = "AW: " & frmeMail.Grid(1, frmeMail.Grid.SelectedRows(0).Index).Value

                ' The Attachments temp folder is deleted and recreated each time, so files from an
                ' earlier reply or forward are not picked up again.
                If Directory.Exists(Tempverzeichnis & "Attachments") Then
                    Directory.Delete(Tempverzeichnis & "Attachments", True)
                End If

                Directory.CreateDirectory(Tempverzeichnis & "Attachments")

                frmeMail.ucMailViewer.SaveViewerData(Tempverzeichnis & "Attachments\PDF-Dokument.pdf")
                frmSendmail.lstAttachments.Items.Add(Tempverzeichnis & "Attachments\PDF-Dokument.pdf")

            Else

                If Antwort = True Then
                    ' For normal mails, column 2 holds the subject and column 1 the sender. The
                    ' header below also uses column 3 for the date and column 7 for the recipient.
                    frmSendmail.txtBetreff.Text = "AW: " & frmeMail.Grid(2, frmeMail.Grid.SelectedRows(0).Index).Value
                    Empfänger = frmeMail.Grid(1, frmeMail.Grid.SelectedRows(0).Index).Value
                    If InStr(Empfänger, "<") > 1 And InStr(Empfänger, ">") > 1 Then
                        Empfänger = Strings.Right(Empfänger, Len(Empfänger) - InStr(Empfänger, "<"))
                        Empfänger = Strings.Left(Empfänger, InStr(Empfänger, ">") - 1)
                    End If
                    frmSendmail.cboEmpfänger.Text = Empfänger
                Else
                    frmSendmail.txtBetreff.Text = "FW: " & frmeMail.Grid(1, frmeMail.Grid.SelectedRows(0).Index).Value
                End If

                ' The body is cleared before the quote header is inserted, so the header and the
                ' quoted text are the only content.
                frmSendmail.txtMessage.ResetText()

                frmSendmail.SignaturEinfügen("Ihre eMail vom " & frmeMail.Grid(3, frmeMail.Grid.SelectedRows(0).Index).Value & vbCrLf & "Gesendet an: " & frmeMail.Grid(7, frmeMail.Grid.SelectedRows(0).Index).Value & vbCrLf & "Gesendet von: " & frmeMail.Grid(1, frmeMail.Grid.SelectedRows(0).Index).Value)

                ' HTML content is preferred. The plain viewer text is loaded as RTF only when the
                ' HTML text is empty.
                If frmeMail.ucMailViewer.GetHtmlText() <> "" Then
                    frmSendmail.txtMessage.Selection.Load(frmeMail.ucMailViewer.GetHtmlText(), StringStreamType.HTMLFormat)
                Else
                    frmSendmail.txtMessage.Selection.Load(frmeMail.ucMailViewer.GetText(), StringStreamType.RichTextFormat)
                End If

                ' Only forwards carry the original attachments; replies skip this block.
                If Antwort = False Then

                    If Directory.Exists(Tempverzeichnis & "Attachments") Then
                        Directory.Delete(Tempverzeichnis & "Attachments", True)
                    End If

                    Directory.CreateDirectory(Tempverzeichnis & "Attachments")

                    ' Save atachment
                    For Each oAttachment As ucMailAttachment In frmeMail.pnlAttachments.Controls
                        ' The entry labelled "Nachricht" is skipped, so it is not saved as a file
                        ' attachment.
                        If oAttachment.lblFileName.Text <> "Nachricht" Then

                            ' Invalid filename characters are removed from the label itself. The
                            ' cleaned name is therefore shown in the viewer and used both for
                            ' saving and for the attachment list.
                            For Each ch As Char In Path.GetInvalidFileNameChars()
                                oAttachment.lblFileName.Text = oAttachment.lblFileName.Text.Replace(ch, "")
                            Next

                            oAttachment.lblFileName.Text = oAttachment.lblFileName.Text.Replace(vbTab, "")
                            oAttachment.SaveAttachment(Tempverzeichnis & "Attachments\" & oAttachment.lblFileName.Text)

                            frmSendmail.lstAttachments.Items.Add(Tempverzeichnis & "Attachments\" & oAttachment.lblFileName.Text)
                        End If
                    Next

                End If

            End If

        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    Private Sub Button49_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmailWeiterleiten.Click

        Try
            Email_WeiterleitenAntworten(False)

        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    Private Sub Button66_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmailArchivieren.Click

        ' The license check runs before the selection probe, so an unlicensed user gets the
        ' license message even with nothing selected.
        If LizenzEMail = False Then
            ' not licensed
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0123 - 456 789")
            Exit Sub
        End If

        Try
            ' The value is discarded. Reading it only tests that a row is selected, because
            ' SelectedRows(0) throws otherwise.
            Dim Index = frmeMail.Grid(0, frmeMail.Grid.SelectedRows(0).Index).Value
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Bitte wählen Sie eine E-Mail aus.", "Hinweis")
            Exit Sub
        End Try

        ' Postbox entries are never archived here. The explanatory notice appears only when
        ' AutoDataSave is False; otherwise the click does nothing.
        If frmeMail.Grid.Tag = "PostBox" Then

            If AutoDataSave = False Then
                MsgBox("Diese Aktion steht für Einträge im persönlichen Postfach nicht zur Verfügung da die Daten bereits im Archiv sind. Wenn Sie den Eintrag gelesen haben, so löschen Sie einfach den Postfacheintrag. Die Daten im Archiv bleiben erhalten.")
                Exit Sub
            End If

        Else

            Me.Cursor = Cursors.WaitCursor

            Dim Cmd As New MySql.Data.MySqlClient.MySqlCommand
            Dim Cr As New cCrypt
            Dim sqlValue(50) As String
            Dim FileNr As String
            Dim Privat As Boolean
            Dim MemOC As String
            Dim RS As MySql.Data.MySqlClient.MySqlDataReader
            Dim FileSize As UInteger
            Dim Data As Byte()
            Dim SigString As String
            Dim UnverschlüsselterText As Byte()
            Dim MS As MemoryStream
            Dim MS2 As MemoryStream
            Dim SQLDisk As String
            Dim MySource As Integer
            Dim Disk As Integer
            Dim i As Integer

            ' With an empty number field, dbPatKontakt keeps whatever value it held before, and
            ' that value later picks the Data table.
            If frmeMail.ucPatientenkontakt.txtKdNr.Text <> "" Then
                dbPatKontakt = CInt(frmeMail.ucPatientenkontakt.txtKdNr.Text)
            End If

            ' The date text goes through CDate and back into "dd.MM.yyyy", so any text CDate
            ' accepts is normalised. Text it rejects throws here, outside any Try.
            dbDatum = Format(CDate(frmeMail.ucDokumentation.txtDatum.Text), "dd.MM.yyyy")

            Signatur.Computername = My.Computer.Name
            Signatur.Datum = Format(CDate(frmeMail.ucDokumentation.txtDatum.Text), "dd.MM.yyyy")
            Signatur.Flag = "E"
            Signatur.KontaktName = frmeMail.ucPatientenkontakt.txtName.Text
            Signatur.KontaktNr = frmeMail.ucPatientenkontakt.txtKdNr.Text
            Signatur.KontaktOrt = frmeMail.ucPatientenkontakt.txtOrt.Text
            Signatur.KontaktPLZ = frmeMail.ucPatientenkontakt.txtPLZ.Text
            Signatur.KontaktStrasse = frmeMail.ucPatientenkontakt.txtStrasse.Text
            Signatur.Mandant = LCase(frmeMail.ucPatientenkontakt.txtMandant.Text)
            Signatur.Notiz = frmeMail.ucDokumentation.txtNotiz.Text
            Signatur.Stichwort = frmeMail.ucDokumentation.cboStichwort.Text
            Signatur.UserID = LoginBenutzer(0)
            Signatur.UserName = LoginBenutzer(1)
            Signatur.Zeit = CStr(TimeOfDay)
            Signatur.Rechte = frmeMail.ucPatientenkontakt.cboPrivatRechte.Text
            Signatur.Archiv = frmeMail.ucPatientenkontakt.cboPrivatArchiv.Text
            Signatur.Kategorie = frmeMail.ucPatientenkontakt.cboPrivatKategorie.Text


            ' Checked postboxes fill dbPostfach from index 0. The notice loop below stops at the
            ' first empty entry, so entries must stay contiguous.
            For i = 0 To frmeMail.ucDokumentation.cboPostfach.CheckedItems.Count - 1
                dbPostfach(i) = frmeMail.ucDokumentation.cboPostfach.CheckedItems(i)
            Next

            ' An empty Mandant falls back to "a", which gives the schema seldelin_a.
            If Signatur.Mandant = "" Then Signatur.Mandant = "a"

            ' The selected tab's caption decides the target: "Zum Kontakt" or "Zum Patient"
            ' archives to a patient or contact, any other tab archives privately.
            If Trim(frmeMail.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Kontakt" Or Trim(frmeMail.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Patient" Then
                ' Patient/Kontakt
                If CurrentPatNr = 0 Then
                    ' With AutoDataSave on, the abort is silent. In both cases the wait cursor is
                    ' reset before leaving.
                    If AutoDataSave = False Then MsgBox("Es ist kein Patient oder Kontakt ausgewählt zu dem archiviert werden soll...")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' The last digit of the contact number picks the table, so contact 1234 goes to
                ' Data4. The digit is always 0 to 9.
                MySource = CInt(Strings.Right(CStr(dbPatKontakt), 1))
                Privat = False
            Else
                ' Privat
                MySource = 99999
                Privat = True
            End If

            ' The connection is disposed in the Finally block even when an insert throws. The wait
            ' cursor is reset only on the success path.
            Dim connect As MySql.Data.MySqlClient.MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()

            Try

                ' FileNr and Disk are read after this call to key the rows and to name the Disk
                ' table.
                dbLinkID = GetDBLinkID(Privat, Cmd, FileNr, MySource, RS, Disk, connect)

                ' GDT export errors are only shown. Archiving continues regardless, and private
                ' archives skip the export entirely.
                Try
                    If Privat = False Then
                        GDTSchnittstelle.GDT_Schreiben(False, "")
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

                Cmd.Connection = connect
                ' The mail's stored binary is fetched by the Index in grid column 0. Its FileSize
                ' column sizes the buffer.
                Cmd.CommandText = "SELECT BinFile, FileSize FROM seldelin_z.eMails WHERE `Index`=?Index"
                Cmd.Parameters.AddWithValue("?Index", frmeMail.Grid(0, frmeMail.Grid.SelectedRows(0).Index).Value)
                RS = Cmd.ExecuteReader()
                RS.Read()
                FileSize = RS.GetInt32("FileSize")
                ReDim Data(CInt(FileSize))
                RS.GetBytes(RS.GetOrdinal("BinFile"), 0, Data, 0, CInt(FileSize))
                RS.Close()
                ' Removing the parameter lets the same command object be reused for the inserts
                ' that follow.
                Cmd.Parameters.RemoveAt("?Index")

                ' The hash is taken over the raw bytes, before compression and encryption. The
                ' stored signature therefore describes the original mail content.
                Signatur.SHA512Unverschlüsselt = BitConverter.ToString(yCrypt_new.ComputeHash(Data)).Replace("-", "")

                MS = New MemoryStream(Daten.CompressByteToByte(Data))
                MS2 = New MemoryStream(Verschluesselung.CryptArrayToByte(MS.ToArray()))

                Signatur.FileNr = FileNr
                Signatur.SHA512Unverschlüsselt = BitConverter.ToString(yCrypt_new.ComputeHash(Data)).Replace("-", "")
                SigString = SignaturWrite()
                Cmd.Connection = connect
                ' The long timeout allows large encrypted blobs to be inserted.
                Cmd.CommandTimeout = 800

                If Privat = False Then

                    ' The Mandant name is placed inside backtick-quoted identifiers with any
                    ' backticks doubled. Mandant "a" with MySource 4 targets `seldelin_a`.Data4.
                    Cmd.CommandText = "INSERT INTO `seldelin_" & Signatur.Mandant.Replace("`", "``") & "`.Data" & MySource & " (FileNr, PatNr, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk) VALUES (?FileNr, ?PatNr, ?Datum, ?Beschreibung, ?Notiz, ?Rechte, ?Mandant, ?Uhrzeit, ?Flag, ?Disk)"
                    Cmd.Parameters.AddWithValue("?PatNr", CInt(Signatur.KontaktNr))
                Else

                    ' Private archives go to the Privat table, which takes Archiv and Kategorie
                    ' instead of PatNr.
                    Cmd.CommandText = "INSERT INTO `seldelin_" & Signatur.Mandant.Replace("`", "``") & "`.Privat (FileNr, Archiv, Kategorie, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk) VALUES (?FileNr, ?Archiv, ?Kategorie, ?Datum, ?Beschreibung, ?Notiz, ?Rechte, ?Mandant, ?Uhrzeit, ?Flag, ?Disk)"
                    Cmd.Parameters.AddWithValue("?Archiv", Signatur.Archiv)
                    Cmd.Parameters.AddWithValue("?Kategorie", Signatur.Kategorie)
                End If

                Cmd.Parameters.AddWithValue("?FileNr", CInt(FileNr))
                Cmd.Parameters.AddWithValue("?Datum", CDate(Signatur.Datum))
                Cmd.Parameters.AddWithValue("?Beschreibung", Signatur.Stichwort)
                Cmd.Parameters.AddWithValue("?Notiz", Signatur.Notiz)
                Cmd.Parameters.AddWithValue("?Rechte", Signatur.Rechte)
                ' This column is filled from LoginBenutzer(4), not from the Mandant typed in the
                ' form.
                Cmd.Parameters.AddWithValue("?Mandant", LoginBenutzer(4))
                Cmd.Parameters.AddWithValue("?Uhrzeit", Signatur.Zeit)
                Cmd.Parameters.AddWithValue("?Flag", Signatur.Flag)
                Cmd.Parameters.AddWithValue("?Disk", Disk)
                Cmd.ExecuteNonQuery()

                ' The parameters are cleared because the blob insert reuses names such as ?FileNr
                ' with a different statement.
                Cmd.Parameters.Clear()
                Cmd.CommandText = "INSERT INTO `seldelin_" & Signatur.Mandant.Replace("`", "``") & "`.Disk" & Disk & " (FileNr, SourceTable, BinFile, File_Size, CopyBinFile, CopyFile_Size, SigData) VALUES (?FileNr, ?SourceTable, ?BinFile, ?File_Size, ?CopyBinFile, ?CopyFile_Size, ?SigData)"
                Cmd.Parameters.AddWithValue("?FileNr", CInt(FileNr))
                ' Private blobs are tagged with source table 10. Patient blobs carry their Data
                ' table digit, 0 to 9.
                If Privat = True Then
                    Cmd.Parameters.AddWithValue("?SourceTable", 10)
                Else
                    Cmd.Parameters.AddWithValue("?SourceTable", MySource)
                End If
                Cmd.Parameters.AddWithValue("?BinFile", MS2.ToArray)
                Cmd.Parameters.AddWithValue("?File_Size", MS2.Length)
                ' No backup copy is stored: the copy blob is NULL and its size 0.
                Cmd.Parameters.AddWithValue("?CopyBinFile", DBNull.Value)
                Cmd.Parameters.AddWithValue("?CopyFile_Size", 0)
                Cmd.Parameters.AddWithValue("?SigData", SigString)
                Cmd.ExecuteNonQuery()

                Cmd.Parameters.Clear()
                ' At most 101 recipients are handled. Each used entry is cleared after its insert,
                ' so the next archive starts with an empty dbPostfach.
                For i = 0 To 100
                    If dbPostfach(i) = "" Then
                        Exit For
                    End If
                    Cmd.Connection = connect
                    Cmd.CommandText = "INSERT INTO seldelin_z.eMails (BenutzerID, Absender, AbsenderEMail, DatumZeit, ReplySendTo, Betreff, Priorität, MessageHTML, MessageText, Anhänge, TreeViewNode, Gelesen) VALUES (?BenutzerID, ?Absender, ?AbsenderEMail, ?DatumZeit, ?ReplySendTo, ?Betreff, ?Priorität, ?MessageHTML, ?MessageText, ?Anhänge, ?TreeViewNode, ?Gelesen)"
                    Cmd.Parameters.AddWithValue("?BenutzerID", dbPostfach(i))
                    ' Signatur.Flag is set to "E" earlier in this handler, so the sender written
                    ' here is "eMail".
                    If Signatur.Flag = "D" Then Cmd.Parameters.AddWithValue("?Absender", "Dokument/Fax")
                    If Signatur.Flag = "B" Then Cmd.Parameters.AddWithValue("?Absender", "Bilder/Video")
                    If Signatur.Flag = "P" Then Cmd.Parameters.AddWithValue("?Absender", "Photos")
                    If Signatur.Flag = "I" Then Cmd.Parameters.AddWithValue("?Absender", "ImageTool")
                    If Signatur.Flag = "F" Then Cmd.Parameters.AddWithValue("?Absender", "Dateien")
                    If Signatur.Flag = "S" Then Cmd.Parameters.AddWithValue("?Absender", "ScreenShot")
                    If Signatur.Flag = "E" Then Cmd.Parameters.AddWithValue("?Absender", "eMail")
                    Cmd.Parameters.AddWithValue("?AbsenderEMail", Signatur.Flag)
                    Cmd.Parameters.AddWithValue("?DatumZeit", Signatur.Datum & " - " & TimeOfDay)
                    Cmd.Parameters.AddWithValue("?ReplySendTo", CInt(Signatur.KontaktNr))
                    ' The subject is built from Patient1, not from the contact fields used for the
                    ' signature.
                    Cmd.Parameters.AddWithValue("?Betreff", Signatur.Stichwort & " (Patient: " & Patient1.PatientenNummer & ", " & Patient1.Vorname & " " & Patient1.Nachname & ", " & Patient1.Postleitzahl & " " & Patient1.Ort & ")")
                    If Privat = True Then
                        Cmd.Parameters.AddWithValue("?Priorität", "Privat")
                    Else
                        Cmd.Parameters.AddWithValue("?Priorität", "")
                    End If
                    Cmd.Parameters.AddWithValue("?MessageHTML", "")
                    Cmd.Parameters.AddWithValue("?MessageText", "")
                    Cmd.Parameters.AddWithValue("?Anhänge", CInt(FileNr))
                    Cmd.Parameters.AddWithValue("?TreeViewNode", "pst_Postfach")
                    Cmd.Parameters.AddWithValue("?Gelesen", 0)
                    Cmd.ExecuteNonQuery()

                    Cmd.Parameters.Clear()
                    dbPostfach(i) = ""
                Next
            Finally

                If connect IsNot Nothing Then connect.Dispose()

            End Try


            ' Reusing the delete handler removes the archived mail from the list. This runs after
            ' the connection has been disposed.
            Button65_Click(sender, New System.EventArgs)

            Me.Cursor = Cursors.Default

            GUI.Erledigt()
        End If

    End Sub

    Private Sub Button9_Click(sender As Object, e As System.EventArgs) Handles BtnFaxListeAktualisieren.Click

        ' FaxJournal aktualisieren
        frmFax.ucFaxJournal.LoadFaxList()

    End Sub


End Class
