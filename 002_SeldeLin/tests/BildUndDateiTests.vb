' Drive the video capture and the file archiving against tenant q of the test database, and check
' what ends up in the image slots, the temp folder and the archive tables. Each test instance gets
' its own Kennung and temp folder. The constructor switches the shared modSQLReg globals to tenant
' q and a logged-in user. Dispose runs the queued DELETE statements in order, restores the tenant
' and removes the folder. Tests reach the forms through the My.Forms default instances and close
' them in Finally.
Imports System.IO
Imports GdPicture12
Imports MySql.Data.MySqlClient
Imports SeldeLin
Imports Xunit

''' <summary>
''' Video/Sono und Dateien gegen die MariaDB aus .ci/services
''' (DISPLAY=:99, Kamera ohne SELDELIN_KAMERA_ORDNER: das Testbild). Archiviert wird in den
''' Mandanten q; die Zeilen tragen eine Kennung und werden am Ende gelöscht.
''' </summary>
<Collection("modSQLReg")>
Public Class BildUndDateiTests
    Implements IDisposable

    ''' <summary>
    ''' Eight hex digits from a fresh GUID, e.g. "Test3f9a1c07". It tags the Data3 rows and names
    ''' the temp folder, so runs do not collide.
    ''' </summary>
    Private ReadOnly Kennung As String = "Test" & Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' The folder is created while the instance is built; Dispose deletes it recursively together
    ''' with everything the tests wrote into it.
    ''' </summary>
    Private ReadOnly Ordner As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Kennung)).FullName
    ''' <summary>
    ''' SQL statements queued by the tests; Dispose runs them in the order they were added.
    ''' </summary>
    Private ReadOnly Aufräumen As New List(Of String)
    ''' <summary>
    ''' Field initializers run before the constructor body, so this holds the tenant as it was
    ''' before New switches it to q.
    ''' </summary>
    Private ReadOnly AlterMandant As String = modSQLReg.dbMandant

    Public Sub New()
        ' Pins the thread culture to de-DE, so date and number text does not depend on the machine
        ' running the tests.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        ' The video test expects its JPEG in this subfolder, so it is created up front;
        ' CreateDirectory does nothing if the folder already exists.
        Directory.CreateDirectory(modSQLReg.Tempverzeichnis & "BilderTemp")
        modSQLReg.dbMandant = "q"
        modSQLReg.LoginBenutzer(0) = "1"
        modSQLReg.LoginBenutzer(1) = "Admin"
        modSQLReg.LoginBenutzer(4) = "q"
        ' Pins the disk counter of tenant q to 1, matching the Disk1 table that the archive test
        ' reads and the cleanup empties.
        SQL("UPDATE seldelin_q.FileNr SET CurrentDiskNr=1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, so the queued statements run even when an assert
        ' failed.
        For Each Befehl As String In Aufräumen
            SQL(Befehl)
        Next
        modSQLReg.dbMandant = AlterMandant
        Directory.Delete(Ordner, True)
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

    ''' <summary>Patient 4713 des Mandanten q und die Beschriftung, wie sie die Patientensuche und der Benutzer setzen.</summary>
    Private Sub Dokumentieren(ByVal Patient As ucPatientenkontakt, ByVal Doku As ucDokumentation)
        ' Im Programm steht das Datumsfeld auf dem Schirm; Mono gibt seinen Text erst mit seinem Fenster.
        Assert.NotEqual(IntPtr.Zero, Doku.txtDatum.Handle)
        Patient.txtKdNr.Text = "4713"
        Patient.txtMandant.Text = "q"
        Doku.cboStichwort.Text = Kennung
        ' The Disk1 delete must be queued before the Data3 delete, because its subquery finds the
        ' FileNr through the Data3 row.
        Aufräumen.Add("DELETE FROM seldelin_q.Disk1 WHERE SourceTable=3 AND FileNr IN (SELECT FileNr FROM seldelin_q.Data3 WHERE Beschreibung='" & Kennung & "')")
        Aufräumen.Add("DELETE FROM seldelin_q.Data3 WHERE Beschreibung='" & Kennung & "'")
    End Sub

    <Fact>
    Public Sub VideoBild_KommtÜberDieZwischenablageInDenNächstenFreienPlatz()
        Dim Video As frmVideo = SeldeLin.My.MyProject.Forms.frmVideo
        ' The first free image slot is the first 0 in myImageID, and CreatePicture is expected to
        ' fill exactly this slot. With no free slot, IndexOf returns -1 and the array access below
        ' throws.
        Dim Frei As Integer = Array.IndexOf(modSQLReg.myImageID, 0)
        Try
            ' Connecting first lets GrabFrame below return a frame from the same device, so the
            ' two widths can be compared.
            Video.vcx.Connected = True
            Video.CreatePicture()

            Assert.NotEqual(0, modSQLReg.myImageID(Frei))
            Assert.Equal(Video.vcx.GrabFrame().Width, New GdPictureImaging().GetWidth(modSQLReg.myImageID(Frei)))
            Assert.True(File.Exists(modSQLReg.Tempverzeichnis & "BilderTemp\img" & modSQLReg.myImageID(Frei) & ".jpg"))
        Finally
            ' The temp JPEG, the GdPicture images in memory and the device connection are cleaned
            ' up even when an assert failed.
            File.Delete(modSQLReg.Tempverzeichnis & "BilderTemp\img" & modSQLReg.myImageID(Frei) & ".jpg")
            GDPicture.ClearImageRAM()
            Video.DisconnectFromDevice()
            Video.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Dateien_DieMarkiertenWerdenAlsZipArchiviert()
        For Each Name As String In {"a.txt", "b.txt", "c.txt"}
            File.WriteAllText(Path.Combine(Ordner, Name), "Inhalt " & Name)
        Next
        Dim Dateien As frmDateien = SeldeLin.My.MyProject.Forms.frmDateien
        Try
            Dateien.LoadDirectory(Ordner)
            For Each Zeile As ListViewItem In Dateien.Dateiliste.Items
                ' Checks a.txt and b.txt and leaves c.txt unchecked, so the archive must contain
                ' exactly two entries.
                Zeile.Checked = Zeile.Text <> "c.txt"
            Next
            Dokumentieren(Dateien.ucPatientenkontakt, Dateien.ucDokumentation)
            DateienModul.DateiArchivieren()

            ' Das Archiv liest eine Datei-Sammlung als das ZIP in BinFile (ArchivModul.loadFileFromDatabase).
            Dim BinFile = CType(SQL("SELECT BinFile FROM seldelin_q.Disk1 WHERE SourceTable=3 AND FileNr=(SELECT FileNr FROM seldelin_q.Data3 WHERE Beschreibung=@p0)", Kennung), Byte())
            ' BinFile holds the ZIP itself. Entry names are compared by file name only and sorted,
            ' so folder prefixes and entry order inside the archive do not matter.
            Using Zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(New MemoryStream(BinFile))
                Assert.Equal({"a.txt", "b.txt"}, Zip.Entries.Select(Function(z) Path.GetFileName(z.FileName)).OrderBy(Function(n) n).ToArray())
                Using Inhalt As New StreamReader(Zip.Entries.First(Function(z) z.FileName.EndsWith("b.txt")).OpenReader())
                    Assert.Equal("Inhalt b.txt", Inhalt.ReadToEnd())
                End Using
            End Using
        Finally
            Dateien.Close()
        End Try
    End Sub

End Class
