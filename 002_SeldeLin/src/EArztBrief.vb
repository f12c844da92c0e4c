' Archives an electronic doctor's letter file for a patient. The file is read and compressed,
' hashed and encrypted, then stored as a metadata row and a binary row in client-specific MySQL
' schemas. Finally another program is told about it through a GDT file and a DDE command.
' SaveEarztBriefToDatabase drives the sequence, and one Dokument object carries the shared state:
' it is filled by loading the patient, by schreibeDokumentation, by getDiskAndNewFileNumber (file
' number, normalised client) and by the hash step, and the insert and GDT steps read it
' afterwards. Because the inserts and the GDT text both use the file number, that number must be
' reserved before either runs.
Imports System.Data.odbc
Imports System.Text
Imports MySql.Data.MySqlClient
Imports NDde
Imports NLog
Imports SeldeLin.Common.Registrierung

Module EArztBrief
    ''' <summary>
    ''' Erzeugt eine logger-instanz
    ''' </summary>
    ''' <remarks>es wird nur der Name des aktuellen Moduls benötigt. Das LogLevel wird in der nlog.config festgelegt.</remarks>
    Private logger As Logger = LogManager.GetCurrentClassLogger()
    ''' <summary>
    ''' Returns True once both inserts have run. Any exception is shown in the error form and yields
    ''' False, including a non-numeric patnr failing in CInt.
    ''' </summary>
    Public Function SaveEarztBriefToDatabase(ByVal patnr As String, ByVal Dateipfad As String, ByVal Beschreibung As String, ByVal Notiz As String, Optional ByVal Privatarchiv As Boolean = False) As Boolean
        Try
            'Wichtig, da ansonsten das Warten auf Betätigung der Lichtschanke grafisch nicht dargestellt wird,
            'da dies in einem Backgurndworker abläuft.
            Application.DoEvents()
            Dim EArztBriefStream As New SeldeLin.Common.MemoryBlockStream
            Dim myTresorDataOriginal As SeldeLin.Common.MemoryBlockStream
            Dim Disknummer As Integer
            Using SqlConn = Datenbank.OeffneSeldeLinDatenbankVerbindung
                SqlConn.Open()
                Dim NewCommand As MySqlCommand
                NewCommand = New MySqlCommand
                'Die SeldeLinDB enthält Informationen zu verwendeten Scannern & Wortzu ID
                Dim Earztbrief = New Dokument
                Dim SignaturData As New SeldeLin.Common.MemoryBlockStream
                Dim myTresorDataCopy As New SeldeLin.Common.MemoryBlockStream
                Dim SigData As String
                Dim PatientenIDfuerDatenbankZugriff As Integer = CInt(patnr)
                Earztbrief.LadePatienten(PatientenIDfuerDatenbankZugriff, "A")
                schreibeDokumentation(Earztbrief, Beschreibung, Notiz)
                ' Must follow LadePatienten, because it reads the patient number and client from
                ' the loaded patient. It also stores the reserved FileNr in Earztbrief, and the
                ' returned disk number selects the Disk table used for the binary row.
                Disknummer = getDiskAndNewFileNumber(Earztbrief, SqlConn)
                SigData = Earztbrief.SchreibeSignaturDataAsString
                EArztBriefStream = EArztBriefToStream(Dateipfad)
                ' SignaturData is passed ByRef as the target for the encrypted stream. Afterwards
                ' it therefore holds the encrypted data that WriteEArztBriefToDatabase stores as
                ' BinFile.
                VerschlüsselEArztBrief(Earztbrief, EArztBriefStream, SignaturData, myTresorDataCopy)
                WriteEArztBriefToDatabase(Earztbrief, EArztBriefStream, SqlConn, SigData, Disknummer, SignaturData, myTresorDataCopy)
                ' Runs on a thread-pool thread and is not awaited, so exceptions thrown there
                ' never reach the Catch below and the True result does not depend on the GDT
                ' export.
                Task.Run(Sub() schreibeGDTeArztBrief(Earztbrief))

                ' Closing here is possible because the insert has already copied the stream
                ' contents into arrays with ToArray.
                EArztBriefStream.Close()
                myTresorDataCopy.Close()
                SignaturData.Close()
            End Using
            Return True
        Catch ex As Exception
            ' The progress form is closed before the modal error dialog is shown, so the two do
            ' not stay on screen together.
            frmWork.Close()
            Application.DoEvents()
            frmError.Visible = False
            frmError.txtFehler.Text = ex.ToString
            frmError.txtException.Text = "Archivierung EArztBrief(Modul)"
            frmError.ShowDialog()
            Return False
        End Try
    End Function
    Sub SagHallo(ByVal text As String)
        MsgBox("Hallo aus SeldeLin " & text)
    End Sub

    ''' <summary>
    ''' convers the EarztBrief to MemoryBlockStream
    ''' </summary>
    ''' <param name="DateiPfad">Pfad zum EarztBrief File</param>
    ''' <returns>komprimierter EArztBrief als Blockstream</returns>
    Public Function EArztBriefToStream(ByVal DateiPfad As String) As SeldeLin.Common.MemoryBlockStream
        Try
            Dim myTresorDataOriginal As SeldeLin.Common.MemoryBlockStream
            Dim myTresorDataCopy As SeldeLin.Common.MemoryBlockStream
            ' Read in an EArztBrief
            Dim EArztBrief As New ComponentPro.Net.Mail.MailMessage(DateiPfad)
            ' Convert an EArztBrief to a byte array
            Dim EArztBriefAsByteArray() As Byte = EArztBrief.ToByteArray
            ' The returned stream holds the raw file bytes read directly from disk, passed through
            ' CompressByteToByte.
            myTresorDataOriginal = New SeldeLin.Common.MemoryBlockStream(CompressByteToByte(System.IO.File.ReadAllBytes(DateiPfad)))
            Return myTresorDataOriginal
        Catch ex As Exception
            logger.Error(ex, "EarztBriefModul.EarztBriefToStream")
            Throw
        End Try
    End Function

    Public Sub VerschlüsselEArztBrief(ByRef EarztBrief As Dokument, ByRef EarztBriefStream As SeldeLin.Common.MemoryBlockStream,
                                      ByRef myTresorDataOriginal As SeldeLin.Common.MemoryBlockStream,
                                      ByRef myTresorDataCopy As SeldeLin.Common.MemoryBlockStream)
        Try
            Dim SHA As System.Security.Cryptography.SHA512
            SHA = System.Security.Cryptography.SHA512.Create
            ' ComputeHash returns 64 bytes, and BitConverter gives pairs like "AB-CD". Removing
            ' the dashes leaves a 128-character uppercase hex string of the unencrypted,
            ' compressed data.
            EarztBrief.SHA512Unverschlüsselt = BitConverter.ToString(SHA.ComputeHash(EarztBriefStream)).Replace("-", "")
            ' The new stream replaces the caller's object through ByRef, so the caller sees the
            ' encrypted result.
            myTresorDataOriginal = New SeldeLin.Common.MemoryBlockStream(CryptArrayToByte(EarztBriefStream.ToArray))
            ' An empty input leaves the caller's copy stream untouched, which in the normal flow
            ' means an empty stream and a CopyFile_Size of 0.
            If EarztBriefStream.Length > 0 Then
                myTresorDataCopy = New SeldeLin.Common.MemoryBlockStream(cryptStreamToByte(EarztBriefStream))
            End If
            ' This second hash covers the encrypted data, so the document keeps fingerprints of
            ' both forms.
            EarztBrief.SHA512Verschlüsselt = BitConverter.ToString(SHA.ComputeHash(myTresorDataOriginal)).Replace("-", "")
        Catch ex As Exception
            logger.Error(ex, "EArztBriefModul.VerschlüsselEarztbrief")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the archive metadata that the insert later writes as Datum, Uhrzeit, Beschreibung,
    ''' Notiz, Rechte and Flag. The flag "E" also appears in the GDT field 6220 as "(E/FileNr)".
    ''' </summary>
    Private Sub schreibeDokumentation(Dokumentation As Dokument, Beschreibung As String, Notiz As String)
        Try
            Dokumentation.ArchivierungsDatum = DateTime.Today
            Dokumentation.ArchivierungsUhrzeit = TimeOfDay
            Dokumentation.Stichwort = Beschreibung
            Dokumentation.DokumentenFlag = "E"
            Dokumentation.Notiz = Notiz
            Dokumentation.ComputerName = Environment.MachineName
            Dokumentation.UserID = LoginBenutzer(0)
            Dokumentation.UserName = LoginBenutzer(1)
            Dokumentation.KontaktFirma = ""
            Dokumentation.Rechte = "Standard"
            Dokumentation.Archiv = ""
            Dokumentation.Kategorie = ""
            Dokumentation.IsPrivatarchiv = False
        Catch ex As Exception
            logger.Error(ex, "EArztBriefModul.schreibeDokumentation")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same fields as schreibeDokumentation, except that the description is also used as the note.
    ''' </summary>
    Private Sub schreibeDokumentationAllgemein(Dokumentation As Dokument, Beschreibung As String)
        Try
            Dokumentation.ArchivierungsDatum = DateTime.Today
            Dokumentation.ArchivierungsUhrzeit = TimeOfDay
            Dokumentation.Stichwort = Beschreibung
            Dokumentation.DokumentenFlag = "E"
            Dokumentation.Notiz = Beschreibung
            Dokumentation.ComputerName = Environment.MachineName
            Dokumentation.UserID = LoginBenutzer(0)
            Dokumentation.UserName = LoginBenutzer(1)
            Dokumentation.KontaktFirma = ""
            Dokumentation.Rechte = "Standard"
            Dokumentation.Archiv = ""
            Dokumentation.Kategorie = ""
            Dokumentation.IsPrivatarchiv = False
        Catch ex As Exception
            logger.Error(ex, "EArztBriefModul.schreibeDokumentationAllgemein")
            Throw
        End Try
    End Sub
    Function getDiskAndNewFileNumber(ByRef Earztbrief As Dokument, ByVal SqlConn As MySqlConnection) As Integer
        Try
            Dim CurrentDiskNr As Integer
            ' The last digit of the patient number picks one of ten counter columns and data
            ' tables. For example, patient 1234 uses FileNrData4 and table Data4.
            Dim SourceTable As Integer = CInt(Earztbrief.PatientZumDokument.PatientenNummer Mod 10)
            ' An empty client maps to "a" and the others are lowercased, giving schema names such
            ' as seldelin_a. The GDT record compares the uppercase form.
            If Earztbrief.PatientZumDokument.Mandant = "" Then
                Earztbrief.PatientZumDokument.Mandant = "a"
            Else
                Earztbrief.PatientZumDokument.Mandant = LCase(Earztbrief.PatientZumDokument.Mandant)
            End If
            Dim currentCommand = New MySqlCommand
            currentCommand.Connection = SqlConn
            currentCommand.CommandText = "SELECT FileNrData" & CStr(SourceTable) & ", CurrentDiskNr FROM seldelin_" &
                Earztbrief.PatientZumDokument.Mandant & ".FileNr"
            Using MySqlReader As MySqlDataReader = currentCommand.ExecuteReader()
                ' Only the first row is read, so the FileNr table is treated as a single row of
                ' counters.
                MySqlReader.Read()
                Earztbrief.FileNr = CInt(MySqlReader.GetString("FileNrData" & CStr(SourceTable)))
                CurrentDiskNr = CInt(MySqlReader.GetString("CurrentDiskNr"))
            End Using
            ' Example: if FileNrData4 holds 57, the document gets 58 and 58 is written back. The
            ' next call for that column then starts from 58.
            Earztbrief.FileNr += 1
            currentCommand.CommandText =
                "UPDATE seldelin_" _
                & Earztbrief.PatientZumDokument.Mandant _
                & ".FileNr SET FileNrData" _
                & CStr(SourceTable) & "=?FileNr"
            currentCommand.Parameters.AddWithValue("?FileNr", CStr(Earztbrief.FileNr))
            currentCommand.ExecuteNonQuery()
            ' CurrentDiskNr is only read, never advanced here. Every document therefore goes to
            ' the disk table that is current at that moment.
            Return CurrentDiskNr
        Catch ex As Exception
            logger.Error(ex, "EarztBriefModul.getFileNumber")
            Throw
        End Try
    End Function

    Public Sub WriteEArztBriefToDatabase(ByVal Earztbrief As Dokument,
                                              ByVal EarztBriefStream As SeldeLin.Common.MemoryBlockStream,
                                              ByVal SqlConn As MySqlConnection, ByVal SigData As String,
                                              ByVal DiskNumber As Integer, ByVal myTresorDataOriginal As SeldeLin.Common.MemoryBlockStream,
                                              ByVal myTresorDataCopy As SeldeLin.Common.MemoryBlockStream)
        Try
            Dim NewCommand = New MySqlCommand
            ' Uses the same modulo as getDiskAndNewFileNumber, so the row lands in the Data table
            ' whose counter column issued this FileNr.
            Dim SourceTable As Integer = CInt(Earztbrief.PatientZumDokument.PatientenNummer Mod 10)
            Dim BinaryFile() As Byte = myTresorDataOriginal.ToArray
            ' Without a copy stream this stays a one-element zero array, so CopyFile_Size would be
            ' stored as 1.
            Dim CopyOfBinaryFile(0) As Byte
            If Not (myTresorDataCopy Is Nothing) Then
                CopyOfBinaryFile = myTresorDataCopy.ToArray
            End If
            NewCommand.Connection = SqlConn
            ' MySQL command timeouts are in seconds, which gives large binary inserts up to 800
            ' seconds.
            NewCommand.CommandTimeout = 800
            NewCommand.CommandText = "INSERT INTO seldelin_" _
                                     & Earztbrief.PatientZumDokument.Mandant _
                                     & ".Data" & CStr(SourceTable) _
                                     & " (FileNr, PatNr, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk) VALUES " &
                                     "(?FileNr, ?PatNr, ?Datum, ?Beschreibung, ?Notiz, ?Rechte, ?Mandant, ?Uhrzeit, ?Flag, ?Disk)"
            ' Add the parameterized values.
            NewCommand.Parameters.AddWithValue("?PatNr", CInt(Earztbrief.PatientZumDokument.PatientenNummer))
            NewCommand.Parameters.AddWithValue("?FileNr", CInt(Earztbrief.FileNr))
            NewCommand.Parameters.AddWithValue("?Datum", Earztbrief.ArchivierungsDatum)
            NewCommand.Parameters.AddWithValue("?Beschreibung", Earztbrief.Stichwort)
            NewCommand.Parameters.AddWithValue("?Notiz", Earztbrief.Notiz)
            NewCommand.Parameters.AddWithValue("?Rechte", Earztbrief.Rechte)
            ' The Mandant column is filled from the logged-in user's data, while the schema name
            ' uses the patient's normalised client.
            NewCommand.Parameters.AddWithValue("?Mandant", LoginBenutzer(4))
            NewCommand.Parameters.AddWithValue("?Uhrzeit", Earztbrief.ArchivierungsUhrzeit)
            NewCommand.Parameters.AddWithValue("?Flag", Earztbrief.DokumentenFlag)
            NewCommand.Parameters.AddWithValue("?Disk", DiskNumber)
            NewCommand.ExecuteNonQuery()
            ' Clearing is required because the command is reused, and adding ?FileNr again would
            ' otherwise create a duplicate parameter.
            NewCommand.Parameters.Clear()
            ' The binary row goes into the Disk table chosen by the disk number. FileNr together
            ' with SourceTable links it back to its row in the matching Data table.
            NewCommand.CommandText = "INSERT INTO seldelin_" _
                                     & Earztbrief.PatientZumDokument.Mandant _
                                     & ".Disk" & CStr(DiskNumber) _
                                     & " (FileNr, BinFile, File_Size, CopyBinFile, CopyFile_Size, SigData, SourceTable) VALUES " &
                                     "(?FileNr, ?BinFile, ?File_Size, ?CopyBinFile, ?CopyFile_Size, ?SigData, ?SourceTable)"
            ' Add the parameterized values.
            NewCommand.Parameters.AddWithValue("?FileNr", CInt(Earztbrief.FileNr))
            NewCommand.Parameters.AddWithValue("?BinFile", BinaryFile)
            NewCommand.Parameters.AddWithValue("?File_Size", BinaryFile.Length)
            NewCommand.Parameters.AddWithValue("?CopyBinFile", CopyOfBinaryFile)
            NewCommand.Parameters.AddWithValue("?CopyFile_Size", CopyOfBinaryFile.Length)
            NewCommand.Parameters.AddWithValue("?SigData", SigData)
            NewCommand.Parameters.AddWithValue("?SourceTable", SourceTable)
            NewCommand.ExecuteNonQuery()
            NewCommand.Parameters.Clear()
        Catch ex As Exception
            logger.Error(ex, "EArztbriefModul.WriteEArztBriefToDatabase")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each GDT line is a three-digit length, a four-digit field id, the content and CRLF, so the
    ''' length is the content length plus 9 (3 + 4 + 2).
    ''' </summary>
    Public Sub schreibeGDTeArztBrief(EarztBrief As Dokument)
        Try
            Dim GDTString, GDTHead As String
            Dim GDTLänge As Long
            'GDTLongString aufbauen
            'Kopfdaten GDT 2.1
            GDTString = "0178315PRAX_EDV" + vbCrLf
            ' The literal leading "0" gives a three-digit length only while the value stays
            ' between 10 and 99. "SeldeLin" gives 018.
            GDTString = GDTString + "0" + CStr(Len(Trim("SeldeLin")) + 9) + "8316" + Trim("SeldeLin") + vbCrLf
            GDTString = GDTString + "014921802.10" + vbCrLf
            ' For client A the patient number is written as it is. Any other client gets its
            ' uppercase letter in front of the number.
            If UCase(EarztBrief.PatientZumDokument.Mandant) = "A" Then
                GDTString = GDTString + Format(Len(Trim(EarztBrief.PatientZumDokument.PatientenNummer)) + 9, "000") + "3000" + EarztBrief.PatientZumDokument.PatientenNummer + vbCrLf
            Else
                ' The extra character for the client letter makes this +10. For example, client
                ' "b" with patient 1234 gives "0143000B1234", because "B1234" has 5 characters and
                ' 5 + 10 - 1 + 9 = 14.
                GDTString = GDTString + Format(Len(Trim(EarztBrief.PatientZumDokument.PatientenNummer)) + 10, "000") + "3000" + UCase(EarztBrief.PatientZumDokument.Mandant) + EarztBrief.PatientZumDokument.PatientenNummer + vbCrLf
            End If
            GDTString = GDTString + Format(Len(Trim(EarztBrief.PatientZumDokument.Nachname)) + 9, "000") + "3101" + EarztBrief.PatientZumDokument.Nachname + vbCrLf
            GDTString = GDTString + Format(Len(Trim(EarztBrief.PatientZumDokument.Vorname)) + 9, "000") + "3102" + EarztBrief.PatientZumDokument.Vorname + vbCrLf
            ' The birth date is written as ddMMyyyy, which is always 8 digits, so the prefix is
            ' fixed at 017.
            GDTString = GDTString + "0173103" + Format((Convert.ToDateTime(EarztBrief.PatientZumDokument.Geburtsdatum)).ToString("dd"), "") + Format((Convert.ToDateTime(EarztBrief.PatientZumDokument.Geburtsdatum)).ToString("MM"), "") + CStr(Convert.ToDateTime(EarztBrief.PatientZumDokument.Geburtsdatum).Year) + vbCrLf
            GDTString = GDTString + Format(Len(EarztBrief.ArchivierungsDatum.ToString("dd") + EarztBrief.ArchivierungsDatum.ToString("MM") + CStr(EarztBrief.ArchivierungsDatum.Year)) + 9, "000") + "6200" + EarztBrief.ArchivierungsDatum.ToString("dd") + EarztBrief.ArchivierungsDatum.ToString("MM") + CStr(EarztBrief.ArchivierungsDatum.Year) + vbCrLf
            ' HHmmss is 6 characters, so the computed prefix is 015 for field 6201.
            GDTString = GDTString + Format(Len(Format(EarztBrief.ArchivierungsUhrzeit.ToString("HH"), "") + Format(EarztBrief.ArchivierungsUhrzeit.ToString("mm"), "") + Format(EarztBrief.ArchivierungsUhrzeit.ToString("ss"), "")) + 9, "000") + "6201" + EarztBrief.ArchivierungsUhrzeit.ToString("HH") + EarztBrief.ArchivierungsUhrzeit.ToString("mm") + EarztBrief.ArchivierungsUhrzeit.ToString("ss") + vbCrLf
            ' Example: flag E, FileNr 58, Stichwort "X" and Notiz "Y" give "(E/58): X - Y", which
            ' has 13 characters, so the line starts with "0226220".
            GDTString = GDTString + Format(Len(Trim("(" + CStr(EarztBrief.DokumentenFlag) + "/" + CStr(EarztBrief.FileNr) + "): " + EarztBrief.Stichwort + " - " + EarztBrief.Notiz)) + 9, "000") + "6220" + Trim("(" + CStr(EarztBrief.DokumentenFlag) + "/" + CStr(EarztBrief.FileNr) + "): " + EarztBrief.Stichwort + " - " + EarztBrief.Notiz) + vbCrLf
            'Kopfdaten i.Var. übergeben
            GDTHead = "01380006310" + vbCrLf
            'Längen des jetzigen String + 7 (Steuersatz für Kopfdaten) + 7 Steuersatz eigenes Feld zählen
            GDTLänge = Len(GDTString) + Len(GDTHead) + 14
            GDTHead = GDTHead + "0148100" + Format(GDTLänge, "00000") + vbCrLf
            GDTString = GDTHead + GDTString
            ' The registry flag chooses between a configured directory and a per-user folder below
            ' the program directory. Both branches write the same file name.
            If aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis_Aktiv") Then
                If Not System.IO.Directory.Exists(aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis")) Then
                    'Ordner anlegen
                    System.IO.Directory.CreateDirectory(aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis"))
                End If
                If System.IO.File.Exists(aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis") + "\archifix.gdt") Then
                    ' Errors on delete are ignored, and the StreamWriter below opens with append
                    ' False, so an existing file is overwritten anyway.
                    Try : System.IO.File.Delete(aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis") + "\archifix.gdt")
                    Catch eGDTStream As Exception
                    End Try
                End If
                Dim writerGDTStream As New IO.StreamWriter(aRegRead("Konfiguration", "Benutzerdefiniertes_GDT_Verzeichnis") + "\archifix.gdt", False, System.Text.Encoding.Default)
                writerGDTStream.WriteLine(GDTString)
                writerGDTStream.Close()
            Else
                If Not System.IO.Directory.Exists(Application.StartupPath + "\GDT_" + Environment.UserName) Then
                    'Ordner anlegen
                    System.IO.Directory.CreateDirectory(Application.StartupPath + "\GDT_" + Environment.UserName)
                End If
                If System.IO.File.Exists(Application.StartupPath + "\GDT_" + Environment.UserName + "\archifix.gdt") Then
                    ' The per-user folder name includes Environment.UserName, so different Windows
                    ' users sharing one installation get separate GDT files.
                    Try : System.IO.File.Delete(Application.StartupPath + "\GDT_" + Environment.UserName + "\archifix.gdt")
                    Catch eGDTStream As Exception
                    End Try
                End If
                Dim writerGDTStream As New IO.StreamWriter(Application.StartupPath + "\GDT_" + Environment.UserName + "\archifix.gdt", False, System.Text.Encoding.Default)
                writerGDTStream.WriteLine(GDTString)
                writerGDTStream.Close()
            End If
            Try
                ' DDE failures, including a missing server and the 1000 ms Execute timeout, are
                ' swallowed. The GDT file already written therefore stays in place even if no
                ' program answers.
                Using client As New NDde.Client.DdeClient("el", "dde")
                    ' Receive a notification when the conversation ends
                    AddHandler client.Disconnected, AddressOf modDDE.OnDisconnected
                    ' Connect to the server
                    client.Connect()
                    client.Execute("S70", 1000)
                    ' Disconnect from the server
                End Using
            Catch ddeException As Exception
            End Try
        Catch ex As Exception
            logger.Error(ex, "EArztBriefModul.schreibeGDTeArztBrief")
            Throw
        End Try
    End Sub
End Module
