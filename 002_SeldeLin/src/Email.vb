' Downloads mail from an IMAP folder or a POP3 mailbox into MySQL tables, carries an account
' rename over to the stored mail, and offers small lookup and date-parsing helpers. Both download
' routines copy their connection settings from shared eMail_ values. Each loads the UniqueIDs
' already stored for the logged-in user and for the public account, skips any message whose ID is
' known, and writes a new message to eMails before recording its ID in eMailUniqueID. Progress is
' reported through eMail_ProgressValue and eMail_ProgressMax. The POP3 routine also removes
' messages from the server according to eMail_DeleteOption, and errors are mostly shown with
' MsgBox or logged rather than rethrown.
Imports System
Imports System.Data
Imports NorvoZo
Imports Elegant.Ui
Imports ComponentPro.Net.Mail
Imports ComponentPro
Imports ComponentPro.Imaging
Imports System.Drawing
Imports System.ServiceProcess
Imports System.Management
Imports System.Drawing.Imaging
Imports NLog
Imports System.Text.RegularExpressions
Imports MimeKit
Imports System.IO

Module Email
    ''' <summary>
    ''' Shared NLog logger for the module; GetCurrentClassLogger names it after the enclosing type.
    ''' </summary>
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

#Region "eMail Modul"
    ''' <summary>
    ''' Downloads each message in the given IMAP folder that is not yet recorded in eMailUniqueID.
    ''' Settings are copied at entry, so changes during the run have no effect on it. A message is
    ''' stored in eMails first, and its UID is recorded only after that insert succeeds, so a failed
    ''' insert leaves the message to be fetched again on the next call. IMAP messages are not
    ''' deleted from the server here.
    ''' </summary>
    Public Sub eMail_IMAPDownload(ByVal IMAPFolder As String)
        Dim ArchivTabelle As Boolean
        Dim Kontobezeichnung As String = eMail_Kontobezeichnung
        Dim Verschlüsselung As String = eMail_Verschlüsselung
        Dim ServerName As String = eMail_ServerName
        Dim Serverport As String = eMail_ServerPort
        Dim Benutzername As String = eMail_Username
        Dim Benutzerpasswort As String = eMail_Passwort

        Dim IMAPClient As New ImapClient
        Dim IMAPMessage As ImapMessageCollection

        Dim InsertCmd As New MySql.Data.MySqlClient.MySqlCommand
        ' Holds 201 attachment entries (indices 0 to 200); the array is reused for every message
        ' and cleared before each one.
        Dim strAttachmentName(200) As String
        Dim listUID As New List(Of String)
        Dim MimeMessage As New ComponentPro.Net.Mail.MailMessage
        Dim colAnhange As New ComponentPro.Net.Mail.AttachmentCollection

        Dim Security As ComponentPro.Net.SecurityMode
        ' The encryption setting picks the security mode. "Auto" or empty gives None, "SSL" gives
        ' Implicit (TLS from the start), and any other value, for example "TLS", gives Explicit
        ' (an upgrade after connecting).
        If Verschlüsselung = "Auto" Or Verschlüsselung = "" Then
            Security = ComponentPro.Net.SecurityMode.None
        ElseIf Verschlüsselung = "SSL" Then
            Security = ComponentPro.Net.SecurityMode.Implicit
        Else
            Security = ComponentPro.Net.SecurityMode.Explicit
        End If
        Try
            ' CInt throws on a non-numeric port. That error and any login failure land in the
            ' catch, which cancels the client and exits before the database is touched.
            IMAPClient.Connect(ServerName, CInt(Serverport), Security)
            IMAPClient.Authenticate(Benutzername, Benutzerpasswort)
        Catch ex As Exception
            IMAPClient.Cancel()
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Try
            IMAPClient.Select(IMAPFolder)
            ' An empty folder ends the run here, before any database connection is opened.
            IMAPMessage = IMAPClient.ListMessages()
            If IMAPMessage.Count = 0 Then
                IMAPClient.Disconnect()
                Exit Sub
            End If

        Catch ex As Exception
            ' Bitte Konto zu IMAP / SMTP ändern|Exchange/SMTP
            If LCase(ex.ToString).Contains("doesn't exist (no)") And IMAPFolder.Contains(".") Then
                MsgBox("Bitte Kontotyp zu Exchange/SMTP ändern")
                Exit Sub
            End If
            If LCase(ex.ToString).Contains("doesn't exist (no)") And IMAPFolder.Contains("/") Then
                MsgBox("Bitte Kontotyp zu IMAP/SMTP ändern")
                Exit Sub
            End If
            MsgBox(ex.Message)
            IMAPClient.Disconnect()
            Exit Sub
        End Try

        Using MyConnection As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            MyConnection.Open()
            InsertCmd.Connection = MyConnection

            Dim dt_UniqueID As New DataTable
            ' CaseSensitive makes the RowFilter comparison below exact, so UIDs that differ only
            ' in letter case count as different messages.
            dt_UniqueID.CaseSensitive = True
            ' Loads the known UIDs of the logged-in user together with those stored under
            ' BenutzerID 0. The public account writes its IDs under 0, so a message already
            ' downloaded for either one is skipped.
            Dim da_UniqueID As New MySql.Data.MySqlClient.MySqlDataAdapter("SELECT UniqueID, EmpfangDatum FROM seldelin_z.eMailUniqueID WHERE BenutzerID=" & CInt(LoginBenutzer(0)) & " Or BenutzerId=0", MyConnection)
            da_UniqueID.Fill(dt_UniqueID)
            Dim dv_UniqueID As New DataView(dt_UniqueID)


            Dim DateOfElement As Date
            If IMAPMessage.Count > 0 Then
                Dim Zähler As Long

                For Each Element In IMAPMessage
                    Zähler += 1
                    ' Progress is 1-based: for 50 messages the value runs from 1 to 50 against a
                    ' maximum of 50.
                    eMail_ProgressValue = Zähler
                    eMail_ProgressMax = IMAPMessage.Count
                    listUID.Add(Element.UniqueId)

                    ' Filters the preloaded table instead of querying the database for each
                    ' message; a nonzero count means the UID was downloaded before.
                    dv_UniqueID.RowFilter = "UniqueID='" & Element.UniqueId & "'"
                    If dv_UniqueID.Count <> 0 Then
                        GoTo nextClient
                    End If

                    Try
                        MimeMessage = IMAPClient.DownloadMailMessage(Element.UniqueId)
                        Try
                            Try
                                ' Parameters are cleared before each build because one command
                                ' object serves both inserts for every message.
                                InsertCmd.Parameters.Clear()
                                InsertCmd.CommandText = "INSERT INTO seldelin_z.eMails (BenutzerID, Absender, AbsenderEMail, DatumZeit, " &
                                "ReplySendTo, Betreff, Priorität, MessageHTML, MessageText, Anhänge, " &
                                "TreeViewNode, BinFile, FileSize, Gelesen, UniqueId, TreeViewKonto) VALUES (" &
                            "?BenutzerID, ?Absender, ?AbsenderEMail, ?DatumZeit, ?ReplySendTo, ?Betreff, ?Priorität, ?MessageHTML, ?MessageText, ?Anhänge, " &
                            "?TreeViewNode, ?BinFile, ?FileSize, ?Gelesen, ?UniqueId, ?TreeViewKonto)"

                                ' The public account stores the literal "public" as owner, and
                                ' other accounts store "id - name" from LoginBenutzer. The UID
                                ' table below uses the numeric id or 0 instead.
                                If Kontobezeichnung = "Öffentlicher Ordner" Then
                                    InsertCmd.Parameters.AddWithValue("?BenutzerID", "public")
                                Else
                                    InsertCmd.Parameters.AddWithValue("?BenutzerID", LoginBenutzer(0) & " - " & LoginBenutzer(1))
                                End If
                                InsertCmd.Parameters.AddWithValue("?Absender", MimeMessage.From)
                                InsertCmd.Parameters.AddWithValue("?AbsenderEMail", MimeMessage.To)
                                Try
                                    ' If the received date cannot be read or converted, the
                                    ' current time is used so the row still gets a date. The same
                                    ' value is later stored as the UID's receive date.
                                    DateOfElement = MimeMessage.ReceivedDate.ToString
                                Catch ex As Exception
                                    DateOfElement = Date.Now
                                End Try
                                InsertCmd.Parameters.AddWithValue("?DatumZeit", DateOfElement)
                                InsertCmd.Parameters.AddWithValue("?ReplySendTo", MimeMessage.ReplyTo)
                                InsertCmd.Parameters.AddWithValue("?Betreff", MimeMessage.Subject)
                                InsertCmd.Parameters.AddWithValue("?Priorität", MimeMessage.Priority)
                                InsertCmd.Parameters.AddWithValue("?MessageHTML", MimeMessage.BodyHtml)
                                InsertCmd.Parameters.AddWithValue("?MessageText", MimeMessage.BodyText)
                                colAnhange = MimeMessage.Attachments
                                ' The array is shared across messages, so this clear is needed.
                                ' Without it, a message with one attachment would inherit entries
                                ' 2 to n from an earlier message.
                                Array.Clear(strAttachmentName, 0, strAttachmentName.Length)
                                If colAnhange.Count <> 0 Then
                                    For ziS As Integer = 0 To colAnhange.Count - 1
                                        ' Each entry has the form "name(length)", for example
                                        ' "bericht.pdf(52311)".
                                        strAttachmentName(ziS) = colAnhange.Item(ziS).FileName & "(" & colAnhange.Item(ziS).GetContentLength & ")"
                                    Next
                                End If
                                ' Join runs over all 201 slots, so the empty slots after the last
                                ' attachment still add "~" separators to the stored string.
                                InsertCmd.Parameters.AddWithValue("?Anhänge", Join(strAttachmentName, "~"))
                                If Kontobezeichnung <> "Öffentlicher Ordner" Then
                                    ' The folder path becomes the tree node by replacing its
                                    ' separator with "~": "INBOX.Archiv" and "INBOX/Archiv" both
                                    ' give "INBOX~Archiv". Mail for the public account goes to
                                    ' node "pst_Öffentlich" instead.
                                    If IMAPFolder.Contains(".") Then
                                        InsertCmd.Parameters.AddWithValue("?TreeViewNode", IMAPFolder.Replace(".", "~"))
                                    Else
                                        InsertCmd.Parameters.AddWithValue("?TreeViewNode", IMAPFolder.Replace("/", "~"))
                                    End If
                                Else
                                    InsertCmd.Parameters.AddWithValue("?TreeViewNode", "pst_Öffentlich")
                                End If

                                ' Stores the serialized message bytes. FileSize is their count: a
                                ' 2048-byte message has UBound 2047, which gives 2048.
                                InsertCmd.Parameters.AddWithValue("?BinFile", MimeMessage.ToByteArray)
                                InsertCmd.Parameters.AddWithValue("?FileSize", UBound(MimeMessage.ToByteArray) + 1)
                                InsertCmd.Parameters.AddWithValue("?Gelesen", 0)
                                InsertCmd.Parameters.AddWithValue("?UniqueId", Element.UniqueId)
                                InsertCmd.Parameters.AddWithValue("?TreeViewKonto", Kontobezeichnung)

                                InsertCmd.ExecuteNonQuery()
                                InsertCmd.Parameters.Clear()
                                ' ArchivTabelle records whether the eMails insert succeeded. An
                                ' insert error is only logged, and in that case the UID is not
                                ' recorded.
                                ArchivTabelle = True
                            Catch ex As Exception
                                logger.Error(ex)
                                ArchivTabelle = False
                            End Try
                            ' Future runs use this UID row to skip the message. Its owner is 0 for
                            ' the public account, which matches the "Or BenutzerId=0" filter used
                            ' when UIDs are loaded.
                            If ArchivTabelle Then
                                InsertCmd.Parameters.Clear()
                                If Kontobezeichnung = "Öffentlicher Ordner" Then
                                    InsertCmd.CommandText = "INSERT INTO seldelin_z.eMailUniqueID (BenutzerID, UniqueID, EmpfangDatum, TreeViewKonto) VALUES (" & "0, ?UniqueID, ?EmpfangDatum, ?TreeViewKonto)"
                                Else
                                    InsertCmd.CommandText = "INSERT INTO seldelin_z.eMailUniqueID (BenutzerID, UniqueID, EmpfangDatum, TreeViewKonto) VALUES (" & CInt(LoginBenutzer(0)) & ", ?UniqueID, ?EmpfangDatum, ?TreeViewKonto)"
                                End If
                                InsertCmd.Parameters.AddWithValue("?UniqueID", Element.UniqueId)
                                ' Stored as a short date string; the POP3 routine compares this
                                ' value with today to decide age-based deletion.
                                InsertCmd.Parameters.AddWithValue("?EmpfangDatum", FormatDateTime(DateOfElement, DateFormat.ShortDate))
                                InsertCmd.Parameters.AddWithValue("?TreeViewKonto", Kontobezeichnung)
                                InsertCmd.ExecuteNonQuery()
                                InsertCmd.Parameters.Clear()
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message)
                            MsgBox(ex.GetType.Name.ToString)
                        End Try
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
nextClient:
                Next
            Else
                IMAPClient.Disconnect()
            End If
            IMAPClient.Disconnect()
        End Using
    End Sub

    ''' <summary>
    ''' Downloads new messages from the configured POP3 mailbox, using the same connection setup,
    ''' UID check and two-step insert as the IMAP routine. Every message is filed under node
    ''' "pst_Eingang", or "pst_Öffentlich" for the public account. Server deletion follows
    ''' eMail_DeleteOption: "Delete" or "-" removes each processed message, "NoDelete" keeps all of
    ''' them, and a number keeps a message until its recorded receive date is more than that many
    ''' days old.
    ''' </summary>
    Public Sub eMail_POP3Download()
        Dim ArchivTabelle As Boolean
        Dim DateOfElement As Date
        Dim Kontobezeichnung As String = eMail_Kontobezeichnung
        Dim Verschlüsselung As String = eMail_Verschlüsselung
        Dim ServerName As String = eMail_ServerName
        Dim Serverport As String = eMail_ServerPort
        Dim Benutzername As String = eMail_Username
        Dim Benutzerpasswort As String = eMail_Passwort

        Dim POP3Client As New Pop3Client
        Dim messageList As Pop3MessageCollection

        Dim InsertCmd As New MySql.Data.MySqlClient.MySqlCommand
        Dim strAttachmentName(200) As String
        Dim intCounter As Long

        Dim Security As ComponentPro.Net.SecurityMode
        If Verschlüsselung = "Auto" Or Verschlüsselung = "" Then
            Security = ComponentPro.Net.SecurityMode.None
        ElseIf Verschlüsselung = "SSL" Then
            Security = ComponentPro.Net.SecurityMode.Implicit
        Else
            Security = ComponentPro.Net.SecurityMode.Explicit
        End If
        Try
            POP3Client.Connect(ServerName, CInt(Serverport), Security)
            POP3Client.Authenticate(Benutzername, Benutzerpasswort)
        Catch ex As Exception
            POP3Client.Cancel()
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Try
            ' The mailbox info is checked first, so an empty mailbox ends the session before any
            ' listing is done.
            If POP3Client.GetMailboxInfo.MessageCount > 0 Then
                ' The listing supplies the UniqueId used for the duplicate check; download and
                ' deletion below go by sequence number.
                messageList = POP3Client.ListMessages(Pop3EnvelopeParts.All)
            Else
                POP3Client.Disconnect(False)
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            POP3Client.Disconnect(False)
            Exit Sub
        End Try
        Dim popMessage As Pop3Message

        Dim MimeMessage As ComponentPro.Net.Mail.MailMessage
        Dim colAnhange As New ComponentPro.Net.Mail.AttachmentCollection


        Using MyConnection As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            MyConnection.Open()
            InsertCmd.Connection = MyConnection

            Dim dt_UniqueID As New DataTable
            dt_UniqueID.CaseSensitive = True
            Dim da_UniqueID As New MySql.Data.MySqlClient.MySqlDataAdapter("SELECT UniqueID, EmpfangDatum FROM seldelin_z.eMailUniqueID WHERE BenutzerID=" & CInt(LoginBenutzer(0)) & " Or BenutzerID=0", MyConnection)
            da_UniqueID.Fill(dt_UniqueID)
            Dim dv_UniqueID As New DataView(dt_UniqueID)

            If messageList.Count > 0 Then
                ' An index-based loop, so each listed message's sequence number is at hand for
                ' both download and delete.
                For intCounter = 0 To messageList.Count - 1
                    popMessage = messageList(intCounter)
                    eMail_ProgressValue = intCounter + 1
                    eMail_ProgressMax = messageList.Count

                    dv_UniqueID.RowFilter = "UniqueID='" & popMessage.UniqueId & "'"
                    If dv_UniqueID.Count <> 0 Then
                        GoTo NextMessages
                    End If

                    Try
                        Dim msgStream As New MemoryStream
                        ' The message is downloaded into memory and rewound so that parsing starts
                        ' at its first byte.
                        POP3Client.DownloadMessage(popMessage.SequenceNumber, msgStream)

                        msgStream.Seek(0, SeekOrigin.Begin)
                        MimeMessage = New ComponentPro.Net.Mail.MailMessage(msgStream)

                        Try
                            Try
                                InsertCmd.Parameters.Clear()
                                InsertCmd.CommandText = "INSERT INTO seldelin_z.eMails (BenutzerID, Absender, AbsenderEMail, DatumZeit, " &
                                "ReplySendTo, Betreff, Priorität, MessageHTML, MessageText, Anhänge, " &
                                "TreeViewNode, BinFile, FileSize, Gelesen, UniqueId, TreeViewKonto) VALUES (" &
                            "?BenutzerID, ?Absender, ?AbsenderEMail, ?DatumZeit, ?ReplySendTo, ?Betreff, ?Priorität, ?MessageHTML, ?MessageText, ?Anhänge, " &
                            "?TreeViewNode, ?BinFile, ?FileSize, ?Gelesen, ?UniqueId, ?TreeViewKonto)"

                                If Kontobezeichnung = "Öffentlicher Ordner" Then
                                    InsertCmd.Parameters.AddWithValue("?BenutzerID", "public")
                                Else
                                    InsertCmd.Parameters.AddWithValue("?BenutzerID", LoginBenutzer(0) & " - " & LoginBenutzer(1))
                                End If
                                InsertCmd.Parameters.AddWithValue("?Absender", MimeMessage.From)
                                InsertCmd.Parameters.AddWithValue("?AbsenderEMail", MimeMessage.To)
                                Try
                                    DateOfElement = MimeMessage.ReceivedDate.ToString
                                Catch ex As Exception
                                    DateOfElement = Date.Now
                                End Try
                                InsertCmd.Parameters.AddWithValue("?DatumZeit", DateOfElement)
                                InsertCmd.Parameters.AddWithValue("?ReplySendTo", MimeMessage.ReplyTo)
                                InsertCmd.Parameters.AddWithValue("?Betreff", MimeMessage.Subject)
                                InsertCmd.Parameters.AddWithValue("?Priorität", MimeMessage.Priority)
                                InsertCmd.Parameters.AddWithValue("?MessageHTML", MimeMessage.BodyHtml)
                                InsertCmd.Parameters.AddWithValue("?MessageText", MimeMessage.BodyText)
                                colAnhange = MimeMessage.Attachments
                                Array.Clear(strAttachmentName, 0, strAttachmentName.Length)
                                If colAnhange.Count <> 0 Then
                                    For ziS As Integer = 0 To colAnhange.Count - 1
                                        strAttachmentName(ziS) = colAnhange.Item(ziS).FileName & "(" & colAnhange.Item(ziS).GetContentLength & ")"
                                    Next
                                End If
                                InsertCmd.Parameters.AddWithValue("?Anhänge", Join(strAttachmentName, "~"))
                                If Kontobezeichnung = "Öffentlicher Ordner" Then
                                    InsertCmd.Parameters.AddWithValue("?TreeViewNode", "pst_Öffentlich")
                                Else
                                    InsertCmd.Parameters.AddWithValue("?TreeViewNode", "pst_Eingang")
                                End If
                                ' Stores the bytes exactly as downloaded, not re-serialized from
                                ' the parsed message.
                                InsertCmd.Parameters.AddWithValue("?BinFile", msgStream.ToArray)
                                InsertCmd.Parameters.AddWithValue("?FileSize", UBound(msgStream.ToArray) + 1)
                                InsertCmd.Parameters.AddWithValue("?Gelesen", 0)
                                InsertCmd.Parameters.AddWithValue("?UniqueId", popMessage.UniqueId)
                                InsertCmd.Parameters.AddWithValue("?TreeViewKonto", Kontobezeichnung)

                                InsertCmd.ExecuteNonQuery()
                                InsertCmd.Parameters.Clear()
                                ArchivTabelle = True
                            Catch ex As Exception
                                logger.Error(ex)
                                ArchivTabelle = False
                            End Try

                            ' With immediate deletion ("Delete" or "-") no UID row is written,
                            ' because the message is removed from the server below and cannot be
                            ' listed again. For any other option the UID is recorded, and Continue
                            ' For skips the delete block, so a message is never deleted on the
                            ' same run that downloaded it.
                            If eMail_DeleteOption = "Delete" Or eMail_DeleteOption = "-" Then

                            Else
                                If ArchivTabelle Then
                                    InsertCmd.Parameters.Clear()
                                    If Kontobezeichnung = "Öffentlicher Ordner" Then
                                        InsertCmd.CommandText = "INSERT INTO seldelin_z.eMailUniqueID (BenutzerID, UniqueID, EmpfangDatum, TreeViewKonto) VALUES (" & "0, ?UniqueID, ?EmpfangDatum, ?TreeViewKonto)"
                                    Else
                                        InsertCmd.CommandText = "INSERT INTO seldelin_z.eMailUniqueID (BenutzerID, UniqueID, EmpfangDatum, TreeViewKonto) VALUES (" & CInt(LoginBenutzer(0)) & ", ?UniqueID, ?EmpfangDatum, ?TreeViewKonto)"
                                    End If
                                    InsertCmd.Parameters.AddWithValue("?UniqueID", popMessage.UniqueId)
                                    ' The receive date is read from the message again here. Unlike
                                    ' DatumZeit it has no fallback to the current time, so a read
                                    ' failure goes to the outer catch and the log file.
                                    InsertCmd.Parameters.AddWithValue("?EmpfangDatum", FormatDateTime(CDate(MimeMessage.ReceivedDate.ToString), DateFormat.ShortDate))
                                    InsertCmd.Parameters.AddWithValue("?TreeViewKonto", Kontobezeichnung)
                                    InsertCmd.ExecuteNonQuery()
                                    InsertCmd.Parameters.Clear()

                                End If
                                Continue For

                            End If
                            msgStream.Flush()
                        Catch ex As Exception
                            LogFile(ex, False, "")
                        End Try
                    Catch ex As Exception
                        LogFile(ex, False, "")
                        MsgBox(ex.Message)
                    End Try
