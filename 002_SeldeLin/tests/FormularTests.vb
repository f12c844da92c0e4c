' Open the dialogs and controls of the main window one by one against the test database, and drive
' them through their buttons, text boxes and grid events as a user would. Zeige creates, registers
' and shows a form. Dispose disposes every registered form and then runs the queued DELETE
' statements, with the instance's Kennung as @p0. Tests that change shared state in modSQLReg, the
' registry or the settings save the old values first and write them back in Finally. The
' Collection attribute puts the class into the same xUnit collection as the other modSQLReg tests,
' so they never run in parallel on those globals.
Imports MySql.Data.MySqlClient
Imports SeldeLin
Imports Xunit

''' <summary>
''' Die Dialoge und Steuerelemente, die das Hauptfenster öffnet, gegen die MariaDB aus
''' .ci/services (DISPLAY=:99). Eigene Zeilen tragen eine Kennung und werden am Ende gelöscht.
''' </summary>
<Collection("modSQLReg")>
Public Class FormularTests
    Implements IDisposable

    ''' <summary>
    ''' Per-instance tag: "Test" plus eight hex digits. It serves as the title, sender name,
    ''' description or prefix of every row and temp file the tests create.
    ''' </summary>
    Private ReadOnly Kennung As String = "Test" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly Aufräumen As New List(Of String)
    ''' <summary>
    ''' Forms opened through Zeige; Dispose disposes them before the database cleanup.
    ''' </summary>
    Private ReadOnly Fenster As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Fenster
            f.Dispose()
        Next
        ' Each cleanup statement gets the Kennung as its only parameter, so a queued statement can
        ' refer to it only as @p0.
        For Each Befehl As String In Aufräumen
            SQL(Befehl, Kennung)
        Next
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

    ''' <summary>
    ''' The New constraint lets the form be constructed directly. DoEvents after Show lets the Load
    ''' and first paint messages run before the test touches the controls.
    ''' </summary>
    Private Function Zeige(Of T As {Form, New})() As T
        Dim f As New T
        Fenster.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub OCRKonfig_SpeichertEineRegelUndDieErkennungLiestSieSofort()
        ' The LIKE prefix also catches rules whose title only starts with the Kennung, not just
        ' the exact title.
        Aufräumen.Add("DELETE FROM seldelin_z.ScannerOCR WHERE Titel LIKE CONCAT(@p0, '%')")
        modSQLReg.PostfachBenutzer(0) = "1 - Admin"
        modSQLReg.PostfachBenutzer(1) = "2 - Praxis"
        ' The form builds its mailbox list from these entries; item index 1 below stands for "2 -
        ' Praxis".
        modSQLReg.PostfachBenutzer(2) = ""
        Dim f As frmOCRKonfig = Zeige(Of frmOCRKonfig)()
        f.btnNeu.PerformClick()
        f.txtTitel.Text = Kennung
        f.txtErkennung.Text = "Labor " & Kennung
        ' Regions in the ox:...:xo form; the asserts below read them back unchanged.
        f.txtPatient.Text = "ox:10:20:300:40:xo"
        f.txtDatum.Text = "ox:400:20:200:40:xo"
        f.txtBeschriftung.Text = "Laborbefund"
        f.cboPostfach.SetItemChecked(1, True)
        f.btnSpeichern.PerformClick()

        ' The key of the new rule. It shows that the form selects the saved rule and that the
        ' second save updates this same row.
        Dim Index As Integer = CInt(SQL("SELECT `Index` FROM seldelin_z.ScannerOCR WHERE Titel=@p0", Kennung))
        Assert.Equal("2 - Praxis", SQL("SELECT `Postfächer` FROM seldelin_z.ScannerOCR WHERE `Index`=@p0", Index))
        Assert.Equal(Index, CInt(f.lstRegeln.SelectedValue))
        ' The in-memory rule table must already hold the rule after saving, without any reload by
        ' the test.
        Dim Regel As DataRow = modSQLReg.dt_OCRKonfig.Select("Titel='" & Kennung & "'").Single()
        ' OCR_Erkennedaten liest die Regel nach Position: 2 Erkennungstext, 4 Patient, 7 Datum, 8 Beschriftung, 10 Postfächer.
        Assert.Equal("Labor " & Kennung, Regel(2))
        Assert.Equal("ox:10:20:300:40:xo", Regel(4))
        Assert.Equal("ox:400:20:200:40:xo", Regel(7))
        Assert.Equal("Laborbefund", Regel(8))

        ' Eine gewählte Regel wird geändert, nicht neu angelegt.
        f.txtBeschriftung.Text = "Befund"
        ' Now both items are checked; the stored value joins them with ~ in list order, giving "1
        ' - Admin~2 - Praxis".
        f.cboPostfach.SetItemChecked(0, True)
        f.btnSpeichern.PerformClick()
        ' Still one row with this title, so the second save updated the rule instead of inserting
        ' a new one.
        Assert.Equal(1L, CLng(SQL("SELECT COUNT(*) FROM seldelin_z.ScannerOCR WHERE Titel=@p0", Kennung)))
        Assert.Equal("1 - Admin~2 - Praxis", SQL("SELECT `Postfächer` FROM seldelin_z.ScannerOCR WHERE `Index`=@p0", Index))
        Assert.Equal("Befund", modSQLReg.dt_OCRKonfig.Select("Titel='" & Kennung & "'").Single()(8))
    End Sub

    <Fact>
    Public Sub Patientensuche_FiltertNachJedemWortUndMachtDenGewähltenZumAktuellenPatienten()
        ' The patient table and the current patient are globals; they are saved here and restored
        ' in Finally.
        Dim AltePatienten As DataTable = modSQLReg.dt_ELPatDaten
        Dim AlterPatient As Patient = modSQLReg.Patient1
        Try
            Dim Patienten As New DataTable
            ' Only the columns the search form reads, all as strings, with the birth date as text.
            For Each Spalte As String In {"PV__PAT", "PV_VORN", "PV_NAME", "PV__STR", "PV__PLZ", "PV__ORT", "PV__GEB"}
                Patienten.Columns.Add(Spalte, GetType(String))
            Next
            Patienten.Rows.Add("17", "Anna", "Müller", "Hauptstr. 1", "12345", "Musterstadt", "01.02.1960")
            Patienten.Rows.Add("42", "Bernd", "Meier", "Ring 2", "12345", "Musterstadt", "03.04.1970")
            Patienten.Rows.Add("43", "Anna", "Meister", "Weg 3", "54321", "Beispielort", "05.06.1980")
            modSQLReg.dt_ELPatDaten = Patienten

            Dim f As frmPatientensuche = Zeige(Of frmPatientensuche)()
            ' Every text change refilters at once; "17" matches only Anna Müller's patient number.
            f.txtSuche.Text = "17"
            Assert.Equal("Müller", f.Grid.Rows.Cast(Of DataGridViewRow).Single().Cells(2).Value)
            ' Each word must match somewhere in the row. "me" hits Meier and Meister, and "an"
            ' hits Anna, so only Anna Meister remains; no field of Bernd Meier contains "an".
            f.txtSuche.Text = "me an"
            Assert.Equal("Meister", f.Grid.Rows.Cast(Of DataGridViewRow).Single().Cells(2).Value)
            ' Brackets and an apostrophe in the search text must give an empty grid; an exception
            ' here would fail the test.
            f.txtSuche.Text = "Anna [x]'"
            Assert.Empty(f.Grid.Rows)
            f.txtSuche.Text = "me an"
            ' OK takes the single remaining row, hides the form and makes patient 43 the current
            ' patient.
            f.btnOK.PerformClick()

            Assert.False(f.Visible)
            Assert.Equal("43", modSQLReg.CurrentPatNr)
            Assert.Equal("Meister", modSQLReg.Patient1.Nachname)
            Assert.Equal("05.06.1980", modSQLReg.Patient1.Geburtsdatum)
        Finally
            modSQLReg.dt_ELPatDaten = AltePatienten
            modSQLReg.Patient1 = AlterPatient
        End Try
    End Sub

    <Fact>
    Public Sub InstallAssistent_MerktDieEinrichtungNurMitErreichbaremServer()
        ' The three registry values touched here are read first and written back in Finally.
        Dim Server As String = SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "SQL-Server")
        Dim Eingerichtet As String = SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "InstallAssistent")
        Dim Splitter As String = SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "eMail_Pos_Splitter1")
        Try
            ' Clearing these makes the form run as on a first setup, and lets the test see whether
            ' the form writes the flag and the splitter value.
            SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "InstallAssistent", "")
            SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "eMail_Pos_Splitter1", "")
            Dim f As frmInstall = Zeige(Of frmInstall)()
            Assert.Equal(Server, f.txtServer.Text)

            ' A host name under .invalid never resolves, so the connection check fails: the form
            ' stays open and writes neither the flag nor the server.
            f.txtServer.Text = "kein-server.invalid"
            f.btnFertig.PerformClick()
            Assert.True(f.Visible)
            Assert.Equal("", SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "InstallAssistent"))
            Assert.Equal(Server, SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "SQL-Server"))

            ' The blanks around the name must be trimmed before the check and before saving, so
            ' the stored server equals the original.
            f.txtServer.Text = " " & Server & " "
            f.btnFertig.PerformClick()
            Assert.False(f.Visible)
            Assert.Equal("1", SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "InstallAssistent"))
            Assert.Equal(Server, SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "SQL-Server"))
            ' EinstellungenLaden liest die Teiler des E-Mail-Fensters als Zahl.
            Assert.Equal("0", SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "eMail_Pos_Splitter1"))
        Finally
            ' The splitter is written back only if it had a value before; otherwise the "0"
            ' written by the form stays.
            If Splitter <> "" Then SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "eMail_Pos_Splitter1", Splitter)
            SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "SQL-Server", Server)
            SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "InstallAssistent", Eingerichtet)
        End Try
    End Sub

    <Fact>
    Public Sub ComputerFreischalten_GibtDemBenutzerSeldelinZugriffVonDiesemComputer()
        Dim Computer As String = "pc-" & Kennung
        ' A separate root connection to the local server, used to read and remove the account the
        ' form creates.
        Using Administrator As New MySqlConnection("Data Source=localhost;User Id=root;")
            Administrator.Open()
            Try
                Dim f As frmSQLComputerFreischalten = Zeige(Of frmSQLComputerFreischalten)()
                f.txtComputer.Text = Computer
                f.btnFreischalten.PerformClick()
                Assert.False(f.Visible)

                Dim Rechte As New List(Of String)
                ' SHOW GRANTS returns one GRANT statement per row, in its first column.
                Using cmd As New MySqlCommand("SHOW GRANTS FOR 'seldelin'@'" & Computer & "'", Administrator), Leser As MySqlDataReader = cmd.ExecuteReader()
                    While Leser.Read()
                        Rechte.Add(Leser.GetString(0))
                    End While
                End Using
                ' The underscore is escaped in the grant, so `seldelin\_%` covers all databases
                ' whose names start with a literal "seldelin_".
                Assert.Contains(Rechte, Function(r) r.StartsWith("GRANT ALL PRIVILEGES ON `seldelin\_%`.*"))
            Finally
                ' The test account is dropped even when an assert failed; IF EXISTS keeps the drop
                ' from throwing when the form never created the account.
                Using cmd As New MySqlCommand("DROP USER IF EXISTS 'seldelin'@'" & Computer & "'", Administrator)
                    cmd.ExecuteNonQuery()
                End Using
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Kopieren_LegtDenBereichImRahmenAlsBildInDieZwischenablage()
        ' A borderless form covering 0,0 to 800,600 in one known colour lies under the copy frame,
        ' so the captured pixels have a predictable value.
        Dim Hintergrund As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual,
                                          .Bounds = New Rectangle(0, 0, 800, 600), .BackColor = Color.FromArgb(0, 128, 255)}
        Fenster.Add(Hintergrund)
        Hintergrund.Show()
        Dim f As frmCopy = Zeige(Of frmCopy)()
        f.Location = New Point(100, 100)
        Application.DoEvents()
        ' Clearing first ensures that the image read below comes from this click and not from an
        ' earlier copy.
        Clipboard.Clear()
        f.btnKopieren.PerformClick()

        Assert.False(f.Visible)
        ' So, wie "Einfügen" im Scan-Modul das Bild aus der Zwischenablage holt.
        Dim Bild As Integer = modSQLReg.oGdPictureImaging.CreateGdPictureImageFromClipboard()
        Try
            Assert.NotEqual(0, Bild)
            ' The image covers the client area minus the button strip, so its height is
            ' ClientSize.Height less pnlLeiste.Height.
            Assert.Equal(f.ClientSize.Width, modSQLReg.oGdPictureImaging.GetWidth(Bild))
            Assert.Equal(f.ClientSize.Height - f.pnlLeiste.Height, modSQLReg.oGdPictureImaging.GetHeight(Bild))
            ' The PNG on the clipboard is checked too. The pixel at 50,50 must have the background
            ' colour, so the capture shows what lies beneath the frame, not the frame itself.
            Using Png As New Bitmap(CType(Clipboard.GetData("PNG"), IO.Stream))
                Assert.Equal(Color.FromArgb(0, 128, 255).ToArgb(), Png.GetPixel(50, 50).ToArgb())
            End Using
        Finally
            ' Frees the GdPicture image taken from the clipboard, even when an assert failed.
            modSQLReg.oGdPictureImaging.ReleaseGdPictureImage(Bild)
        End Try
    End Sub

    <Fact>
    Public Sub Vorschaubilder_ZeigenDasGewählteUndWerdenBeimSchließenGeleert()
        Dim Datei As String = IO.Path.Combine(IO.Path.GetTempPath(), Kennung & ".png")
        ' A blank 60×40 PNG is enough to give the viewer one page.
        Using Bild As New Bitmap(60, 40)
            Bild.Save(Datei, Imaging.ImageFormat.Png)
        End Using
        Try
            Dim f As ViewerTest = Zeige(Of ViewerTest)()
            Dim Vorschau As ucThumbnailViewer = f.UcThumbnailViewer1
            Vorschau.ThumbnailEx1.AddItemFromFile(Datei)
            ' Selecting the thumbnail loads the file into GdViewer1, which then has one page.
            Vorschau.ThumbnailEx1.SetItemSelectState(0, True)
            Assert.Equal(1, Vorschau.GdViewer1.PageCount)

            ' Closing the host form must empty both the thumbnail list and the viewer.
            f.Close()
            Assert.Equal(0, Vorschau.ThumbnailEx1.ItemCount)
            Assert.Equal(0, Vorschau.GdViewer1.PageCount)
        Finally
            IO.File.Delete(Datei)
        End Try
    End Sub

    ''' <summary>Ein Fax in seldelin_z.Fax, wie Fax-Server und Fax-Versand es anlegen; Name = Kennung.</summary>
    Private Function NeuesFax(ByVal Eingang As Integer, ByVal Gesehen As Integer, ByVal FaxOK As Integer, ByVal Warteschlange As Integer, ByVal Nummer As String) As Integer
        ' A small TIFF built in memory serves as the fax page; its length and bytes fill the size
        ' and blob columns.
        Dim Tiff As New IO.MemoryStream()
        Using Bild As New Bitmap(40, 30)
            Bild.Save(Tiff, Imaging.ImageFormat.Tiff)
        End Using
        ' Parameters follow the order of the arguments: @p0 is ArchivEingang, @p1 the number and
        ' @p2 the Kennung as sender name, followed by Gesehen, FaxOK, Warteschlange, the size and
        ' the TIFF. The trailing SELECT LAST_INSERT_ID() makes ExecuteScalar return the new row's
        ' Index.
        Return CInt(SQL("INSERT INTO seldelin_z.Fax (ArchivEingang, Datum, Uhrzeit, AbsenderNummer, AbsenderName, Gesehen, FaxOK, Warteschlange, TIF_File_Size, TIF_File) " &
                        "VALUES (@p0, CURDATE(), CURTIME(), @p1, @p2, @p3, @p4, @p5, @p6, @p7); SELECT LAST_INSERT_ID()",
                        Eingang, Nummer, Kennung, Gesehen, FaxOK, Warteschlange, Tiff.Length, Tiff.ToArray()))
    End Function

    <Fact>
    Public Sub FaxJournal_ListetDieFaxeDesFiltersUndZeigtDasAngeklickte()
        Aufräumen.Add("DELETE FROM seldelin_z.Fax WHERE AbsenderName=@p0")
        ' Five faxes, one per filter: incoming unseen 0301, incoming seen 0302, outgoing queued
        ' 0303, outgoing not sent 0304, outgoing sent 0305.
        Dim Neu As Integer = NeuesFax(1, 0, 0, 0, "0301")
        NeuesFax(1, 1, 0, 0, "0302")
        NeuesFax(0, 0, 0, 1, "0303")
        NeuesFax(0, 0, 0, 0, "0304")
        NeuesFax(0, 0, 1, 0, "0305")
        Dim Fax As frmFax = SeldeLin.My.MyProject.Forms.frmFax
        Dim Journal As ucFaxJournal = Fax.ucFaxJournal
        Dim Geändert As Integer = 0
        ' Counts DataChange events; the test requires at least five over the reloads and filter
        ' changes below.
        AddHandler Journal.DataChange, Sub(s) Geändert += 1
        Fax.Show()
        Application.DoEvents()
        Try
            ' Numbers of this test's faxes only, selected by the Name column, so other rows in the
            ' shared table do not affect the result.
            Dim Nummern = Function() Journal.Grid1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells("Name").Value.ToString() = Kennung).Select(Function(r) r.Cells("Nummer").Value.ToString()).ToArray()
            Journal.LoadFaxList()
            Assert.Equal({"0301"}, Nummern())
            Journal.cboFilter.SelectedIndex = 1
            Assert.Equal({"0302"}, Nummern())
            ' Switching to outgoing replaces the filter items and reloads with the first one,
            ' Warteschlange.
            Journal.optAusgang.Checked = True
            Assert.Equal({"Warteschlange", "Nicht gesendet", "Gesendet"}, Journal.cboFilter.Items.Cast(Of String).ToArray())
            Assert.Equal({"0303"}, Nummern())
            Journal.cboFilter.SelectedIndex = 1
            Assert.Equal({"0304"}, Nummern())
            Journal.cboFilter.SelectedIndex = 2
            Assert.Equal({"0305"}, Nummern())
            Assert.True(Geändert >= 5)

            ' Ein Klick auf ein neues Fax zeigt es im Fax-Modul an; es gilt danach als gesehen.
            Journal.optEingang.Checked = True
            ' The row of the unseen incoming fax, found by its Index in column 0 rather than by
            ' position.
            Dim Zeile As Integer = Journal.Grid1.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = Neu).Index
            ' OnCellClick is protected, so it is called by reflection to raise CellClick as a real
            ' click on column 1 would.
            Dim Klick = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Klick.Invoke(Journal.Grid1, {New DataGridViewCellEventArgs(1, Zeile)})
            Assert.Equal(Zeile, CInt(Fax.navBarFax.Tag))
            Assert.Equal(ucViewerNeu.Source.Stream, Fax.UcViewerNeu1.DataType)
            ' Displaying the fax must mark it as seen in the database.
            Assert.Equal(1, CInt(SQL("SELECT Gesehen FROM seldelin_z.Fax WHERE `Index`=@p0", Neu)))
        Finally
            Fax.Close()
        End Try
    End Sub

    Private Function Bilddatei(ByVal Ordner As String, ByVal Name As String, ByVal Text As String) As String
        Dim Pfad As String = IO.Path.Combine(Ordner, Name)
        ' Large bold black text on a white page, so that the OCR in the tests below can read it.
        Using Bild As New Bitmap(1240, 1754), g As Graphics = Graphics.FromImage(Bild), Schrift As New Font(FontFamily.GenericSansSerif, 48, FontStyle.Bold)
            g.Clear(Color.White)
            g.DrawString(Text, Schrift, Brushes.Black, 120, 150)
            Bild.Save(Pfad, Imaging.ImageFormat.Png)
        End Using
        Return Pfad
    End Function

    <Fact>
    Public Sub ScannenImport_LädtDieGewählteOderAlleDateienDesFavoritenInsScanModul()
        ' A temp folder named after the Kennung; Finally deletes it with its files.
        Dim Ordner As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Kennung)).FullName
        Dim E As clsSeldeLinEinstellungen.seldelinEinstellungen = modSQLReg.Einstellungen
        Dim Scannen As frmScannen = SeldeLin.My.MyProject.Forms.frmScannen
        Try
            Bilddatei(Ordner, "a.png", "Seite A")
            Bilddatei(Ordner, "b.png", "Seite B")
            ' The text file must not appear in the list, which shows only the two images.
            IO.File.WriteAllText(IO.Path.Combine(Ordner, "liesmich.txt"), "kein Dokument")
            E.Scanner_ImportFavorit1_Verzeichnis = Ordner
            E.Scanner_ImportFavorit1_Bezeichnung = "Eingang"
            ' Document recognition is off, so the import does not run OCR on the test images.
            E.OCR_Dokumentenerkennung_Deaktivieren = True
            ' With this setting off, only the selected file is imported.
            E.Scanner_Beim_Datei_Import_Alle_Dateien_Importieren = False

            Dim f As frmScannenImport = Zeige(Of frmScannenImport)()
            Assert.Equal("Eingang", f.btnFavorit1.Text)
            Assert.False(f.btnFavorit2.Visible)
            Assert.Equal({"a.png", "b.png"}, f.lstDateien.Items.Cast(Of String).ToArray())
            ' Selects b.png; importing it alone gives the scan viewer one page.
            f.lstDateien.SelectedIndex = 1
            f.btnImportieren.PerformClick()
            Assert.Equal(ucViewerNeu.Source.Stream, Scannen.UcViewerNeu1.DataType)
            Assert.Equal(1, Scannen.UcViewerNeu1.GdViewer1.PageCount)

            ' Mit "alle Dateien" kommen beide Dateien als weitere Seiten dazu.
            E.Scanner_Beim_Datei_Import_Alle_Dateien_Importieren = True
            f = Zeige(Of frmScannenImport)()
            ' Importing all files adds a.png and b.png after the existing page: 1 + 2 = 3.
            f.btnImportieren.PerformClick()
            Assert.Equal(3, Scannen.UcViewerNeu1.GdViewer1.PageCount)
        Finally
            E.Scanner_ImportFavorit1_Verzeichnis = ""
            E.Scanner_ImportFavorit1_Bezeichnung = ""
            E.OCR_Dokumentenerkennung_Deaktivieren = False
            E.Scanner_Beim_Datei_Import_Alle_Dateien_Importieren = False
            ' frmScannen is a shared default instance; closing the document and truncating
            ' PdfScanStream leave its viewer and scan stream empty.
            Scannen.UcViewerNeu1.CloseDocument()
            Scannen.PdfScanStream.SetLength(0)
            IO.Directory.Delete(Ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub OCRTest_WertetDieErsteSeiteMitDenRegelnAus()
        Aufräumen.Add("DELETE FROM seldelin_z.ScannerOCR WHERE Titel=@p0")
        ' A rule that matches on the text in Erkennung1 and carries a label, a note and two
        ' mailboxes joined by ~.
        SQL("INSERT INTO seldelin_z.ScannerOCR (Titel, Erkennung1, PatStart, GebDat, Datum, Beschriftung, Notiz, `Postfächer`) VALUES (@p0, 'Laborpraxis Sonnenberg', '', '', '', 'Laborbefund', 'Blutbild', '1 - Admin~2 - Praxis')", Kennung)
        ' Reloads the rules from the database so that the recognition sees the new one.
        modSQLReg.LoadOCRKonfig()
        Dim Ordner As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Kennung)).FullName
        Try
            Dim f As frm_OCR_test = Zeige(Of frm_OCR_test)()
            f.txtDatei.Text = Bilddatei(Ordner, "brief.png", "Laborpraxis Sonnenberg")
            f.btnErkennen.PerformClick()
            Assert.Contains("Regel gefunden: Ja", f.txtErgebnis.Text)
            Assert.Contains("Beschriftung: Laborbefund", f.txtErgebnis.Text)
            ' The ~-joined mailboxes are shown separated by a comma.
            Assert.Contains("Postfächer: 1 - Admin, 2 - Praxis", f.txtErgebnis.Text)

            f.txtDatei.Text = Bilddatei(Ordner, "anderer.png", "Rechnung Autohaus")
            f.btnErkennen.PerformClick()
            Assert.Contains("Regel gefunden: Nein", f.txtErgebnis.Text)
            ' OCRImageID must be back at 0 after a run without a match.
            Assert.Equal(0, modSQLReg.OCRImageID)
        Finally
            IO.Directory.Delete(Ordner, True)
            ' Reloaded again in Finally; the row itself is deleted only by Dispose.
            modSQLReg.LoadOCRKonfig()
        End Try
    End Sub

    <Fact>
    Public Sub VideoEinstellungen_VerbindenDasGespeicherteGerätMitDerAufnahme()
        Dim Schlüssel As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\SeldeLin\Video Settings1")
        Dim Gerät2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\SeldeLin\Video Settings2")
        ' Old values of Treiber and Videoqualität for both devices, as (key, name, value) tuples.
        ' A missing value is Nothing and is deleted again in Finally instead of being set.
        Dim Vorher = {Schlüssel, Gerät2}.SelectMany(Function(k) {"Treiber", "Videoqualität"}.Select(Function(n) (k, n, k.GetValue(n)))).ToList()
        Dim Video As frmVideo = SeldeLin.My.MyProject.Forms.frmVideo
        Try
            ' Device 1 gets the first capture device and the profile at index 2; device 2 gets no
            ' driver.
            Schlüssel.SetValue("Treiber", Video.vcx.GetVideoDeviceName(0))
            Schlüssel.SetValue("Videoqualität", Video.vcx.GetProfileName(2))
            Gerät2.DeleteValue("Treiber", False)
            ' Ein MDI-Kind erscheint nur im angezeigten Hauptfenster; Load von frmVideo (Geräte
            ' auflisten, verbinden) wird deshalb hier selbst ausgelöst.
            GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Video, {EventArgs.Empty})
            Assert.True(Video.vcx.Connected)
            Assert.True(Video.vcx.Preview)
            Assert.Equal(Video.vcx.GetProfileName(2), Video.ucVideo.cboVideoqualität.Text)

            ' Gerät 2 ist nicht eingerichtet: die Aufnahme wird getrennt.
            Video.ucVideo.optDevice2.Checked = True
            ' Selecting the unconfigured device 2 disconnects the capture and leaves the driver
            ' box empty.
            Assert.False(Video.vcx.Connected)
            Assert.Equal("", Video.ucVideo.cboTreiber.Text)
            Video.ucVideo.optDevice1.Checked = True
            ' Back on device 1, LoadMyValues(1) reads its settings again and reconnects.
            Video.ucVideo.LoadMyValues(1)
            Assert.True(Video.vcx.Connected)
        Finally
            Video.DisconnectFromDevice()
            Video.Close()
            For Each Wert In Vorher
                ' Item3 is the saved value; Nothing means the value did not exist before.
                If Wert.Item3 Is Nothing Then Wert.k.DeleteValue(Wert.n, False) Else Wert.k.SetValue(Wert.n, Wert.Item3)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub Seitenleiste_ZeigtDasArchivDesAktuellenPatienten()
        Dim AlterPatient As Patient = modSQLReg.Patient1
        Dim AlteNummer As String = modSQLReg.CurrentPatNr
        Dim AlterMandant As String = modSQLReg.dbMandant
        Aufräumen.Add("DELETE FROM seldelin_q.Data7 WHERE Beschreibung=@p0")
        ' An archive row for patient 4567 in tenant q, with FileNr 990001 and the Kennung as
        ' description; the sidebar list must show exactly this one row.
        SQL("INSERT INTO seldelin_q.Data7 (FileNr, PatNr, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk) VALUES (990001, 4567, CURDATE(), @p0, '', 'Standard', 'q', CURTIME(), 'D', 1)", Kennung)
        Try
            ' Tenant, patient and number are globals the sidebar reads when it loads, so they are
            ' set before Zeige and restored in Finally.
            modSQLReg.dbMandant = "q"
            modSQLReg.Patient1 = New Patient With {.PatientenNummer = "4567", .Nachname = "Seitenleiste", .Vorname = "Sabine", .Mandant = "q"}
            modSQLReg.CurrentPatNr = "4567"
            Dim f As frmSideBar = Zeige(Of frmSideBar)()
            Assert.Equal("4567", f.ucPatientenkontakt.txtKdNr.Text)
            Dim Zeile As ListViewItem = f.ucArchiv.lv.Items.Cast(Of ListViewItem).Single()
            ' Column 1 holds the FileNr and column 3 the description.
            Assert.Equal("990001", Zeile.SubItems(1).Text)
            Assert.Equal(Kennung, Zeile.SubItems(3).Text)
        Finally
            modSQLReg.Patient1 = AlterPatient
            modSQLReg.CurrentPatNr = AlteNummer
            modSQLReg.dbMandant = AlterMandant
        End Try
    End Sub

End Class
