' Holds the metadata of one archived document together with its patient, and converts it between
' three forms: a defSignaturAsClass object, an encrypted tilde-separated string, and rows read
' from the archive database. LadeSignatur reads a signature object, while SchreibeSignatur and
' CopyToSignatur write one back. SchreibeSignaturDataAsString produces the encrypted string.
' LadeDokument fills the object from either the private-archive table or a patient's
' digit-numbered Data table, calling LadePatienten first in the patient case; GetSourceTable
' derives that same digit from the loaded patient. All methods share the public properties and the
' single PatientZumDokument instance, and the database loaders log failures and rethrow them.
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports NLog.Logger
Imports NLog

Public Class Dokument
    Public Property FileNr As Integer
    Public Property ArchivierungsDatum As Date
    Public Property ArchivierungsUhrzeit As Date
    Public Property Stichwort As String
    Public Property DokumentenFlag As Char
    Public Property ComputerName As String
    Public Property Notiz As String
    Public Property SHA512Unverschlüsselt As String
    Public Property SHA512Verschlüsselt As String
    Public Property UserID As String
    Public Property UserName As String
    Public Property KontaktFirma As String
    Public Property Rechte As String
    Public Property Archiv As String
    Public Property Kategorie As String
    Public Property IsPrivatarchiv As Boolean
    Public Property Check_SHA256Unverschlüsselt As Boolean
    Public Property Check_SHA256Verschlüsselt As Boolean
    ''' <summary>
    ''' Created up front so that LadeSignatur, LadePatienten and the writers can read and assign its
    ''' fields directly without a Nothing check.
    ''' </summary>
    Public Property PatientZumDokument As Patient = New Patient()
    Public Property Disk As Integer
    ''' <summary>
    ''' Set by LadeSignatur from the signature's Mandant and by the private-archive branch of
    ''' LadeDokument from its Mandant argument.
    ''' </summary>
    Public Property MandantPrivatarchiv As String
    Public Property IsOriginalDokument As Boolean = False

    Private logger As NLog.Logger

    ''' <summary>
    ''' Each instance gets the class logger, which LadePatienten, SchreibeSignaturDataAsString,
    ''' LadeDokument and GetSourceTable use before rethrowing or returning.
    ''' </summary>
    Public Sub New()
        logger = LogManager.GetCurrentClassLogger()
    End Sub

    ''' <summary>
    ''' Copies every field of a stored signature into this document; the contact fields go into
    ''' PatientZumDokument rather than into properties of their own.
    ''' </summary>
    Public Sub LadeSignatur(Signatur As defSignaturAsClass)
        Me.FileNr = Signatur.FileNr
        Me.PatientZumDokument.PatientenNummer = Signatur.KontaktNr
        Me.ArchivierungsDatum = Signatur.Datum
        Me.ArchivierungsUhrzeit = Signatur.Zeit
        Me.Stichwort = Signatur.Stichwort
        ' The signature's Mandant is written to both the patient and MandantPrivatarchiv, so
        ' either can be used later regardless of archive type.
        Me.PatientZumDokument.Mandant = Signatur.Mandant
        Me.MandantPrivatarchiv = Signatur.Mandant
        Me.DokumentenFlag = Signatur.Flag
        Me.Notiz = Signatur.Notiz
        Me.SHA512Unverschlüsselt = Signatur.SHA512Unverschlüsselt
        Me.SHA512Verschlüsselt = Signatur.SHA512Verschlüsselt
        Me.ComputerName = Signatur.Computername
        Me.UserID = Signatur.UserID
        Me.UserName = Signatur.UserName
        Me.KontaktFirma = Signatur.KontaktFirma
        Me.PatientZumDokument.Nachname = Signatur.KontaktName
        Me.PatientZumDokument.Vorname = Signatur.KontaktVorname
        Me.PatientZumDokument.Straße = Signatur.KontaktStrasse
        Me.PatientZumDokument.Postleitzahl = Signatur.KontaktPLZ
        Me.PatientZumDokument.Ort = Signatur.KontaktOrt
        Me.Rechte = Signatur.Rechte
        Me.Archiv = Signatur.Archiv
        Me.Kategorie = Signatur.Kategorie
        ' The flag is stored as text; only a value that equals "Ja" after trimming gives True, and
        ' any other text, including empty, gives False.
        If Trim(Signatur.IsPrivatArchiv) = "Ja" Then
            IsPrivatarchiv = True
        Else
            IsPrivatarchiv = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a new signature object from the current properties; if any assignment throws, the
    ''' partly filled object is returned without logging.
    ''' </summary>
    Public Function SchreibeSignatur() As defSignaturAsClass
        Dim Signatur = New defSignaturAsClass()
        Try
            Signatur.FileNr = Me.FileNr
            Signatur.KontaktNr = Me.PatientZumDokument.PatientenNummer
            Signatur.Datum = Me.ArchivierungsDatum
            Signatur.Zeit = Me.ArchivierungsUhrzeit
            Signatur.Stichwort = Me.Stichwort
            Signatur.Mandant = Me.PatientZumDokument.Mandant
            Signatur.Flag = Me.DokumentenFlag
            Signatur.SHA512Unverschlüsselt = Me.SHA512Unverschlüsselt
            Signatur.SHA512Verschlüsselt = Me.SHA512Verschlüsselt
            Signatur.Computername = Me.ComputerName
            Signatur.UserID = Me.UserID
            Signatur.UserName = Me.UserName
            Signatur.KontaktFirma = Me.KontaktFirma
            Signatur.KontaktName = Me.PatientZumDokument.Nachname
            Signatur.KontaktVorname = Me.PatientZumDokument.Vorname
            Signatur.KontaktStrasse = Me.PatientZumDokument.Straße
            Signatur.KontaktPLZ = Me.PatientZumDokument.Postleitzahl
            Signatur.KontaktOrt = Me.PatientZumDokument.Ort
            Signatur.Rechte = Me.Rechte
            Signatur.Archiv = Me.Archiv
            Signatur.Kategorie = Me.Kategorie
            Signatur.IsPrivatArchiv = Me.IsPrivatarchiv

            Return Signatur
        Catch ex As Exception

            Return Signatur
        End Try
    End Function

    ''' <summary>
    ''' Looks the patient up by number and copies the result field by field into the existing
    ''' PatientZumDokument, so references to that object stay valid.
    ''' </summary>
    Public Sub LadePatienten(ByVal PatientenNummer As String, Optional Mandant As Char = "A"c)
        Try
            Dim Patient = New Patient()

            ' CInt throws on a non-numeric or out-of-range number; that exception, like a failed
            ' lookup, is logged and rethrown to the caller.
            Patient = Datenbank.SuchePatient(CInt(PatientenNummer))

            Me.PatientZumDokument.PatientenNummer = CInt(Patient.PatientenNummer)
            Me.PatientZumDokument.Mandant = Patient.Mandant
            Me.PatientZumDokument.Nachname = Patient.Nachname
            Me.PatientZumDokument.Vorname = Patient.Vorname
            Me.PatientZumDokument.Straße = Patient.Straße
            Me.PatientZumDokument.Postleitzahl = Patient.Postleitzahl
            Me.PatientZumDokument.Ort = Patient.Ort
            Me.PatientZumDokument.Geburtsdatum = Patient.Geburtsdatum
        Catch ex As Exception
            logger.Error(ex, "DokumentenKlasse.LadePatient")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Produces the signature as one encrypted string: fields are placed at fixed positions, joined
    ''' with "~", and then passed to Crypt.Encrypt.
    ''' </summary>
    Public Function SchreibeSignaturDataAsString() As String
        Dim Signatur As String
        Try

            ' The array has 51 slots (indices 0 to 50), and only 0 to 25 are filled; String.Join
            ' writes the Nothing slots as empty text, so the joined string always contains 50
            ' separators.
            Dim SignaturData(50) As String
            SignaturData(0) = Me.FileNr
            SignaturData(1) = Me.PatientZumDokument.PatientenNummer
            SignaturData(2) = Me.ArchivierungsDatum
            SignaturData(3) = Me.ArchivierungsUhrzeit
            SignaturData(4) = Me.Stichwort
            ' Positions 5, 6 and 8 are kept empty so that each later field stays at its fixed
            ' index.
            SignaturData(5) = ""
            SignaturData(6) = ""
            SignaturData(7) = Me.PatientZumDokument.Mandant
            SignaturData(8) = ""
            SignaturData(9) = Me.DokumentenFlag
            SignaturData(10) = Me.Notiz
            SignaturData(11) = Me.SHA512Unverschlüsselt
            SignaturData(12) = Me.SHA512Verschlüsselt
            ' Positions 13 to 15 take the current machine name and the logged-in user from
            ' LoginBenutzer, not the ComputerName, UserID and UserName properties.
            SignaturData(13) = My.Computer.Name
            SignaturData(14) = LoginBenutzer(0)
            SignaturData(15) = LoginBenutzer(1)
            SignaturData(16) = Me.KontaktFirma
            SignaturData(17) = Me.PatientZumDokument.Nachname
            SignaturData(18) = Me.PatientZumDokument.Vorname
            SignaturData(19) = Me.PatientZumDokument.Straße
            SignaturData(20) = Me.PatientZumDokument.Postleitzahl
            SignaturData(21) = Me.PatientZumDokument.Ort
            SignaturData(22) = Me.Rechte
            SignaturData(23) = Me.Archiv
            SignaturData(24) = Me.Kategorie
            SignaturData(25) = Me.IsPrivatarchiv
            Signatur =
                Crypt.Encrypt(256, String.Join("~", SignaturData), "CRYPT_PASSWORD_PLACEHOLDER")
            Return Signatur
        Catch ex As Exception
            logger.Error(ex, "DokumentenKlasse.SchreibeSignatur")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills an existing signature object instead of creating one, including Notiz. It writes the
    ''' private-archive flag as "Ja" or "Nein", the same text that LadeSignatur tests for, so the
    ''' value survives a round trip.
    ''' </summary>
    Public Sub CopyToSignatur(Signatur As defSignaturAsClass)
        Signatur.FileNr = Me.FileNr
        Signatur.KontaktNr = Me.PatientZumDokument.PatientenNummer
        Signatur.Datum = Me.ArchivierungsDatum
        Signatur.Zeit = Me.ArchivierungsUhrzeit
        Signatur.Stichwort = Me.Stichwort
        Signatur.Mandant = Me.PatientZumDokument.Mandant
        Signatur.Flag = Me.DokumentenFlag
        Signatur.Notiz = Me.Notiz
        Signatur.SHA512Unverschlüsselt = Me.SHA512Unverschlüsselt
        Signatur.SHA512Verschlüsselt = Me.SHA512Verschlüsselt
        Signatur.Computername = Me.ComputerName
        Signatur.UserID = Me.UserID
        Signatur.UserName = Me.UserName
        Signatur.KontaktFirma = Me.KontaktFirma
        Signatur.KontaktName = Me.PatientZumDokument.Nachname
        Signatur.KontaktVorname = Me.PatientZumDokument.Vorname
        Signatur.KontaktStrasse = Me.PatientZumDokument.Straße
        Signatur.KontaktPLZ = Me.PatientZumDokument.Postleitzahl
        Signatur.KontaktOrt = Me.PatientZumDokument.Ort
        Signatur.Rechte = Me.Rechte
        Signatur.Archiv = Me.Archiv
        Signatur.Kategorie = Me.Kategorie
        If Me.IsPrivatarchiv = True Then
            Signatur.IsPrivatArchiv = "Ja"
        Else
            Signatur.IsPrivatArchiv = "Nein"
        End If

    End Sub

    ''' <summary>
    ''' Fills the document with fixed sample values, the current date and time, this machine's name
    ''' and the logged-in user.
    ''' </summary>
    Public Sub TestDatenLaden()
        Me.ArchivierungsDatum = Today
        Me.ArchivierungsUhrzeit = TimeOfDay
        Me.Stichwort = "E-Arzt Brief Test"
        Me.DokumentenFlag = "E"c
        Me.Notiz = " Bi-Ba-Butzemann "
        Me.ComputerName = System.Environment.MachineName
        Me.UserID = LoginBenutzer(0)
        Me.UserName = LoginBenutzer(1)
        Me.KontaktFirma = "Prilaria GmbH"
        Me.Rechte = "Standard"
        Me.Archiv = "Jo"
        Me.Kategorie = ""
        ' The private-archive flag is derived from Signatur's text using the same "Ja" rule as
        ' LadeSignatur.
        If Trim(Signatur.IsPrivatArchiv) = "Ja" Then
            Me.IsPrivatarchiv = True
        Else
            Me.IsPrivatarchiv = False
        End If
    End Sub

    ''' <summary>
    ''' Loads a document's row by file number and copies its columns into the properties; which
    ''' table is read depends on the global PrivatArchivGlobal, not on any argument.
    ''' </summary>
    Public Sub LadeDokument(FileNumber As Integer, PatientenNummer As String, Optional Mandant As Char = "a"c)
        Try
            If PrivatArchivGlobal Then

                Dim PrivatArchivDataRow As DataTable =
                    Datenbank.SeldeLinDatenbankabfrage("Select * From " & "seldelin" & "_" & Mandant & "." & "privat" &
                                              " where " & "FileNr" & "=" &
                                              FileNumber)

                ' If the query returns no rows, Rows(0) throws. A DBNull in a column assigned to a
                ' String or Integer property also makes the conversion throw, and both cases end
                ' in the catch below.
                Me.FileNr = PrivatArchivDataRow.Rows(0)("FileNr")

                Me.Archiv = PrivatArchivDataRow.Rows(0)("Archiv")
                Me.Kategorie = PrivatArchivDataRow.Rows(0)("Kategorie")


                Dim ÖffnungsDatum As Object = PrivatArchivDataRow.Rows(0)("Datum")
                Me.Stichwort = PrivatArchivDataRow.Rows(0)("Beschreibung")
                Me.Notiz = PrivatArchivDataRow.Rows(0)("Notiz")
                Me.Rechte = PrivatArchivDataRow.Rows(0)("Rechte")

                ' Private-archive rows carry no patient, so the Mandant argument is recorded here
                ' instead of loading a patient.
                Me.MandantPrivatarchiv = Mandant
                Me.DokumentenFlag = PrivatArchivDataRow.Rows(0)("Flag")
                Me.Disk = PrivatArchivDataRow.Rows(0)("Disk")
                Me.IsPrivatarchiv = True
            Else
                ' The patient is loaded first so that PatientZumDokument is filled before the
                ' document row is read.
                Me.LadePatienten(PatientenNummer, Mandant)

                ' The archive rows are spread over tables by the last digit of the patient number.
                ' For example, "1234" Mod 10 = 4 selects seldelin_a.Data4.
                Dim Table As Double = PatientenNummer Mod 10

                Dim ArchivDataRow As DataTable =
                    Datenbank.SeldeLinDatenbankabfrage("Select * From " & "seldelin" & "_" & Mandant & ".Data" & Table &
                                              " where " & "FileNr" & "=" &
                                              FileNumber)
                ' Archive, Kategorie and MandantPrivatarchiv are not set in this branch and keep
                ' their previous values.
                Me.FileNr = ArchivDataRow.Rows(0)("FileNr")

                Me.Stichwort = ArchivDataRow.Rows(0)("Beschreibung")
                Me.Notiz = ArchivDataRow.Rows(0)("Notiz")
                Me.Rechte = ArchivDataRow.Rows(0)("Rechte")

                Mandant = Mandant
                Me.DokumentenFlag = ArchivDataRow.Rows(0)("Flag")
                Me.Disk = ArchivDataRow.Rows(0)("Disk")
                Me.IsPrivatarchiv = False
            End If

            ' A FileNr column read as 0 is replaced by the number that was requested, so the
            ' object always carries the file number that was asked for.
            If Me.FileNr = 0 Then
                Me.FileNr = FileNumber
            End If
        Catch ex As Exception
            logger.Error(ex, "Informationen zum Dokument können nicht geladen werden(Dokument.LadeDokument)")
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the digit-table number for the loaded patient: an empty or zero patient number gives
    ''' 10, which lies outside the table range 0 to 9; otherwise the last digit is returned, so
    ''' patient 1234 gives 4 (the Data4 table). Any exception is logged, and the method returns 0.
    ''' </summary>
    Public Function GetSourceTable() As Integer
        Try
            If String.IsNullOrEmpty(Me.PatientZumDokument.PatientenNummer) Then
                Return 10
            End If

            If Me.PatientZumDokument.PatientenNummer = 0 Then
                Return 10
            End If

            Return Me.PatientZumDokument.PatientenNummer Mod 10
        Catch ex As Exception
            logger.Error(ex, "Dokument.GetSourceTable")
            Return 0
        End Try
    End Function

End Class
