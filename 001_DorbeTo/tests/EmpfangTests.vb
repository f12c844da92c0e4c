' Tests that a fax arriving on the line is stored. Each test drops a TIFF file into the Eingang
' inbox folder, named as caller number, underscore and called MSN. It then pumps the form with
' Warte until the database row or log line appears. The constructor removes rows and MSNs from
' earlier runs by their number prefixes and registers 991127 as an own MSN, and Dispose repeats
' that cleanup after stopping the server. Faxseite is also used by the mail, folder-import and
' sending tests.
Imports System.Drawing.Imaging
Imports System.IO
Imports Xunit

Public Class EmpfangTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder, and Starte points the server's inbox and outbox
    ''' into it, so files from other runs never reach this server.
    ''' </summary>
    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "DorbeTo_" & Guid.NewGuid().ToString("N"))
    Private Server As frmFaxServer

    Public Sub New()
        ' Deleting by the 0301234 and 9911 prefixes removes every number these tests use before
        ' the single MSN the receive test relies on is inserted.
        Sql("DELETE FROM seldelin_z.Fax WHERE AbsenderNummer LIKE '0301234%'")
        Sql("DELETE FROM seldelin_z.FaxMSN WHERE MSN LIKE '9911%'")
        Sql("INSERT INTO seldelin_z.FaxMSN (MSN) VALUES ('991127')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Server IsNot Nothing Then Beende(Server)
        Sql("DELETE FROM seldelin_z.Fax WHERE AbsenderNummer LIKE '0301234%'")
        Sql("DELETE FROM seldelin_z.FaxMSN WHERE MSN LIKE '9911%'")
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
    End Sub

    ''' <summary>A one-page fax as TIFF, the form the fax line hands over.</summary>
    Friend Shared Function Faxseite() As Byte()
        Using Seite As New Bitmap(200, 100), g = Graphics.FromImage(Seite), Strom As New MemoryStream()
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Black, 20, 20, 160, 10)
            Seite.Save(Strom, ImageFormat.Tiff)
            Return Strom.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Simulates an incoming call by the file name alone, e.g. 0301234567_991127.sff is caller
    ''' 0301234567 on MSN 991127.
    ''' </summary>
    Private Sub Anruf(ByVal Dateiname As String, ByVal Inhalt As Byte())
        Directory.CreateDirectory(Path.Combine(Ordner, "Eingang"))
        File.WriteAllBytes(Path.Combine(Ordner, "Eingang", Dateiname), Inhalt)
    End Sub

    <Fact>
    Public Sub FaxToAnOwnMsnIsStoredAsIncomingFax()
        Dim Seite = Faxseite()
        Server = Starte(Ordner)
        Anruf("0301234567_991127.sff", Seite)

        Assert.True(Warte(Function() CLng(Sql("SELECT COUNT(*) FROM seldelin_z.Fax WHERE AbsenderNummer='0301234567'")) > 0), Log(Server))

        ' Only the first Seite.Length bytes are compared, so the stored blob may carry trailing
        ' bytes, but the size column must still equal the page length.
        Assert.Equal(Seite, CType(Sql("SELECT TIF_File FROM seldelin_z.Fax WHERE AbsenderNummer='0301234567'"), Byte()).Take(Seite.Length).ToArray())
        Assert.Equal(CLng(Seite.Length), CLng(Sql("SELECT TIF_File_Size FROM seldelin_z.Fax WHERE AbsenderNummer='0301234567'")))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM seldelin_z.Fax WHERE AbsenderNummer='0301234567' AND ArchivEingang=1 AND Gesehen=0 AND Warteschlange=0 AND FaxOK=1")))
        Assert.True(Warte(Function() Log(Server).Contains("Faxempfang erfolgreich abgeschlossen")), Log(Server))
    End Sub

    <Fact>
    Public Sub CallToAForeignMsnOrWhileReceivingIsLockedIsRefused()
        Server = Starte(Ordner)
        Anruf("0301234111_555.sff", Faxseite())
        ' A call to the foreign MSN 555 must be refused with this log line within ten seconds.
        Assert.True(Warte(Function() Log(Server).Contains("MSN-Nummer stimmt nicht"), 10), Log(Server))

        CType(Feld(Server, "chkSperreEmpfang"), CheckBox).Checked = True
        Anruf("0301234222_991127.sff", Faxseite())
        ' With receiving locked the call is still logged; waiting for that line plus two idle
        ' seconds gives the server time to act before the count of zero is checked.
        Warte(Function() Log(Server).Contains("Neuer Anruf auf MSN: 991127"), 10)
        Warte(Function() False, 2)

        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM seldelin_z.Fax WHERE AbsenderNummer LIKE '0301234%'")))
    End Sub

End Class
