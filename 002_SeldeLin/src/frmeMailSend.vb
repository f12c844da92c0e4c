' On load the form fills Konten and cboKonto from the accounts table, offers the client's
' address-book mail addresses in all three recipient boxes and appends the signature. Konto maps
' the selected index of cboKonto to the row of Konten at the same position, so the two must always
' be filled together in the same order. Sending and saving a draft both build the message with
' ErstelleNachricht. Sending connects over SMTP with the selected account's settings and then
' stores a copy under pst_Gesendet, while a draft goes straight to pst_Entwürfe. The form closes
' only once sending, or saving the draft, has succeeded.
Imports System.IO
Imports ComponentPro.Net
Imports ComponentPro.Net.Mail
Imports MySql.Data.MySqlClient
Imports NorvoZo

''' <summary>
''' Verfassen einer E-Mail (neu, Antwort, Weiterleitung, Entwurf): Empfänger, Betreff, Text mit der
''' Signatur des gewählten Kontos und die Dateien in lstAttachments. Gesendet wird über den
''' SMTP-Server des Kontos aus seldelin_z.eMailKonten; danach liegt die Nachricht im Ordner
''' "Gesendet" (pst_Gesendet), ein Entwurf im Ordner "Entwürfe" (pst_Entwürfe) von seldelin_z.eMails.
''' </summary>
Public Class frmeMailSend

    ''' <summary>Die SMTP-Konten des Benutzers und die öffentlichen Konten, in der Reihenfolge von cboKonto.</summary>
    Private Konten As New DataTable

    Private Sub frmeMailSend_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LadeKonten()
        ' Adressen aus dem Adressbuch des Mandanten zur Auswahl.
        If dt_Adressen.Columns.Contains("eMail1") Then
            For Each Adresse As DataRow In dt_Adressen.Rows
                Dim Mail As String = Adresse("eMail1").ToString().Trim()
                ' Duplicates are checked against cboEmpfänger only; because all three lists are
                ' filled together, each address appears once in each.
                If Mail <> "" AndAlso Not cboEmpfänger.Items.Contains(Mail) Then
                    cboEmpfänger.Items.Add(Mail)
                    cboCC.Items.Add(Mail)
                    cboBCC.Items.Add(Mail)
                End If
            Next
        End If
        ' With empty text only the blank lines and the signature are added, with no quoted-message
        ' header.
        SignaturEinfügen("")
        ' After the signature is appended the caret is at the end; moving it to the start lets the
        ' user type above the signature.
        txtMessage.Select(0, 0)
    End Sub

    Private Sub LadeKonten()
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Dim Adapter As New MySqlDataAdapter("SELECT SMTPServer, SMTPPort, Benutzername, Passwort, SMTPSec1, AbsenderName, AbsenderMail, Signatur, Kontobezeichnung, POP3Sec2 " &
                                                    "FROM seldelin_z.eMailKonten WHERE BenutzerID=@BenutzerID OR BenutzerID='public' ORDER BY `Index`", Verbindung)
                ' The user key has the form "ID - Name" built from LoginBenutzer(0) and (1), and
                ' rows stored under 'public' are included for everyone.
                Adapter.SelectCommand.Parameters.AddWithValue("@BenutzerID", LoginBenutzer(0) & " - " & LoginBenutzer(1))
                Adapter.Fill(Konten)
            End Using
        Catch ex As Exception
            ' If loading fails, Konten and cboKonto stay empty and Konto is Nothing, so sending
            ' then asks for an account to be set up.
            LogFile(ex, False, "frmeMailSend.LadeKonten")
        End Try
        cboKonto.Items.Clear()
        For Each Zeile As DataRow In Konten.Rows
            cboKonto.Items.Add(Zeile("Kontobezeichnung").ToString() & " <" & Zeile("AbsenderMail").ToString() & ">")
            ' Das Standard-Postfach des Benutzers ist vorgewählt, sonst das erste Konto.
            If Zeile("POP3Sec2").ToString() = "default" OrElse cboKonto.SelectedIndex < 0 Then cboKonto.SelectedIndex = cboKonto.Items.Count - 1
        Next
    End Sub

    Private ReadOnly Property Konto As DataRow
        Get
            If cboKonto.SelectedIndex < 0 Then Return Nothing
            Return Konten.Rows(cboKonto.SelectedIndex)
        End Get
    End Property

    ''' <summary>
    ''' Hängt an den Text zwei Leerzeilen, die Signatur des gewählten Kontos und, wenn angegeben,
    ''' den Kopf einer zitierten Nachricht an. Die Schreibmarke steht danach am Ende, wo die
    ''' Aufrufer die zitierte Nachricht einfügen.
    ''' </summary>
    Public Sub SignaturEinfügen(ByVal Text As String)
        ' The caret moves to the end so each Selection.Load appends instead of replacing a
        ' selection.
        txtMessage.Select(txtMessage.TextLength, 0)
        txtMessage.Selection.Load(vbCrLf & vbCrLf, StringStreamType.PlainText)
        If Konto IsNot Nothing AndAlso Konto("Signatur").ToString() <> "" Then
            ' The signature is stored as HTML and loaded as HTML, so its formatting is kept.
            txtMessage.Selection.Load(Konto("Signatur").ToString(), StringStreamType.HTMLFormat)
        End If
        If Text <> "" Then
            txtMessage.Selection.Load(vbCrLf & vbCrLf & "-------- Ursprüngliche Nachricht --------" & vbCrLf & Text & vbCrLf & vbCrLf, StringStreamType.PlainText)
        End If
    End Sub

    Private ReadOnly Property Priorität As MailPriority
        Get
            ' If both boxes are checked, High wins.
            If chkPrioHoch.Checked Then Return MailPriority.High
            If chkPrioNiedrig.Checked Then Return MailPriority.Low
            Return MailPriority.Normal
        End Get
    End Property

    Private Function ErstelleNachricht() As MailMessage
        Dim Nachricht As New MailMessage
        If Konto IsNot Nothing Then
            If Konto("AbsenderName").ToString() <> "" Then
                ' Quotes inside the name are removed so the name can be wrapped in quotes: Dr "X"
                ' becomes "Dr X" <address>.
                Nachricht.From.Add("""" & Konto("AbsenderName").ToString().Replace("""", "") & """ <" & Konto("AbsenderMail").ToString() & ">")
            Else
                Nachricht.From.Add(Konto("AbsenderMail").ToString())
            End If
        End If
        ' The box text is passed as one string, including several addresses joined with "; " by
        ' the address book.
        If Trim(cboEmpfänger.Text) <> "" Then Nachricht.To.Add(cboEmpfänger.Text)
        If Trim(cboCC.Text) <> "" Then Nachricht.Cc.Add(cboCC.Text)
        If Trim(cboBCC.Text) <> "" Then Nachricht.Bcc.Add(cboBCC.Text)
        Nachricht.Subject = txtBetreff.Text
        Nachricht.Priority = Priorität
        Dim Html As String = ""
        ' The editor is saved twice, so the message carries both an HTML body and a plain-text
        ' body.
        txtMessage.Save(Html, StringStreamType.HTMLFormat)
        Nachricht.BodyHtml = Html
        Dim Text As String = ""
        txtMessage.Save(Text, StringStreamType.PlainText)
        Nachricht.BodyText = Text
        ' lstAttachments holds full paths, as added by the file dialog.
        For Each Datei As String In lstAttachments.Items
            Nachricht.Attachments.Add(Datei)
        Next
        Return Nachricht
    End Function

    ''' <summary>Legt die Nachricht im Ordner (pst_Gesendet oder pst_Entwürfe) des Kontos ab.</summary>
    Private Sub SpeichereNachricht(ByVal Nachricht As MailMessage, ByVal Ordner As String)
        Dim Kontobezeichnung As String = If(Konto Is Nothing, "", Konto("Kontobezeichnung").ToString())
        Dim Anhänge As New List(Of String)
        For Each Datei As String In lstAttachments.Items
            ' Each attachment is recorded as name plus byte size, e.g. "Befund.pdf(20480)", and
            ' the entries are later joined with "~".
            Anhänge.Add(Path.GetFileName(Datei) & "(" & New FileInfo(Datei).Length & ")")
        Next
        ' The whole serialized message goes into BinFile, and its length into FileSize.
        Dim Inhalt As Byte() = Nachricht.ToByteArray()

        Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            ' ExecuteNonQuery needs an open connection, unlike DataAdapter.Fill in LadeKonten.
            Verbindung.Open()
            ' Own messages are stored as already read (Gelesen 1), with UniqueId left empty.
            Dim Befehl As New MySqlCommand("INSERT INTO seldelin_z.eMails (BenutzerID, Absender, AbsenderEMail, DatumZeit, ReplySendTo, Betreff, Priorität, MessageHTML, MessageText, Anhänge, " &
                                           "TreeViewNode, BinFile, FileSize, Gelesen, UniqueId, TreeViewKonto) VALUES (?BenutzerID, ?Absender, ?AbsenderEMail, ?DatumZeit, ?ReplySendTo, ?Betreff, " &
                                           "?Priorität, ?MessageHTML, ?MessageText, ?Anhänge, ?TreeViewNode, ?BinFile, ?FileSize, 1, '', ?TreeViewKonto)", Verbindung)
            ' Wie beim Abholen: öffentliche Konten unter "public", sonst "BenutzerID - Benutzername".
            Befehl.Parameters.AddWithValue("?BenutzerID", If(Kontobezeichnung = "Öffentlicher Ordner", "public", LoginBenutzer(0) & " - " & LoginBenutzer(1)))
            Befehl.Parameters.AddWithValue("?Absender", Nachricht.From.ToString())
            Befehl.Parameters.AddWithValue("?AbsenderEMail", Nachricht.To.ToString())
            Befehl.Parameters.AddWithValue("?DatumZeit", Date.Now)
            Befehl.Parameters.AddWithValue("?ReplySendTo", Nachricht.ReplyTo.ToString())
            Befehl.Parameters.AddWithValue("?Betreff", Nachricht.Subject)
            ' The priority is stored as the integer value of the enum.
            Befehl.Parameters.AddWithValue("?Priorität", CInt(Priorität))
            Befehl.Parameters.AddWithValue("?MessageHTML", Nachricht.BodyHtml)
            Befehl.Parameters.AddWithValue("?MessageText", Nachricht.BodyText)
            Befehl.Parameters.AddWithValue("?Anhänge", Join(Anhänge.ToArray(), "~"))
            ' Ordner alone decides whether the row lands in Gesendet or Entwürfe.
            Befehl.Parameters.AddWithValue("?TreeViewNode", Ordner)
            Befehl.Parameters.AddWithValue("?BinFile", Inhalt)
            Befehl.Parameters.AddWithValue("?FileSize", Inhalt.Length)
            Befehl.Parameters.AddWithValue("?TreeViewKonto", Kontobezeichnung)
            Befehl.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub btnSenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSenden.Click
        If Trim(cboEmpfänger.Text) = "" Then
            MsgBox("Bitte geben Sie einen Empfänger an.")
            Exit Sub
        End If
        If Konto Is Nothing Then
            MsgBox("Bitte legen Sie zuerst in der Konfiguration ein E-Mail-Konto an.")
            Exit Sub
        End If

        Dim Sicherheit As SecurityMode
        ' Wie beim Abholen: "Auto" und leer unverschlüsselt, "SSL" von Beginn an, sonst STARTTLS.
        If Konto("SMTPSec1").ToString() = "Auto" OrElse Konto("SMTPSec1").ToString() = "" Then
            Sicherheit = SecurityMode.None
        ElseIf Konto("SMTPSec1").ToString() = "SSL" Then
            Sicherheit = SecurityMode.Implicit
        Else
            Sicherheit = SecurityMode.Explicit
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim Nachricht As MailMessage
        Try
            Nachricht = ErstelleNachricht()
            Dim Smtp As New SmtpClient()
            ' A non-numeric port makes CInt throw, which is caught below and reported to the user.
            Smtp.Connect(Konto("SMTPServer").ToString(), CInt(Konto("SMTPPort")), Sicherheit)
            If Konto("Benutzername").ToString() <> "" Then Smtp.Authenticate(Konto("Benutzername").ToString(), Konto("Passwort").ToString())
            Smtp.Send(Nachricht)
            Smtp.Disconnect()
        Catch ex As Exception
            ' Reset here because Exit Sub skips the reset at the end.
            Me.Cursor = Cursors.Default
            LogFile(ex, False, "frmeMailSend.Senden")
            MsgBox("Fehler beim Versenden der Nachricht" & vbCrLf & ex.Message)
            Exit Sub
        End Try

        Try
            ' Storing has its own Try: a failure after a successful send is logged, and the form
            ' still closes.
            SpeichereNachricht(Nachricht, "pst_Gesendet")
        Catch ex As Exception
            LogFile(ex, True, "frmeMailSend.Gesendet ablegen")
        End Try
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    Private Sub btnEntwurf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEntwurf.Click
        Try
            ' A draft needs no recipient and no account; without an account, From stays empty and
            ' Kontobezeichnung is "".
            SpeichereNachricht(ErstelleNachricht(), "pst_Entwürfe")
        Catch ex As Exception
            LogFile(ex, True, "frmeMailSend.Entwurf speichern")
            ' On failure the form stays open, so the draft's content is kept.
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub btnAdressbuch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdressbuch.Click
        Dim Adressbuch As New frmEmailAdressbuch
        Adressbuch.ShowDialog()
        ' Each chosen address is appended with "; ", or becomes the whole text if the box is
        ' empty.
        For Each Adresse As String In Adressbuch.Result
            cboEmpfänger.Text = If(Trim(cboEmpfänger.Text) = "", Adresse, cboEmpfänger.Text & "; " & Adresse)
        Next
        Adressbuch.Dispose()
    End Sub

    Private Sub btnAnhangHinzufügen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnhangHinzufügen.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Every file picked in the dialog is added; the same file can appear more than once.
            lstAttachments.Items.AddRange(OpenFileDialog1.FileNames)
        End If
    End Sub

    Private Sub btnAnhangEntfernen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnhangEntfernen.Click
        ' Only the selected attachment is removed; nothing happens without a selection.
        If lstAttachments.SelectedIndex >= 0 Then lstAttachments.Items.RemoveAt(lstAttachments.SelectedIndex)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
