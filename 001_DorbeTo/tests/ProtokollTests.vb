' Tests saving the fax and mail logs beside the program and hiding and restoring the window. The
' fax log is pre-filled with 'alt' to show that saving overwrites rather than appends. The mail
' log gets an entry through LogMail before its save button is clicked. Dispose deletes both files
' from the program folder, which under the test runner is the test host's folder.
Imports System.IO
Imports Xunit

Public Class ProtokollTests
    Implements IDisposable

    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "DorbeTo_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Server As frmFaxServer

    Public Sub New()
        Server = Starte(Ordner)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Beende(Server)
        File.Delete(Path.Combine(Application.StartupPath, "faxserver_log.txt"))
        File.Delete(Path.Combine(Application.StartupPath, "faxserver_logmail.txt"))
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
    End Sub

    <Fact>
    Public Sub LogsAreSavedBesideTheProgramAndTheWindowHidesAndComesBack()
        Dim Faxlog = Path.Combine(Application.StartupPath, "faxserver_log.txt")
        Dim Maillog = Path.Combine(Application.StartupPath, "faxserver_logmail.txt")
        File.WriteAllText(Faxlog, "alt")
        Rufe(Server, "LogMail", "Eintrag im Mail-Protokoll")

        Klicke(Server, "Button6")
        ' Button7 is expected to show a message box, so its OK answer is armed just before that
        ' click.
        Antworte("OK")
        Klicke(Server, "Button7")

        Assert.Contains("Temp-Verzeichnis = ", File.ReadAllText(Faxlog, System.Text.Encoding.Default))
        Assert.DoesNotContain("alt", File.ReadAllText(Faxlog, System.Text.Encoding.Default))
        Assert.Contains("Eintrag im Mail-Protokoll", File.ReadAllText(Maillog, System.Text.Encoding.Default))

        Server.Visible = True
        Klicke(Server, "Button3")
        Assert.False(Server.Visible)
        Rufe(Server, "NotifyIcon1_Click", Server, EventArgs.Empty)
        Assert.True(Server.Visible)
        Klicke(Server, "Button8")
        Assert.False(Server.Visible)
    End Sub

End Class
