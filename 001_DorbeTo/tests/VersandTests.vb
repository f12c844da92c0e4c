' Tests the send queue. Einreihen inserts a fax row tagged LogFile='VersandTests' and due a minute
' ago, and Sende calls the send timer's handler by hand until the row reaches the expected state.
' Rows are found by that tag, so setup and teardown delete only this class's rows. The tests check
' the dial prefix, the written outbox TIFF, the retry timing for a fax without a number, and the
' send lock.
Imports System.IO
Imports Xunit

Public Class VersandTests
    Implements IDisposable

    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "DorbeTo_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Server As frmFaxServer

    Public Sub New()
        Sql("DELETE FROM seldelin_z.Fax WHERE LogFile='VersandTests'")
        Server = Starte(Ordner)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Beende(Server)
        Sql("DELETE FROM seldelin_z.Fax WHERE LogFile='VersandTests'")
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
    End Sub

    ''' <summary>Queues a fax as SeldeLin does, due a minute ago; returns its Index.</summary>
    Private Function Einreihen(ByVal Nummer As String, ByVal Anwahlen As Integer) As Integer
        Dim Seite = EmpfangTests.Faxseite()
        Sql("INSERT INTO seldelin_z.Fax (ArchivEingang, AbsenderNummer, Warteschlange, FaxOK, SendeDatum, SendeZeit, Anwahlen, LogFile, TIF_File_Size, TIF_File) " &
            "VALUES (0, @p0, 1, 0, CURDATE(), SUBTIME(CURTIME(), '00:01:00'), @p1, 'VersandTests', @p2, @p3)", Nummer, Anwahlen, Seite.Length, Seite)
        ' The highest Index carrying the tag is taken as the row just inserted.
        Return CInt(Sql("SELECT MAX(`Index`) FROM seldelin_z.Fax WHERE LogFile='VersandTests'"))
    End Function

    Private Function Wert(ByVal Index As Integer, ByVal Spalte As String) As Object
        Return Sql("SELECT " & Spalte & " FROM seldelin_z.Fax WHERE `Index`=@p0", Index)
    End Function

    ''' <summary>Runs the send timer until it has dealt with the fax (other queued faxes may come first).</summary>
    Private Sub Sende(ByVal Index As Integer, ByVal Erledigt As Func(Of Boolean))
        Assert.True(Warte(Function()
                              ' The tick is only called while FaxIsWorking is false, so a send in
                              ' progress is not started twice; ticking continues because other
                              ' queued rows may be handled first.
                              If Not CType(Feld(Server, "FaxIsWorking"), Boolean) Then Rufe(Server, "Timer1_Tick", Server, EventArgs.Empty)
                              Return Erledigt()
                          End Function, 120), Log(Server))
    End Sub

    <Fact>
    Public Sub QueuedFaxIsDialledWithThePrefixAndMarkedSent()
        ' With prefix 0, number 301234999 is expected to appear as 0301234999 in the outbox file
        ' name.
        CType(Feld(Server, "txtAmtvorwahl"), TextBox).Text = "0"
        Dim Index = Einreihen("301234999", 0)

        Sende(Index, Function() CInt(Wert(Index, "FaxOK")) = 1 AndAlso CInt(Wert(Index, "Warteschlange")) = 0)

        Dim Gesendet = Directory.GetFiles(Path.Combine(Ordner, "Ausgang"), "0301234999_*.tif")
        Assert.Single(Gesendet)
        Using Fax = Image.FromFile(Gesendet(0))
            ' The 200-pixel test page is expected to be written 1728 pixels wide.
            Assert.Equal(1728, Fax.Width)
        End Using
    End Sub

    <Fact>
    Public Sub FaxWithoutNumberIsRetriedTenMinutesLaterAndDroppedAfterFourAttempts()
        Dim Neu = Einreihen("", 1)
        ' An empty number fails: Anwahlen goes from 1 to 2, the row stays queued, and SendeZeit
        ' moves ahead by about ten minutes, checked as 9 to 11 minutes from now.
        Sende(Neu, Function() CInt(Wert(Neu, "Anwahlen")) = 2)
        Assert.Equal(1, CInt(Wert(Neu, "Warteschlange")))
        Dim Später = CType(Wert(Neu, "SendeZeit"), TimeSpan) - DateTime.Now.TimeOfDay
        Assert.InRange(Später.TotalMinutes, 9, 11)

        ' Starting at 4 attempts, one more failure makes 5 and drops the row from the queue
        ' unsent.
        Dim Alt = Einreihen("", 4)
        Sende(Alt, Function() CInt(Wert(Alt, "Warteschlange")) = 0)
        Assert.Equal(5, CInt(Wert(Alt, "Anwahlen")))
        Assert.Equal(0, CInt(Wert(Alt, "FaxOK")))
    End Sub

    <Fact>
    Public Sub NothingIsSentWhileSendingIsLocked()
        CType(Feld(Server, "chkSperreVersand"), CheckBox).Checked = True
        Dim Index = Einreihen("301234888", 0)
        ' One tick with sending locked must leave the row as it was: still queued and with no
        ' attempt counted.
        Rufe(Server, "Timer1_Tick", Server, EventArgs.Empty)
        Assert.Equal(1, CInt(Wert(Index, "Warteschlange")))
        Assert.Equal(0, CInt(Wert(Index, "Anwahlen")))
    End Sub

End Class
