' Form logic for the fax server's mail settings and mail log. Each settings control writes its
' value to the FaxServer configuration through aRegWrite as soon as it changes. The mail password
' is stored only after Encrypt turns it into Base64 text. Decrypt reverses that format, and both
' use IsNullOrWhiteSpace to check their arguments. LogMail adds timestamped entries to lstLogMail,
' which Button7 saves to a text file beside the executable.
Imports System.IO
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports SeldeLin.Common
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SqlClient


Partial Public Class frmFaxServer
    Inherits System.Windows.Forms.Form

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        ' Hides the form instead of closing it, so the server keeps running.
        Visible = False
    End Sub
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim swWriter As StreamWriter = Nothing
        ' Overwritten on each save, next to the executable.
        Dim LOGPath As String = Application.StartupPath & "\faxserver_logmail.txt"
        'Erase-Protokolldatei
        Dim sb As New StringBuilder
        If File.Exists(LOGPath) Then
            File.Delete(LOGPath)
        End If
        Try
            ' Each list entry becomes one line, so the file matches the order of the list.
            For i As Integer = 0 To lstLogMail.Items.Count - 1
                sb.Append(lstLogMail.Items(i))
                sb.AppendLine()
            Next
            ' Encoding.Default is the system's ANSI code page, so umlauts in entries are written
            ' in that code page, not UTF-8.
            swWriter = New StreamWriter(LOGPath, False, System.Text.Encoding.Default)
            swWriter.Write(sb.ToString())
            swWriter.Flush()
        Catch ex As Exception

        Finally
            If Not IsNothing(swWriter) Then
                swWriter.Close()
            End If
        End Try
        MsgBox("Liste wurde gespeichert...")
    End Sub
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        If MsgBox("Möchten Sie den Fax-Server wirklich beenden?", MsgBoxStyle.YesNo + Microsoft.VisualBasic.MsgBoxStyle.Critical + Microsoft.VisualBasic.MsgBoxStyle.Question, "SeldeLin") = MsgBoxResult.Yes Then
            ' The tray icon is hidden and pending messages are pumped before End, so the icon is
            ' removed before the process stops abruptly.
            NotifyIcon1.Visible = False
            Application.DoEvents()
            End
        Else
            Exit Sub
        End If
    End Sub

    Private Sub LogMail(ByVal Eintrag As String)
        ' Entries carry the current date and time of day, joined by "-", before the text.
        lstLogMail.Items.Add(Now.Date & "-" & TimeOfDay & ": " & Eintrag)
        ' Selecting the last item scrolls the list to the newest entry.
        lstLogMail.SelectedIndex = lstLogMail.Items.Count - 1
    End Sub

    Private Sub txtMailPOP3Server_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailPOP3Server.TextChanged
        ' This and the following handlers save on every keystroke or selection, so the stored
        ' configuration always mirrors the control.
        aRegWrite("Konfiguration", "Fax_POP3Server", txtMailPOP3Server.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailSMTPServer_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailSMTPServer.TextChanged
        aRegWrite("Konfiguration", "Fax_SMTPServer", txtMailSMTPServer.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailUsername_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailUsername.TextChanged
        aRegWrite("Konfiguration", "Fax_MailUsername", txtMailUsername.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailPasswort_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailPasswort.TextChanged
        ' Encrypt makes a new random IV on each call, so the stored value changes with every
        ' keystroke even for the same password; an empty box makes Encrypt return Nothing.
        aRegWrite("Konfiguration", "Fax_MailPasswort", Encrypt(txtMailPasswort.Text, "<MAIL_PASSWORD_KEY>"), Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailAbsenderMail_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailAbsenderMail.TextChanged
        aRegWrite("Konfiguration", "Fax_MailAbsenderMail", txtMailAbsenderMail.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailBetreff_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailBetreff.TextChanged
        aRegWrite("Konfiguration", "Fax_MailBetreff", txtMailBetreff.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailNachricht_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailNachricht.TextChanged
        aRegWrite("Konfiguration", "Fax_MailNachricht", txtMailNachricht.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailPOP3Port_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailPOP3Port.TextChanged
        aRegWrite("Konfiguration", "Fax_MailPOP3Port", txtMailPOP3Port.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub txtMailSMTPPort_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailSMTPPort.TextChanged
        aRegWrite("Konfiguration", "Fax_MailSMTPPort", txtMailSMTPPort.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub cboPOPSec1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPOPSec1.SelectedIndexChanged
        aRegWrite("Konfiguration", "Fax_MailPOP3Sec", cboPOPSec1.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub cboSMTPSec1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSMTPSec1.SelectedIndexChanged
        aRegWrite("Konfiguration", "Fax_MailSMTPSec", cboSMTPSec1.Text, Programmabschnitt.FaxServer)
    End Sub

    ''' <summary>
    ''' Expects the Encrypt format: Base64 of a 16-byte IV followed by AES ciphertext, with the key
    ''' taken from the MD5 hash of Password.
    ''' </summary>
    Public Function Decrypt(ByVal Text As String,
                      ByVal Password As String) As String

        Dim BytesRead As Integer
        'Check arguments.
        If IsNullOrWhiteSpace(Text) Then
            If IsNothing(Text) Then Throw New ArgumentNullException("Text")
            Throw New ArgumentException("Argument cannot be empty or whitespace!", "Text")
        End If
        If IsNullOrWhiteSpace(Password) Then
            If IsNothing(Password) Then Throw New ArgumentNullException("Password")
            Throw New ArgumentException("Argument cannot be empty or whitespace!", "Password")
        End If

        Dim Result As String
        Dim Bytes() As Byte

        'Set up.
        Using AES As New RijndaelManaged
            Dim IvLength As Integer = 16
            Using Hasher As New MD5CryptoServiceProvider
                ' MD5 yields 16 bytes, so the cipher runs as AES-128 with the provider's default
                ' CBC mode and PKCS7 padding, the same as in Encrypt.
                Dim Key As Byte() = Hasher.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Password))
                Hasher.Clear()
                Dim Data As Byte() = System.Convert.FromBase64String(Text)

                Using FileStreamInput As IO.MemoryStream = New IO.MemoryStream(Data)

                    Dim Iv(15) As Byte
                    ' The first 16 bytes of the decoded data are the IV; the stream is left
                    ' positioned at the ciphertext for the CryptoStream.
                    FileStreamInput.Read(Iv, 0, IvLength)
                    AES.IV = Iv
                    AES.Key = Key

                    Dim CryptoStream As CryptoStream = New CryptoStream(FileStreamInput, AES.CreateDecryptor(), CryptoStreamMode.Read)
                    ' The buffer is sized from the ciphertext length, which padding makes at least
                    ' as large as the plaintext. For example, 32 decoded bytes give upper bound
                    ' 16, which is 17 elements, and "abc" decrypts to 3 bytes.
                    ReDim Bytes(Convert.ToInt32(FileStreamInput.Length) - Convert.ToInt32(IvLength))

                    Try
                        BytesRead = CryptoStream.Read(Bytes, 0, Bytes.Length)
                        CryptoStream.Close()
                    Catch ex As CryptographicException

                    Finally
                        AES.Clear()
                    End Try
                End Using
            End Using
        End Using

        ' Only BytesRead bytes are decoded, so unused buffer slots add no trailing characters.
        Result = System.Text.Encoding.UTF8.GetString(Bytes, 0, BytesRead)

        Return Result

    End Function

    Public Function Encrypt(ByVal Text As String,
                      ByVal Password As String) As String

        Dim Result As String
        ' Empty or Nothing text skips encryption and returns Nothing. Whitespace-only text reaches
        ' the check below and throws.
        If Text <> "" Then

            'Check arguments.
            If IsNullOrWhiteSpace(Text) Then
                If IsNothing(Text) Then Throw New ArgumentNullException("Text")
                Throw New ArgumentException("Argument cannot be empty or whitespace.", "Text")
            End If
            If IsNullOrWhiteSpace(Password) Then
                If IsNothing(Password) Then Throw New ArgumentNullException("Password")
                Throw New ArgumentException("Argument cannot be empty or whitespace.", "Password")
            End If

            Dim Bytes() As Byte

            'Set up.
            Using AES As New RijndaelManaged
                Using Hasher As New MD5CryptoServiceProvider
                    Dim Key As Byte() = Hasher.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Password))
                    Hasher.Clear()
                    AES.Key = Key
                    ' A fresh random IV per call is written in front of the ciphertext, so Decrypt
                    ' can recover it without storing it elsewhere.
                    AES.GenerateIV()
                    Dim ms As IO.MemoryStream = New IO.MemoryStream()
                    ms.Write(AES.IV, 0, AES.IV.Length)

                    Using CryptoStream As CryptoStream = New CryptoStream(ms, AES.CreateEncryptor(), CryptoStreamMode.Write)
                        Dim arText() As Byte = System.Text.Encoding.UTF8.GetBytes(Text)
                        CryptoStream.Write(arText, 0, arText.Length)
                        ' FlushFinalBlock writes the padded last block, so the MemoryStream is
                        ' read only after it. For example, "abc" becomes 16 IV bytes plus 16
                        ' cipher bytes, which is 44 Base64 characters.
                        CryptoStream.FlushFinalBlock()
                        Bytes = ms.ToArray

                        CryptoStream.Close()
                        AES.Clear()
                    End Using

                End Using
            End Using
            Result = Convert.ToBase64String(Bytes)
        End If
        Return Result
    End Function

    ''' <summary>
    ''' True for Nothing, "" or text made only of whitespace characters; for example, " a " gives
    ''' False.
    ''' </summary>
    Private Function IsNullOrWhiteSpace(ByVal s As String) As Boolean

        Dim result As Boolean = True
        If Not String.IsNullOrEmpty(s) Then
            For Each c As Char In s
                If Not Char.IsWhiteSpace(c) Then
                    result = False
                End If
            Next
        End If

        Return result

    End Function

    Private Sub txtMailEmpfänger_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMailEmpfänger.TextChanged
        aRegWrite("Konfiguration", "Fax_MailEmpfänger", txtMailEmpfänger.Text, Programmabschnitt.FaxServer)
    End Sub

    Private Sub chkMailSende_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMailSende.CheckedChanged
        ' While sending mail is active, the protocol is forced to POP3 and locked. Setting
        ' SelectedItem raises CbFaxToMailProtokoll's change handler, which saves the protocol and
        ' relabels the server field.
        If chkMailSende.Checked = True Then
            aRegWrite("Konfiguration", "Fax_MailSendAktiv", "1", Programmabschnitt.FaxServer)
            CbFaxToMailProtokoll.SelectedItem = "POP3"
            CbFaxToMailProtokoll.Enabled = False
        Else
            aRegWrite("Konfiguration", "Fax_MailSendAktiv", "0", Programmabschnitt.FaxServer)
            CbFaxToMailProtokoll.Enabled = True
        End If
    End Sub

    Private Sub chkMailEmpfange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMailEmpfange.CheckedChanged
        If chkMailEmpfange.Checked = True Then
            aRegWrite("Konfiguration", "Fax_MailEmpfangeAktiv", "1", Programmabschnitt.FaxServer)
        Else
            aRegWrite("Konfiguration", "Fax_MailEmpfangeAktiv", "0", Programmabschnitt.FaxServer)
        End If
    End Sub


    Private Sub tmrClearRam_Tick(sender As System.Object, e As System.EventArgs) Handles tmrClearRam.Tick
        On Error Resume Next
        ' Collection is skipped while a fax job is running; On Error Resume Next keeps timer
        ' errors from surfacing.
        If FaxIsWorking Then Exit Sub
        System.GC.Collect()
    End Sub

    Private Sub cbFritzfax_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbFritzfax.CheckedChanged
        aRegWrite("Konfiguration", "Fax_FritzFax", cbFritzfax.Checked, Programmabschnitt.FaxServer)

    End Sub

    Private Sub CbFaxToMailProtokoll_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CbFaxToMailProtokoll.SelectedIndexChanged
        ' SelectedItem.ToString is stored, so the saved value is the item's text, such as "POP3"
        ' or "IMAP".
        aRegWrite("Konfiguration", "FaxToMail_Protokoll", CbFaxToMailProtokoll.SelectedItem.ToString, Programmabschnitt.FaxServer)
        ' The same server text box serves both protocols; only its caption changes.
        If CbFaxToMailProtokoll.SelectedItem = "IMAP" Then
            Label16.Text = "IMAP-Server:"
        Else
            Label16.Text = "POP3 Server:"
        End If
    End Sub

End Class
