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

    Private ReadOnly Kennung As String = "Test" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly Aufräumen As New List(Of String)
    Private ReadOnly Fenster As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Fenster
            f.Dispose()
        Next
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

    Private Function Zeige(Of T As {Form, New})() As T
        Dim f As New T
        Fenster.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub OCRKonfig_SpeichertEineRegelUndDieErkennungLiestSieSofort()
        Aufräumen.Add("DELETE FROM seldelin_z.ScannerOCR WHERE Titel LIKE CONCAT(@p0, '%')")
        modSQLReg.PostfachBenutzer(0) = "1 - Admin"
        modSQLReg.PostfachBenutzer(1) = "2 - Praxis"
        modSQLReg.PostfachBenutzer(2) = ""
        Dim f As frmOCRKonfig = Zeige(Of frmOCRKonfig)()
        f.btnNeu.PerformClick()
        f.txtTitel.Text = Kennung
        f.txtErkennung.Text = "Labor " & Kennung
        f.txtPatient.Text = "ox:10:20:300:40:xo"
        f.txtDatum.Text = "ox:400:20:200:40:xo"
        f.txtBeschriftung.Text = "Laborbefund"
        f.cboPostfach.SetItemChecked(1, True)
        f.btnSpeichern.PerformClick()

        Dim Index As Integer = CInt(SQL("SELECT `Index` FROM seldelin_z.ScannerOCR WHERE Titel=@p0", Kennung))
        Assert.Equal("2 - Praxis", SQL("SELECT `Postfächer` FROM seldelin_z.ScannerOCR WHERE `Index`=@p0", Index))
        Assert.Equal(Index, CInt(f.lstRegeln.SelectedValue))
        Dim Regel As DataRow = modSQLReg.dt_OCRKonfig.Select("Titel='" & Kennung & "'").Single()
        ' OCR_Erkennedaten liest die Regel nach Position: 2 Erkennungstext, 4 Patient, 7 Datum, 8 Beschriftung, 10 Postfächer.
        Assert.Equal("Labor " & Kennung, Regel(2))
        Assert.Equal("ox:10:20:300:40:xo", Regel(4))
        Assert.Equal("ox:400:20:200:40:xo", Regel(7))
        Assert.Equal("Laborbefund", Regel(8))

        ' Eine gewählte Regel wird geändert, nicht neu angelegt.
        f.txtBeschriftung.Text = "Befund"
        f.cboPostfach.SetItemChecked(0, True)
        f.btnSpeichern.PerformClick()
        Assert.Equal(1L, CLng(SQL("SELECT COUNT(*) FROM seldelin_z.ScannerOCR WHERE Titel=@p0", Kennung)))
        Assert.Equal("1 - Admin~2 - Praxis", SQL("SELECT `Postfächer` FROM seldelin_z.ScannerOCR WHERE `Index`=@p0", Index))
        Assert.Equal("Befund", modSQLReg.dt_OCRKonfig.Select("Titel='" & Kennung & "'").Single()(8))
    End Sub

    <Fact>
    Public Sub Patientensuche_FiltertNachJedemWortUndMachtDenGewähltenZumAktuellenPatienten()
        Dim AltePatienten As DataTable = modSQLReg.dt_ELPatDaten
        Dim AlterPatient As Patient = modSQLReg.Patient1
        Try
            Dim Patienten As New DataTable
            For Each Spalte As String In {"PV__PAT", "PV_VORN", "PV_NAME", "PV__STR", "PV__PLZ", "PV__ORT", "PV__GEB"}
                Patienten.Columns.Add(Spalte, GetType(String))
            Next
            Patienten.Rows.Add("17", "Anna", "Müller", "Hauptstr. 1", "12345", "Musterstadt", "01.02.1960")
            Patienten.Rows.Add("42", "Bernd", "Meier", "Ring 2", "12345", "Musterstadt", "03.04.1970")
            Patienten.Rows.Add("43", "Anna", "Meister", "Weg 3", "54321", "Beispielort", "05.06.1980")
            modSQLReg.dt_ELPatDaten = Patienten

            Dim f As frmPatientensuche = Zeige(Of frmPatientensuche)()
            f.txtSuche.Text = "17"
            Assert.Equal("Müller", f.Grid.Rows.Cast(Of DataGridViewRow).Single().Cells(2).Value)
            f.txtSuche.Text = "me an"
            Assert.Equal("Meister", f.Grid.Rows.Cast(Of DataGridViewRow).Single().Cells(2).Value)
            f.txtSuche.Text = "Anna [x]'"
            Assert.Empty(f.Grid.Rows)
            f.txtSuche.Text = "me an"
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
        Dim Server As String = SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "SQL-Server")
        Dim Eingerichtet As String = SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "InstallAssistent")
        Try
            SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "InstallAssistent", "")
            Dim f As frmInstall = Zeige(Of frmInstall)()
            Assert.Equal(Server, f.txtServer.Text)

            f.txtServer.Text = "kein-server.invalid"
            f.btnFertig.PerformClick()
            Assert.True(f.Visible)
            Assert.Equal("", SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "InstallAssistent"))
            Assert.Equal(Server, SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "SQL-Server"))

            f.txtServer.Text = " " & Server & " "
            f.btnFertig.PerformClick()
            Assert.False(f.Visible)
            Assert.Equal("1", SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "InstallAssistent"))
            Assert.Equal(Server, SeldeLin.Common.Registrierung.aRegRead("Konfiguration", "SQL-Server"))
        Finally
            SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "SQL-Server", Server)
            SeldeLin.Common.Registrierung.aRegWrite("Konfiguration", "InstallAssistent", Eingerichtet)
        End Try
    End Sub

    <Fact>
    Public Sub ComputerFreischalten_GibtDemBenutzerSeldelinZugriffVonDiesemComputer()
        Dim Computer As String = "pc-" & Kennung
        Using Administrator As New MySqlConnection("Data Source=localhost;User Id=root;")
            Administrator.Open()
            Try
                Dim f As frmSQLComputerFreischalten = Zeige(Of frmSQLComputerFreischalten)()
                f.txtComputer.Text = Computer
                f.btnFreischalten.PerformClick()
                Assert.False(f.Visible)

                Dim Rechte As New List(Of String)
                Using cmd As New MySqlCommand("SHOW GRANTS FOR 'seldelin'@'" & Computer & "'", Administrator), Leser As MySqlDataReader = cmd.ExecuteReader()
                    While Leser.Read()
                        Rechte.Add(Leser.GetString(0))
                    End While
                End Using
                Assert.Contains(Rechte, Function(r) r.StartsWith("GRANT ALL PRIVILEGES ON `seldelin\_%`.*"))
            Finally
                Using cmd As New MySqlCommand("DROP USER IF EXISTS 'seldelin'@'" & Computer & "'", Administrator)
                    cmd.ExecuteNonQuery()
                End Using
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Kopieren_LegtDenBereichImRahmenAlsBildInDieZwischenablage()
        Dim Hintergrund As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual,
                                          .Bounds = New Rectangle(0, 0, 800, 600), .BackColor = Color.FromArgb(0, 128, 255)}
        Fenster.Add(Hintergrund)
        Hintergrund.Show()
        Dim f As frmCopy = Zeige(Of frmCopy)()
        f.Location = New Point(100, 100)
        Application.DoEvents()
        Clipboard.Clear()
        f.btnKopieren.PerformClick()

        Assert.False(f.Visible)
        ' So, wie "Einfügen" im Scan-Modul das Bild aus der Zwischenablage holt.
        Dim Bild As Integer = modSQLReg.oGdPictureImaging.CreateGdPictureImageFromClipboard()
        Try
            Assert.NotEqual(0, Bild)
            Assert.Equal(f.ClientSize.Width, modSQLReg.oGdPictureImaging.GetWidth(Bild))
            Assert.Equal(f.ClientSize.Height - f.pnlLeiste.Height, modSQLReg.oGdPictureImaging.GetHeight(Bild))
            Using Png As New Bitmap(CType(Clipboard.GetData("PNG"), IO.Stream))
                Assert.Equal(Color.FromArgb(0, 128, 255).ToArgb(), Png.GetPixel(50, 50).ToArgb())
            End Using
        Finally
            modSQLReg.oGdPictureImaging.ReleaseGdPictureImage(Bild)
        End Try
    End Sub

    <Fact>
    Public Sub Vorschaubilder_ZeigenDasGewählteUndWerdenBeimSchließenGeleert()
        Dim Datei As String = IO.Path.Combine(IO.Path.GetTempPath(), Kennung & ".png")
        Using Bild As New Bitmap(60, 40)
            Bild.Save(Datei, Imaging.ImageFormat.Png)
        End Using
        Try
            Dim f As ViewerTest = Zeige(Of ViewerTest)()
            Dim Vorschau As ucThumbnailViewer = f.UcThumbnailViewer1
            Vorschau.ThumbnailEx1.AddItemFromFile(Datei)
            Vorschau.ThumbnailEx1.SetItemSelectState(0, True)
            Assert.Equal(1, Vorschau.GdViewer1.PageCount)

            f.Close()
            Assert.Equal(0, Vorschau.ThumbnailEx1.ItemCount)
            Assert.Equal(0, Vorschau.GdViewer1.PageCount)
        Finally
            IO.File.Delete(Datei)
        End Try
    End Sub

End Class