NextMessages:
                    ' Reached for messages that were already known, for newly stored messages
                    ' under immediate deletion, and after a download error.
                    If eMail_DeleteOption <> "NoDelete" Then
                        If eMail_DeleteOption = "Delete" Or eMail_DeleteOption = "-" Then
                            ' Removes the message from the server and deletes its tracking row for
                            ' the logged-in user.
                            POP3Client.Delete(popMessage.SequenceNumber)
                            InsertCmd.Parameters.Clear()
                            InsertCmd.CommandText = "DELETE FROM seldelin_z.eMailUniqueID WHERE BenutzerID=?BenutzerID AND UniqueID=?UniqueID"
                            InsertCmd.Parameters.AddWithValue("?BenutzerID", LoginBenutzer(0))
                            InsertCmd.Parameters.AddWithValue("?UniqueID", popMessage.UniqueId)
                            InsertCmd.ExecuteNonQuery()
                            InsertCmd.Parameters.Clear()
                        Else
                            ' Age rule: dv_UniqueID still holds the row matched for this message,
                            ' and its EmpfangDatum column is compared with today in days. With
                            ' option "7", a date stored 10 days ago gives 10 > 7 and the message
                            ' is deleted, while at 7 days it is kept. The option string is
                            ' converted to a number for this comparison.
                            If DateDiff(DateInterval.Day, CDate(dv_UniqueID(0)(1)), Date.Now) > eMail_DeleteOption Then
                                POP3Client.Delete(popMessage.SequenceNumber)
                                InsertCmd.Parameters.Clear()
                                InsertCmd.CommandText = "DELETE FROM seldelin_z.eMailUniqueID WHERE BenutzerID=?BenutzerID AND UniqueID=?UniqueID"
                                InsertCmd.Parameters.AddWithValue("?BenutzerID", LoginBenutzer(0))
                                InsertCmd.Parameters.AddWithValue("?UniqueID", popMessage.UniqueId)
                                InsertCmd.ExecuteNonQuery()
                                InsertCmd.Parameters.Clear()
                            End If
                        End If
                    End If

                Next
            Else
                POP3Client.Disconnect(False)
            End If
        POP3Client.Disconnect(False)
        End Using

    End Sub

    ''' <summary>
    ''' Carries an account rename from the configuration form over to the stored mail. The old name
    ''' is looked up in eMailKonten by sender address, then TreeViewKonto is rewritten from old to
    ''' new in eMails and in eMailUniqueID. It must run while eMailKonten still holds the old name
    ''' for that address; otherwise old and new are equal and nothing changes.
    ''' </summary>
    Public Sub TreeViewKontoAusgleich()
        Using mySQLConnection As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            Dim newKontobezeichnung As String = frmeMailKonfig.txtKontobezeichnung.Text
            Dim AbsenderMail As String = frmeMailKonfig.txtMailAbsenderMail.Text
            Dim ContoTyp As String = frmeMailKonfig.cboMailType.SelectedItem.ToString
            Dim oldKontobezeichnung As String
            ' The connection is closed and reopened between statements. This releases the data
            ' reader left open by the SELECT, which would otherwise block the next command on the
            ' same connection.
            mySQLConnection.Close()
            mySQLConnection.Open()

            Dim myCMD As New MySql.Data.MySqlClient.MySqlCommand
            Dim reader As MySql.Data.MySqlClient.MySqlDataReader
            Try
                myCMD.Connection = mySQLConnection
                myCMD.CommandText = "SELECT Kontobezeichnung FROM seldelin_z.eMailKonten where AbsenderMail=?AbsenderMail"
                myCMD.Parameters.AddWithValue("?AbsenderMail", AbsenderMail)
                reader = myCMD.ExecuteReader()
                ' Only the first matching account is used. With no match, oldKontobezeichnung
                ' stays Nothing and "" is passed below, so only rows with an empty account name
                ' would be updated.
                reader.Read()
                If reader.HasRows Then
                    oldKontobezeichnung = reader.GetString(0)
                End If
            Catch ex As Exception
                MsgBox("SQL-Select" & vbNewLine & vbNewLine & "Fehlermeldung:" &
                     vbNewLine & ex.Message)
            End Try

            mySQLConnection.Close()
            mySQLConnection.Open()

            Try
                ' The new parameters are added to the same command that ran the SELECT, and both
                ' updates reuse them.
                myCMD.Parameters.AddWithValue("?newKontobezeichnung", newKontobezeichnung)
                myCMD.Parameters.AddWithValue("?oldKontobezeichnung", If(oldKontobezeichnung, ""))
                ' Moving mail into the public account sets every node to "pst_Öffentlich". Moving
                ' it out of that account resets the node to "pst_Eingang" for POP3 types or
                ' "Inbox" for IMAP types, since the public node has no folder path. Any other
                ' rename keeps the nodes as they are.
                If newKontobezeichnung = "Öffentlicher Ordner" Then
                    myCMD.CommandText = "Update seldelin_z.eMails Set TreeViewKonto=?newKontobezeichnung,TreeViewNode='pst_Öffentlich' where TreeviewKonto=?oldKontobezeichnung"
                Else
                    If oldKontobezeichnung = "Öffentlicher Ordner" Then
                        If ContoTyp.Contains("POP3") Then
                            myCMD.CommandText = "Update seldelin_z.eMails Set TreeViewKonto=?newKontobezeichnung,TreeViewNode='pst_Eingang' where TreeviewKonto=?oldKontobezeichnung"
                        ElseIf ContoTyp.Contains("IMAP") Then
                            myCMD.CommandText = "Update seldelin_z.eMails Set TreeViewKonto=?newKontobezeichnung,TreeViewNode='Inbox' where TreeviewKonto=?oldKontobezeichnung"
                        End If
                    Else
                        myCMD.CommandText = "Update seldelin_z.eMails Set TreeViewKonto=?newKontobezeichnung where TreeviewKonto=?oldKontobezeichnung"
                    End If
                End If

                myCMD.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("SQL Update" & vbNewLine & vbNewLine & "Fehlermeldung:" &
                   vbNewLine & ex.Message)
            End Try

            mySQLConnection.Close()
            mySQLConnection.Open()

            Try
                ' UID rows receive the same rename, so the duplicate tracking stays with the
                ' account.
                myCMD.CommandText = "Update seldelin_z.eMailUniqueID Set TreeViewKonto=?newKontobezeichnung where TreeviewKonto=?oldKontobezeichnung"
                myCMD.ExecuteNonQuery()
                mySQLConnection.Close()
            Catch ex As Exception
                MsgBox("SQL Update" & vbNewLine & vbNewLine & "Fehlermeldung:" &
                        vbNewLine & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Looks up an address in the shared table dt_MailAutoComplete and reports through the shared
    ''' array FindMailAutoCompleteArchivData rather than a return value. Slot 3 is the input when no
    ''' address is passed. Slots 0 to 2 receive columns 4 to 6 of the first match, or "NOTFOUND" and
    ''' two empty strings when nothing matches.
    ''' </summary>
    Public Function FindMailAutoCompleteArchiv(Optional ByVal EMailAdresse As String = "")
        ' Any failure, such as a missing column, silently continues with the next statement.
        On Error Resume Next
        Dim dv_MailAutoComplete As New DataView(dt_MailAutoComplete)


        If Not EMailAdresse = "" Then
            dv_MailAutoComplete.RowFilter = "MailAdresse='" & EMailAdresse & "'"
        Else
            dv_MailAutoComplete.RowFilter = "MailAdresse='" & FindMailAutoCompleteArchivData(3) & "'"
        End If
        If dv_MailAutoComplete.Count = 0 Then
            FindMailAutoCompleteArchivData(0) = "NOTFOUND"
            FindMailAutoCompleteArchivData(1) = ""
            FindMailAutoCompleteArchivData(2) = ""
        Else
            FindMailAutoCompleteArchivData(0) = dv_MailAutoComplete(0)(4)
            FindMailAutoCompleteArchivData(1) = dv_MailAutoComplete(0)(5)
            FindMailAutoCompleteArchivData(2) = dv_MailAutoComplete(0)(6)
        End If
    End Function


    ''' <summary>
    ''' Returns True when the whole text is a date: day 1–31 and month 1–12, each with an optional
    ''' leading zero, separated by "/", "-" or ".", followed by a four-digit year. "05.11.2023" and
    ''' "5-1-2023" match, while "32.01.2023" does not. Day and month are not checked against each
    ''' other, so "31.02.2023" matches, and mixed separators such as "05/11.2023" also pass.
    ''' </summary>
    Public Function IsDatum(Text As String) As Boolean
        Try
            Dim pattern As String = "^(0?[1-9]|[12][0-9]|3[01])[\/\-.](0?[1-9]|1[012])[\/\-.]\d{4}$"
            If Regex.IsMatch(Text, pattern) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            ' A failure, such as Nothing as input, is logged, and the function then returns False,
            ' the Boolean default.
            logger.Error(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first 10-character substring that IsDatum accepts, trying start positions from
    ''' left to right. Because the pattern is anchored, only the full two-digit day and month form
    ''' is found: "Termin 03.04.2024" yields "03.04.2024", but "3.4.2024" inside text is not found.
    ''' Text shorter than 10 characters gives "".
    ''' </summary>
    Public Function ExtrahiereDatum(Text As String) As String
        Try
            If Text.Length < 10 Then Return ""

            ' The last start index is Length - 10, so every window holds exactly 10 characters.
            For i As Integer = 0 To Text.Length - 10
                Dim TeilString As String = Text.Substring(i, 10)
                If IsDatum(TeilString) Then
                    Return TeilString
                End If
            Next
            Return ""
        Catch ex As Exception
            ' On an exception, for example Nothing as input, the error is logged and the function
            ' returns Nothing.
            logger.Error(ex.Message)
        End Try
    End Function

#End Region

#Region "Tickets AutoMailErstellung"

#End Region

End Module
