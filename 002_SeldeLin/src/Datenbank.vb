' Queries two data sources and turns the results into DataTables and patient lists. One is a MySQL
' server whose host comes from the registry value Konfiguration/SQL-Server. The other is a set of
' FoxPro DBF tables read through ADODB from the folder in Konfiguration/ELVerzeichnis, with one
' Data subfolder per client letter. ElDatenbankabfrage copies the ADO recordset into a DataTable
' with RecordsetEinlesen and Spaltentyp, and the Lade… functions map rows to PatientMitEmail or
' Patient objects. Query errors are logged and rethrown, except in the two e-mail loaders, which
' return whatever list they have built so far.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.IO.Compression
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.IO

Module Datenbank
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger

    ''' <summary>
    ''' Built once, when the module is first used, so a server changed later in the registry takes
    ''' effect only after a restart.
    ''' </summary>
    Private SeldeLinMysqlConnectionString As String = String.Format("Data Source={0};User Id=seldelin;Pwd=<PASSWORD>;", Common.Registrierung.aRegRead("Konfiguration", "SQL-Server"))


    ''' <summary>
    ''' The connection arrives unopened; Fill opens it and closes it again because it was closed on
    ''' entry, and the close call afterwards then finds it already closed.
    ''' </summary>
    Public Function SeldeLinDatenbankabfrage(ByVal MySQLStatement As String) As DataTable
        Try
            Dim Verbindung As MySqlConnection
            Dim SQLAbfage As DataTable
            Dim Adapter As MySqlDataAdapter

            Verbindung = OeffneSeldeLinDatenbankVerbindung()
            SQLAbfage = New DataTable
            Adapter = New MySqlDataAdapter(MySQLStatement, Verbindung)
            Adapter.Fill(SQLAbfage)

            'Verbindung wieder schließen und Kommando zurückgeben
            SchließeSeldelinDatenbankverbindung(Verbindung)
            Return SQLAbfage

        Catch ex As Exception
            logger.Error(ex, "DatenbankModul.SeldeLinDatenbankabfrage")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty table, when no EL folder is configured or the client has no
    ''' data folder, so callers must check for Nothing. ELVerzeichnis is concatenated directly and
    ''' must end with a separator. The client letter is appended to "Data", so "b" reads from
    ''' ...Datab.
    ''' </summary>
    Public Function ElDatenbankabfrage(ByVal OleDbStatement As String, Optional ByVal Mandant As Char = " ") As DataTable
        Try
            Dim Tabelle As DataTable
            Dim Adapter2 As OleDb.OleDbDataAdapter
            Dim Verbindung As ADODB.Connection
            Dim SQLAbfage As ADODB.Recordset
            Dim ELVerzeichnis As String

            Tabelle = New DataTable
            Adapter2 = New OleDb.OleDbDataAdapter
            Verbindung = New ADODB.Connection
            SQLAbfage = New ADODB.Recordset

            ELVerzeichnis = Common.Registrierung.aRegRead("Konfiguration", "ELVerzeichnis")

            'Checken ob ein EL-Verzeichnis in der Registrierung eingetragen ist
            If ELVerzeichnis = "" Then Return Nothing

            'Standardmäßig wird die EL-Abfrage für Datenbasis A geöffnet
            If LCase(Mandant) = "a" Then
                ' Client A shares the path of the blank default, so "a", "A" and " " all address
                ' the same folder.
                Mandant = " "
            End If

            'Checken, ob für den Mandanten ein eigener EL-Datenordner vorhanden ist
            If Directory.Exists(ELVerzeichnis & "Data" & Mandant) = False Then Return Nothing


            'Defaultverbindungstetigkeit zur VFP-Datenbank zusammenstellen
            Verbindung.Open("Driver={Microsoft Visual FoxPro Driver};SourceType=DBF;SourceDB=" & ELVerzeichnis & "Data" & Mandant & ";")

            ' A static, read-only cursor is enough because RecordsetEinlesen only reads forward to
            ' EOF.
            SQLAbfage.Open(OleDbStatement, Verbindung, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            'Datatabelle initialisieren und Daten hineinfüllen
            Tabelle.Clear()
            RecordsetEinlesen(Tabelle, SQLAbfage)

            ' These closes run only on success; when an earlier step throws, the exception is
            ' logged and rethrown without them.
            SQLAbfage.Close()
            Verbindung.Close()

            Return Tabelle

        Catch ex As Exception
            logger.Error(ex, "DatenbankModul.ElDatenbankabfrage")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends all rows of the open ADO recordset to the table and adds the columns it lacks, as
    ''' OleDbDataAdapter.Fill(DataTable, Recordset) does (Mono has no OleDb). The recordset stays
    ''' open.
    ''' </summary>
    Public Sub RecordsetEinlesen(ByVal Tabelle As DataTable, ByVal Abfrage As ADODB.Recordset)
        ' Columns are matched by field name, so a column the table already has is reused with its
        ' own type.
        For i As Integer = 0 To Abfrage.Fields.Count - 1
            If Not Tabelle.Columns.Contains(Abfrage.Fields(i).Name) Then Tabelle.Columns.Add(Abfrage.Fields(i).Name, Spaltentyp(Abfrage.Fields(i).Type))
        Next
        ' On an empty recordset EOF is already true, so only the columns are added.
        Do Until Abfrage.EOF
            Dim Zeile As DataRow = Tabelle.NewRow()
            For i As Integer = 0 To Abfrage.Fields.Count - 1
                ' Null fields arrive as DBNull and are stored that way.
                Zeile(Abfrage.Fields(i).Name) = Abfrage.Fields(i).Value
            Next
            Tabelle.Rows.Add(Zeile)
            Abfrage.MoveNext()
        Loop
    End Sub

    ''' <summary>The column type Fill gives a recordset field of this ADO type.</summary>
    Private Function Spaltentyp(ByVal Typ As ADODB.DataTypeEnum) As Type
        ' Types not listed, such as binary fields, become Object columns, which accept any value.
        Select Case Typ
            Case ADODB.DataTypeEnum.adBoolean : Return GetType(Boolean)
            Case ADODB.DataTypeEnum.adUnsignedTinyInt : Return GetType(Byte)
            Case ADODB.DataTypeEnum.adSmallInt : Return GetType(Short)
            Case ADODB.DataTypeEnum.adInteger : Return GetType(Integer)
            Case ADODB.DataTypeEnum.adBigInt : Return GetType(Long)
            Case ADODB.DataTypeEnum.adSingle : Return GetType(Single)
            Case ADODB.DataTypeEnum.adDouble : Return GetType(Double)
            Case ADODB.DataTypeEnum.adCurrency, ADODB.DataTypeEnum.adDecimal, ADODB.DataTypeEnum.adNumeric : Return GetType(Decimal)
            Case ADODB.DataTypeEnum.adDate, ADODB.DataTypeEnum.adDBDate, ADODB.DataTypeEnum.adDBTimeStamp : Return GetType(Date)
            Case ADODB.DataTypeEnum.adChar, ADODB.DataTypeEnum.adVarChar, ADODB.DataTypeEnum.adLongVarChar,
                 ADODB.DataTypeEnum.adWChar, ADODB.DataTypeEnum.adVarWChar, ADODB.DataTypeEnum.adLongVarWChar : Return GetType(String)
            Case Else : Return GetType(Object)
        End Select
    End Function


    ''' <summary>
    ''' Joins the two EL patient tables on the patient number; the default "a" becomes the blank
    ''' folder in ElDatenbankabfrage. Any error, including a Nothing table or a DBNull in a read
    ''' field, ends the loop silently and returns the rows added so far. Geburtsdatum is set to a
    ''' blank because the query does not read it.
    ''' </summary>
    Public Function LadeElEmailAdressen(Optional ByVal Mandant As Char = "a") As List(Of PatientMitEmail)
        Dim SQLAbfrage As New DataTable
        Dim PatientenListe As New List(Of PatientMitEmail)

        Try
            SQLAbfrage = ElDatenbankabfrage("SELECT el_pv.pv__pat, el_pv.pv_vorn, el_pv.PV_name, el_pv.PV__PLZ, el_pv.PV__ORT, el_pv.PV__Str, el_pv2.PV_mail " & _
                                            " FROM el_pv.dbf, el_pv2.dbf where el_pv.pv__pat = el_pv2.pv__pat", Mandant)

            For Each z As DataRow In SQLAbfrage.Rows
                PatientenListe.Add(New PatientMitEmail() With {.PatientenNummer = z("pv__pat"), .Vorname = z("pv_vorn"), .Nachname = z("pv_Name"), .Straße = z("pv__Str"), .Ort = z("pv__ort"), .Postleitzahl = z("pv__PLZ"), .Geburtsdatum = " ", .Mandant = Mandant, .Email = z("pv_mail")})
            Next
        Catch ex As Exception

        End Try

        Return PatientenListe
    End Function


    Private Function LadePatientenListe(ByVal PatientenNummer As String, Optional ByVal Mandant As Char = "A") As List(Of Patient)
        Dim SQLAbfrage As New DataTable
        Dim PatientenListe As New List(Of Patient)

        Try
            ' Reads every patient of the client; SuchePatient picks the wanted number afterwards.
            SQLAbfrage = ElDatenbankabfrage("SELECT PV__PAT, PV_VORN, PV_NAME, PV__STR, PV__PLZ, PV__ORT, PV__GEB FROM el_pv.dbf ", Mandant)

            For Each z As DataRow In SQLAbfrage.Rows
                ' DataRow finds columns case-insensitively, so "pv__pat" reads PV__PAT.
                PatientenListe.Add(New Patient() With {.PatientenNummer = z("pv__pat"), .Vorname = z("pv_vorn"), .Nachname = z("pv_Name"), .Straße = z("pv__Str"), .Ort = z("pv__ort"), .Postleitzahl = z("pv__PLZ"), .Geburtsdatum = z("pv__geb"), .Mandant = Mandant})
            Next
        Catch ex As Exception
            logger.Error(ex, "Datenbankmodul.LadePatientenListe")
            Throw
        End Try

        Return PatientenListe
    End Function

    Public Function LadeSeldeLinEmailAdressen(Optional ByVal Mandant As String = " ") As List(Of PatientMitEmail)
        Dim SQLAbfrage As New DataTable
        Dim PatientenListe As New List(Of PatientMitEmail)

        ' A blank client maps to "a", so the default schema is seldelin_a.
        If Mandant = " " Then Mandant = "a"

        Try
            ' Everything except letters, digits and underscore is removed from the client, so
            ' "b-1" becomes seldelin_b1.
            SQLAbfrage = SeldeLinDatenbankabfrage("SELECT Firma, Vorname, Name, Strasse, PLZ, Ort, email1 FROM seldelin_" & Regex.Replace(Mandant, "[^A-Za-z0-9_]", "") & ".Adressen")

            ' ToString turns DBNull into an empty string, so a missing field does not end the
            ' loop.
            For Each z As DataRow In SQLAbfrage.Rows
                PatientenListe.Add(New PatientMitEmail() With {.PatientenNummer = "", .Vorname = z("Vorname").ToString(), .Nachname = z("Name").ToString(), .Straße = z("Strasse").ToString(), .Ort = z("Ort").ToString(), .Postleitzahl = z("PLZ").ToString(), .Email = z("email1").ToString(), .Geburtsdatum = "", .Mandant = Mandant})
            Next
        Catch ex As Exception

        End Try

        ' Any failure, such as an unreachable server, ends with the rows added so far and is not
        ' logged.
        Return PatientenListe
    End Function


    ''' <summary>
    ''' Only constructs the connection; opening is left to the data adapter. If construction fails,
    ''' the error is logged and the function returns Nothing.
    ''' </summary>
    Public Function OeffneSeldeLinDatenbankVerbindung() As MySqlConnection
        Try
            Return New MySqlConnection(SeldeLinMysqlConnectionString)

        Catch ex As Exception
            logger.Error(ex, "DatenbankModul.OeffneSeldeLinDatenbankVerbindung")
        End Try

    End Function


    ''' <summary>
    ''' Returns False instead of throwing when Close fails, for instance when the connection is
    ''' Nothing.
    ''' </summary>
    Function SchließeSeldelinDatenbankverbindung(SeldeLinMySQLConnection As MySqlConnection) As Boolean
        Try
            SeldeLinMySQLConnection.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the whole patient list of the default client A and returns the first entry with this
    ''' number. First throws when none matches, and that error is logged and rethrown.
    ''' </summary>
    Public Function SuchePatient(ByVal PatientenNummer As Integer) As Patient
        Try
            Return LadePatientenListe(PatientenNummer).Where(Function(Suche) Suche.PatientenNummer = PatientenNummer).First

        Catch ex As Exception
            logger.Error(ex, "DatenbankModul.SuchePatient")
            Throw
        End Try
    End Function

End Module
