' Shows an error message in a modal dialog and lets the user email a report about it to support.
' Callers pass a message or exception to ElFehlerMsgBox, which fills txtFehler and blocks in
' ShowDialog. On load, the name, phone and email fields are read back from the registry, and every
' edit writes them back. Button2 validates the input and builds a plain-text report of contact
' data, technical data, error text, stack trace and user description. It then sends the report
' over SMTP with today's log attached and closes the form; a caught failure leaves the form open.
Imports ComponentPro
Imports ComponentPro.Net.Mail
Imports ComponentPro.Net
Imports NorvoZo
Imports System.IO
Imports NLog
Imports SeldeLin.Common


Public Class frmError
    ''' <summary>
    ''' Used only by the Exception overload of ElFehlerMsgBox, which logs the message before showing
    ''' the dialog.
    ''' </summary>
    Private logger As Logger = NLog.LogManager.GetCurrentClassLogger()

#Region "Methods"

    '#################################################################################################
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closes the dialog without sending anything.
        Me.Close()
    End Sub

    '#################################################################################################
    'FEHLERREPORT AN KUNDEN SERVICE SENDEN---------------------------------------------------------------------------
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim message = New ComponentPro.Net.Mail.MailMessage()
        Dim smtp As New ComponentPro.Net.Mail.SmtpClient()
        'Prüfen ob Absender-Informationen eingegeben wurden
        If txteMail.Text = "" Or txtName.Text = "" Or txtTelefonnummer.Text = "" Then
            ' All three contact fields must be non-empty before any text is built or a connection
            ' is opened.
            MsgBox("Bitte geben Sie Ihren Namen, eine eMail-Adresse sowie eine Rückrufnummern an!")
            Exit Sub
        End If
        'Prüfen ob ein weitere Erläuterung zum Fehler angegeben wurde
        If Tb_Beschreibung.TextLength < 10 Then
            ' The description needs at least 10 characters, so a seven-letter entry such as
            ' "Absturz" is rejected and the user stays on the form.
            MsgBox("Bitte Beschreiben Sie kurz bei welchem Vorgang der Fehler verursacht wurde!")
            Exit Sub
        End If


        ' The wait cursor is set on the MDI parent; both catch blocks and the success path below
        ' set it back to Default.
        MDIform.Cursor = Cursors.WaitCursor

        '------------------------------------------------------------------------
        'TEXT FÜR DEN FEHLERREPORT ZUSAMMENSTELLEN
        Dim Text As String
        ' Text starts as Nothing, and VB string concatenation treats Nothing as empty, so the
        ' report simply begins with a blank line.
        Text += vbCrLf

        Text += "-------------------- Absender Daten ------------------" & vbCrLf
        Text += "Datum: " & Date.Now().ToString("dd.MM.yyy-HH:mm:ss") & vbCrLf
        Text += "Absender-Name: " & txtName.Text & vbCrLf
        Text += "Absender-E-Mail: " & txteMail.Text & vbCrLf
        Text += "Absender-Telefon: " & txtTelefonnummer.Text & vbCrLf

        Text += vbCrLf
        Text += "-------------------- technische Daten ------------------" & vbCrLf
        Text += "Lizenznummer: " & LizenzKundennummer & vbCrLf
        ' Only major, minor and build are reported; the revision part of the version is left out.
        Text += "Versionsnummer: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & vbCrLf
        Text += "Benutzerprofil: " & LoginBenutzer(1) & vbCrLf
        Text += "Administratorrechte: " & UserIsAdmin & vbCrLf
        ' The caption of the ribbon tab currently open in the MDI parent shows which module the
        ' user was working in.
        Text += "Modul: " & MDIform.Ribbon.CurrentTabPage.Text & vbCrLf
        Text += "Betriebssystem: " & My.Computer.Info.OSFullName & vbCrLf
        Text += "Computername: " & System.Net.Dns.GetHostName & vbCrLf

        Text += vbCrLf & vbCrLf
        Text += "-------------------- Fehlertext ------------------" & vbCrLf
        Text += txtFehler.Text & vbCrLf

        Text += vbCrLf & vbCrLf
        Text += "-------------------- Stacktrace ------------------" & vbCrLf
        Text += txtException.Text & vbCrLf

        Text += vbCrLf & vbCrLf
        Text += "-------------------- Beschreibung durch den Anwender ------------------" & vbCrLf
        Text += vbCrLf & Tb_Beschreibung.Text & vbCrLf

        ' The report is passed through txtTest, whose Save call with HTMLFormat writes it into the
        ' message's HTML body.
        txtTest.Text = Text.ToString()

        message.Subject = "SeldeLin Fehler-Report"
        txtTest.Save(message.BodyHtml, StringStreamType.HTMLFormat)

        message.To.Add("support@vendor.example")

        Try
            ' Port 465 with implicit security negotiates TLS right on connect. On failure the form
            ' is hidden for the message box and then shown again, so the entries survive for
            ' another try.
            smtp.Connect("sslout.df.eu", 465, SecurityMode.Implicit)
        Catch ex As Exception
            MDIform.Cursor = Cursors.Default
            Me.Visible = False
            MsgBox("Fehler beim Verbinden mit dem Mailserver" & vbCrLf & ex.ToString)
            Me.Visible = True
            Exit Sub
        End Try


        smtp.Authenticate("mailer@vendor.example", "<SMTP_PASSWORD>")

        Dim SenderName As String
        Dim SenerMail As String

        If txtName.Text <> "" Then
            SenderName = txtName.Text
        Else
            SenderName = "SeldeLin"
        End If

        If txteMail.Text <> "" Then
            SenerMail = txteMail.Text
        Else
            SenerMail = "mailer@vendor.example"
        End If

        '--------------------------------
        'LOG-DATei anhängen
        Dim AppPath As String = System.Windows.Forms.Application.StartupPath
        Dim LogFilePath As String = "LogFiles\SeldeLin\{0}.log"
        ' Only the current day's log is attached, named by the "yyyy-MM-dd" date under
        ' StartupPath\LogFiles\SeldeLin. If that file is missing, the report is sent without an
        ' attachment.
        Dim LogFile = New FileInfo(Path.Combine(AppPath, String.Format(LogFilePath, Date.Now.ToString("yyyy-MM-dd"))))
        If File.Exists(LogFile.FullName) Then
            message.Attachments.Add(LogFile.FullName)
        End If

        ' The From entry is concatenated as name directly followed by the address in angle
        ' brackets, with no space between them.
        message.From.Add(SenderName & "<" & SenerMail & ">")

        Try
            ' As with connect, a send failure restores the cursor, keeps the form and its entries,
            ' and returns before Disconnect.
            smtp.Send(message)
        Catch ex As Exception
            MDIform.Cursor = Cursors.Default
            Me.Visible = False
            MsgBox("Fehler beim Versenden der Nachricht" & vbCrLf & ex.ToString)
            Me.Visible = True
            Exit Sub
        End Try


        ' The connection is closed only after a successful send.
        smtp.Disconnect()

        MDIform.Cursor = Cursors.Default
        ' The form is hidden first so that the confirmation box is the only thing visible, and it
        ' is closed after the user acknowledges it.
        Me.Visible = False

        MsgBox("Fehlerreport wurde übermittelt. Wir werden den Fehler umgehend prüfen und ggf. ein Update bereitstellen....")

        Me.Close()


    End Sub

    Private Sub frmError_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Speichering der letzten eingegebnen infos aus der Registrieung auslesen
        txtName.Text = Registrierung.aRegRead("Konfiguration", "ErrorForm_Name")
        txtTelefonnummer.Text = Registrierung.aRegRead("Konfiguration", "ErrorForm_Telefon")
        txteMail.Text = Registrierung.aRegRead("Konfiguration", "ErrorForm_eMail")
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        'Speicherung der letzten Eingabe in die Registrierung
        Registrierung.aRegWrite("Konfiguration", "ErrorForm_Name", txtName.Text, SeldeLin.Common.Programmabschnitt.Fuer_alle_Benutzer)
    End Sub

    Private Sub txtTelefonnummer_TextChanged(sender As Object, e As EventArgs) Handles txtTelefonnummer.TextChanged
        'Speicherung der letzten Eingabe in die Registrierung
        Registrierung.aRegWrite("Konfiguration", "ErrorForm_Telefon", txtTelefonnummer.Text, SeldeLin.Common.Programmabschnitt.Fuer_alle_Benutzer)
    End Sub

    Private Sub txteMail_TextChanged(sender As Object, e As EventArgs) Handles txteMail.TextChanged
        'Speicherung der letzten Eingabe in die Registrierung
        Registrierung.aRegWrite("Konfiguration", "ErrorForm_eMail", txteMail.Text, SeldeLin.Common.Programmabschnitt.Fuer_alle_Benutzer)
    End Sub


    Public Sub ElFehlerMsgBox(Fehlermeldung As String)
        ' ShowDialog blocks the caller until the user closes the form or a report is sent.
        txtFehler.Text = Fehlermeldung
        Me.ShowDialog()
    End Sub

    Public Sub ElFehlerMsgBox(Fehlermeldung As Exception)

        ' Only the exception's Message is logged and displayed; this overload writes nothing into
        ' txtException.
        logger.Error(Fehlermeldung.Message)

        txtFehler.Text = Fehlermeldung.Message
        Me.ShowDialog()
    End Sub

#End Region

End Class
