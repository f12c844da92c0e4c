' Build small dBase tables for the practice system in a temporary EL folder and check the read
' jobs that use them: the e-mail address book, the fax number list of the fax dialog, the
' Archilino import and the case without any folder. The constructor points both the registry entry
' and the settings at the new folder, and writes el_pv and EL_PV2 into the folders of tenants A
' and B. Dispose disposes the opened forms, restores both values and deletes the folder. The
' Archilino test reads files that ship next to the test binaries.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports SeldeLin
Imports Xunit

''' <summary>
''' Die Lesejobs aus fremden Datenbanken. Das Praxissystem (EL) hat dBase-Tabellen im EL-Verzeichnis
''' unter "Data " (Mandant A) bzw. "Data" & Buchstabe; die Tests schreiben sie in ein eigenes
''' Verzeichnis und stellen das EL-Verzeichnis (Registrierung und Einstellungen) am Ende zurück.
''' Das Archilino-Verzeichnis (archilino.ini, Database\archiv7.mdb) liegt unter Archilino bei.
''' </summary>
<Collection("modSQLReg")>
Public Class FremdsystemeTests
    Implements IDisposable

    ''' <summary>
    ''' Ends in the directory separator because folder names are appended directly, as in
    ''' Verzeichnis &amp; "Data ".
    ''' </summary>
    Private ReadOnly Verzeichnis As String = Path.Combine(Path.GetTempPath(), "EL" & Guid.NewGuid().ToString("N").Substring(0, 8)) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Both places that hold the EL folder are saved here, before New overwrites them.
    ''' </summary>
    Private ReadOnly AltesVerzeichnis As String = Common.Registrierung.aRegRead("Konfiguration", "ELVerzeichnis")
    Private ReadOnly AlteEinstellung As String = modSQLReg.Einstellungen.EL_Verzeichnis
    Private ReadOnly Fenster As New List(Of Form)

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Common.Registrierung.aRegWrite("Konfiguration", "ELVerzeichnis", Verzeichnis)
        modSQLReg.Einstellungen.EL_Verzeichnis = Verzeichnis
        ' The tenant A folder is "Data " with a trailing blank; tenant B's folder is "DataB".
        For Each Ordner As String In {"Data ", "DataB"}
            Directory.CreateDirectory(Verzeichnis & Ordner)
            ' Der dritte Satz ist gelöscht, Nr. 4 hat keinen Eintrag in el_pv2.
            Dbf(Verzeichnis & Ordner & "/el_pv.dbf", {("PV__PAT", "N"c, 8), ("PV_VORN", "C"c, 20), ("PV_NAME", "C"c, 20), ("PV__STR", "C"c, 25), ("PV__PLZ", "C"c, 5), ("PV__ORT", "C"c, 20), ("PV__GEB", "D"c, 8)},
                {1, "Anna", "Müller " & Ordner, "Hauptstr. 1", "10115", "Berlin", "19700503"},
                {2, "Bernd", "Schäfer", "Ring 2", "20095", "Hamburg", "19810130"},
                {3, "Clara", "Gelöscht", "Weg 3", "50667", "Köln", ""},
                {4, "Dora", "Ohnepost", "Weg 4", "80331", "München", ""})
            ' The same patients in a different order, with no row for patient 4. Dbf again marks
            ' the third row, here patient 3, as deleted.
            Dbf(Verzeichnis & Ordner & "/EL_PV2.DBF", {("PV__PAT", "N"c, 8), ("PV_MAIL", "C"c, 40), ("PV__FAX", "C"c, 20)},
                {2, "bernd@example.org", "040/12 34"}, {1, "anna@example.org", "030-9876"}, {3, "clara@example.org", "0221 1"})
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Fenster
            f.Dispose()
        Next
        Common.Registrierung.aRegWrite("Konfiguration", "ELVerzeichnis", AltesVerzeichnis)
        modSQLReg.Einstellungen.EL_Verzeichnis = AlteEinstellung
        Directory.Delete(Verzeichnis, True)
    End Sub

    ''' <summary>Schreibt eine dBase-III-Tabelle (Zeichen, Zahlen ohne Stellen, Datum) in Codepage 1252; der dritte Satz gilt als gelöscht.</summary>
    Private Shared Sub Dbf(ByVal Pfad As String, ByVal Felder As (Name As String, Typ As Char, Breite As Integer)(), ByVal ParamArray Zeilen As Object()())
        ' Windows-1252 is single-byte, so each character takes exactly one byte and padded text
        ' fills its field width exactly.
        Dim Zeichen As Encoding = Encoding.GetEncoding(1252)
        Using w As New BinaryWriter(File.Create(Pfad))
            ' The first byte, 3, marks dBase III; the following three bytes fill the header's
            ' update-date fields.
            w.Write(New Byte() {3, 124, 1, 1})
            ' The record count is written as a 32-bit little-endian integer, the way BinaryWriter
            ' writes an Integer.
            w.Write(Zeilen.Length)
            ' Header length is the 32-byte fixed part, plus 32 bytes per field descriptor, plus
            ' the 0x0D terminator; el_pv with 7 fields gives 32 + 224 + 1 = 257.
            w.Write(CShort(32 + 32 * Felder.Length + 1))
            ' Record length is one deletion-flag byte plus all field widths; el_pv gives 1 + 8 +
            ' 20 + 20 + 25 + 5 + 20 + 8 = 107.
            w.Write(CShort(1 + Felder.Sum(Function(f) f.Breite)))
            ' Seventeen zero bytes fill the header up to offset 29, which gets the value 3; two
            ' reserved bytes then close the 32-byte block.
            w.Write(New Byte(16) {}) : w.Write(CByte(3)) : w.Write(New Byte(1) {})
            For Each f In Felder
                ' Each 32-byte descriptor holds the name padded to 11 bytes with NUL, the type
                ' letter, four reserved bytes, the width and then 15 zero bytes, which include a
                ' decimal count of 0.
                w.Write(Encoding.ASCII.GetBytes(f.Name.PadRight(11, ChrW(0)))) : w.Write(CByte(AscW(f.Typ)))
                w.Write(New Byte(3) {}) : w.Write(CByte(f.Breite)) : w.Write(New Byte(14) {})
            Next
            w.Write(CByte(&HD))
            For z As Integer = 0 To Zeilen.Length - 1
                ' The deletion flag of each record is * for the third record (index 2) and a blank
                ' otherwise.
                w.Write(CByte(AscW(If(z = 2, "*"c, " "c))))
                For i As Integer = 0 To Felder.Length - 1
                    Dim Text As String = CStr(Zeilen(z)(i))
                    ' Numbers are right-aligned; text and dates are left-aligned, and an empty
                    ' date becomes eight blanks. Padding never cuts, so every value must fit its
                    ' field width.
                    w.Write(Zeichen.GetBytes(If(Felder(i).Typ = "N"c, Text.PadLeft(Felder(i).Breite), Text.PadRight(Felder(i).Breite))))
                Next
            Next
            ' 0x1A marks the end of the file.
            w.Write(CByte(&H1A))
        End Using
    End Sub

    <Fact>
    Public Sub EmailAdressbuch_ListetDiePatientenMitEintragInBeidenTabellen()
        ' Tenant a reads the "Data " folder. Patient 3 is deleted and patient 4 has no e-mail row,
        ' so only 1 and 2 remain.
        Dim Liste As List(Of PatientMitEmail) = Datenbank.LadeElEmailAdressen("a"c)

        ' Fields are trimmed and sorted. The surname carries the folder name, "Müller Data", which
        ' shows which folder was read.
        Assert.Equal({"1 Anna Müller Data Hauptstr. 1 10115 Berlin anna@example.org", "2 Bernd Schäfer Ring 2 20095 Hamburg bernd@example.org"},
                     Liste.Select(Function(p) String.Join(" ", {p.PatientenNummer, p.Vorname.Trim(), p.Nachname.Trim(), p.Straße.Trim(), p.Postleitzahl, p.Ort.Trim(), p.Email.Trim()})).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub FaxSenden_ZeigtDieFaxnummernDesGewähltenMandanten()
        Dim f As New frmFaxSenden
        Fenster.Add(f)
        f.Show()
        Application.DoEvents()
        ' Index 1 of the tenant box must read the DataB folder, as the expected "Müller DataB"
        ' shows.
        f.CbMandant.SelectedIndex = 1
        f.btnElAdressenLaden.PerformClick()

        ' Cells 1 and 5 hold the surname and the fax number.
        Dim Zeilen = f.DgEmailAdressen.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value).Trim() & ": " & CStr(r.Cells(5).Value).Trim())
        Assert.Equal({"Müller DataB: 030-9876", "Schäfer: 040/12 34"}, Zeilen.OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub ArchilinoImport_ZeigtDenGesuchtenPatientenUndSeinArchiv()
        Dim Altes As String = Common.Registrierung.aRegRead("Konfiguration", "ImportArchilino_Verzeichnis")
        ' Points the import at the Archilino folder in the test output directory.
        Common.Registrierung.aRegWrite("Konfiguration", "ImportArchilino_Verzeichnis", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archilino"))
        Try
            Dim f As New frmArchilinoImport
            Fenster.Add(f)
            f.Show()
            Application.DoEvents()
            ' A name fragment that only Anna Müller matches.
            f.txtArchilinoPat.Text = "Mü"
            f.btnArchilinoSuche.PerformClick()
            Assert.Equal({"4711 Anna Müller 03.05.1970"}, f.GridArchilino.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0} {1} {2} {3:dd.MM.yyyy}", r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value, r.Cells(5).Value)).ToArray())

            ' Die Suche nach dem Geburtsdatum vergleicht mit der Datumsspalte.
            f.txtArchilinoPat.Text = "03.05.1970"
            f.btnArchilinoSuche.PerformClick()
            Assert.Equal(4711L, f.GridArchilino.Rows.Cast(Of DataGridViewRow)().Single().Cells(0).Value)

            ' Ein Klick auf den Patienten zeigt seine Einträge aus allen fünf Tabellen, der neueste zuerst.
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.GridArchilino, {New DataGridViewCellEventArgs(0, 0)})
            ' Each row is formatted as id, date and description, and the expected order is by
            ' date, newest first.
            Assert.Equal({"B200 03.05.2021 Röntgen", "D100 01.03.2019 Befund, alt", "S300 02.01.2018 Bildschirm"}, f.Archiv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0} {1:dd.MM.yyyy} {2}", r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value)).ToArray())
        Finally
            ' Restores the previous import folder even when an assert failed.
            Common.Registrierung.aRegWrite("Konfiguration", "ImportArchilino_Verzeichnis", Altes)
        End Try
    End Sub

    <Fact>
    Public Sub OhneEinVerzeichnis_GibtEsKeineTabelle()
        ' Tenant C has no folder in the test directory, so the query returns Nothing.
        Assert.Null(Datenbank.ElDatenbankabfrage("SELECT PV__PAT FROM el_pv.dbf", "C"c))
        ' With the registry entry empty, even tenant a, whose folder exists, gives Nothing.
        Common.Registrierung.aRegWrite("Konfiguration", "ELVerzeichnis", "")
        Assert.Null(Datenbank.ElDatenbankabfrage("SELECT PV__PAT FROM el_pv.dbf", "a"c))
        ' With the settings value empty as well, the fax dialog's loader returns Nothing. The form
        ' is never shown, only registered so that Dispose disposes it.
        modSQLReg.Einstellungen.EL_Verzeichnis = ""
        Dim f As New frmFaxSenden
        Fenster.Add(f)
        Assert.Null(f.LoadElAdressen())
    End Sub

End Class
