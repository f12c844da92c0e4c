' Runs the BraviNex updater as a separate mono process on a throwaway copy of SeldeLin's program
' folder, with the shared MySQL database and the current user's registry, and checks what it
' leaves behind. The constructor saves the registry values the tests change. Dispose kills the
' processes started here, restores those values, empties the service pack row and deletes the
' folder. Paket builds the service pack, Skript the new programs that record when they start, and
' Läuft the old programs still running.
Imports System.IO
Imports System.IO.Compression
Imports Xunit

''' <summary>The updater as a program of its own, started in a folder laid out as SeldeLin's.</summary>
Public Class UpdateTests
    Implements IDisposable

    Private Const Servicepack As String = "SP26012020"
    Private Const Größe As Integer = 36275014
    ''' <summary>
    ''' Each test gets a new folder, because xUnit makes a new instance of the class for each test;
    ''' Programm and every marker file lie under it.
    ''' </summary>
    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "BraviNex_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Programm As String = Path.Combine(Ordner, "SeldeLin")
    Private ReadOnly Laufende As New List(Of Process)
    Private ReadOnly Registrierung As New Dictionary(Of String, String)

    Public Sub New()
        For Each Wert In {"Update|" & Servicepack, "Konfiguration|InstallAssistent", "Konfiguration|KonfigUserDir2", "Konfiguration|Photo_Favorit2_Verzeichnis"}
            Dim Teile = Wert.Split("|"c)
            Registrierung(Wert) = Lies(Teile(0), Teile(1))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In Laufende
            If Not p.HasExited Then p.Kill()
        Next
        For Each Wert In Registrierung
            Dim Teile = Wert.Key.Split("|"c)
            ' Lies gave "" for a missing value and Nothing makes Schreibe delete it, so a value
            ' missing before the test is missing again afterwards; one that held "" is deleted as
            ' well.
            Schreibe(Teile(0), Teile(1), If(Wert.Value = "", Nothing, Wert.Value))
        Next
        Sql("UPDATE seldelin_z.DBFiles SET File4=NULL, File4Size=0 WHERE `Index`=1")
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
    End Sub

    ''' <summary>A service pack: a ZIP of exactly the size the updater expects.</summary>
    Private Shared Function Paket() As Byte()
        ' Starts 1000 bytes short to leave room for the headers, the Liesmich entry and the
        ' central directory; the loop makes up the rest.
        Dim Füllung As Integer = Größe - 1000
        Dim Zufall As New Random(26012020)
        Do
            Dim Daten(Füllung - 1) As Byte
            Zufall.NextBytes(Daten)
            Using Strom As New MemoryStream()
                ' leaveOpen True keeps Strom readable after the archive is disposed, and disposing
                ' is when the central directory is written, so the length is checked only
                ' afterwards.
                Using Zip As New ZipArchive(Strom, ZipArchiveMode.Create, True)
                    Using Text As New StreamWriter(Zip.CreateEntry("Liesmich.txt").Open())
                        Text.Write("Service-Pack " & Servicepack)
                    End Using
                    Using Datei = Zip.CreateEntry("bin/Vorlagen.dat", CompressionLevel.NoCompression).Open()
                        Datei.Write(Daten, 0, Daten.Length)
                    End Using
                End Using
                If Strom.Length = Größe Then Return Strom.ToArray()
                ' The filler is stored uncompressed and the Liesmich text is fixed, so the archive
                ' grows byte for byte with the filler: an archive 800 bytes short gets 800 more
                ' filler bytes, and the next pass normally matches.
                Füllung += CInt(Größe - Strom.Length)
            End Using
        Loop
    End Function

    ''' <summary>A program that notes when it was started.</summary>
    Private Sub Skript(ByVal Datei As String, ByVal Marke As String)
        ' The script writes its start time, as seconds with a nanosecond fraction, into a marker
        ' file in Ordner; lines end in Lf only, because sh would take a carriage return into the
        ' command.
        File.WriteAllText(Datei, "#!/bin/sh" & vbLf & "date +%s.%N > """ & Path.Combine(Ordner, Marke) & """" & vbLf)
        Process.Start("chmod", "+x """ & Datei & """").WaitForExit()
    End Sub

    ''' <summary>A running process of that name (a copy of sleep).</summary>
    Private Function Läuft(ByVal Name As String, ByVal Sekunden As Integer) As Process
        ' The file is a copy of sleep, so the process runs under the wanted file name.
        Dim Datei = Path.Combine(Ordner, "prozesse", Name)
        Directory.CreateDirectory(Path.GetDirectoryName(Datei))
        File.Copy("/bin/sleep", Datei)
        Process.Start("chmod", "+x """ & Datei & """").WaitForExit()
        Dim p = Process.Start(New ProcessStartInfo(Datei, Sekunden.ToString()) With {.UseShellExecute = False})
        Laufende.Add(p)
        Return p
    End Function

    <Fact>
    Public Sub UpdateWaitsInstallsMigratesSwapsAndRestarts()
        ' SeldeLin's folder with the new programs in bin\update.
        Directory.CreateDirectory(Path.Combine(Programm, "bin", "update"))
        Dim Quelle = Path.GetDirectoryName(New Uri(GetType(BraviNex.frmUpdate).Assembly.CodeBase).LocalPath)
        For Each Datei In Directory.GetFiles(Quelle).Where(Function(d) d.EndsWith(".dll") OrElse Path.GetFileName(d).StartsWith("BraviNex.exe"))
            File.Copy(Datei, Path.Combine(Programm, Path.GetFileName(Datei)))
        Next
        File.WriteAllText(Path.Combine(Programm, "SeldeLin.exe"), "alt")
        File.WriteAllText(Path.Combine(Programm, "SeldeLin - Fax Server.exe"), "alt")
        Skript(Path.Combine(Programm, "bin", "update", "SeldeLin.exe"), "seldelin.gestartet")
        Skript(Path.Combine(Programm, "bin", "update", "SeldeLin - Fax Server.exe"), "faxserver.gestartet")

        ' The service pack in the database, a table of the old database missing, old registry names.
        Dim Pack = Paket()
        Sql("UPDATE seldelin_z.DBFiles SET File4=@p0, File4Size=@p1 WHERE `Index`=1", Pack, Pack.Length)
        Sql("DROP TABLE IF EXISTS seldelin_z.datenimport")
        Schreibe("Update", Servicepack, Nothing)
        Schreibe("Konfiguration", "InstallAssistent", Nothing)
        Schreibe("Konfiguration", "KonfigUserDir2", "/praxis/fotos")
        Schreibe("Konfiguration", "Photo_Favorit2_Verzeichnis", Nothing)

        ' (What the updater writes to the registry is not checked here: this process keeps its own
        ' copy of the registry keys it has read; RegistryTests checks the migration.)
        ' SeldeLin ends after 7 seconds; the fax server runs on.
        Dim Ende = Date.Now.AddSeconds(7)
        Läuft("SeldeLin", 7)
        ' It sleeps 600 seconds, beyond the updater's 240-second limit, so HasExited below holds
        ' only if the updater ended it.
        Dim Faxserver = Läuft("SeldeLin - Fax Server", 600)

        Dim Update = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Programm, "BraviNex.exe") & """") With {.UseShellExecute = False})
        Laufende.Add(Update)
        Assert.True(Update.WaitForExit(240000))

        Assert.True(Faxserver.HasExited)
        ' The restarted scripts may still run after the updater exits, so the markers get 10 more
        ' seconds.
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(Path.Combine(Ordner, "seldelin.gestartet")) AndAlso File.Exists(Path.Combine(Ordner, "faxserver.gestartet")), 10000))
        ' For example, "1000.25" is read with the invariant culture for its dot, and times 1000
        ' gives 1000250 ms since the Unix epoch, made local to compare with Ende.
        Dim Neustart = DateTimeOffset.FromUnixTimeMilliseconds(CLng(Double.Parse(File.ReadAllText(Path.Combine(Ordner, "seldelin.gestartet")).Trim(), Globalization.CultureInfo.InvariantCulture) * 1000)).LocalDateTime
        Assert.True(Neustart >= Ende, "SeldeLin was restarted before it had ended")

        Assert.Equal("Service-Pack " & Servicepack, File.ReadAllText(Path.Combine(Programm, "Liesmich.txt")))
        Assert.True(File.Exists(Path.Combine(Programm, "bin", "Vorlagen.dat")))
        Assert.True(Gibt("seldelin_z", "datenimport"))
        Assert.Equal("alt", File.ReadAllText(Path.Combine(Programm, "bin", "oldvers", "SeldeLin.exe")))
        Assert.Equal("alt", File.ReadAllText(Path.Combine(Programm, "bin", "oldvers", "SeldeLin - Fax Server.exe")))
        Assert.StartsWith("#!/bin/sh", File.ReadAllText(Path.Combine(Programm, "SeldeLin.exe")))
        Assert.False(File.Exists(Path.Combine(Programm, "bin", "update", "SeldeLin.exe")))
    End Sub

    <Fact>
    Public Sub CommandLineUpdateDatabaseMigratesTheDatabaseAlone()
        Sql("DROP TABLE IF EXISTS seldelin_z.emailautocompletearchiv")
        Directory.CreateDirectory(Ordner)
        Dim Update = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(New Uri(GetType(BraviNex.frmUpdate).Assembly.CodeBase).LocalPath), "BraviNex.exe") & """ /UpdateDatabase") With {.UseShellExecute = False, .WorkingDirectory = Ordner})
        Laufende.Add(Update)

        ' It ends with the message "Database Update OK", which waits for a click; the test ends it.
        Assert.True(Threading.SpinWait.SpinUntil(Function() Gibt("seldelin_z", "emailautocompletearchiv"), 60000))
    End Sub

End Class
