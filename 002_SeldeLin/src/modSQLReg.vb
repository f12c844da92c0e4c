Imports System.IO
Imports System.IO.Compression
Imports MySql.Data.MySqlClient
Imports SeldeLin.Common

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("SeldeLin.Tests")>

''' <summary>
''' Globaler Zustand von SeldeLin (angemeldeter Benutzer, Mandant, Lizenz, aktueller Patient und
''' Signatur, E-Mail-Konten, zwischengespeicherte Tabellen) und die Hilfsroutinen für Datenbank und
''' Signatur. modSQLReg.2.vb enthält das Archivieren über die Signatur, modSQLReg.3.vb und .4.vb die
''' Teile, die Formulare von SeldeLin brauchen.
''' </summary>
Partial Module modSQLReg
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

#Region "Aufzählungen"

    ''' <summary>Die Module der Menüband-Registerkarten, in der Reihenfolge der Registerkarten.</summary>
    Public Enum LoadFormNames
        Archiv = 0
        Scannen = 1
        Video = 2
        Fax = 3
        ScreenShot = 4
        Photo = 5
        Dateien = 6
        ImageTool = 7
        eMail = 8
        Internet = 9
        Start = 10
    End Enum

    ''' <summary>Ladezustand einer im Hintergrund geladenen Tabelle.</summary>
    Public Enum StatusVariable
        Nichts = 0
        nichtImmerAusgeführt = 1
        WirdAusgeführt = 2
        DatenVorhanden = 3
        Fehler = 4
    End Enum

    ''' <summary>Farbschema, als Zahl in der Registrierung unter "Style" gespeichert.</summary>
    Public Enum VisualStyles
        Office2007Blue = 0
        Office2007Black = 1
        Office2007Silver = 2
        Office2010Black = 3
        Office2010Blue = 4
        Office2010Silver = 5
        Office2010TP = 6
        Office2013Azure = 7
        Office2013Red = 8
    End Enum

#End Region

#Region "Benutzer, Lizenz, Pfade"

    ''' <summary>0 = BenutzerID, 1 = Benutzername, 2 = Passwort, 3 = Rechte, 4 = Mandant, 5 = Kundennummer.</summary>
    Public LoginBenutzer(5) As String
    Public UserIsAdmin As Boolean
    ''' <summary>Die Postfächer aller Benutzer als "BenutzerID - Benutzername"; ein leerer Eintrag beendet die Liste.</summary>
    Public PostfachBenutzer(250) As String
    ''' <summary>Temporärer Ordner von SeldeLin, mit "\" am Ende.</summary>
    Public Tempverzeichnis As String = Path.Combine(Path.GetTempPath(), "SeldeLin") & "\"
    Public PraxisStempel As String
    Public MySQLConnectString As String
    Public dbSQLServer As String
    Public FestplattenSN As String
    Public seldelinDemoModus As Boolean
    Public deactivated As Boolean
    Public SupportIsOnline As Boolean
    Public SilentStart As Boolean
    Public StartSequenz As Boolean
    Public AppIsLoading As Boolean
    Public DoConstantChecksNow As Boolean

    Public LizenzKundennummer As String = ""
    Public LizenzScanner As Boolean
    Public LizenzVideo As Boolean
    Public LizenzFax As Boolean
    Public LizenzScreenShot As Boolean
    Public LizenzPhoto As Boolean
    Public LizenzImageTool As Boolean
    Public LizenzDateien As Boolean
    Public LizenzEPrinter As Boolean
    Public LizenzEMail As Boolean
    Public LizenzDBConns As String

    Public Crypt As New cCrypt
    ''' <summary>Prüfsumme der archivierten Objekte (SHA-512).</summary>
    Public yCrypt_new As System.Security.Cryptography.HashAlgorithm = New System.Security.Cryptography.SHA512Managed()

#End Region

#Region "GdPicture-Objekte und Bildnummern"

    Public oGdPictureImaging As New GdPicture12.GdPictureImaging
    Public oGDPicturePDF As New GdPicture12.GdPicturePDF
    Public oGDPicturePDFucViewerLeft As New GdPicture12.GdPicturePDF
    Public oGDPicturePDFucViewerRight As New GdPicture12.GdPicturePDF

    ''' <summary>Bildnummern der Seiten im Betrachter; 0 = frei.</summary>
    Public myImageID(250) As Integer
    Public myImageIDOriginal(250) As Integer
    Public myImageIDDisplay As Integer
    Public myImageIDtoSave As Integer
    Public myImageIDtoSaveOriginal As Integer
    Public myImageIDBurn(250) As Integer
    Public myImageIDBurnText(250) As String
    Public myImageIDImageTool(250) As Integer
    Public myImageIDStapelScan(250) As Integer
    Public myVideoIDBurn(250) As String
    Public nImageID_1(250) As Integer
    Public nImageID_2(250) As Integer
    Public nImageID_Viewer1 As Integer
    Public nImageID_Viewer2 As Integer
    Public OCRImageID As Integer
    Public TempImageID As New List(Of Integer)

#End Region

#Region "Anzeige"

    Public AnzeigeRasterScan As Integer
    Public AnzeigeRasterArchiv_Dokumente As Integer
    Public AnzeigeRasterArchiv_Video As Integer
    Public AnzeigeRasterArchiv_ScreenShot As Integer
    Public AnzeigeRasterArchiv_Photo As Integer
    Public AnzeigeRasterArchiv_Image As Integer
    Public AnzeigeRasterVideo As Integer
    Public AnzeigeRasterScreenShot As Integer
    Public AnzeigeRasterPhoto As Integer
    Public AnzeigeRasterFax As Integer
    Public AnzeigeRasterImage As Integer

    Public BackColorControls As Color
    Public BackColorControls1 As Color
    Public ForeColorButton As Color
    Public ForeColorLabels As Color
    Public SpezialColorFront As Color

#End Region

#Region "Aktueller Patient, aktuelles Dokument"

    Public Patient1 As New Patient
    ''' <summary>Die Daten von Patient1 in der Reihenfolge von Patient.SchreibePatDatenArray (6 = Geburtsdatum).</summary>
    Public PatDaten(7) As String
    Public CurrentPatNr As String = "0"
    Public CurrentFileNr As Integer
    ''' <summary>"Privat" für das Privatarchiv, sonst das Patientenarchiv.</summary>
    Public CurrentArchiv As String = ""
    Public PrivatArchivGlobal As Boolean
    Public Signatur As New defSignaturAsClass
    Public SignaturFromDatabase As New defSignaturFromDatabase
    Public OCRDaten As New defOCRDaten
    Public dbMandant As String = "a"
    Public dbFlag As String = ""
    Public dbLinkID As String = ""
    Public dbPatKontakt As Integer
    Public dbDatum As String
    Public dbStichwort As String
    Public dbNotiz As String
    ''' <summary>Die beim Archivieren angehakten Postfächer; ein leerer Eintrag beendet die Liste.</summary>
    Public dbPostfach(100) As String
    Public ArchivIsLoading As Boolean
    Public VideoIsLoading As Boolean
    Public AutoDataSave As Boolean
    Public DirectToSendFax As Boolean
    Public GDTisReading As Boolean
    Public GDTDoppellesenVerhindern As Boolean
    ''' <summary>Ergebnis von ConstantChecks: 0 = neues Fax, 1 = ungelesene Nachricht, 2 = Nachricht zum Anzeigen, 3 = neue E-Mail.</summary>
    Public CheckStates(3) As Boolean
    ''' <summary>2 = Index, 3 = Absender, 4 = Text der anzuzeigenden Nachricht.</summary>
    Public CheckStatesString(4) As String

#End Region

#Region "E-Mail"

    ''' <summary>
    ''' Die E-Mail-Konten des Benutzers und die öffentlichen Konten, eine Zeile je Konto:
    ''' 0 = Kontotyp, 1 = Posteingangsserver, 2 = Port, 3 = Benutzername, 4 = Passwort,
    ''' 5 = Absenderadresse, 6 = Verschlüsselung, 7 = Löschoption, 8 = öffentlicher Ordner (1),
    ''' 9 = Kontobezeichnung. Eine Zeile mit leerer Spalte 0 beendet die Liste.
    ''' </summary>
    Public eMail_Postfächer(240, 9) As String
    Public eMail_ServerName As String
    Public eMail_ServerPort As String
    Public eMail_Username As String
    Public eMail_Passwort As String
    Public eMail_Adresse As String
    Public eMail_Verschlüsselung As String
    Public eMail_DeleteOption As String
    Public eMail_Kontobezeichnung As String
    Public eMail_StoreInPublicFolder As Boolean
    Public eMail_StatusSendenUndEmpfangen As Boolean
    Public eMail_StatusLastSendenUndEmpfangen As Date
    Public eMail_ProgressValue As Integer
    Public eMail_ProgressMax As Integer
    Public EmailNachVersandArchivieren As Boolean
    ''' <summary>0 = KundenNr, 1 = Archiv, 2 = Kategorie des Treffers, 3 = gesuchte Adresse.</summary>
    Public FindMailAutoCompleteArchivData(3) As String

#End Region

#Region "Zwischengespeicherte Tabellen"

    Public dt_User As New DataTable
    Public dt_Adressen As New DataTable
    Public dt_Aufgaben As New DataTable
    Public dt_Auswahllisten As New DataTable
    Public dt_ELPatDaten As New DataTable
    Public dt_Kontakte As New DataTable
    Public dt_MailAutoComplete As New DataTable
    Public dt_OCRKonfig As New DataTable
    Public dt_PrivatKonfigArchiv As New DataTable
    Public dt_PrivatKonfigKategorien As New DataTable
    Public ProduktHistoryData As New DataTable
    Public LoadAdressenState As StatusVariable
    Public LoadAufgabenlisteState As StatusVariable
    Public LoadProductHistoryState As StatusVariable

#End Region

#Region "Datenbank"

    ''' <summary>Größe in MB, ab der eine neue Disk-Tabelle angelegt wird (wie in frmDisknAufteilen).</summary>
    Private Const MaxDiskGrößeMB As Integer = 1500

    ''' <summary>Schema des Mandanten als MySQL-Bezeichner, z. B. `seldelin_a`.</summary>
    Private Function MandantSchema(ByVal Mandant As String) As String
        Return "`seldelin_" & If(Mandant, "").Replace("`", "``") & "`"
    End Function

    ''' <summary>Liest alle Zeilen einer Abfrage; Werte werden als Parameter @p0, @p1, ... übergeben.</summary>
    Private Function LeseTabelle(ByVal SQL As String, ByVal ParamArray Werte() As Object) As DataTable
        Dim Tabelle As New DataTable
        Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            Using Adapter As New MySqlDataAdapter(SQL, Verbindung)
                For i As Integer = 0 To Werte.Length - 1
                    Adapter.SelectCommand.Parameters.AddWithValue("@p" & i, Werte(i))
                Next
                Adapter.Fill(Tabelle)
            End Using
        End Using
        Return Tabelle
    End Function

    ''' <summary>
    ''' Prüft, ob sich SeldeLin mit dem MySQL-Server (Port 3306) verbinden kann.
    ''' </summary>
    Public Function aConnectToMySQL(ByVal Server As String, ByVal Datenbank As String) As Boolean
        Dim Verbindungstext As String = "Data Source=" & Server & ";User Id=seldelin;Pwd=<PASSWORD>;"
        If Datenbank <> "" Then Verbindungstext &= "Database=" & Datenbank & ";"
        Try
            Using Verbindung As New MySqlConnection(Verbindungstext)
                Verbindung.Open()
            End Using
            Return True
        Catch ex As Exception
            logger.Error(ex, "aConnectToMySQL " & Server)
            Return False
        End Try
    End Function

    ''' <summary>Lädt die Benutzer für die Anmeldung (dt_User, Spalte Benutzername).</summary>
    Public Sub LoadUserList()
        Try
            dt_User = LeseTabelle("SELECT BenutzerID, Benutzername FROM seldelin_z.Benutzer ORDER BY Benutzername")
        Catch ex As Exception
            logger.Error(ex, "LoadUserList")
        End Try
    End Sub

    ''' <summary>
    ''' Sorgt dafür, dass die aktuelle Disk-Tabelle des Mandanten (FileNr.CurrentDiskNr) besteht und
    ''' nicht größer als 1500 MB ist. Fehlt sie, wird sie angelegt; ist sie voll, wird die nächste
    ''' angelegt und als CurrentDiskNr eingetragen.
    ''' </summary>
    Public Sub CheckAndCreateSQLDisk()
        Try
            Dim Schema As String = "seldelin_" & dbMandant
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("SELECT CurrentDiskNr FROM " & MandantSchema(dbMandant) & ".FileNr ORDER BY `Index` LIMIT 1", Verbindung)
                Dim DiskNr As Integer = CInt(Befehl.ExecuteScalar())

                Befehl.CommandText = "SELECT round(((data_length + index_length) / 1024 / 1024), 2) FROM information_schema.TABLES WHERE table_schema = @Schema AND table_name = @Tabelle"
                Befehl.Parameters.AddWithValue("@Schema", Schema)
                Befehl.Parameters.AddWithValue("@Tabelle", "Disk" & DiskNr)
                Dim Größe As Object = Befehl.ExecuteScalar()
                Befehl.Parameters.Clear()

                If Größe IsNot Nothing AndAlso Not IsDBNull(Größe) AndAlso CDbl(Größe) <= MaxDiskGrößeMB Then Exit Sub
                ' Die Tabelle fehlt oder ist voll: im ersten Fall wird sie angelegt, im zweiten die nächste.
                If Größe IsNot Nothing Then DiskNr += 1

                Befehl.CommandText = "CREATE TABLE IF NOT EXISTS " & MandantSchema(dbMandant) & ".`Disk" & DiskNr & "` (`Index` INT NOT NULL AUTO_INCREMENT , `FileNr` INT NULL , `SourceTable` INT NULL , `BinFile` LONGBLOB NULL , `File_Size` INT NULL , `CopyBinFile` LONGBLOB NULL , `CopyFile_Size` INT NULL , `SigData` TEXT NULL , `VideoFile` LONGBLOB NULL , `Video_File_Size` INT NULL , PRIMARY KEY (`Index`), INDEX IdxFileNr (FileNr), INDEX IdxSourceTable (SourceTable))"
                Befehl.ExecuteNonQuery()
                Befehl.CommandText = "UPDATE " & MandantSchema(dbMandant) & ".FileNr SET CurrentDiskNr=@DiskNr"
                Befehl.Parameters.AddWithValue("@DiskNr", DiskNr)
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            logger.Error(ex, "CheckAndCreateSQLDisk")
        End Try
    End Sub

    ''' <summary>
    ''' Lädt die Postfächer, die beim Archivieren angehakt werden können: ein Eintrag
    ''' "BenutzerID - Benutzername" je Benutzer, so wie das persönliche Postfach sie führt.
    ''' </summary>
    Public Sub LadeAuswahllisten()
        Try
            Dim Benutzer As DataTable = LeseTabelle("SELECT BenutzerID, Benutzername FROM seldelin_z.Benutzer ORDER BY BenutzerID")
            Dim Liste(250) As String
            For i As Integer = 0 To Math.Min(Benutzer.Rows.Count, 250) - 1
                Liste(i) = Benutzer.Rows(i)("BenutzerID").ToString() & " - " & Benutzer.Rows(i)("Benutzername").ToString()
            Next
            PostfachBenutzer = Liste
        Catch ex As Exception
            logger.Error(ex, "LadeAuswahllisten")
        End Try
    End Sub

    ''' <summary>Lädt die Beschriftungen (Stichwörter) je Mandant und Modul (dt_Auswahllisten).</summary>
    Public Sub LoadStichwortListen()
        Try
            dt_Auswahllisten = LeseTabelle("SELECT Mandant, Modul, Eintrag FROM seldelin_z.Auswahllisten ORDER BY Eintrag")
        Catch ex As Exception
            logger.Error(ex, "LoadStichwortListen")
        End Try
    End Sub

    ''' <summary>Lädt die Archive und Kategorien des Privatarchivs mit ihren Rechten.</summary>
    Public Sub LoadPrivatArchivKonfig()
        Try
            dt_PrivatKonfigArchiv = LeseTabelle("SELECT * FROM " & MandantSchema(dbMandant) & ".PrivatKonfigArchiv")
            dt_PrivatKonfigKategorien = LeseTabelle("SELECT * FROM " & MandantSchema(dbMandant) & ".PrivatKonfigKategorien")
        Catch ex As Exception
            logger.Error(ex, "LoadPrivatArchivKonfig")
        End Try
    End Sub

    ''' <summary>
    ''' Abgleich der Arztadressen aus dem Praxissystem (EL). Die Quelle dieser Adressen ist nicht
    ''' bekannt; ohne EL-Verzeichnis gibt es nichts abzugleichen.
    ''' </summary>
    Public Sub LoadSyncELÄrzteAdressen()
        If Registrierung.aRegRead("Konfiguration", "ELVerzeichnis") = "" Then Exit Sub
        logger.Info("LoadSyncELÄrzteAdressen: kein Abgleich der Arztadressen aus dem EL-Verzeichnis")
    End Sub

    ''' <summary>Lädt die Aufgaben des angemeldeten Benutzers (dt_Aufgaben).</summary>
    Public Sub LoadAufgabenliste()
        LoadAufgabenlisteState = StatusVariable.WirdAusgeführt
        Try
            dt_Aufgaben = LeseTabelle("SELECT * FROM seldelin_z.Aufgaben WHERE Username=@p0", LoginBenutzer(1))
            LoadAufgabenlisteState = StatusVariable.DatenVorhanden
        Catch ex As Exception
            logger.Error(ex, "LoadAufgabenliste")
            LoadAufgabenlisteState = StatusVariable.Fehler
        End Try
    End Sub

    ''' <summary>Lädt die Zuordnung von E-Mail-Adressen zu Patient oder Privatarchiv (dt_MailAutoComplete).</summary>
    Public Sub LoadMailAutoComplete()
        Try
            dt_MailAutoComplete = LeseTabelle("SELECT * FROM seldelin_z.emailautocompletearchiv")
        Catch ex As Exception
            logger.Error(ex, "LoadMailAutoComplete")
        End Try
    End Sub

    ''' <summary>
    ''' Lädt die Patienten des Praxissystems (dt_ELPatDaten, Spalten PV__PAT, PV_VORN, PV_NAME,
    ''' PV__STR, PV__PLZ, PV__ORT, PV__GEB). Ohne EL-Verzeichnis bleibt die Tabelle leer.
    ''' </summary>
    Public Sub LoadELPatDaten()
        Try
            Dim Tabelle As DataTable = ElDatenbankabfrage("SELECT PV__PAT, PV_VORN, PV_NAME, PV__STR, PV__PLZ, PV__ORT, PV__GEB FROM el_pv.dbf", dbMandant)
            If Tabelle Is Nothing Then
                Tabelle = New DataTable
                For Each Spalte As String In {"PV__PAT", "PV_VORN", "PV_NAME", "PV__STR", "PV__PLZ", "PV__ORT", "PV__GEB"}
                    Tabelle.Columns.Add(Spalte, GetType(String))
                Next
            End If
            dt_ELPatDaten = Tabelle
        Catch ex As Exception
            logger.Error(ex, "LoadELPatDaten")
        End Try
    End Sub

    ''' <summary>Lädt die Kontakte des Mandanten (dt_Kontakte).</summary>
    Public Sub LoadKontakte()
        Try
            dt_Kontakte = LeseTabelle("SELECT * FROM " & MandantSchema(dbMandant) & ".Kontakte")
        Catch ex As Exception
            logger.Error(ex, "LoadKontakte")
        End Try
    End Sub

    ''' <summary>Lädt das Adressbuch des Mandanten (dt_Adressen).</summary>
    Public Sub LoadAdressen()
        LoadAdressenState = StatusVariable.WirdAusgeführt
        Try
            dt_Adressen = LeseTabelle("SELECT * FROM " & MandantSchema(LoginBenutzer(4)) & ".Adressen")
            LoadAdressenState = StatusVariable.DatenVorhanden
        Catch ex As Exception
            logger.Error(ex, "LoadAdressen")
            LoadAdressenState = StatusVariable.Fehler
        End Try
    End Sub

    ''' <summary>Lädt die Regeln der OCR-Dokumentenerkennung (dt_OCRKonfig).</summary>
    Public Sub LoadOCRKonfig()
        Try
            dt_OCRKonfig = LeseTabelle("SELECT * FROM seldelin_z.ScannerOCR")
        Catch ex As Exception
            logger.Error(ex, "LoadOCRKonfig")
        End Try
    End Sub

    ''' <summary>Lädt die E-Mail-Konten des angemeldeten Benutzers und die öffentlichen Konten (eMail_Postfächer).</summary>
    Public Sub LoadEMailPostfächer()
        Dim Postfächer(240, 9) As String
        Try
            Dim Konten As DataTable = LeseTabelle("SELECT KontoTyp, POP3Server, POP3Port, Benutzername, Passwort, AbsenderMail, POP3Sec1, SMTPSec2, storepublicfolder, Kontobezeichnung FROM seldelin_z.eMailKonten WHERE BenutzerID=@p0 OR BenutzerID='public' ORDER BY `Index`",
                                                  LoginBenutzer(0) & " - " & LoginBenutzer(1))
            For z As Integer = 0 To Math.Min(Konten.Rows.Count, 241) - 1
                For s As Integer = 0 To 9
                    Postfächer(z, s) = If(IsDBNull(Konten.Rows(z)(s)), "", Konten.Rows(z)(s).ToString())
                Next
            Next
        Catch ex As Exception
            logger.Error(ex, "LoadEMailPostfächer")
        End Try
        eMail_Postfächer = Postfächer
    End Sub

    ''' <summary>
    ''' Prüft im Hintergrund auf neue Faxe, Nachrichten und E-Mails und legt das Ergebnis in
    ''' CheckStates/CheckStatesString ab (ausgewertet von tmrConstantCheck im Hauptfenster).
    ''' </summary>
    Public Sub ConstantChecks()
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("SELECT COUNT(*) FROM seldelin_z.Fax WHERE ArchivEingang=1 AND Gesehen=0", Verbindung)
                CheckStates(0) = CInt(Befehl.ExecuteScalar()) > 0

                Befehl.CommandText = "SELECT `Index`, SenderName, Nachricht, Anzeige FROM seldelin_z.Chat WHERE Gelesen=0 AND (EmfpängerID=@BenutzerID OR EmpfängerName=@Computer) ORDER BY `Index`"
                Befehl.Parameters.AddWithValue("@BenutzerID", Val(LoginBenutzer(0)))
                Befehl.Parameters.AddWithValue("@Computer", My.Computer.Name)
                Dim Nachrichten As New DataTable
                Nachrichten.Load(Befehl.ExecuteReader())
                Befehl.Parameters.Clear()
                CheckStates(1) = Nachrichten.Rows.Count > 0
                ' Eine Nachricht mit Anzeige=1 wird als Fenster gezeigt, bis sie gelesen ist.
                Dim Anzeigen() As DataRow = Nachrichten.Select("Anzeige = 1")
                CheckStates(2) = Anzeigen.Length > 0
                If CheckStates(2) Then
                    CheckStatesString(2) = Anzeigen(0)("Index").ToString()
                    CheckStatesString(3) = Anzeigen(0)("SenderName").ToString()
                    CheckStatesString(4) = Anzeigen(0)("Nachricht").ToString()
                End If

                Befehl.CommandText = "SELECT COUNT(*) FROM seldelin_z.eMails WHERE Gelesen=0 AND BenutzerID=@BenutzerID"
                Befehl.Parameters.AddWithValue("@BenutzerID", LoginBenutzer(0) & " - " & LoginBenutzer(1))
                CheckStates(3) = CInt(Befehl.ExecuteScalar()) > 0
            End Using
        Catch ex As Exception
            logger.Error(ex, "ConstantChecks")
        End Try
    End Sub

#End Region

#Region "Signatur, Komprimierung"

    Private Const SignaturSchlüssel As String = "CRYPT_PASSWORD_PLACEHOLDER"

    ''' <summary>
    ''' Verschlüsselt die Signatur des zu archivierenden Objekts als SigData, in der Feldfolge von
    ''' Dokument.SchreibeSignaturDataAsString.
    ''' </summary>
    Public Function SignaturWrite() As String
        Dim Daten(50) As String
        Daten(0) = CStr(Signatur.FileNr)
        Daten(1) = Signatur.KontaktNr
        Daten(2) = Signatur.Datum
        Daten(3) = Signatur.Zeit
        Daten(4) = Signatur.Stichwort
        Daten(7) = Signatur.Mandant
        Daten(9) = Signatur.Flag
        Daten(10) = Signatur.Notiz
        Daten(11) = Signatur.SHA512Unverschlüsselt
        Daten(12) = Signatur.SHA512Verschlüsselt
        Daten(13) = Signatur.Computername
        Daten(14) = Signatur.UserID
        Daten(15) = Signatur.UserName
        Daten(16) = Signatur.KontaktFirma
        Daten(17) = Signatur.KontaktName
        Daten(18) = Signatur.KontaktVorname
        Daten(19) = Signatur.KontaktStrasse
        Daten(20) = Signatur.KontaktPLZ
        Daten(21) = Signatur.KontaktOrt
        Daten(22) = Signatur.Rechte
        Daten(23) = Signatur.Archiv
        Daten(24) = Signatur.Kategorie
        Daten(25) = Signatur.IsPrivatArchiv
        Return Crypt.Encrypt(256, String.Join("~", Daten), SignaturSchlüssel)
    End Function

    ''' <summary>
    ''' Entschlüsselt SigData eines archivierten Objekts zur Signatur. Die gespeicherte Prüfsumme
    ''' des unverschlüsselten Objekts wird in SignaturFromDatabase für die Echtheitsprüfung abgelegt.
    ''' </summary>
    Public Function SignaturReadFromDatabase(ByVal SigData As String) As defSignaturAsClass
        Dim Daten() As String = Crypt.Decrypt(256, SigData, SignaturSchlüssel).Split("~"c)
        If Daten.Length < 26 Then Throw New InvalidDataException("Die Signatur ist unvollständig.")
        Dim Gelesen As New defSignaturAsClass With {
            .FileNr = CInt(Val(Daten(0))), .KontaktNr = Daten(1), .Datum = Daten(2), .Zeit = Daten(3),
            .Stichwort = Daten(4), .Mandant = Daten(7), .Flag = Daten(9), .Notiz = Daten(10),
            .SHA512Unverschlüsselt = Daten(11), .SHA512Verschlüsselt = Daten(12), .Computername = Daten(13),
            .UserID = Daten(14), .UserName = Daten(15), .KontaktFirma = Daten(16), .KontaktName = Daten(17),
            .KontaktVorname = Daten(18), .KontaktStrasse = Daten(19), .KontaktPLZ = Daten(20), .KontaktOrt = Daten(21),
            .Rechte = Daten(22), .Archiv = Daten(23), .Kategorie = Daten(24)}
        ' Dokument schreibt das Privatarchiv als True/False, CopyToSignatur als Ja/Nein.
        Gelesen.IsPrivatArchiv = If(Daten(25) = "Ja" OrElse Daten(25) = Boolean.TrueString, "Ja", "Nein")
        SignaturFromDatabase = New defSignaturFromDatabase With {.SHA256Unverschlüsselt = Gelesen.SHA512Unverschlüsselt}
        Return Gelesen
    End Function

    ''' <summary>
    ''' Entpackt mit Daten.CompressByteToByte gepackte Bytes; Nothing, wenn sie sich nicht entpacken lassen.
    ''' </summary>
    Public Function DecompressByteToByte(ByVal byteSource As Byte()) As Byte()
        Try
            Using Gepackt As New MemoryStream(byteSource), gzs As New GZipStream(Gepackt, CompressionMode.Decompress), Entpackt As New MemoryStream
                gzs.CopyTo(Entpackt)
                Return Entpackt.ToArray()
            End Using
        Catch ex As Exception
            logger.Error(ex, "DecompressByteToByte")
            Return Nothing
        End Try
    End Function

#End Region

#Region "Patient"

    ''' <summary>
    ''' Übernimmt Patient1 nach dem Lesen einer GDT-Datei in PatDaten und in die Patientenliste des
    ''' Praxissystems (dt_ELPatDaten): die Zeile des Patienten wird geändert oder angefügt.
    ''' </summary>
    Public Sub UpdateOrAddPatDaten()
        Try
            Dim Daten(7) As String
            Patient1.SchreibePatDatenArray(Daten)
            PatDaten = Daten
            SyncLock dt_ELPatDaten
                Dim Zeile As DataRow = SuchePatientenZeile(Patient1.PatientenNummer)
                If Zeile Is Nothing Then Zeile = dt_ELPatDaten.NewRow()
                For i As Integer = 0 To Math.Min(6, dt_ELPatDaten.Columns.Count - 1)
                    Try
                        Zeile(i) = If(Daten(i), "")
                    Catch ex As Exception
                        ' Ein Wert, der nicht in die Spalte passt (z. B. ein Datum), bleibt wie er war.
                    End Try
                Next
                If Zeile.RowState = DataRowState.Detached Then dt_ELPatDaten.Rows.Add(Zeile)
            End SyncLock
        Catch ex As Exception
            logger.Error(ex, "UpdateOrAddPatDaten")
        End Try
    End Sub

    ''' <summary>
    ''' Wechselt den aktuellen Patienten: CurrentPatNr und Patient1 (aus der Patientenliste des
    ''' Praxissystems, sonst nur mit Nummer und Mandant).
    ''' </summary>
    Public Sub ChangePat(ByVal PatNr As Integer)
        CurrentPatNr = CStr(PatNr)
        Dim Neu As New Patient With {.PatientenNummer = CStr(PatNr), .Mandant = dbMandant}
        Dim Zeile As DataRow = SuchePatientenZeile(CStr(PatNr))
        If Zeile IsNot Nothing Then
            Neu.Vorname = Zeile(1).ToString()
            Neu.Nachname = Zeile(2).ToString().Trim()
            Neu.Straße = Zeile(3).ToString()
            Neu.Postleitzahl = Zeile(4).ToString()
            Neu.Ort = Zeile(5).ToString()
            Neu.Geburtsdatum = Zeile(6).ToString()
        End If
        Patient1 = Neu
    End Sub

    Private Function SuchePatientenZeile(ByVal PatNr As String) As DataRow
        If dt_ELPatDaten.Columns.Count = 0 Then Return Nothing
        For Each Zeile As DataRow In dt_ELPatDaten.Rows
            If Val(Zeile(0).ToString()) = Val(PatNr) Then Return Zeile
        Next
        Return Nothing
    End Function

#End Region

#Region "Bilder"

    ''' <summary>Eine Bildnummer je Seite einer (mehrseitigen) TIFF-Datei im Stream.</summary>
    Public Function MultiPageTiffToGdpIdList(ByVal Dokument As Stream) As List(Of Integer)
        Dim Liste As New List(Of Integer)
        Dokument.Position = 0
        Dim Mehrseitig As Integer = oGdPictureImaging.CreateGdPictureImageFromStream(Dokument)
        If Mehrseitig = 0 Then Return Liste
        Dim Seiten As Integer = oGdPictureImaging.TiffGetPageCount(Mehrseitig)
        If Seiten = 0 Then
            Liste.Add(oGdPictureImaging.CreateClonedGdPictureImage(Mehrseitig))
        Else
            For Seite As Integer = 1 To Seiten
                oGdPictureImaging.TiffSelectPage(Mehrseitig, Seite)
                Liste.Add(oGdPictureImaging.CreateClonedGdPictureImage(Mehrseitig))
            Next
        End If
        oGdPictureImaging.ReleaseGdPictureImage(Mehrseitig)
        Return Liste
    End Function

    ''' <summary>Eine Bildnummer je Seite (gerendert mit 200 DPI) einer PDF-Datei im Stream.</summary>
    Public Function PDFtoGdpIdList(ByVal Dokument As Stream) As List(Of Integer)
        Dim Liste As New List(Of Integer)
        Dokument.Position = 0
        Using pdf As New GdPicture12.GdPicturePDF
            pdf.LoadFromStream(Dokument)
            For Seite As Integer = 1 To pdf.GetPageCount
                pdf.SelectPage(Seite)
                Liste.Add(pdf.RenderPageToGdPictureImage(200, True))
            Next
            pdf.CloseDocument()
        End Using
        Return Liste
    End Function

    Public Sub ReleaseGDPImageIdList(ByVal GdpImageIdList As List(Of Integer))
        For Each Bild As Integer In GdpImageIdList
            If Bild <> 0 Then oGdPictureImaging.ReleaseGdPictureImage(Bild)
        Next
        GdpImageIdList.Clear()
    End Sub

    ''' <summary>
    ''' Scannen über einen WIA-Treiber, wenn sich kein TWAIN-Treiber öffnen ließ. WIA steht hier
    ''' nicht zur Verfügung; der Anwender erhält den Hinweis, den Scanner-Treiber zu prüfen.
    ''' </summary>
    Public Sub ScannenUeberWiaTreiber(ByVal StapelScan As Boolean, ByVal NoDuplex As Boolean)
        logger.Warn("Kein TWAIN-Treiber geöffnet, WIA steht nicht zur Verfügung.")
        MsgBox("Kann Scanner-Treiber nicht laden! Bitte prüfen Sie, ob der Scanner angeschlossen und in der Konfiguration ausgewählt ist...")
    End Sub

    ''' <summary>Wie ScannenUeberWiaTreiber, für Scan-to-Fax; gibt 0 zurück (kein Bild).</summary>
    Public Function ScanToFaxWiaTreiber() As Integer
        ScannenUeberWiaTreiber(False, False)
        Return 0
    End Function

#End Region

#Region "Sonstiges"

    ''' <summary>Wandelt einen Text in eine Zahl; leer oder nicht numerisch ergibt 0.</summary>
    Public Function stringToInt(ByVal Text As String) As Integer
        Dim Zahl As Integer
        If Integer.TryParse(Trim(Text), Zahl) Then Return Zahl
        Return 0
    End Function

    ''' <summary>
    ''' Wartet die angegebenen Millisekunden. Nachrichten werden dabei weiter verarbeitet, damit
    ''' Hintergrundprozesse, auf die gewartet wird, auch fertig melden können.
    ''' </summary>
    Public Sub Wait(ByVal MyTime As Integer)
        Dim Uhr As Stopwatch = Stopwatch.StartNew()
        Do
            If Application.MessageLoop Then Application.DoEvents()
            Threading.Thread.Sleep(Math.Max(0, Math.Min(10, MyTime - CInt(Uhr.ElapsedMilliseconds))))
        Loop While Uhr.ElapsedMilliseconds < MyTime
    End Sub

#End Region

End Module
