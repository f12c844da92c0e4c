Imports MySql.Data.MySqlClient
Imports GdPicture12
Imports SeldeLin.Common

Module FotoModul
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    'Die FotoArchivierungsfunktion
    Function FotoArchivieren() As Boolean
        ' Unlike FaxArchivieren, errors while opening the connection happen before the Try. They
        ' reach the caller instead of the error window.
        Using SqlConnection As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            SqlConnection.Open()
            'MySql-Command erstellen
            Dim MySqlcommand As New MySqlCommand
            'Die Variable  "Dokument" instanzieren(erstellen)
            Dim Foto As New Dokument
            'Liste mit Postfachbezeichnungen definieren(die Liste stellt in diesem fall den IDs vom Benutzer dar, dies sind nicht immer die selben wie die Postfachbezeichnungen im menu(Den ID-n sind schon mit der Datenbank benutzer verbunden und auch wenn der Benutzer nicht angemeldet ist, wird das dokument dennoch jeden einzelen Posfach des Benutzers zugefügt))
            'Die Ids der Benutzer sind also die BenutzerIDs in der MySql-Datenbank(diese sind in der Tabelle:tbl_benutzer verlinkt)
            Dim lstPostfächer As New List(Of String)

            'Frame(frmWork) anzeigen
            frmWork.Show()
            'text in tXTwORK von frmWork festlegen
            frmWork.txtWork.Text = "Archivierung wird durchgeführt..."
            'ProgreesBar von frmWork verstecken(halt machen
            frmWork.pb.Visible = False
            frmWork.Refresh()
            Application.DoEvents()

            Try
                'Methoden zur Initialisierung der "Dokument"-Klasse aufrufen
                'Die Informationen aus dem Dokumentationsbereich

                LeseDokumentation(Foto)
                'Die Postfächer auslesen, woher das Dokument bekommen ist und wohin es soll
                PostfachlisteFotoModulErmitteln(lstPostfächer)

                Using FotoStream As New MemoryBlockStream
                    ' Das Dokument im Memory WriteAble MemoryStreen speichern(Konvertieren)
                    FotosToMultiPageTiff(FotoStream)

                    'Foto Verschlüsseln und das verschlüsselte Dokument zurückgeben
                    Dim DataFoto As Byte()
                    DataFoto = FotoEncryption(Foto, FotoStream)
                    'Foto-Signatur kodieren
                    Dim SigData As String
                    SigData = Foto.SchreibeSignaturDataAsString
                    'Neue Datei-Nummer holen
                    Dim NeueDateiNummer As Integer
                    Dim enDisk As Integer
                    Dim enIndex As Integer
                    HoleNeueDateiNummer(NeueDateiNummer, enDisk, enIndex, Foto, SqlConnection)
                    'FotoSpeichern
                    SaveFotoToDatabase(Foto, DataFoto, enIndex, NeueDateiNummer, enDisk, MySqlcommand, SqlConnection, SigData)
                    'eintrag zu GDT Datei
                    GDTSchnittstelle.GDT_Schreiben(Foto, NeueDateiNummer, False, "")
                    ' ..und Eintrag zu Postfach
                    PostfachEinträgeSchreiben(lstPostfächer, Foto, SqlConnection, MySqlcommand, NeueDateiNummer)
                    ' Photo files are deleted only after every database write and the GDT entry
                    ' succeeded, and only when the setting is enabled.
                    If Einstellungen.Photo_Bilder_nach_dem_Archivieren_löschen = True Then
                        FotosNachArchivierungLöschen()
                    End If
                End Using

                'Frame(frmWork) schließen
                frmWork.Close()
                Application.DoEvents()
                'Frame(frmSTateOk) anzeigen
                frmStateOK.Show()
                Exit Try
            Catch ex As Exception
                frmWork.Close()
                Application.DoEvents()
                frmError.Visible = False
                frmError.txtFehler.Text = ex.ToString()
                frmError.txtException.Text = "Archivierung im Foto-Modul"
                frmError.ShowDialog()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Builds one multi-page TIFF in FotoStream from the thumbnails selected in frmPhoto, in
    ''' thumbnail order. The first selected image opens the multi-page file, and every further one
    ''' is appended as a page. The file is closed after the loop.
    ''' </summary>
    Sub FotosToMultiPageTiff(ByRef FotoStream As IO.Stream)
        Dim gdpictureimaging As New GdPictureImaging
        Dim counter As Integer = 0
        Dim dudatspostfachEintrage As Integer = 0
        Dim gdpgdpImageNewPic As Integer = 0
        Dim gdpimageTiffComplete As Integer = 0
        ' CSng throws if txtDPI is not numeric. CInt later rounds half to even, so 72.5 becomes
        ' 72.
        Dim Dpi_Tif_gesammt As Single = CSng(frmPhoto.txtDPI.Text)
        Dim Komprimierung As TiffCompression = TiffCompression.TiffCompressionJPEG
        Try
            'For-Struktur-wiederholung läuft einen durch den Tiff-Steuerelement durch
            For counter = 0 To frmPhoto.thumb.ItemCount - 1
                'die If-Struktur fragt die Markierungen der Tiff-Steuerelemente ab--> Der Tiff wird als .tif oder .pdf-Datei abgespeichert( In Variablen wie'Archivimagepach bzw. ...)
                If frmPhoto.thumb.GetItemSelectState(counter) = True Then
                    gdpgdpImageNewPic = gdpictureimaging.CreateGdPictureImageFromFile(frmPhoto.thumb.GetItemFileSource(counter), False)
                    ' One unreadable picture aborts the whole archiving before any database row is
                    ' written.
                    If gdpictureimaging.GetStat() <> GdPictureStatus.OK Then
                        logger.Error(gdpictureimaging.GetStat().ToString)
                        Throw New Exception(gdpictureimaging.GetStat().ToString())
                    End If
                    ' dudatspostfachEintrage counts the pages added so far; zero means no
                    ' multi-page file exists yet.
                    If dudatspostfachEintrage = 0 Then
                        gdpimageTiffComplete = gdpgdpImageNewPic
                        gdpictureimaging.TiffSaveAsMultiPageFile(gdpimageTiffComplete, FotoStream, Komprimierung, CInt(Dpi_Tif_gesammt))
                    Else
                        gdpictureimaging.TiffAddToMultiPageFile(gdpimageTiffComplete, gdpgdpImageNewPic, Komprimierung, CInt(Dpi_Tif_gesammt))
                    End If
                    dudatspostfachEintrage += 1
                    gdpictureimaging.ReleaseGdPictureImage(gdpgdpImageNewPic)
                End If
            Next
            gdpictureimaging.TiffCloseMultiPageFile(gdpimageTiffComplete)
            gdpictureimaging.ReleaseGdPictureImage(gdpimageTiffComplete)
        Catch ex As Exception
            logger.Error(ex, "FotoModul.FotosToMultiPageTiff")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same fields as the fax version, but read from frmPhoto and flagged "P".
    ''' </summary>
    Public Sub LeseDokumentation(ByRef Foto As Dokument)
        Dim Signatur As New defSignaturAsClass
        Try
            Signatur.Computername = My.Computer.Name
            Signatur.Datum = Format(CDate(frmPhoto.ucDokumentation.txtDatum.Text), "dd.MM.yyy")
            Signatur.Flag = "P"
            Signatur.KontaktName = frmPhoto.ucPatientenkontakt.txtName.Text
            Signatur.KontaktNr = frmPhoto.ucPatientenkontakt.txtKdNr.Text
            Signatur.KontaktOrt = frmPhoto.ucPatientenkontakt.txtOrt.Text
            Signatur.KontaktPLZ = frmPhoto.ucPatientenkontakt.txtPLZ.Text
            Signatur.KontaktStrasse = frmPhoto.ucPatientenkontakt.txtStrasse.Text
            Signatur.Mandant = frmPhoto.ucPatientenkontakt.txtMandant.Text
            Signatur.Notiz = frmPhoto.ucDokumentation.txtNotiz.Text
            Signatur.Stichwort = frmPhoto.ucDokumentation.cboStichwort.Text
            Signatur.UserID = modSQLReg.LoginBenutzer(0)
            Signatur.UserName = modSQLReg.LoginBenutzer(1)
            Signatur.Zeit = TimeOfDay
            Signatur.Rechte = frmPhoto.ucPatientenkontakt.cboPrivatRechte.Text
            Signatur.Archiv = frmPhoto.ucPatientenkontakt.cboPrivatArchiv.Text
            Signatur.Kategorie = frmPhoto.ucPatientenkontakt.cboPrivatKategorie.Text
            Foto.LadeSignatur(Signatur)
        Catch ex As Exception
            logger.Error(ex, "FotoModul.LeseDokumentation")
            Throw
        End Try
    End Sub

    Sub PostfachlisteFotoModulErmitteln(ByRef Postfachliste As List(Of String))
        Try

            'Postfachliste kann zwischen Postfach und Fax variieren, deshalb muss die Liste von vorn gefüllt werden
            For i As Integer = 0 To frmPhoto.ucDokumentation.cboPostfach.CheckedItems.Count - 1
                Postfachliste.Add(frmPhoto.ucDokumentation.cboPostfach.CheckedItems(i))
            Next
        Catch ex As Exception
            logger.Error(ex, "FotoModul.PostfachlisteFotoModulErmitteln")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs backwards because RemoveItem shifts the later indices down; a forward loop would skip
    ''' the item after each removal. The document is already archived at this point, so an exception
    ''' from File.Delete still shows the error window although the rows exist.
    ''' </summary>
    Sub FotosNachArchivierungLöschen()
        Try
            For i As Integer = frmPhoto.thumb.ItemCount - 1 To 0 Step -1
                If frmPhoto.thumb.GetItemSelectState(i) = True Then
                    Dim Datei As String = frmPhoto.thumb.GetItemFileSource(i)
                    frmPhoto.thumb.RemoveItem(i)
                    IO.File.Delete(Datei)
                End If
            Next
        Catch ex As Exception
            logger.Error(ex, "FotoModul.FotosNachArchivierungLöschen")
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reserves the next file number of the mandant. The FileNr table holds one counter per last
    ''' digit of the patient number (FileNrData0 to FileNrData9), plus FileNrPrivat for the private
    ''' archive. CurrentDiskNr names the Disk table that receives the binary. Example: patient 4711
    ''' gives 4711 Mod 10 = 1, so a stored FileNrData1 of 530 yields 531, and the index row goes to
    ''' table Data1.
    ''' </summary>
    Public Sub HoleNeueDateiNummer(ByRef NeueDateiNummer As Integer, ByRef DiskNummer As Integer, ByRef FileIndexNummer As Integer, ByRef Foto As Dokument, DatenbankVerbindung As MySqlConnection)
        Try
            'MySQLCommand erstellen
            Dim SqlCommand As MySqlCommand = DatenbankVerbindung.CreateCommand
            ' The default mandant is written back into the patient, so every later statement for
            ' this document also uses seldelin_a.
            If Foto.PatientZumDokument.Mandant = "" Then
                Foto.PatientZumDokument.Mandant = "a"
            End If
            'Es wird über die MySql-Command der Pfad(Die FileNummer) ermittelt und dann in die Variable FileIndex, FileNr eingetragen
            'NeueDateiNummer ist die FileNr   
            If Foto.IsPrivatarchiv = False Then  'FColumn kann nicht festgestellt werden, da es sich um NICHT archivierte files handelt)
                FileIndexNummer = CInt(Foto.PatientZumDokument.PatientenNummer Mod 10)
                SqlCommand.CommandText = "SELECT FileNrData" & FileIndexNummer & ", CurrentDiskNr FROM " & MandantDatenbank(Foto.PatientZumDokument.Mandant) & ".FileNr"
            Else
                ' 99999 only marks the private case. SaveFotoToDatabase uses table Privat and
                ' SourceTable 10 instead, so this value is never stored.
                FileIndexNummer = 99999
                SqlCommand.CommandText = "SELECT FileNrPrivat, CurrentDiskNr FROM " & MandantDatenbank(Foto.PatientZumDokument.Mandant) & ".FileNr"
            End If
            Using DataReader As IDataReader = SqlCommand.ExecuteReader
                'liest die Werte in der DB aus
                DataReader.Read()
                'Speichert die Daten der FileNr des ersten Feldes aus der Db in defNeueDateiNummer
                'File-Index auslesen

                NeueDateiNummer = CInt(DataReader.GetString(0))
                DiskNummer = CInt(DataReader.GetString(1))
                NeueDateiNummer = CInt(NeueDateiNummer + 1)
            End Using

            'Es wird über die MySql-Command der Pfad(Die FileNummer) ermittelt und dann in die Variable FileIndex, FileNr eingetragen
            'NeueDateiNummer ist die FileNr   
            If Foto.IsPrivatarchiv = False Then
                ' Without a WHERE clause this sets the counter in every row of FileNr; the SELECT
                ' above reads only the first row.
                SqlCommand.CommandText = "UPDATE " & MandantDatenbank(Foto.PatientZumDokument.Mandant) & ".FileNr SET FileNrData" & FileIndexNummer & "='" & NeueDateiNummer & "'"
            Else
                SqlCommand.CommandText = "UPDATE " & MandantDatenbank(Foto.PatientZumDokument.Mandant) & ".FileNr SET FileNrPrivat='" & NeueDateiNummer & "'"
            End If

            'Das Ergebnis der If-Funktion ist die Anzahl der Zeilen, welche bearbeitet werden. Ist diese anzahl unter 1, so wurde die Datenbank nicht korrekt bearbeitet
            If SqlCommand.ExecuteNonQuery() < 1 Then
                'wenn die DatenBankbeabreitung nicht funktioniert, wird der in den Klammern geschribene Text ausgegeben
                Throw New Exception("Datenbank Fehler(FileIndexNummer kann nicht aktualisiert werden)")
            End If
            ' FileNr and Disk are set on the document only once the counter update has affected at
            ' least one row.
            Foto.FileNr = NeueDateiNummer
            Foto.Disk = DiskNummer
        Catch ex As Exception
            logger.Error(ex, "FotoModul.HoleNeueDateiNummer")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Hashes the plain data, encrypts it, then hashes the encrypted bytes. Position is reset
    ''' before each read because hashing and encryption read the stream to its end. The last reset
    ''' leaves the stream at the start for the caller. BitConverter gives "AB-CD-EF"; removing the
    ''' dashes leaves "ABCDEF".
    ''' </summary>
    Function FotoEncryption(ByRef Foto As Dokument, ByRef FotoStream As IO.Stream) As Byte()
        Try
            'Wichtig --> Die Foto.Sha512berechnung wird vor der Verschlüsselung durchgeführt(Deshalb auch unverschlüsselt)
            FotoStream.Position = 0
            'Begin Sha512Hash Zuweisung
            Foto.SHA512Unverschlüsselt = System.BitConverter.ToString(yCrypt_new.ComputeHash(FotoStream)).Replace("-", "")
            'Bevor man die verschlüsselte SHA-Daten erhält, muss man die verschlüsselten Dateien bekomen
            'Beide Schritte werden bei der Verschlüsselung durchgeführt
            'Verschlüsselung
            FotoStream.Position = 0
            Dim DataFoto As Byte()
            DataFoto = Verschluesselung.cryptStreamToByte(FotoStream)
            Foto.SHA512Verschlüsselt = System.BitConverter.ToString(yCrypt_new.ComputeHash(DataFoto)).Replace("-", "")
            FotoStream.Position = 0
            Return DataFoto
        Catch ex As Exception
            logger.Error(ex, "FotoModul.FotoEncryption")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the index row (DataN for patients, Privat for the private archive) and then the
    ''' binary row in DiskN; both carry the same FileNr, which links them. The parameters of the
    ''' shared command are cleared after the first insert, so PostfachEinträgeSchreiben can reuse it
    ''' with its own named parameters.
    ''' </summary>
    Sub SaveFotoToDatabase(foto As Dokument, FotoData As Byte(), FileIndexNummer As Integer, NeueDateiNummer As Integer, NeueDisknummer As Integer, MySQlCommand As MySqlCommand, MySqlConection As MySqlConnection, SigData As String)
        ' Der Mysql Command
        'Der MySqlcommand wird mit dem MySqlConnection verlinkt
        MySQlCommand.Connection = MySqlConection
        Try
            '-->  in die DatenBank-Table(Index) eintragen
            '  TableName in SQL command festlegen
            If foto.IsPrivatarchiv = False Then
                ' The table suffix is the last digit of the patient number from
                ' HoleNeueDateiNummer, e.g. Data1 for patient 4711.
                MySQlCommand.CommandText = "INSERT INTO " & MandantDatenbank(foto.PatientZumDokument.Mandant) & ".Data" & FileIndexNummer &
                                        " (FileNr, PatNr, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk)" &
                                        " VALUES (?FileNr, ?PatNr, ?Datum, ?Beschreibung, ?Notiz, ?Rechte, ?Mandant, ?Uhrzeit, ?Flag, ?Disk)"
                ' Patientennummer eintragen
                MySQlCommand.Parameters.AddWithValue("?PatNr", CInt(foto.PatientZumDokument.PatientenNummer))
            Else
                MySQlCommand.CommandText = "INSERT INTO " & MandantDatenbank(foto.PatientZumDokument.Mandant) & ".Privat" &
                     " (FileNr, Archiv, Kategorie, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk)" &
                     " VALUES (?FileNr, ?Archiv, ?Kategorie, ?Datum, ?Beschreibung, ?Notiz, ?Rechte, ?Mandant, ?Uhrzeit, ?Flag, ?Disk)"
                ' Archiv & Kategorie eintragen
                MySQlCommand.Parameters.AddWithValue("?Archiv", foto.Archiv)
                MySQlCommand.Parameters.AddWithValue("?Kategorie", foto.Kategorie)
            End If


            ' Die NeueDateiNummer eintragen
            MySQlCommand.Parameters.AddWithValue("?FileNr", NeueDateiNummer)
            MySQlCommand.Parameters.AddWithValue("?Datum", foto.ArchivierungsDatum)
            ' Beschreibung = Stichwort eintragen
            MySQlCommand.Parameters.AddWithValue("?Beschreibung", foto.Stichwort)
            ' Natürlich alle übrigen Parameter eintragen
            MySQlCommand.Parameters.AddWithValue("?Notiz", foto.Notiz)
            MySQlCommand.Parameters.AddWithValue("?Rechte", foto.Rechte)
            ' The Mandant column takes the logged-in user's value (LoginBenutzer(4)), while the
            ' database is chosen from the patient's mandant.
            MySQlCommand.Parameters.AddWithValue("?Mandant", LoginBenutzer(4))
            MySQlCommand.Parameters.AddWithValue("?Uhrzeit", foto.ArchivierungsUhrzeit)
            MySQlCommand.Parameters.AddWithValue("?Flag", foto.DokumentenFlag)
            MySQlCommand.Parameters.AddWithValue("?Disk", NeueDisknummer)
            ' CommandText ausführen
            MySQlCommand.ExecuteNonQuery()
            'Parameter löschen
            MySQlCommand.Parameters.Clear()
            ' Insert in Disk-And-File-File
            Using cmd_File_Disk As MySqlCommand = MySqlConection.CreateCommand
                ' Die CommandText-Eigenschaft von Cmd_File_Disk wird festgelegt
                cmd_File_Disk.CommandText = "INSERT INTO " & MandantDatenbank(foto.PatientZumDokument.Mandant) & ".Disk" & NeueDisknummer &
                                            " (FileNr, BinFile, File_Size, CopyBinFile, CopyFile_Size, SigData, SourceTable)" &
                                            " VALUES (?FileNr, ?BinFile, ?File_Size, ?CopyBinFile, ?CopyFile_Size, ?SigData, ?SourceTable)"
                'Die Parameters mit den dazhgehörigen Werte ergänzen
                ' In die Variabel FileNr die NeueDateiNummer eintragen
                cmd_File_Disk.Parameters.AddWithValue("?FileNr", NeueDateiNummer)
                'In die Variable BinFile, das verschlüsselte Dokument eintragen
                cmd_File_Disk.Parameters.AddWithValue("?BinFile", FotoData)
                'In die Variable File_Size die Länge des Dokuments eintragen(Integer)
                cmd_File_Disk.Parameters.AddWithValue("?File_Size", FotoData.Length)
                '?CopyBinFile ist in diesem Fall Null
                cmd_File_Disk.Parameters.AddWithValue("?CopyBinFile", vbNull)
                '?CopyFile_Size in der DB Disk1.File tabeelle legt fest, wie der Patient im Archiv gefunden werden kann
                cmd_File_Disk.Parameters.AddWithValue("?CopyFile_Size", 0)
                ' Die Signatur-Data eintragen
                cmd_File_Disk.Parameters.AddWithValue("?SigData", SigData)
                If foto.IsPrivatarchiv = True Then
                    ' Patient rows use SourceTable 0 to 9. Here 10 marks the private archive and
                    ' cannot clash with them.
                    cmd_File_Disk.Parameters.AddWithValue("?SourceTable", 10)
                Else
                    ' Den Index der Patientennummer als Source-Table eintragen
                    cmd_File_Disk.Parameters.AddWithValue("?SourceTable", FileIndexNummer)
                End If
                ' SQL-Befehl ausführen
                cmd_File_Disk.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            logger.Error(ex, "FotoModul.SaveFotoToDatabase")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Doubling backticks keeps a mandant name from closing the quoted identifier; "a" yields
    ''' `seldelin_a`.
    ''' </summary>
    Private Function MandantDatenbank(Mandant As String) As String
        'Datenbankname des Mandanten als MySQL-Bezeichner in Backticks
        Return "`seldelin_" & If(Mandant, "").Replace("`", "``") & "`"
    End Function

    ''' <summary>
    ''' Writes one seldelin_z.eMails row per user ID. Anhänge carries the file number that points
    ''' the message to the archived document. An empty list writes nothing.
    ''' </summary>
    Public Sub PostfachEinträgeSchreiben(Postfachliste As List(Of String), Foto As Dokument, MySqlConnection As MySqlConnection, MySqlcommand As MySqlCommand, NeueDateiNummer As Integer)
        Try

            'jedes Anhangitem mit dem Postfach oder mehreren Postfächern verknüpfen
            For Each id As String In Postfachliste
                'aktuelle SqlConnect in den SqlCommand übergeben
                ' Diese hier auch im Try-Block
                MySqlcommand.Connection = MySqlConnection
                'Darauf achten, dass  die zuletzt im Dialog eingetragenen Daten übergeben werden
                MySqlcommand.CommandText = "INSERT INTO seldelin_z.eMails (BenutzerID, Absender, AbsenderEMail, DatumZeit," &
                                           " ReplySendTo, Betreff, Priorität, MessageHTML, MessageText, Anhänge, TreeViewNode, Gelesen)" &
                                           " VALUES (?BenutzerID, ?Absender, ?AbsenderEMail, ?DatumZeit, ?ReplySendTo, ?Betreff, ?Priorität," &
                                           " ?MessageHTML, ?MessageText, ?Anhänge, ?TreeViewNode, ?Gelesen)"
                MySqlcommand.Parameters.AddWithValue("?BenutzerID", id)
                Select Case Foto.DokumentenFlag
                    Case "D"c
                        MySqlcommand.Parameters.AddWithValue("?Absender", "Dokument/Fax")
                    Case "E"c
                        MySqlcommand.Parameters.AddWithValue("?Absender", "E-Mail")
                    Case "B"c
                        MySqlcommand.Parameters.AddWithValue("?Absender", "Bilder/Video")
                    Case "S"c
                        MySqlcommand.Parameters.AddWithValue("?Absender", "ScreenShot")
                    Case "P"c
                        MySqlcommand.Parameters.AddWithValue("?Absender", "Fotos")
                    Case "I"c
                        MySqlcommand.Parameters.AddWithValue("?Absender", "ImageTool")
                    Case "F"c
                        MySqlcommand.Parameters.AddWithValue("?Absender", "Dateien")
                    Case "C"c, "G"c, "H"c
                        'Die Absendervariable ist irrelevant, da die FOTOs von Samsunggeräten keine Markierung bekommen
                        'in der EMail-db wird also bei der getstatus-abfrage auf oK abgefragt(exit sub) -->  Absendermarkierung bei Eintrag in db irrelevant
                End Select
                ' AbsenderEMail stores the raw flag letter, so the source can be read back even
                ' for flags without a label.
                MySqlcommand.Parameters.AddWithValue("?AbsenderEMail", Foto.DokumentenFlag)
                ' Local time of this computer, taken separately from the archiving time stored
                ' with the document.
                MySqlcommand.Parameters.AddWithValue("?DatumZeit", Date.Now)
                MySqlcommand.Parameters.AddWithValue("?ReplySendTo", CInt(Foto.PatientZumDokument.PatientenNummer))
                ' Example subject: "Befund (Patient: 4711, Vorname Nachname, 12345 Ort)".
                MySqlcommand.Parameters.AddWithValue("?Betreff", Foto.Stichwort & " (Patient: " & Foto.PatientZumDokument.PatientenNummer & ", " & Foto.PatientZumDokument.Vorname & " " & Foto.PatientZumDokument.Nachname & ", " & Foto.PatientZumDokument.Postleitzahl & " " & Foto.PatientZumDokument.Ort & ")")
                ' Private-archive messages are marked by "Privat" in Priorität; patient messages
                ' leave it empty.
                If Foto.IsPrivatarchiv = True Then
                    MySqlcommand.Parameters.AddWithValue("?Priorität", "Privat")
                Else
                    MySqlcommand.Parameters.AddWithValue("?Priorität", "")
                End If
                MySqlcommand.Parameters.AddWithValue("?MessageHTML", "")
                MySqlcommand.Parameters.AddWithValue("?MessageText", "")
                'die variable NeueDateiNummer ist zum einen als DiskFIleNummer(unten) und als NeueDateiNummer(bei Eintrag ins Postfach zu übernehmen.
                MySqlcommand.Parameters.AddWithValue("?Anhänge", NeueDateiNummer)
                MySqlcommand.Parameters.AddWithValue("?TreeViewNode", "pst_Postfach")
                MySqlcommand.Parameters.AddWithValue("?Gelesen", 0)
                MySqlcommand.ExecuteNonQuery()
                'Paramter löschen, da der einfachheit halber, die paramters für alle postfächer übernommen wird
                MySqlcommand.Parameters.Clear()
            Next
        Catch ex As Exception
            logger.Error(ex, "FotoModul.PostfachEinträgeSchreiben")
            Throw
        End Try
    End Sub

End Module
