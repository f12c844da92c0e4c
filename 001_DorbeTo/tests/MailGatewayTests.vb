' Tests the e-mail gateway against the local Mailserver: queued faxes go out over SMTP, and fax
' mails in the incoming mailbox become incoming faxes. Einstellen fills the form's mail settings
' to point at both local servers and switches the gateway on. Each test then calls tmrMail_Tick
' once directly, so sending and fetching are finished before the asserts run. Dispose switches
' both gateway checkboxes off before stopping the server.
Imports System.IO
Imports MimeKit
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports Xunit

Public Class MailGatewayTests
    Implements IDisposable

    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "DorbeTo_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The SMTP server lives for the whole test, while the incoming server is created in Einstellen
    ''' because its protocol differs per test.
    ''' </summary>
    Private ReadOnly Smtp As New Mailserver("SMTP")
    Private Eingang As Mailserver
    Private ReadOnly Server As frmFaxServer

    Public Sub New()
        Sql("DELETE FROM seldelin_z.Fax WHERE AbsenderNummer LIKE '0301234%'")
        Server = Starte(Ordner)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CType(Feld(Server, "chkMailSende"), CheckBox).Checked = False
        CType(Feld(Server, "chkMailEmpfange"), CheckBox).Checked = False
        Beende(Server)
        Smtp.Dispose()
        If Eingang IsNot Nothing Then Eingang.Dispose()
        Sql("DELETE FROM seldelin_z.Fax WHERE AbsenderNummer LIKE '0301234%'")
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
    End Sub

    Private Sub Einstellen(ByVal Protokoll As String, ByVal Senden As Boolean)
        Eingang = New Mailserver(Protokoll)
        Dim Text = Sub(Name As String, Wert As String) CType(Feld(Server, Name), Control).Text = Wert
        Text("txtMailSMTPServer", "127.0.0.1")
        Text("txtMailSMTPPort", Smtp.Port.ToString())
        Text("txtMailPOP3Server", "127.0.0.1")
        Text("txtMailPOP3Port", Eingang.Port.ToString())
        Text("cboSMTPSec1", "Normal")
        Text("cboPOPSec1", "Normal")
        Text("txtMailUsername", "praxis")
        Text("txtMailPasswort", "geheim")
        Text("txtMailAbsenderMail", "praxis@localhost")
        Text("txtMailEmpfänger", "[FaxNr]@faxdienst.localhost")
        Text("txtMailBetreff", "[FaxNr]")
        Text("txtMailNachricht", "Fax der Praxis")
        CType(Feld(Server, "CbFaxToMailProtokoll"), ComboBox).SelectedItem = Protokoll
        CType(Feld(Server, "chkMailSende"), CheckBox).Checked = Senden
        CType(Feld(Server, "chkMailEmpfange"), CheckBox).Checked = True
    End Sub

    ''' <summary>
    ''' Builds the raw message the mailbox serves: the subject carries the sender number, and with
    ''' Anhang set to Nothing the mail has only a text body.
    ''' </summary>
    Private Shared Function Mail(ByVal Betreff As String, ByVal Anhang As String, ByVal Inhalt As Byte()) As Byte()
        Dim Nachricht As New MimeMessage()
        Nachricht.From.Add(MailboxAddress.Parse("faxdienst@localhost"))
        Nachricht.To.Add(MailboxAddress.Parse("praxis@localhost"))
        Nachricht.Subject = Betreff
        Dim Teile As New BodyBuilder With {.TextBody = "Fax"}
        If Anhang IsNot Nothing Then Teile.Attachments.Add(Anhang, Inhalt)
        Nachricht.Body = Teile.ToMessageBody()
        Using Strom As New MemoryStream()
            Nachricht.WriteTo(Strom)
            Return Strom.ToArray()
        End Using
    End Function

    Friend Shared Function FaxPdf() As Byte()
        Using Pdf As New PdfDocument(), Strom As New MemoryStream()
            XGraphics.FromPdfPage(Pdf.AddPage()).DrawRectangle(XBrushes.Black, 50, 50, 300, 20)
            Pdf.Save(Strom, False)
            Return Strom.ToArray()
        End Using
    End Function

    Private Function Faxe(ByVal Nummer As String) As Long
        ' Counts incoming faxes filed under a number; the mail subject becomes AbsenderNummer, so
        ' this shows which mails were imported.
        Return CLng(Sql("SELECT COUNT(*) FROM seldelin_z.Fax WHERE AbsenderNummer=@p0 AND ArchivEingang=1", Nummer))
    End Function

    <Fact>
    Public Sub QueuedFaxGoesOutAsMailAndFaxMailsComeInOverPop3()
        Dim Seite = EmpfangTests.Faxseite()
        ' Queues an outgoing fax row directly (Warteschlange=1, FaxOK=0, due now), which the mail
        ' tick must send and then mark as done.
        Sql("INSERT INTO seldelin_z.Fax (ArchivEingang, AbsenderNummer, Warteschlange, FaxOK, SendeDatum, SendeZeit, Anwahlen, TIF_File_Size, TIF_File) " &
            "VALUES (0, '0301234321', 1, 0, CURDATE(), CURTIME(), 0, @p0, @p1)", Seite.Length, Seite)
        Einstellen("POP3", True)
        Eingang.Postfach.Add(Mail("0301234654", "fax.pdf", FaxPdf()))
        ' A mail with no attachment and a subject that is no number must not become a fax, yet it
        ' still leaves the mailbox, as the empty Postfach check shows.
        Eingang.Postfach.Add(Mail("Werbung", Nothing, Nothing))

        Rufe(Server, "tmrMail_Tick", Server, EventArgs.Empty)

        Dim Ausgang = Assert.Single(Smtp.Gesendet)
        Assert.Contains("0301234321@faxdienst.localhost", Ausgang)
        Assert.Contains("Subject: 0301234321", Ausgang)
        ' The queued TIFF is expected to go out as a PDF attachment named fax.pdf.
        Assert.Contains("fax.pdf", Ausgang)
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM seldelin_z.Fax WHERE AbsenderNummer='0301234321' AND FaxOK=1 AND Warteschlange=0")))

        Assert.True(Faxe("0301234654") = 1, Log(Server, "lstLogMail"))
        Assert.Equal(0L, Faxe("Werbung"))
        Assert.Empty(Eingang.Postfach)
    End Sub

    <Fact>
    Public Sub FaxMailsWithTifComeInOverImap()
        ' Senden is False here, so only fetching over IMAP is tested, with a TIFF attachment in
        ' place of a PDF.
        Einstellen("IMAP", False)
        Eingang.Postfach.Add(Mail("0301234655", "fax.tif", EmpfangTests.Faxseite()))

        Rufe(Server, "tmrMail_Tick", Server, EventArgs.Empty)

        Assert.True(Faxe("0301234655") = 1, Log(Server, "lstLogMail"))
        Assert.Empty(Eingang.Postfach)
    End Sub

End Class
