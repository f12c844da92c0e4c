' Polls a MySQL fax table on a timer and moves faxes between it and e-mail in both directions.
' When sending is enabled, each queued row's stored TIFF is turned into a PDF and mailed through
' SMTP. Failed rows leave the queue at once, while successful IDs are collected and marked sent
' only after the data reader is closed. When receiving is enabled, the handler logs on to a POP3
' or IMAP mailbox, converts a PDF attachment (IMAP also takes a TIFF) into a multi-page TIFF,
' inserts it as an incoming fax row and deletes the mail. The shared FaxIsWorking flag keeps one
' cycle running at a time, and a second connection lets updates run while a reader holds the
' first.
Imports ComponentPro.IO
Imports System.IO
Imports ComponentPro.Net
Imports ComponentPro.Net.Mail
Imports ComponentPro.Compression
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Text
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports SeldeLin.Common
Imports System.Data.OleDb
Imports GdPicture9

Partial Public Class frmFaxServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one send-then-receive cycle per tick. Application.DoEvents is called throughout, so
    ''' further Tick events can be dispatched while a cycle is still running. The FaxIsWorking check
    ''' turns those nested ticks into no-ops, and each Exit Sub below first resets the flag to False
    ''' so a later tick can run again.
    ''' </summary>
    Private Sub tmrMail_Tick(sender As Object, e As EventArgs) Handles tmrMail.Tick
        If FaxIsWorking = False Then
            Dim _fileSize As UInt32
            Dim myData() As Byte
            Dim _tmpTIF As Integer = 0
            ' The flag is raised before any database or mail work. Any DoEvents call from here on
            ' that dispatches another tick then finds it set and skips the whole body.
            FaxIsWorking = True
            Dim _SQLReader As MySqlDataReader

            'Abfrage starten, ob neue Faxe vorliegen, welche versendet werden sollen.

            Dim _MySQL As New MySqlConnection("Data Source=" & Registrierung.aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;")
            ' A second connection to the same server is needed. MySQL Connector/NET allows only
            ' one open data reader per connection, and the send loop keeps a reader open on _MySQL
            ' while it has to run UPDATE statements for single rows.
            Dim _MySQL_Warteliste As New MySqlConnection("Data Source=" & Registrierung.aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;")
            Dim _MyCommand As New MySqlCommand

            ' Bound to the second connection. This is the command that can execute while the
            ' reader on _MySQL is still open.
            Dim _MyPageCommand As New MySqlCommand
            ' Collects the IDs of faxes that were mailed successfully. They can only be marked
            ' through _MyCommand after the reader on _MySQL is closed.
            Dim _Warteliste As New List(Of String)
            Dim _MyImaging As New GdPictureImaging
            Dim _MyPDF As New GdPicturePDF
            Dim _i As Integer

            ' Both connections stay open for the whole cycle and are closed together near the end
            ' of the handler.
            _MySQL.Open()
            _MySQL_Warteliste.Open()
            _MyCommand.Connection = _MySQL
            _MyPageCommand.Connection = _MySQL_Warteliste

            ' The send phase runs only when its checkbox is ticked. Otherwise control falls
            ' through to the receive phase at PE.
            If chkMailSende.Checked = True Then
                Try
                    LogMail("Prüfe, ob neue Faxe per E-Mail versendet werden müssen...")
                    Application.DoEvents()
                    'Faxe vorhanden?
                    _MyCommand.CommandText = "SELECT * FROM seldelin_z.Fax WHERE Warteschlange=1"
                    ' Columns are read by position as well as by name. Column 0 is taken as the
                    ' fax key and column 4 as the destination number, so the column order of
                    ' seldelin_z.Fax must not change.
                    _SQLReader = _MyCommand.ExecuteReader
                    ' With no queued rows the reader is closed and the cycle jumps straight to the
                    ' receive phase. This skips the wait-list update, which would have nothing to
                    ' do anyway.
                    If _SQLReader.HasRows = False Then
                        LogMail("Keine neuen Faxe für den Versand vorhanden...")
                        Application.DoEvents()
                        _SQLReader.Close()
                        GoTo PE
                    End If
                Catch ex As Exception
                    ' A failing query ends the entire tick, including the receive phase. The flag
                    ' is reset first.
                    logger.Error(ex, "prüfe, ob Faxe gesendet werden müssen")
                    LogMail(ex.Message)
                    FaxIsWorking = False
                    Exit Sub
                End Try
                LogMail("Neue Faxe vorhanden...")
                Application.DoEvents()

                'Jetzt ist ein Fax vorhanden!

                While _SQLReader.Read()
                    Try
                        ' FaxID is a form-level field. It is reused by every UPDATE and log line
                        ' for this row until the next Read overwrites it.
                        FaxID = _SQLReader.GetString(0)
                        LogMail("Faxversand wird vorbereitet für ID: " & FaxID)
                        Application.DoEvents()
                        'Faxeinträge ohne die entsprechende Faxnummer sind unvollständig und können deswegen nicht versendet werden.

                        If _SQLReader.GetString(4) = "" Then
                            LogMail("Faxnummer ist leer! Versand der ID (" & FaxID & ") wird abgebrochen.")
                            Application.DoEvents()
                            ' The ID is concatenated into the statement as read from column 0. The
                            ' statement runs on the second connection because the reader still
                            ' owns _MySQL.
                            _MyPageCommand.CommandText = "UPDATE seldelin_z.Fax SET Warteschlange=0 WHERE `Index`=" & FaxID
                            _MyPageCommand.ExecuteNonQuery()
                            'Das Fax muss gelöscht werden, aus der Liste der zum versenden hinzugefügten Faxe.
                            Continue While
                        End If
                        'Das Fax aus der Datenbank ins PDF-Format bringen
                        Try
                            ' fax.pdf is a single fixed temp path shared by all rows. Each row
                            ' deletes the previous PDF before writing its own, and a locked file
                            ' skips the row.
                            If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\fax.pdf") = True Then
                                File.Delete(TempVerzeichnis & "\SeldeLin\Fax\fax.pdf")
                            End If
                        Catch ex As Exception
                            LogMail(ex.Message)
                            LogMail("Zugriff Verweigert auf: " & TempVerzeichnis & "\SeldeLin\Fax\fax.pdf")
                            Application.DoEvents()
                            _SQLReader.Close()
                            logger.Error(ex, "Zugriff Verweigert auf: " & TempVerzeichnis & "\SeldeLin\Fax\fax.pdf")
                            Continue While
                        End Try
                        Try
                            LogMail("Daten werden aus der Datenbank gelesen...")
                            Application.DoEvents()

                            ' TIF_File_Size gives the byte count of the stored BLOB. ReDim takes
                            ' an upper bound, so a size of 1000 creates 1001 elements, and
                            ' GetBytes copies 1000 bytes from offset 0 of the TIF_File column into
                            ' them.
                            _fileSize = _SQLReader.GetInt32("TIF_File_Size")               'Schritt 1 festlegen der Größe
                            ReDim myData(_fileSize)
                            _SQLReader.GetBytes(_SQLReader.GetOrdinal("TIF_File"), 0, myData, 0, _fileSize)
                        Catch ex As Exception
                            LogMail(ex.Message)
                            logger.Error(ex, "Hole Multipage Tiff aus der Datenbank")
                        End Try
                        Try
                            LogMail("Daten werden aus der Datenbank gelesen...")
                            Application.DoEvents()

                            _fileSize = _SQLReader.GetInt32("TIF_File_Size")               'Schritt 1 festlegen der Größe
                            ReDim myData(_fileSize)
                            _SQLReader.GetBytes(_SQLReader.GetOrdinal("TIF_File"), 0, myData, 0, _fileSize)
                        Catch ex As Exception
                            LogMail(ex.Message)
                            logger.Error(ex, "Daten werden aus der Datenbank gelesen")
                        End Try

                        Try
                            LogMail("Daten werden ins PDF-Format gebracht...")
                            Application.DoEvents()

                            ' The raw bytes become an imaging handle, an integer id for the
                            ' decoded image, which is then converted to 8-bit grayscale. All later
                            ' page operations and the release below use this handle.
                            _tmpTIF = _MyImaging.CreateGdPictureImageFromByteArray(myData)
                            _MyImaging.ConvertTo8BppGrayScaleAdv(_tmpTIF)

                        Catch ex As Exception
                            LogMail(ex.Message)
                            logger.Error(ex, "Daten werden ins PDF-Format gebracht")
                        End Try
                        _MyPDF.NewPDF()
                        ' A page count of 0 is treated as a single-page image and added once.
                        ' Otherwise each TIFF page is selected with a 1-based index and appended
                        ' to the new PDF as its own page.
                        If _MyImaging.TiffGetPageCount(_tmpTIF) = 0 Then
                            _MyPDF.AddImageFromGdPictureImage(_tmpTIF, False, True)
                        Else
                            For i = 1 To _MyImaging.TiffGetPageCount(_tmpTIF)
                                _MyImaging.TiffSelectPage(_tmpTIF, i)
                                _MyPDF.AddImageFromGdPictureImage(_tmpTIF, False, True)
                            Next
                        End If
                        ' The PDF is written to the fixed temp path that the mail attachment below
                        ' reads from. The image handle is released once the document is saved and
                        ' closed.
                        _MyPDF.SaveToFile(TempVerzeichnis & "\SeldeLin\Fax\fax.pdf")
                        _MyPDF.CloseDocument()
                        _MyImaging.ReleaseGdPictureImage(_tmpTIF)
                        ' This pause blocks the UI thread for two seconds after the PDF has been
                        ' written and before the mail is built.
                        Thread.Sleep(2000)

                        LogMail("Fax wird jetzt gesendet....")
                        Application.DoEvents()
                        ' Mail is sent only when the protocol box holds POP3. With any other
                        ' selection, no mail is sent and the ID is not added to _Warteliste, so
                        ' the row keeps Warteschlange=1.
                        If CbFaxToMailProtokoll.SelectedItem = "POP3" Then
                            Dim _smtp As New SmtpClient
                            Dim _mailsecurity As SecurityMode

                            ' The security box is mapped to a SecurityMode. "Normal" or an empty
                            ' text means no encryption, "SSL" means a TLS connection from the
                            ' start, and any other text means Explicit, which upgrades the
                            ' connection after connecting.
                            If cboSMTPSec1.Text = "Normal" Or cboSMTPSec1.Text = "" Then
                                _mailsecurity = SecurityMode.None
                            ElseIf cboSMTPSec1.Text = "SSL" Then
                                _mailsecurity = SecurityMode.Implicit
                            Else
                                _mailsecurity = SecurityMode.Explicit
                            End If
                            Try
                                ' CInt throws on a non-numeric port text. That exception, like a
                                ' failed connect or login, lands in the catch, which ends the
                                ' whole tick; rows not yet read stay queued and IDs already in
                                ' _Warteliste are not marked.
                                _smtp.Connect(txtMailSMTPServer.Text, CInt(txtMailSMTPPort.Text), _mailsecurity)
                                _smtp.Authenticate(txtMailUsername.Text, txtMailPasswort.Text)
                            Catch ex As Exception
                                logger.Error(ex, "SMTP-Fehler")
                                LogMail("SMTP-Fehler: " & ex.Message.ToString())
                                Application.DoEvents()
                                FaxIsWorking = False
                                Exit Sub
                            End Try
                            Dim _message As New MailMessage
                            ' The subject and body are replaced by the fax number only when the
                            ' text box holds exactly "[FaxNr]". Any other text is sent unchanged.
                            If txtMailBetreff.Text = "[FaxNr]" Then
                                _message.Subject = _SQLReader.GetString(4)
                            Else
                                _message.Subject = txtMailBetreff.Text
                            End If
                            If txtMailNachricht.Text = "[FaxNr]" Then
                                _message.BodyText = _SQLReader.GetString(4)
                            Else
                                _message.BodyText = txtMailNachricht.Text
                            End If
                            ' In the recipient, the "[FaxNr]" token is replaced wherever it
                            ' appears. For a number 0301234, the token alone becomes 0301234, and
                            ' any text around the token is kept as typed.
                            If txtMailEmpfänger.Text.Contains("[FaxNr]") = True Then
                                _message.[To].Add(txtMailEmpfänger.Text.Replace("[FaxNr]", _SQLReader.GetString(4)))
                            Else
                                _message.[To].Add(txtMailEmpfänger.Text)
                            End If
                            _message.From.Add(txtMailAbsenderMail.Text)
                            ' The PDF saved above is attached from its temp path, so it has to
                            ' exist until Send finishes.
                            _message.Attachments.Add(TempVerzeichnis & "\SeldeLin\Fax\fax.pdf")
                            Try
                                LogMail("Fax wird an folgende Nummer gesendet: " & _SQLReader.GetString(4))
                                Application.DoEvents()
                                _smtp.Send(_message)
                                _smtp.Disconnect()
                                _message = Nothing
                                _smtp = Nothing
                                LogMail("Aktualisiere Sende-Eintrag in der Datenbank. (FaxID=" & CStr(FaxID) & ")")
                                ' Only the ID is recorded here. The FaxOK update runs after the
                                ' loop, because _MyCommand shares _MySQL with the open reader.
                                _Warteliste.Add(CStr(FaxID))
                                Application.DoEvents()
                                LogMail("Fax wurde erfolgreich versendet.")
                                Application.DoEvents()
                            Catch ex As Exception
                                logger.Error(ex, "SMTP-Fehler beim Versand des Faxes. Das Fax wird von der Warteschlange entfernt und als 'Nicht gesendet' gelistet.")
                                LogMail("SMTP-Fehler beim Versand des Faxes. Das Fax wird von der Warteschlange entfernt und als 'Nicht gesendet' gelistet. Fehler: " & ex.Message.ToString())
                                ' A send failure takes the fax off the queue without setting
                                ' FaxOK, so the fax is not retried automatically.
                                _MyPageCommand.CommandText = "UPDATE seldelin_z.Fax SET Warteschlange=0 WHERE `Index`=" & FaxID
                                _MyPageCommand.ExecuteNonQuery()
                                Continue While
                            End Try
                        End If
                    Catch ex As Exception
                        ' This outer catch handles errors anywhere else in the row's processing.
                        ' It dequeues the row the same way and continues with the next row.
                        FaxIsWorking = False
                        logger.Error(ex, "Fehler beim Versand des Faxes. Das Fax wird von der Warteschlange entfernt und als 'Nicht gesendet' gelistet.")
                        LogMail("Fehler beim Versand des Faxes. Das Fax wird von der Warteschlange entfernt und als 'Nicht gesendet' gelistet. Fehler: " & ex.Message.ToString())
                        _MyPageCommand.CommandText = "UPDATE seldelin_z.Fax SET Warteschlange=0 WHERE `Index`=" & FaxID
                        _MyPageCommand.ExecuteNonQuery()
                        Continue While
                    End Try
                End While
                LogMail("Verbindung zur Datenbank wird geschlossen...")
                Application.DoEvents()
                Try
                    ' The reader is closed before the wait-list loop, because that loop runs
                    ' commands on the same connection the reader used.
                    _SQLReader.Close()
                Catch ex As Exception
                    logger.Error(ex, "Verbindung zur Datenbank wird geschlossen")
                End Try

                Application.DoEvents()

                LogMail("Aktualisiere die Warteliste...")
                ' Each collected ID is converted back with CInt and marked as sent (FaxOK=1) and
                ' dequeued in one statement. For example, two successful IDs produce two UPDATEs.
                For _i = 0 To _Warteliste.Count - 1
                    _MyCommand.CommandText = "UPDATE seldelin_z.Fax SET FaxOK=1, Warteschlange=0 WHERE `Index`=" & CInt(_Warteliste(_i))
                    _MyCommand.ExecuteNonQuery()
                Next
                ' The list is emptied so its IDs cannot be marked twice.
                _Warteliste.Clear()
            End If
PE:
            ' The receive phase is reached either after sending or directly through PE. It runs
            ' only when its checkbox is ticked.
            If chkMailEmpfange.Checked = True Then
                'Prüfen ob neue Faxe vorliegen
                LogMail("Prüfe, ob neue Faxe zum Abruf vorhanden sind...")
                Application.DoEvents()
                ' The same protocol box chooses between POP3 and IMAP. Any value other than POP3
                ' takes the IMAP branch.
                If CbFaxToMailProtokoll.SelectedItem = "POP3" Then
                    'Öffne Verbindung zum POP3 Server
                    Dim u As Pop3Client = New Pop3Client
                    Dim DeletedMessages(200) As String
                    Dim MainStream As New MemoryStream
                    Dim mimeMessages As AttachmentCollection = New AttachmentCollection
                    Dim AnhangStream As New MemoryStream
                    Dim UIDCountList(100) As Integer

                    Try
                        Dim _mailsecurity As SecurityMode

                        ' Receiving uses the POP security box with the same mapping as for
                        ' sending. It shares the user name and password fields with SMTP.
                        If cboPOPSec1.Text = "Normal" Or cboPOPSec1.Text = "" Then
                            _mailsecurity = SecurityMode.None
                        ElseIf cboPOPSec1.Text = "SSL" Then
                            _mailsecurity = SecurityMode.Implicit
                        Else
                            _mailsecurity = SecurityMode.Explicit
                        End If
                        LogMail("Verbinde mit dem POP3 - Konto...")
                        Application.DoEvents()
                        'Connect to the server.
                        u.Connect(txtMailPOP3Server.Text, CInt(txtMailPOP3Port.Text), _mailsecurity)
                        ' Logon to the server.
                        u.Authenticate(txtMailUsername.Text, txtMailPasswort.Text)
                    Catch ex As Exception
                        ' Cancel aborts the half-open session before the tick ends with the flag
                        ' reset.
                        u.Cancel()
                        logger.Error(ex, "POP3-Fehler")
                        LogMail("POP3-Fehler: " & ex.Message.ToString())
                        FaxIsWorking = False

                        Exit Sub
                    End Try
                    'Prüfen ob überhaupt Nachrichten auf dem Konto vorhanden sind.
                    Dim messageCollection As Pop3MessageCollection
                    LogMail("Prüfe, ob Nachrichten auf dem Konto vorhanden sind...")
                    Application.DoEvents()
                    Try
                        'Überprüfen ob Nachrichten vorhanden sind.
                        If u.GetMailboxInfo().MessageCount > 0 Then
                            ' The message list is fetched only when the mailbox reports at least
                            ' one message. An empty mailbox disconnects and ends the tick early,
                            ' before the shared cleanup at the end of the handler.
                            messageCollection = u.ListMessages(Pop3EnvelopeParts.All)
                        Else
                            u.Disconnect(False)
                            LogMail("Keine neuen Faxe im POP3 Server vorhanden...")
                            Application.DoEvents()
                            FaxIsWorking = False
                            Exit Sub
                        End If
                    Catch ex As Exception
                        logger.Error(ex, "POP3-Fehler")
                        LogMail("POP3-Fehler: " & ex.Message.ToString())
                        Application.DoEvents()
                        u.Disconnect(False)
                        FaxIsWorking = False
                        Exit Sub
                    End Try
                    ' Loop through the mails, downloading those with faxes.
                    If messageCollection.Count > 0 Then
                        LogMail("Neue Mails sind vorhanden...")
                        Application.DoEvents()
                        Dim index As Long
                        'Für jede vorhandene Nachricht
                        For index = 0 To messageCollection.Count - 1
                            ' The log shows 1-based numbers, while index stays 0-based for the
                            ' collection lookup.
                            LogMail("Empfange Mail Nr." & index + 1)
                            Dim msg As Pop3Message = messageCollection(CInt(index))
                            Try
                                'Die Email Nachricht herunterladen
                                Dim mstream As MemoryStream = New MemoryStream
                                ' Each message is downloaded by its sequence number into its own
                                ' memory stream. Deletion further down uses the same sequence
                                ' number.
                                u.DownloadMessage(msg.SequenceNumber, mstream)
                                ' The download leaves the stream position at its end, so it is
                                ' rewound before MailMessage parses it.
                                mstream.Seek(0, SeekOrigin.Begin)
                                Dim _message As MailMessage
                                _message = New MailMessage(mstream)
                                ' A mail without attachments skips this block and reaches NM
                                ' directly. So every mail that downloads and parses is deleted
                                ' from the server, whether or not it held a fax.
                                If _message.Attachments.Count <> 0 Then
                                    Try
                                        ' The temp files from a previous mail are removed first.
                                        ' If they cannot be deleted, the tick stops with the flag
                                        ' reset.
                                        If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf") = True Then
                                            File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf")
                                        End If
                                        If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif") = True Then
                                            File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                                        End If
                                    Catch ex As Exception
                                        logger.Error(ex, "Fehler beim löschen der temporären Dateien")
                                        LogMail("Fehler beim löschen der temporären Dateien")
                                        Application.DoEvents()
                                        FaxIsWorking = False
                                        Exit Sub
                                    End Try

                                    'Jetzt den Anhang suchen
                                    Dim n As Integer = 0
                                    ' Only the last three characters of each attachment name are
                                    ' checked, without regard to case. The first match is saved to
                                    ' NewFile.pdf and the loop exits early, so n keeps that
                                    ' match's index.
                                    For n = 0 To _message.Attachments.Count - 1
                                        If LCase(VB.Right(_message.Attachments(n).FileName, 3)) = "pdf" Then
                                            _message.Attachments(n).Save(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf")
                                            Exit For
                                        End If
                                    Next
                                    ' If no attachment matched, the For loop ran to completion and
                                    ' n equals Count. For example, two attachments with no PDF
                                    ' leave n at 2.
                                    If n >= _message.Attachments.Count Then
                                        LogMail("Die E-Mail enthält keinen Anhang als PDF. Entweder ist diese Mail SPAM oder keine Fax. Die E-Mail wird nun vom Mail-Server gelöscht.")
                                        Application.DoEvents()
                                        _message = Nothing
                                        ' Mails without a PDF still go to NM and are deleted from
                                        ' the server.
                                        GoTo NM
                                    End If

                                    LogMail("Die Fax-Datei wird nun konvertiert...")
                                    Application.DoEvents()
                                    Dim _tif As Integer = 0
                                    Dim _tmp As Integer = 0

                                    _MyPDF.LoadFromFile(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf", True)

                                    ' Every PDF page is rendered at 200 DPI. The first rendered
                                    ' page creates the multi-page TIFF, later pages are inserted
                                    ' into it, and each page image is released right after use.
                                    For i = 1 To _MyPDF.GetPageCount()
                                        _MyPDF.SelectPage(i)
                                        _tmp = _MyPDF.RenderPageToGdPictureImage(200, True)
                                        If _tif = 0 Then
                                            _tif = _MyImaging.TiffCreateMultiPageFromGdPictureImage(_tmp)
                                        Else
                                            _MyImaging.TiffInsertPageFromGdPictureImage(_tif, i + 1, _tmp)
                                        End If
                                        _MyImaging.ReleaseGdPictureImage(_tmp)
                                    Next

                                    ' The PDF document is closed before its temp file is deleted.
                                    _MyPDF.CloseDocument()

                                    If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf") = True Then
                                        File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf")
                                    End If

                                    LogMail("Die Fax-Datei wird nun in die Datenbank eingetragen...")
                                    Application.DoEvents()
                                    Dim _tifStream As New MemoryStream
                                    ' The TIFF is encoded into memory with the compression
                                    ' argument passed as given. The TIFF handle is released right
                                    ' after, since only the stream is needed for the insert.
                                    _MyImaging.SaveAsStream(_tif, _tifStream, GdPicture9.DocumentFormat.DocumentFormatTIFF, 4)
                                    _MyImaging.ReleaseGdPictureImage(_tif)

                                    ' The connection is set again because _MyCommand is also used
                                    ' by the send phase. The reader on _MySQL is already closed at
                                    ' this point.
                                    _MyCommand.Connection = _MySQL
                                    ' The ?-prefixed names are MySQL Connector/NET parameter
                                    ' markers. Each one is filled by an AddWithValue call below.
                                    _MyCommand.CommandText = "INSERT INTO seldelin_z.Fax (ArchivEingang, Datum, Uhrzeit, AbsenderNummer, AbsenderName, KW, Monat, Jahr, Gesehen, Gedruckt, Bestätigung, FaxOK, Warteschlange, SendeDatum, SendeZeit, Anwahlen, LogFile, TIF_File_Size, TIF_File) VALUES (?ArchivEingang, ?Datum, ?Uhrzeit, ?AbsenderNummer, ?AbsenderName, ?KW, ?Monat, ?Jahr, ?Gesehen, ?Gedruckt, ?Bestätigung, ?FaxOK, ?Warteschlange, ?SendeDatum, ?SendeZeit, ?Anwahlen, ?LogFile, ?TIF_File_Size, ?TIF_File)"
                                    ' The new row is flagged as an incoming archive entry,
                                    ' ArchivEingang=1.
                                    _MyCommand.Parameters.AddWithValue("?ArchivEingang", 1)
                                    _MyCommand.Parameters.AddWithValue("?Datum", Now.Date)
                                    _MyCommand.Parameters.AddWithValue("?Uhrzeit", Now.TimeOfDay)
                                    Try
                                        Dim _gsub As String
                                        ' The mail subject is stored as the sender number. An
                                        ' empty subject, or an error while reading it, stores
                                        ' "Unbekannt".
                                        _gsub = _message.Subject
                                        If _gsub = "" Then
                                            _MyCommand.Parameters.AddWithValue("?AbsenderNummer", "Unbekannt")
                                        Else
                                            _MyCommand.Parameters.AddWithValue("?AbsenderNummer", _gsub)
                                        End If
                                    Catch ex As Exception
                                        FaxIsWorking = False
                                        logger.Error(ex, "Unbekannt")
                                        _MyCommand.Parameters.AddWithValue("?AbsenderNummer", "Unbekannt")
                                    End Try
                                    _MyCommand.Parameters.AddWithValue("?AbsenderName", "")
                                    ' The calendar week counts weeks starting on Monday, and week
                                    ' 1 is the first week that has at least four days in the new
                                    ' year.
                                    _MyCommand.Parameters.AddWithValue("?KW", DatePart(DateInterval.WeekOfYear, DateTime.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays))
                                    ' Month and year are cut from the string form of today's date,
                                    ' so they depend on the short date format. With a
                                    ' day.month.year layout, the left five characters end in the
                                    ' two-digit month and the right four are the year.
                                    _MyCommand.Parameters.AddWithValue("?Monat", VB.Right(VB.Left(Now.Date, 5), 2))
                                    _MyCommand.Parameters.AddWithValue("?Jahr", VB.Right(Now.Date, 4))
                                    _MyCommand.Parameters.AddWithValue("?Gesehen", 0)
                                    _MyCommand.Parameters.AddWithValue("?Gedruckt", 0)
                                    _MyCommand.Parameters.AddWithValue("?Bestätigung", "")
                                    ' FaxOK=1 together with Warteschlange=0 keeps the incoming row
                                    ' out of the send query, which selects only Warteschlange=1.
                                    _MyCommand.Parameters.AddWithValue("?FaxOK", 1)
                                    _MyCommand.Parameters.AddWithValue("?Warteschlange", 0)
                                    _MyCommand.Parameters.AddWithValue("?SendeDatum", Now.Date)
                                    _MyCommand.Parameters.AddWithValue("?SendeZeit", Now.TimeOfDay)
                                    _MyCommand.Parameters.AddWithValue("?Anwahlen", 0)
                                    _MyCommand.Parameters.AddWithValue("?LogFile", "")
                                    ' The stored size is the array length. For a 5000-byte stream,
                                    ' UBound gives 4999 and adding 1 gives 5000, the same count
                                    ' the send phase later reads back from TIF_File_Size.
                                    _MyCommand.Parameters.AddWithValue("?TIF_File_Size", UBound(_tifStream.ToArray) + 1)
                                    _MyCommand.Parameters.AddWithValue("?TIF_File", _tifStream.ToArray)
                                    _MyCommand.ExecuteNonQuery()
                                    ' The parameters are cleared so the next mail's INSERT does
                                    ' not add a second set with the same names.
                                    _MyCommand.Parameters.Clear()
                                    Try
                                        _tifStream.Flush()
                                    Catch ex As Exception
                                        logger.Error(ex, "Versuche Tiff Stream zu löschen")
                                    End Try

                                    LogMail("Fax in die Datenbank geschrieben")
                                    Application.DoEvents()
                                End If

NM:
                                ' Delete the mail now that we've downloaded it.
                                Try
                                    ' The mail is deleted by the sequence number it was downloaded
                                    ' with. This runs both after a fax was stored and when the
                                    ' mail was skipped at NM.
                                    u.Delete(msg.SequenceNumber)
                                    _message = Nothing
                                    MainStream.Flush()
                                    AnhangStream.Flush()
                                    mstream.Flush()
                                    LogMail("Die E-Mail wurde erfolgreich vom Mail-Server gelöscht.")
                                    Application.DoEvents()
                                Catch ex As Exception
                                    logger.Error(ex, "Pop3 Fehler")
                                    LogMail("POP3-Fehler: " & ex.Message.ToString())
                                    Application.DoEvents()
                                End Try
                            Catch ex As Exception
                                'Fehler beim Zugriff auf die Source des Fax.
                                logger.Error(ex, "Pop3 Fehler")
                                LogMail("POP3-Fehler: " & ex.Message.ToString())
                                Application.DoEvents()
                                ' An error while downloading or storing one mail stops the loop,
                                ' so later mails stay on the server until the next tick.
                                Exit For
                            End Try
                        Next index
                    End If

                    LogMail("Trenne die Verbindung zum Mailserver und zum SQL-Server...")
                    Application.DoEvents()
                    ' The POP3 session ends here. Both MySQL connections stay open until the
                    ' shared cleanup at the end of the handler.
                    u.Disconnect(False)
                    u = Nothing
                Else
                    'Öffne Verbindung zum IMAP Server
                    Dim u As ImapClient = New ImapClient
                    Dim DeletedMessages(200) As Object
                    Dim messageCollection As ImapMessageCollection
                    Dim index As Long
                    Dim msg As ImapMessage
                    Dim MainStream As New MemoryStream
                    Dim mimeMessages As AttachmentCollection = New AttachmentCollection
                    Dim _message As MailMessage
                    Dim mstream As MemoryStream
                    Dim AnhangStream As New MemoryStream
                    Dim UIDCountList(100) As Integer

                    Try
                        Dim _mailsecurity As SecurityMode

                        ' IMAP reads its security mode, server, port and login from the same POP3
                        ' fields, with the same mapping.
                        If cboPOPSec1.Text = "Normal" Or cboPOPSec1.Text = "" Then
                            _mailsecurity = SecurityMode.None
                        ElseIf cboPOPSec1.Text = "SSL" Then
                            _mailsecurity = SecurityMode.Implicit
                        Else
                            _mailsecurity = SecurityMode.Explicit
                        End If
                        LogMail("Verbinde mit dem IMAP - Konto...")
                        Application.DoEvents()
                        'Connect to the server.
                        u.Connect(txtMailPOP3Server.Text, CInt(txtMailPOP3Port.Text), _mailsecurity)
                        ' Logon to the server.
                        u.Authenticate(txtMailUsername.Text, txtMailPasswort.Text)
                        ' The INBOX folder is selected inside the connect block, before listing. A
                        ' failure here is handled like a failed login.
                        u.Select("INBOX")
                    Catch ex As Exception
                        u.Cancel()
                        logger.Error(ex, "IMAP-Fehler")
                        LogMail("IMAP-Fehler: " & ex.Message.ToString())
                        FaxIsWorking = False

                        Exit Sub
                    End Try
                    'Prüfen ob überhaupt Nachrichten auf dem Konto vorhanden sind.
                    LogMail("Prüfe, ob Nachrichten auf dem Konto vorhanden sind...")
                    Application.DoEvents()
                    Try
                        ' An empty message list disconnects and ends the tick early, with the flag
                        ' reset.
                        messageCollection = u.ListMessages()
                        If messageCollection.Count = 0 Then
                            u.Disconnect()
                            LogMail("Keine neuen Faxe im IMAP Server vorhanden...")
                            Application.DoEvents()
                            FaxIsWorking = False
                            Exit Sub
                        End If
                    Catch ex As Exception
                        logger.Error(ex, "IMAP-Fehler")
                        LogMail("IMAP-Fehler: " & ex.Message.ToString())
                        Application.DoEvents()
                        u.Disconnect()
                        FaxIsWorking = False
                        Exit Sub
                    End Try
                    ' Loop through the mails, downloading those with faxes.
                    If messageCollection.Count > 0 Then
                        LogMail("Neue Mails sind vorhanden...")
                        Application.DoEvents()
                        'Für jede vorhandene Nachricht
                        For index = 0 To messageCollection.Count - 1
                            LogMail("Empfange Mail Nr." & index + 1)
                            msg = messageCollection(CInt(index))
                            Try
                                'Die Email Nachricht herunterladen
                                mstream = New MemoryStream
                                ' The message is downloaded by sequence number and the stream is
                                ' rewound before it is parsed, as in the POP3 branch.
                                u.DownloadMessage(msg.SequenceNumber, mstream)
                                mstream.Seek(0, SeekOrigin.Begin)
                                _message = New MailMessage(mstream)
                                ' Mails without attachments skip to NMI and are deleted like all
                                ' other processed mails.
                                If _message.Attachments.Count <> 0 Then
                                    Try
                                        If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf") = True Then
                                            File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf")
                                        End If
                                        If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif") = True Then
                                            File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                                        End If
                                    Catch ex As Exception
                                        logger.Error(ex, "Fehler beim löschen der temporären Dateien")
                                        LogMail("Fehler beim löschen der temporären Dateien")
                                        Application.DoEvents()
                                        FaxIsWorking = False
                                        Exit Sub
                                    End Try

                                    'Jetzt den Anhang suchen
                                    Dim n As Integer = 0
                                    ' Per attachment, the PDF test runs first and the TIFF test
                                    ' second, and the first match ends the loop. Any name
                                    ' containing ".tiff" also contains ".tif", so one Contains
                                    ' check covers both spellings.
                                    For n = 0 To _message.Attachments.Count - 1
                                        If LCase(VB.Right(_message.Attachments(n).FileName, 3)) = "pdf" Then
                                            _message.Attachments(n).Save(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf")
                                            Exit For
                                        End If
                                        If LCase(_message.Attachments(n).FileName).Contains(".tif") Or LCase(_message.Attachments(n).FileName).Contains(".tiff") Then
                                            _message.Attachments(n).Save(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                                            Exit For
                                        End If
                                    Next
                                    ' n stays below Count only when a PDF or TIFF was saved. The
                                    ' log text names only PDF.
                                    If n >= _message.Attachments.Count Then
                                        LogMail("Die E-Mail enthält keinen Anhang als PDF. Entweder ist diese Mail SPAM oder keine Fax. Die E-Mail wird nun vom Mail-Server gelöscht.")
                                        Application.DoEvents()
                                        _message = Nothing
                                        GoTo NMI
                                    End If

                                    LogMail("Die Fax-Datei wird nun konvertiert...")
                                    Application.DoEvents()
                                    Dim _tif As Integer = 0
                                    Dim _tmp As Integer = 0

                                    ' Loading NewFile.pdf throws when only a TIFF was saved. The
                                    ' catch then opens NewFile.tif through the imaging object
                                    ' instead of rendering PDF pages.
                                    Try
                                        _MyPDF.LoadFromFile(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf", True)

                                        For i = 1 To _MyPDF.GetPageCount()
                                            _MyPDF.SelectPage(i)
                                            _tmp = _MyPDF.RenderPageToGdPictureImage(200, True)
                                            If _tif = 0 Then
                                                _tif = _MyImaging.TiffCreateMultiPageFromGdPictureImage(_tmp)
                                            Else
                                                _MyImaging.TiffInsertPageFromGdPictureImage(_tif, i + 1, _tmp)
                                            End If
                                            _MyImaging.ReleaseGdPictureImage(_tmp)
                                        Next

                                        _MyPDF.CloseDocument()
                                    Catch ex As Exception
                                        _MyImaging.CreateGdPictureImageFromFile(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                                    End Try

                                    ' Both temp files are removed whichever of them was written,
                                    ' so the next mail starts with neither present.
                                    If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf") = True Then
                                        File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.pdf")
                                    End If
                                    If File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif") = True Then
                                        File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                                    End If

                                    LogMail("Die Fax-Datei wird nun in die Datenbank eingetragen...")
                                    Application.DoEvents()
                                    Dim _tifStream As New MemoryStream
                                    ' Encoding, release and the parameterized INSERT below follow
                                    ' the POP3 branch step by step, with the same column values.
                                    _MyImaging.SaveAsStream(_tif, _tifStream, GdPicture9.DocumentFormat.DocumentFormatTIFF, 4)
                                    _MyImaging.ReleaseGdPictureImage(_tif)

                                    _MyCommand.Connection = _MySQL
                                    _MyCommand.CommandText = "INSERT INTO seldelin_z.Fax (ArchivEingang, Datum, Uhrzeit, AbsenderNummer, AbsenderName, KW, Monat, Jahr, Gesehen, Gedruckt, Bestätigung, FaxOK, Warteschlange, SendeDatum, SendeZeit, Anwahlen, LogFile, TIF_File_Size, TIF_File) VALUES (?ArchivEingang, ?Datum, ?Uhrzeit, ?AbsenderNummer, ?AbsenderName, ?KW, ?Monat, ?Jahr, ?Gesehen, ?Gedruckt, ?Bestätigung, ?FaxOK, ?Warteschlange, ?SendeDatum, ?SendeZeit, ?Anwahlen, ?LogFile, ?TIF_File_Size, ?TIF_File)"
                                    _MyCommand.Parameters.AddWithValue("?ArchivEingang", 1)
                                    _MyCommand.Parameters.AddWithValue("?Datum", Now.Date)
                                    _MyCommand.Parameters.AddWithValue("?Uhrzeit", Now.TimeOfDay)
                                    Try
                                        Dim _gsub As String
                                        ' As in POP3, the subject becomes the sender number, and
                                        ' an empty subject or an error stores "Unbekannt".
                                        _gsub = _message.Subject
                                        If _gsub = "" Then
                                            _MyCommand.Parameters.AddWithValue("?AbsenderNummer", "Unbekannt")
                                        Else
                                            _MyCommand.Parameters.AddWithValue("?AbsenderNummer", _gsub)
                                        End If
                                    Catch ex As Exception
                                        logger.Error(ex, "Unbekannt")
                                        _MyCommand.Parameters.AddWithValue("?AbsenderNummer", "Unbekannt")
                                    End Try
                                    _MyCommand.Parameters.AddWithValue("?AbsenderName", "")
                                    _MyCommand.Parameters.AddWithValue("?KW", DatePart(DateInterval.WeekOfYear, DateTime.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays))
                                    _MyCommand.Parameters.AddWithValue("?Monat", VB.Right(VB.Left(Now.Date, 5), 2))
                                    _MyCommand.Parameters.AddWithValue("?Jahr", VB.Right(Now.Date, 4))
                                    _MyCommand.Parameters.AddWithValue("?Gesehen", 0)
                                    _MyCommand.Parameters.AddWithValue("?Gedruckt", 0)
                                    _MyCommand.Parameters.AddWithValue("?Bestätigung", "")
                                    _MyCommand.Parameters.AddWithValue("?FaxOK", 1)
                                    _MyCommand.Parameters.AddWithValue("?Warteschlange", 0)
                                    _MyCommand.Parameters.AddWithValue("?SendeDatum", Now.Date)
                                    _MyCommand.Parameters.AddWithValue("?SendeZeit", Now.TimeOfDay)
                                    _MyCommand.Parameters.AddWithValue("?Anwahlen", 0)
                                    _MyCommand.Parameters.AddWithValue("?LogFile", "")
                                    _MyCommand.Parameters.AddWithValue("?TIF_File_Size", UBound(_tifStream.ToArray) + 1)
                                    _MyCommand.Parameters.AddWithValue("?TIF_File", _tifStream.ToArray)
                                    _MyCommand.ExecuteNonQuery()
                                    _MyCommand.Parameters.Clear()
                                    Try
                                        _tifStream.Flush()
                                    Catch ex As Exception
                                        FaxIsWorking = False
                                        logger.Error(ex, "Versuche Tiff Stream zu löschen")
                                    End Try

                                    LogMail("Fax in die Datenbank geschrieben")
                                    Application.DoEvents()
                                End If

NMI:
                                ' Delete the mail now that we've downloaded it.
                                Try
                                    ' On IMAP, DeleteMessage only flags the message. It is removed
                                    ' from the server when Purge runs after the loop.
                                    u.DeleteMessage(msg.SequenceNumber)
                                    _message = Nothing
                                    MainStream.Flush()
                                    AnhangStream.Flush()
                                    mstream.Flush()
                                    LogMail("Die E-Mail wurde erfolgreich vom Mail-Server gelöscht.")
                                    Application.DoEvents()
                                Catch ex As Exception
                                    logger.Error(ex, "IMAP Fehler")
                                    LogMail("IMAP-Fehler: " & ex.Message.ToString())
                                    Application.DoEvents()
                                End Try
                            Catch ex As Exception
                                FaxIsWorking = False
                                logger.Error(ex, "IMAP Fehler")
                                LogMail("IMAP-Fehler: " & ex.Message.ToString())
                                Application.DoEvents()
                                ' An error on one mail stops the loop. Purge below still runs for
                                ' the mails flagged so far.
                                Exit For
                            End Try
                        Next index
                        ' Purge expunges all messages flagged as deleted in this session in one
                        ' step.
                        u.Purge()
                    End If

                    LogMail("Trenne die Verbindung zum Mailserver und zum SQL-Server...")
                    Application.DoEvents()
                    u.Disconnect()
                    u = Nothing
                End If
            End If

            ' Both database connections are closed only when the cycle reaches this point. The
            ' early Exit Sub paths above leave without passing here.
            _MySQL.Close()
            _MySQL_Warteliste.Close()
            LogMail("Arbeitsspeicher wird geleert...")

            ' The imaging and PDF objects are dropped and a garbage collection is forced, so their
            ' memory can be reclaimed before the next tick creates new ones.
            _MyImaging = Nothing
            _MyPDF = Nothing
            GC.Collect()
            LogMail("Fax-Rundruf abgeschlossen...")
            Application.DoEvents()
            ' Clearing the flag is the final step. It lets the next Tick start a new cycle.
            FaxIsWorking = False
        End If

    End Sub

End Class
