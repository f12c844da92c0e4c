' Archives the files chosen in the Dateien form. DateiArchivieren reads the form into a Dokument
' through LeseDokumentation, collects the checked Postfach entries and gets new file, folder and
' signature numbers from FotoModul. DateiToZip then packs the files into Tempverzeichnis &
' NeueDateiNummer & ".dat", and DateiToArray writes the archive's hash into the Dokument and
' returns the archive's bytes. Those bytes go to FotoModul.SaveFotoToDatabase together with the
' signature text, before the GDT record and Postfach entries are written. All steps share one open
' MySQL connection that the Using block closes, and any failure is logged where it occurs,
' rethrown and ends in the error dialog.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Ionic.Zip
Imports System.IO
Imports System.Security.Cryptography
Imports NLog

Module DateienModul

    Dim logger As Logger = LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' Shows the progress form and pumps messages with Refresh and DoEvents, so the text is painted
    ''' before the blocking zip and database work runs on the UI thread.
    ''' </summary>
    Public Sub DateiArchivieren()
        frmWork.Show()
        frmWork.txtWork.Text = "Archivierung wird durchgeführt..."
        frmWork.pb.Visible = False
        frmWork.Refresh()
        Application.DoEvents()

        ' These start at 0. The Catch builds the temp file name from NeueDateiNummer, so a failure
        ' before a number is assigned makes it look for "0.dat".
        Dim NeueDateiNummer As Integer
        Dim NeueOrdnerNummer As Integer
        Dim NeueSignaturNummer As Integer

        Try
            Using cn = Datenbank.OeffneSeldeLinDatenbankVerbindung
                cn.Open()
                Dim cm As New MySqlCommand
                Dim dokumentation As Dokument = LeseDokumentation()
                Dim postfachlistemit1 As List(Of String) = PostfachlisteDateiModulErmitteln()

                'NeueDateiNummer wird in der Datenbank ermittelt und in $DATFN geschrieben.
                ' $DATFN ist immer die ID des Files im SeldeLin.
                FotoModul.HoleNeueDateiNummer(NeueDateiNummer, NeueOrdnerNummer, _
                                               NeueSignaturNummer, dokumentation, cn)
                ' The number must exist before this call because it names the temp archive. The
                ' Dokument must already be filled because DateiToArray writes the hash into it
                ' before it is saved.
                Dim DateiInByteArray() As Byte = DateiToZip(NeueDateiNummer, dokumentation)
                Dim SignaturDatenString As String = dokumentation.SchreibeSignaturDataAsString()

                FotoModul.SaveFotoToDatabase(dokumentation, DateiInByteArray, NeueSignaturNummer, NeueDateiNummer, _
                                              NeueOrdnerNummer, cm, cn, SignaturDatenString)
                GDTSchnittstelle.GDT_Schreiben(dokumentation, NeueDateiNummer, False, "")
                FotoModul.PostfachEinträgeSchreiben(postfachlistemit1, dokumentation, cn, cm, NeueDateiNummer)
            End Using

            frmWork.Close()
            Application.DoEvents()
            frmStateOK.Show()
        Catch ex As System.Exception
            ' Removes the archive left in the temp folder. A failure to delete it is only logged,
            ' so the original exception still reaches the dialog.
            If File.Exists(Tempverzeichnis & NeueDateiNummer & ".dat") Then
                Try
                    File.Delete(Tempverzeichnis & NeueDateiNummer & ".dat")
                Catch exp As Exception
                    logger.Error(exp, "DateiModul.DateiArchivieren.Catch")
                End Try
            End If
            frmWork.Close()
            Application.DoEvents()
            ' ShowDialog throws on a form that is already visible, so the form is hidden first.
            frmError.Visible = False
            frmError.txtFehler.Text = ex.ToString
            frmError.txtException.Text = "Archivierung im Datei-Modul"
            frmError.ShowDialog()
        End Try
    End Sub

    'DATEIEN-MODUL
    'jetzt folgen die Datei-spezifischen Funktionen

    Public Function LeseDokumentation() As Dokument
        ' Builds the Dokument only from the current form state. CDate throws on a date text it
        ' cannot parse, and that exception is logged and rethrown to DateiArchivieren.
        Try
            Dim Signatur As New defSignaturAsClass


            Dim ArchivDat As New Dokument


            'die erforderlichen Informationen werden additiv aus der Signatur geholt
            If frmDateien.ucPatientenkontakt.txtKdNr.Text <> "" Then dbPatKontakt = frmDateien.ucPatientenkontakt.txtKdNr.Text
            Signatur.Computername = My.Computer.Name
            Signatur.Datum = Format(CDate(frmDateien.ucDokumentation.txtDatum.Text), "dd.MM.yyy")
            Signatur.Flag = "F"
            Signatur.KontaktName = frmDateien.ucPatientenkontakt.txtName.Text
            Signatur.KontaktNr = frmDateien.ucPatientenkontakt.txtKdNr.Text
            Signatur.KontaktOrt = frmDateien.ucPatientenkontakt.txtOrt.Text
            Signatur.KontaktPLZ = frmDateien.ucPatientenkontakt.txtPLZ.Text
            Signatur.KontaktStrasse = frmDateien.ucPatientenkontakt.txtStrasse.Text
            ' Mandant is stored lower-cased, so inputs that differ only in case give the same
            ' value.
            Signatur.Mandant = LCase$(frmDateien.ucPatientenkontakt.txtMandant.Text)
            Signatur.Notiz = frmDateien.ucDokumentation.txtNotiz.Text
            Signatur.Stichwort = frmDateien.ucDokumentation.cboStichwort.Text
            ' LoginBenutzer must hold the user ID at index 0 and the user name at index 1.
            Signatur.UserID = LoginBenutzer(0)
            Signatur.UserName = LoginBenutzer(1)
            Signatur.Zeit = TimeOfDay
            Signatur.Rechte = frmDateien.ucPatientenkontakt.cboPrivatRechte.Text
            Signatur.Archiv = frmDateien.ucPatientenkontakt.cboPrivatArchiv.Text
            Signatur.Kategorie = frmDateien.ucPatientenkontakt.cboPrivatKategorie.Text
            'Signatur laden

            ArchivDat.LadeSignatur(Signatur)
            Return ArchivDat
        Catch exp As Exception
            logger.Error(exp, "DateiModul.LeseDokumentation")
            Throw

        End Try

    End Function

    ''' <summary>
    ''' The archive holds either the whole folder in Dateiliste.Tag or only the checked entries. Tag
    ''' is joined directly to each entry's text, so it must end with a path separator.
    ''' </summary>
    Public Function DateiToZip(ByVal NeueDateiNummer As String, ByRef Datei As Dokument) As Byte()
        Dim i As Integer
        Try

        'zip-Datei dimensionieren
        Dim ziptemp As String = Tempverzeichnis & NeueDateiNummer
        Dim nfo As New StreamWriter(ziptemp & ".nfo", False)

        Dim sha256a As SHA256 = SHA256.Create()

        ' i is still 0 here, so this stream is opened on the first list entry whether or not it is
        ' checked, and that file must exist even when optSaveAll is set.
        Dim datenStream As Stream = File.OpenRead(frmDateien.Dateiliste.Tag & frmDateien.Dateiliste.Items(i).Text)
        datenStream.Position = 0
        ' ZipFile reads an existing file of that name and adds to it: an older archive under the same
        ' number (kept from another table's count) is removed first.
        If File.Exists(ziptemp & ".dat") Then File.Delete(ziptemp & ".dat")
        Using Zipdat As New ZipFile(ziptemp & ".dat")
            If frmDateien.optSaveAll.Checked Then
                Zipdat.AddDirectory(frmDateien.Dateiliste.Tag)
            Else
                'Alle Dateien nach Zip packen
                For i = 0 To frmDateien.Dateiliste.Items.Count - 1
                    If frmDateien.Dateiliste.Items(i).Checked Then
                        ' ComputeHash reads the stream to its end. BitConverter gives
                        ' dash-separated pairs, so SHA-256's 32 bytes, written "AB-CD-...", become
                        ' 64 hex characters. The comment is rewritten for each checked entry.
                        Zipdat.Comment = BitConverter.ToString(sha256a.ComputeHash(datenStream)).Replace("-", "")
                        Zipdat.AddFile(frmDateien.Dateiliste.Tag & frmDateien.Dateiliste.Items(i).Text)
                    End If
                Next i
            End If
            ' Save writes the archive to disk, and the Using block releases the file before it is
            ' reopened below.
            Zipdat.Save()
        End Using
        datenStream.Close()

        ' Reopened at position 0 so that DateiToArray hashes the whole archive.
        datenStream = File.OpenRead(ziptemp & ".dat")
        datenStream.Position = 0
        Return DateiToArray(Datei, datenStream, NeueDateiNummer)
        Catch exp As Exception
            logger.Error(exp, "DateiModul.DateiToZip")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the checked Postfach entries as strings in the order of CheckedItems, or an empty
    ''' list when none is checked.
    ''' </summary>
    Public Function PostfachlisteDateiModulErmitteln() As List(Of String)
        Try
            Dim postfachliste As New List(Of String)
            For i = 0 To frmDateien.ucDokumentation.cboPostfach.CheckedItems.Count - 1
                postfachliste.Add(CType(frmDateien.ucDokumentation.cboPostfach.CheckedItems.Item(i), String))
            Next
            Return postfachliste
        Catch exp As Exception
            logger.Error(exp, "DateiModul.PostfachlisteDateiModulErmitteln")
            Throw
        End Try
    End Function

    Public Function DateiToArray(ByVal Datei As Dokument, ByVal DateiStream As Stream,
                         ByVal NeueDateiNummer As String) As Byte()
        Try
            Dim sha256a As SHA256 = SHA256.Create()
            ' Hashes the stream from its current position to its end, giving 64 hex characters.
            ' DateiToZip passes the stream in at position 0, so the whole archive is hashed.
            Datei.SHA512Unverschlüsselt = BitConverter.ToString(sha256a.ComputeHash(DateiStream)).Replace("-", "")

        ' The hashing stream is closed here, and the bytes are then read afresh from the file on
        ' disk.
        DateiStream.Close()

        Using fs As FileStream = New FileStream(Tempverzeichnis & NeueDateiNummer & ".dat", FileMode.Open, FileAccess.Read)
            Dim FileLen As UInteger
            FileLen = fs.Length
            ' An upper bound of FileLen - 1 gives exactly FileLen bytes. An empty file gives
            ' data(-1), an empty array, and a length beyond Integer.MaxValue makes CInt throw an
            ' OverflowException.
            Dim data(CInt(FileLen) - 1) As Byte
            fs.Read(data, 0, FileLen)
            fs.Close()
            Return data
        End Using
        Catch exp As Exception
            logger.Error(exp, "DateiModul.DateiToArray")
            Throw
        End Try

    End Function

End Module
