' Runs the database jobs of modSQLReg against a live MariaDB: connecting and loading users, the
' loaders after login, creating the current disk table, the background checks, archiving and
' reading back through ArchivModul, mail accounts and patient data. The constructor sets the
' shared module state (tenant q, user 1 - Admin, empty mailboxes) and sets CurrentDiskNr to 1.
' Each test marks its rows with the random Kennung and queues a matching DELETE in Aufräumen.
' Dispose runs those statements and resets CurrentDiskNr. The Collection attribute keeps tests of
' the same collection, which share the module state, from running in parallel.
Imports System.Globalization
Imports System.IO
Imports MySql.Data.MySqlClient
Imports SeldeLin
Imports Xunit

''' <summary>
''' Die Datenbank-Jobs von modSQLReg gegen die MariaDB aus .ci/services: Start, Laden nach der
''' Anmeldung, Archivieren und Lesen, Hintergrundprüfungen. Die Tests arbeiten im Mandanten q
''' (seldelin_q) und mit eigenen Zeilen in seldelin_z, die sie am Ende wieder löschen.
''' </summary>
<Collection("modSQLReg")>
Public Class ArchivDatenbankTests
    Implements IDisposable

    ''' <summary>
    ''' The SQL in this class names the schema seldelin_q directly, so this code and those
    ''' statements must stay in step.
    ''' </summary>
    Private Const Mandant As String = "q"
    ''' <summary>
    ''' Eight hex characters from a new Guid for each test instance, used as keyword, name or
    ''' subject so the rows can be found and removed without touching other data.
    ''' </summary>
    Private ReadOnly Kennung As String = "Test" & Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Cleanup statements collected during a test and run by Dispose, also when an assertion has
    ''' failed.
    ''' </summary>
    Private ReadOnly Aufräumen As New List(Of String)

    Public Sub New()
        ' German culture, so culture-dependent conversions see the dd.MM.yyyy dates and times used
        ' in the signatures below.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        modSQLReg.dbMandant = Mandant
        ' Slot 0 holds the user id, 1 the user name, 4 the tenant: the loaders show "1 - Admin",
        ' and an unknown value in slot 4 makes a loader fail.
        modSQLReg.LoginBenutzer(0) = "1"
        modSQLReg.LoginBenutzer(1) = "Admin"
        modSQLReg.LoginBenutzer(4) = Mandant
        ' With every mailbox target empty, SaveToDatabase posts a notice only where a test sets
        ' one.
        For i As Integer = 0 To modSQLReg.dbPostfach.Length - 1
            modSQLReg.dbPostfach(i) = ""
        Next
        ' The tests read and clean up Disk1, so the current disk number must be 1 even after the
        ' disk-table test has set it to 3.
        SQL("UPDATE seldelin_q.FileNr SET CurrentDiskNr=1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs in the order the statements were added; if one throws, the remaining statements and
        ' the reset below are skipped.
        For Each Befehl As String In Aufräumen
            SQL(Befehl)
        Next
        SQL("UPDATE seldelin_q.FileNr SET CurrentDiskNr=1")
    End Sub

    Private Shared Function SQL(ByVal Befehl As String, ByVal ParamArray Werte() As Object) As Object
        Using Verbindung As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
            Verbindung.Open()
            Using cmd As New MySqlCommand(Befehl, Verbindung)
                For i As Integer = 0 To Werte.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, Werte(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Function DateiMit(ByVal Inhalt As Byte()) As String
        ' Always the same name for one test, so a second call in the same test overwrites the
        ' first file.
        Dim Pfad As String = Path.Combine(Path.GetTempPath(), Kennung & ".tif")
        File.WriteAllBytes(Pfad, Inhalt)
        Return Pfad
    End Function

    ''' <summary>Die Signatur so, wie der Archilino-Import sie vor SaveToDatabase füllt.</summary>
    Private Sub SignaturFürImport(ByVal Flag As String)
        ' KontaktNr takes CurrentPatNr at call time, so tests set the patient first. Stichwort
        ' carries Kennung, which the saved row later shows as Beschreibung.
        modSQLReg.Signatur = New defSignaturAsClass With {
            .Rechte = "Standard", .Mandant = Mandant, .Archiv = "", .Kategorie = "", .KontaktNr = modSQLReg.CurrentPatNr,
            .Datum = "12.03.2021", .Stichwort = Kennung, .Notiz = "Notiz " & Kennung, .Zeit = "14:05:33", .Flag = Flag}
    End Sub

    <Fact>
    Public Sub Start_VerbindetSichUndLädtDieBenutzerFürDieAnmeldung()
        ' Connects to the server named under Konfiguration/SQL-Server, then dt_User must contain
        ' the Admin account the constructor logs in as.
        Assert.True(modSQLReg.aConnectToMySQL(SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "SQL-Server"), ""))
        modSQLReg.LoadUserList()
        Assert.Contains(modSQLReg.dt_User.Rows.Cast(Of DataRow), Function(r) r("Benutzername").ToString() = "Admin")
    End Sub

    <Fact>
    Public Sub Start_MeldetEinenNichtErreichbarenServerOhneAusnahme()
        ' The .invalid top-level domain never resolves, so the connection fails and must come back
        ' as False rather than as an exception.
        Assert.False(modSQLReg.aConnectToMySQL("kein-server.invalid", ""))
    End Sub

    <Fact>
    Public Sub NachDerAnmeldung_LadenDieLaderDieTabellenDesMandanten()
        ' One row for each of four loaders, each marked with Kennung so the assertions can pick it
        ' out from existing data.
        SQL("INSERT INTO seldelin_z.Auswahllisten (Mandant, Modul, Eintrag) VALUES ('q', 'Scanner', @p0)", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_z.Auswahllisten WHERE Eintrag='" & Kennung & "'")
        SQL("INSERT INTO seldelin_q.PrivatKonfigArchiv (ArchivName, Rechte) VALUES (@p0, 1)", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_q.PrivatKonfigArchiv WHERE ArchivName='" & Kennung & "'")
        SQL("INSERT INTO seldelin_z.Aufgaben (Username, StartDatum, StartZeit, EndDatum, EndZeit, Prio, Betreff, Beschreibung) VALUES ('Admin', '2021-03-12', '10:00', '2021-03-13', '15:00', 'Hoch', @p0, '')", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_z.Aufgaben WHERE Betreff='" & Kennung & "'")
        SQL("INSERT INTO seldelin_q.Adressen (Firma, Vorname, Name, Fax) VALUES ('Kardiologie', 'Eva', @p0, '0123 456')", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_q.Adressen WHERE Name='" & Kennung & "'")

        ' Dieselbe Folge wie BkWorker2_DoWork im Hauptfenster.
        modSQLReg.CheckAndCreateSQLDisk()
        modSQLReg.LadeAuswahllisten()
        modSQLReg.LoadStichwortListen()
        modSQLReg.LoadPrivatArchivKonfig()
        modSQLReg.LoadSyncELÄrzteAdressen()
        modSQLReg.LoadAufgabenliste()
        modSQLReg.LoadMailAutoComplete()
        modSQLReg.LoadELPatDaten()
        modSQLReg.LoadKontakte()
        modSQLReg.LoadAdressen()
        modSQLReg.LoadOCRKonfig()

        Assert.Contains("1 - Admin", modSQLReg.PostfachBenutzer)
        Dim Beschriftungen As New DataView(modSQLReg.dt_Auswahllisten) With {.RowFilter = "Mandant='q' AND Modul='Scanner' AND Eintrag='" & Kennung & "'"}
        Assert.Equal(1, Beschriftungen.Count)
        Dim Archive As New DataView(modSQLReg.dt_PrivatKonfigArchiv) With {.RowFilter = "ArchivName='" & Kennung & "'"}
        ' The value 1 inserted as Rechte comes back in column 2 of the loaded row.
        Assert.Equal(1, CInt(Archive.Item(0).Row(2)))
        Assert.Equal(modSQLReg.StatusVariable.DatenVorhanden, modSQLReg.LoadAufgabenlisteState)
        ' The Betreff of the task is in column 7 of dt_Aufgaben.
        Assert.Contains(modSQLReg.dt_Aufgaben.Rows.Cast(Of DataRow), Function(r) r(7).ToString() = Kennung)
        Assert.Equal(modSQLReg.StatusVariable.DatenVorhanden, modSQLReg.LoadAdressenState)
        ' In dt_Adressen, column 4 holds Name and column 11 holds Fax.
        Assert.Contains(modSQLReg.dt_Adressen.Rows.Cast(Of DataRow), Function(r) r(4).ToString() = Kennung AndAlso r(11).ToString() = "0123 456")
        ' Ohne EL-Verzeichnis bleibt die Patientenliste leer, aber die OCR kann darin suchen.
        Dim Patienten As New DataView(modSQLReg.dt_ELPatDaten) With {.RowFilter = "PV_Name LIKE 'Mü*'"}
        Assert.Equal(0, Patienten.Count)
    End Sub

    <Fact>
    Public Sub NachDerAnmeldung_SchlägtEinLaderFehlMeldetErFehler()
        ' Schema seldelin_gibtesnicht does not exist, so the query fails; the loader must record
        ' Fehler in its state instead of throwing.
        modSQLReg.LoginBenutzer(4) = "gibtesnicht"
        modSQLReg.LoadAdressen()
        Assert.Equal(modSQLReg.StatusVariable.Fehler, modSQLReg.LoadAdressenState)
    End Sub

    <Fact>
    Public Sub DiskTabelle_FehltDieAktuelleWirdSieAngelegt()
        ' Drops Disk3 and makes it current so CheckAndCreateSQLDisk has to create it; the cleanup
        ' drops it again.
        SQL("DROP TABLE IF EXISTS seldelin_q.Disk3")
        Aufräumen.Add("DROP TABLE IF EXISTS seldelin_q.Disk3")
        SQL("UPDATE seldelin_q.FileNr SET CurrentDiskNr=3")
        modSQLReg.CheckAndCreateSQLDisk()
        ' The current number stays 3: the check creates the missing table rather than switching to
        ' another disk.
        Assert.Equal(3, CInt(SQL("SELECT CurrentDiskNr FROM seldelin_q.FileNr")))
        ' USE INDEX fails when a named index does not exist, so a count of 0 also shows the new
        ' table has IdxFileNr and IdxSourceTable.
        Assert.Equal(0L, CLng(SQL("SELECT COUNT(*) FROM seldelin_q.Disk3 USE INDEX (IdxFileNr, IdxSourceTable) WHERE FileNr=1 AND SourceTable=1")))
    End Sub

    <Fact>
    Public Sub Hintergrundprüfung_MeldetNeuesFaxNachrichtUndMail()
        ' An unseen fax, an unread chat message for user id 1 and an unread mail in pst_Eingang of
        ' "1 - Admin", each carrying Kennung.
        Dim Fax As Object = SQL("INSERT INTO seldelin_z.Fax (ArchivEingang, Gesehen, AbsenderName) VALUES (1, 0, @p0); SELECT LAST_INSERT_ID()", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_z.Fax WHERE AbsenderName='" & Kennung & "'")
        Dim Nachricht As Object = SQL("INSERT INTO seldelin_z.Chat (SenderName, EmfpängerID, Nachricht, Anzeige, Gelesen) VALUES ('Empfang', 1, @p0, 1, 0); SELECT LAST_INSERT_ID()", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_z.Chat WHERE Nachricht='" & Kennung & "'")
        SQL("INSERT INTO seldelin_z.eMails (BenutzerID, Betreff, Gelesen, TreeViewNode) VALUES ('1 - Admin', @p0, 0, 'pst_Eingang')", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_z.eMails WHERE Betreff='" & Kennung & "'")

        modSQLReg.ConstantChecks()

        ' All four state flags must be set. Slot 2 of CheckStatesString holds the new chat row's
        ' id, and slot 4 holds Kennung, which all three rows carry.
        Assert.True(modSQLReg.CheckStates(0))
        Assert.True(modSQLReg.CheckStates(1))
        Assert.True(modSQLReg.CheckStates(2))
        Assert.Equal(Nachricht.ToString(), modSQLReg.CheckStatesString(2))
        Assert.Equal(Kennung, modSQLReg.CheckStatesString(4))
        Assert.True(modSQLReg.CheckStates(3))
    End Sub

    <Fact>
    Public Sub Archivieren_SchreibtDasDokumentUndArchivModulLiestEsGeprüftZurück()
        modSQLReg.CurrentPatNr = "4711"
        SignaturFürImport("D")
        modSQLReg.dbPostfach(0) = "1 - Admin"
        ' 5000 bytes running 0 to 250 over and over, so a shifted or cut-off read does not match.
        Dim Inhalt() As Byte = Enumerable.Range(0, 5000).Select(Function(i) CByte(i Mod 251)).ToArray()
        ' The new document must get the next number after FileNrData1, for example 1235 after
        ' 1234. This holds only while nothing else archives in tenant q at the same time.
        Dim Vorher As Integer = CInt(SQL("SELECT FileNrData1 FROM seldelin_q.FileNr"))
        ' Cleanup is queued before saving, so the rows go even if the save or a later assertion
        ' fails.
        Aufräumen.Add("DELETE FROM seldelin_q.Data1 WHERE Beschreibung='" & Kennung & "'")
        Aufräumen.Add("DELETE FROM seldelin_z.eMails WHERE Betreff LIKE '" & Kennung & "%'")

        ' False stores into Data1; True, in the private-archive test, stores into Privat.
        Assert.True(modSQLReg.SaveToDatabase(False, DateiMit(Inhalt)))

        Dim FileNr As Integer = Vorher + 1
        Aufräumen.Add("DELETE FROM seldelin_q.Disk1 WHERE SourceTable=1 AND FileNr=" & FileNr)
        Assert.Equal(FileNr, CInt(SQL("SELECT FileNrData1 FROM seldelin_q.FileNr")))
        Assert.Equal(4711, CInt(SQL("SELECT PatNr FROM seldelin_q.Data1 WHERE FileNr=@p0 AND Beschreibung=@p1", FileNr, Kennung)))
        ' Because dbPostfach(0) is set, a notice lands in pst_Postfach of "1 - Admin" whose
        ' Anhänge holds the new file number.
        Assert.Equal(CStr(FileNr), SQL("SELECT Anhänge FROM seldelin_z.eMails WHERE BenutzerID='1 - Admin' AND TreeViewNode='pst_Postfach' AND Betreff LIKE @p0", Kennung & "%").ToString())

        ' Disk 1 and flag D select the Disk1 row with SourceTable 1 written by the save.
        Dim Gelesen As New Dokument With {.FileNr = FileNr, .Disk = 1, .DokumentenFlag = "D"c}
        Gelesen.PatientZumDokument.PatientenNummer = "4711"
        Dim Stream As Stream = ArchivModul.LoadDocumentFromDatabase(Gelesen)
        ' The reader returns a MemoryBlockStream whose bytes must equal the original file.
        Assert.Equal(Inhalt, DirectCast(Stream, SeldeLin.Common.MemoryBlockStream).ToArray())
        ' Reading also fills SignaturFromDatabase and the document's keyword from the stored
        ' signature. The SHA-256 check on the unencrypted data must pass.
        Assert.True(modSQLReg.SignaturFromDatabase.Check_SHA256Unverschlüsselt)
        Assert.Equal(Kennung, Gelesen.Stichwort)
        Assert.False(Gelesen.IsPrivatarchiv)
    End Sub

    <Fact>
    Public Sub Archivieren_InsPrivatarchivBleibtBeimLesenPrivat()
        ' Private documents are saved with patient number 0.
        modSQLReg.CurrentPatNr = "0"
        SignaturFürImport("S")
        modSQLReg.Signatur.Archiv = "Verträge"
        modSQLReg.Signatur.Kategorie = "Miete"
        Aufräumen.Add("DELETE FROM seldelin_q.Privat WHERE Beschreibung='" & Kennung & "'")

        Assert.True(modSQLReg.SaveToDatabase(True, DateiMit({1, 2, 3})))

        Dim FileNr As Integer = CInt(SQL("SELECT FileNr FROM seldelin_q.Privat WHERE Beschreibung=@p0 AND Archiv='Verträge' AND Kategorie='Miete'", Kennung))
        ' Documents of the private archive are kept in Disk1 under SourceTable 10.
        Aufräumen.Add("DELETE FROM seldelin_q.Disk1 WHERE SourceTable=10 AND FileNr=" & FileNr)
        ' Without IsPrivatarchiv set, the reader would not look under the private source table.
        Dim Gelesen As New Dokument With {.FileNr = FileNr, .Disk = 1, .DokumentenFlag = "S"c, .IsPrivatarchiv = True}
        Dim Stream As Stream = ArchivModul.LoadDocumentFromDatabase(Gelesen)
        Assert.Equal(New Byte() {1, 2, 3}, DirectCast(Stream, SeldeLin.Common.MemoryBlockStream).ToArray())
        Assert.True(Gelesen.IsPrivatarchiv)
        Assert.Equal("Verträge", Gelesen.Archiv)
    End Sub

    <Fact>
    Public Sub Archivieren_OhneLesbareDateiSchreibtNichtsUndMeldetFalse()
        modSQLReg.CurrentPatNr = "4711"
        SignaturFürImport("D")
        Dim Vorher As Object = SQL("SELECT FileNrData1 FROM seldelin_q.FileNr")
        ' A missing file gives False. The unchanged counter and the empty Data1 show that no file
        ' number was taken and no row was written.
        Assert.False(modSQLReg.SaveToDatabase(False, Path.Combine(Path.GetTempPath(), Kennung & "-fehlt.tif")))
        Assert.Equal(Vorher, SQL("SELECT FileNrData1 FROM seldelin_q.FileNr"))
        Assert.Equal(0L, CLng(SQL("SELECT COUNT(*) FROM seldelin_q.Data1 WHERE Beschreibung=@p0", Kennung)))
    End Sub

    <Fact>
    Public Sub EMailArchiv_NummerSignaturUndKomprimierungGehenDurchDenLeserDesArchivs()
        ' Wie Button66_Click (E-Mail archivieren): Nummer holen, packen, verschlüsseln, signieren.
        modSQLReg.Signatur = New defSignaturAsClass With {.Flag = "E", .Mandant = Mandant, .KontaktNr = "4711", .Stichwort = Kennung,
            .Datum = "12.03.2021", .Zeit = "14:05:33", .Rechte = "Standard"}
        Dim FileNr As String = Nothing, Disk As Integer
        Dim ZweiteNr As String = Nothing
        Using Verbindung As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
            ' Each call takes the next file number for source table 1. Two calls in a row must
            ' give consecutive numbers and report disk 1, as set by the constructor.
            modSQLReg.GetDBLinkID(False, New MySqlCommand, FileNr, 1, Nothing, Disk, Verbindung)
            modSQLReg.GetDBLinkID(False, New MySqlCommand, ZweiteNr, 1, Nothing, Disk, Verbindung)
        End Using
        Assert.Equal(CInt(FileNr) + 1, CInt(ZweiteNr))
        Assert.Equal(1, Disk)

        Dim Mail() As Byte = Text.Encoding.UTF8.GetBytes("From: a@b.de" & vbCrLf & "Subject: Befund" & vbCrLf & vbCrLf & New String("x"c, 3000))
        modSQLReg.Signatur.FileNr = CInt(FileNr)
        ' The hash of the unpacked mail is stored as hex without dashes; for example, bytes 0A 1B
        ' become "0A1B".
        modSQLReg.Signatur.SHA512Unverschlüsselt = BitConverter.ToString(modSQLReg.yCrypt_new.ComputeHash(Mail)).Replace("-", "")
        ' Packed first, then encrypted; the reader must undo both to return Mail unchanged.
        Dim Blob() As Byte = Verschluesselung.CryptArrayToByte(Daten.CompressByteToByte(Mail))
        ' The blob goes straight into Disk1 with the serialized signature in SigData and no copy
        ' (CopyBinFile NULL, CopyFile_Size 0).
        SQL("INSERT INTO seldelin_q.Disk1 (FileNr, SourceTable, BinFile, File_Size, CopyBinFile, CopyFile_Size, SigData) VALUES (@p0, 1, @p1, @p2, NULL, 0, @p3)",
            CInt(FileNr), Blob, Blob.Length, modSQLReg.SignaturWrite())
        Aufräumen.Add("DELETE FROM seldelin_q.Disk1 WHERE SourceTable=1 AND FileNr=" & FileNr)

        Dim Gelesen As New Dokument With {.FileNr = CInt(FileNr), .Disk = 1, .DokumentenFlag = "E"c}
        Gelesen.PatientZumDokument.PatientenNummer = "4711"
        Dim Stream As Stream = ArchivModul.LoadDocumentFromDatabase(Gelesen)
        Assert.Equal(Mail, DirectCast(Stream, SeldeLin.Common.MemoryBlockStream).ToArray())
        Assert.True(modSQLReg.SignaturFromDatabase.Check_SHA256Unverschlüsselt)
        Assert.Equal(Kennung, Gelesen.Stichwort)
    End Sub

    <Fact>
    Public Sub EMailArchiv_NichtEntpackbareDatenErgebenNothing()
        ' Bytes that are not gzip data must give Nothing rather than an exception.
        Assert.Null(modSQLReg.DecompressByteToByte(Text.Encoding.ASCII.GetBytes("kein gzip")))
    End Sub

    <Fact>
    Public Sub FaxLöschen_EntferntDieZeileUndMeldetEineGeänderte()
        Dim Fax As Object = SQL("INSERT INTO seldelin_z.Fax (ArchivEingang, Gesehen, AbsenderName) VALUES (1, 0, @p0); SELECT LAST_INSERT_ID()", Kennung)
        Aufräumen.Add("DELETE FROM seldelin_z.Fax WHERE AbsenderName='" & Kennung & "'")
        ' ExecuteSQLCommand returns the number of affected rows: 1 for the row just inserted.
        Assert.Equal(1, modSQLReg.ExecuteSQLCommand("DELETE FROM seldelin_z.Fax WHERE `Index`=" & CInt(Fax)))
        Assert.Equal(0L, CLng(SQL("SELECT COUNT(*) FROM seldelin_z.Fax WHERE `Index`=@p0", Fax)))
    End Sub

    <Fact>
    Public Sub EMailAbruf_LädtNurDieKontenDesBenutzersUndDieÖffentlichen()
        ' One account for the logged-in user "1 - Admin" and one for another user; only the first
        ' may be loaded.
        SQL("INSERT INTO seldelin_z.eMailKonten (BenutzerID, KontoTyp, POP3Server, POP3Port, Benutzername, AbsenderMail, SMTPSec2, storepublicfolder, Kontobezeichnung) VALUES ('1 - Admin', 'POP3/SMTP', 'pop.example', '995', 'admin', 'admin@example', 'NoDelete', 0, @p0)", Kennung)
        SQL("INSERT INTO seldelin_z.eMailKonten (BenutzerID, KontoTyp, Kontobezeichnung) VALUES ('2 - Andere', 'IMAP/SMTP', @p0)", Kennung & "-fremd")
        Aufräumen.Add("DELETE FROM seldelin_z.eMailKonten WHERE Kontobezeichnung LIKE '" & Kennung & "%'")

        modSQLReg.LoadEMailPostfächer()

        Dim Konten As New List(Of String)
        ' Rows are scanned from 0 to 240, and the first row with an empty column 0 ends the list.
        ' Column 0 is the account type, 1 the POP3 server, 2 the port, 7 SMTPSec2 and 9 the
        ' account name.
        For z As Integer = 0 To 240
            If modSQLReg.eMail_Postfächer(z, 0) = "" Then Exit For
            Konten.Add(modSQLReg.eMail_Postfächer(z, 9))
            If modSQLReg.eMail_Postfächer(z, 9) = Kennung Then
                Assert.Equal("POP3/SMTP", modSQLReg.eMail_Postfächer(z, 0))
                Assert.Equal("pop.example", modSQLReg.eMail_Postfächer(z, 1))
                Assert.Equal("995", modSQLReg.eMail_Postfächer(z, 2))
                Assert.Equal("NoDelete", modSQLReg.eMail_Postfächer(z, 7))
            End If
        Next
        Assert.Contains(Kennung, Konten)
        Assert.DoesNotContain(Kennung & "-fremd", Konten)
    End Sub

    <Fact>
    Public Sub GDT_PatientAusDemPraxissystemWirdInDiePatientenlisteÜbernommen()
        ' Loads the patient list first so UpdateOrAddPatDaten has dt_ELPatDaten to work on.
        modSQLReg.LoadELPatDaten()
        modSQLReg.Patient1 = New Patient With {.PatientenNummer = "815", .Vorname = "Eva", .Nachname = "Müller", .Straße = "Hauptstr. 1",
            .Postleitzahl = "12345", .Ort = "Berlin", .Geburtsdatum = "01.02.1950", .Mandant = Mandant}
        ' Called twice for the same patient: the second call must update the row, with Ort now
        ' Potsdam, and not add another, so exactly one match remains.
        modSQLReg.UpdateOrAddPatDaten()
        modSQLReg.Patient1.Ort = "Potsdam"
        modSQLReg.UpdateOrAddPatDaten()

        ' PatDaten(6) holds the birth date in dd.MM.yyyy form.
        Assert.Equal("01.02.1950", modSQLReg.PatDaten(6))
        Dim Treffer As New DataView(modSQLReg.dt_ELPatDaten) With {.RowFilter = "PV_Name LIKE 'Mü*' AND PV__GEB='01.02.1950'"}
        Assert.Equal(1, Treffer.Count)
        Assert.Equal("Potsdam", Treffer(0)(5).ToString())

        ' ChangePat sets CurrentPatNr and reloads Patient1 from the list, which now shows the
        ' updated town.
        modSQLReg.ChangePat(815)
        Assert.Equal("815", modSQLReg.CurrentPatNr)
        Assert.Equal("Potsdam", modSQLReg.Patient1.Ort)
    End Sub

End Class
