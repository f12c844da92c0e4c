Imports GdPicture12
Imports MySql.Data.MySqlClient
Imports SeldeLin.Common

Module FaxModul
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()
    ''' <summary>
    ''' Archives the fax shown in frmFax. The fax row is deleted only after hashing, saving, the GDT
    ''' entry and the mailbox entries have all returned without an exception. A failure therefore
    ''' leaves the fax in the journal for another attempt.
    ''' </summary>
    Public Sub FaxArchivieren()
        Try
            Using SqlConnection As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                SqlConnection.Open()
                'MySql-Command erstellen
                Dim MySqlcommand As New MySqlCommand
                'Die Variable  "Dokument" instanzieren(erstellen)
                Dim Dokument As New Dokument
                'Liste mit Postfachbezeichnungen definieren(die Liste stellt in diesem fall den IDs vom Benutzer dar, dies sind nicht immer die selben wie die Postfachbezeichnungen im menu(Den ID-n sind schon mit der Datenbank benutzer verbunden und auch wenn der Benutzer nicht angemeldet ist, wird das dokument dennoch jeden einzelen Posfach des Benutzers zugefügt))
                'Die Ids der Benutzer sind also die BenutzerIDs in der MySql-Datenbank(diese sind in der Tabelle:tbl_benutzer verlinkt)
                Dim lstPostfächer As New List(Of String)

                'Frame(frmWork) anzeigen
                frmWork.Show()
                'text in tXTwORK von frmWork festlegen
                frmWork.txtWork.Text = "Archivierung wird durchgeführt..."
                'ProgreesBar von frmWork verstecken(halt machen
                frmWork.pb.Visible = False
                ' Archiving runs on the UI thread. Refresh and DoEvents let the work window paint
                ' before the blocking steps start.
                frmWork.Refresh()
                Application.DoEvents()
                'Methoden zur Initialisierung der "Dokument"-Klasse aufrufen
                'Die Informationen aus dem Dokumentationsbereich

                LeseDokumentation(Dokument)
                'Die Postfächer auslesen, woher das Dokument bekommen ist und wohin es soll

                PostfachlisteFaxModulErmitteln(lstPostfächer)
                ' Das Dokument im Memory WriteAble MemoryStreen speichern(Konvertieren)
                Using TiffKomprimiertStream As New MemoryBlockStream
                    ' Das Dokument im Memory WriteAble MemoryStreen speichern(Konvertieren)
                    FaxToStream(TiffKomprimiertStream)
                    'Fax Verschlüsseln und das verschlüsselte Dokument zurückgeben
                    Dim DataFoto As Byte()
                    DataFoto = FotoEncryption(Dokument, TiffKomprimiertStream)
                    'Foto-Signatur kodieren
                    Dim SigData As String
                    ' Taken after FotoEncryption has set both SHA512 properties on Dokument.
                    SigData = Dokument.SchreibeSignaturDataAsString
                    'Neue Datei-Nummer holen
                    Dim NeueDateiNummer As Integer
                    Dim enDisk As Integer
                    Dim enIndex As Integer
                    ' The counter in the FileNr table is raised here, before the document rows are
                    ' inserted. A number taken here is not given back if a later step throws.
                    HoleNeueDateiNummer(NeueDateiNummer, enDisk, enIndex, Dokument, SqlConnection)
                    'FotoSpeichern
                    FotoModul.SaveFotoToDatabase(Dokument, DataFoto, enIndex, NeueDateiNummer, enDisk, MySqlcommand, SqlConnection, SigData)
                    'Hier ist die NeueDateiNummer als zweiter Parameter übergeben                    ' ..und Eintrag zu Disk-File je nach Wahl
                    GDTSchnittstelle.GDT_Schreiben(Dokument, NeueDateiNummer, False, "")
                    ' ..und Eintrag zu Postfach
                    PostfachEinträgeSchreiben(lstPostfächer, Dokument, SqlConnection, MySqlcommand, NeueDateiNummer)
                    'gescannte Fax löschen
                    LöscheFax(SqlConnection)
                End Using
            End Using
            'Frame(frmWork) schließen
            frmWork.Close()
            Application.DoEvents()
            'Frame(frmSTateOk) anzeigen
            frmStateOK.Show()
        Catch ex As Exception
            ' ShowDialog cannot be called on a form that is already visible, so the error window
            ' is hidden first.
            frmWork.Close()
            Application.DoEvents()
            frmError.Visible = False
            frmError.txtFehler.Text = ex.ToString()
            frmError.txtException.Text = "Archivierung im Foto-Modul"
            frmError.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' The stream receives a PDF when the viewer holds a PDF, and a JPEG-compressed TIFF otherwise,
    ''' so its content is not always TIFF.
    ''' </summary>
    Private Function FaxToStream(FaxStream As IO.Stream)
        Try
            Dim Komprimierung As TiffCompression = TiffCompression.TiffCompressionJPEG
            If frmFax.UcViewerNeu1.GdViewer1.GetDocumentType() = DocumentType.DocumentTypePDF Then
                frmFax.UcViewerNeu1.GdViewer1.SaveDocumentToPDF(FaxStream)
            Else
                frmFax.UcViewerNeu1.GdViewer1.SaveDocumentToTIFF(FaxStream, Komprimierung)
            End If
        Catch ex As Exception
            logger.Error(ex, "FaxModul.FaxToArray")
            Throw
        End Try
    End Function
    Public Sub LeseDokumentation(ByRef Fax As Dokument)
        Dim Signatur As New defSignaturAsClass
        Try
            Signatur.Computername = My.Computer.Name
            ' CDate throws on an unreadable date, which stops the archiving before anything is
            ' written. "yyy" prints the year with at least three digits, so a four-digit year
            ' appears in full.
            Signatur.Datum = Format(CDate(frmFax.ucDokumentation.txtDatum.Text), "dd.MM.yyy")
            ' Fax documents carry flag "D"; the photo module uses "P".
            Signatur.Flag = "D"
            Signatur.KontaktName = frmFax.ucPatientenkontakt.txtName.Text
            Signatur.KontaktNr = frmFax.ucPatientenkontakt.txtKdNr.Text
            Signatur.KontaktOrt = frmFax.ucPatientenkontakt.txtOrt.Text
            Signatur.KontaktPLZ = frmFax.ucPatientenkontakt.txtPLZ.Text
            Signatur.KontaktStrasse = frmFax.ucPatientenkontakt.txtStrasse.Text
            Signatur.Mandant = frmFax.ucPatientenkontakt.txtMandant.Text
            Signatur.Notiz = frmFax.ucDokumentation.txtNotiz.Text
            Signatur.Stichwort = frmFax.ucDokumentation.cboStichwort.Text
            Signatur.UserID = modSQLReg.LoginBenutzer(0)
            Signatur.UserName = modSQLReg.LoginBenutzer(1)
            ' TimeOfDay holds only the current time; its date part is the minimum date.
            Signatur.Zeit = TimeOfDay
            Signatur.Rechte = frmFax.ucPatientenkontakt.cboPrivatRechte.Text
            Signatur.Archiv = frmFax.ucPatientenkontakt.cboPrivatArchiv.Text
            Signatur.Kategorie = frmFax.ucPatientenkontakt.cboPrivatKategorie.Text
            Fax.LadeSignatur(Signatur)
        Catch ex As Exception
            logger.Error(ex, "FaxModul.LeseDokumentation")
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Appends to the list without clearing it. The caller passes an empty list; otherwise a
    ''' mailbox appears twice and receives two entries.
    ''' </summary>
    Public Sub PostfachlisteFaxModulErmitteln(ByRef Postfachliste As List(Of String))
        Try
            'Postfachliste kann zwischen Postfach und Fax variieren, deshalb muss die Liste von vorn gefüllt werden
            For i As Integer = 0 To frmFax.ucDokumentation.cboPostfach.CheckedItems.Count - 1
                Postfachliste.Add(frmFax.ucDokumentation.cboPostfach.CheckedItems(i))
            Next
        Catch ex As Exception
            logger.Error(ex, "FAxModul.PostfachlisteFaxModulErmitteln")
            Throw
        End Try
    End Sub
    Public Sub LöscheFax(SqlConnection As MySqlConnection)
        Try
            'neuen SqlCommand erstellen
            Dim SqlCommand As MySqlCommand
            SqlCommand = SqlConnection.CreateCommand
            ' navBarFax.Tag must hold the grid row of the fax being archived, and column 0 of that
            ' row is the fax's Index. CInt keeps the statement to a number and throws if the cell
            ' is not numeric.
            SqlCommand.CommandText = "DELETE FROM seldelin_z.Fax WHERE `Index`=" & CInt(frmFax.ucFaxJournal.Grid1(0, CInt(frmFax.navBarFax.Tag)).Value)
            SqlCommand.ExecuteNonQuery()
            'Loadfaxlistag auf atualisiert(neues Fax hinzugefügt)
            frmFax.ucFaxJournal.LoadFaxList()
        Catch ex As Exception
            logger.Error(ex, "FaxModul.LöscheFax")
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Zeigt das Fax mit dem Index aus seldelin_z.Fax im Fax-Modul an; ein eingegangenes Fax gilt
    ''' danach als gesehen.
    ''' </summary>
    Public Sub ReadFromFaxDatabase(ByVal Index As Integer)
        Try
            Dim Fax() As Byte
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("SELECT TIF_File FROM seldelin_z.Fax WHERE `Index`=@Index", Verbindung)
                Befehl.Parameters.AddWithValue("@Index", Index)
                Fax = TryCast(Befehl.ExecuteScalar(), Byte())
                Befehl.CommandText = "UPDATE seldelin_z.Fax SET Gesehen=1 WHERE `Index`=@Index AND ArchivEingang=1"
                Befehl.ExecuteNonQuery()
            End Using
            frmFax.UcViewerNeu1.CloseDocument()
            If Fax IsNot Nothing Then frmFax.UcViewerNeu1.ZeigeDokumentAn(New MemoryBlockStream(Fax))
        Catch ex As Exception
            LogFile(ex, True, "ReadFromFaxDatabase")
        End Try
    End Sub

End Module
