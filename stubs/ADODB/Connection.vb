' Stand-in for ADO (ADODB) as the program reads the practice system's tables and the Archilino
' database: Mono has no OLE DB. A connection string for the Visual FoxPro driver (SourceDB =
' folder of .dbf tables) reads the dBase tables itself (Dbf.vb); one for the Access driver (DBQ =
' .mdb file) hands the tables on to Debian's mdb-tools (Mdb.vb). The SQL is run by Abfrage.vb.
' Other drivers are not to be had here, and opening them fails.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace ADODB

    Public Class Connection

        Friend Quelle As Func(Of String, DataTable)

        Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As ConnectOptionEnum = ConnectOptionEnum.adConnectUnspecified)
            Dim teile As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each teil As String In ConnectionString.Split(";"c)
                Dim gleich As Integer = teil.IndexOf("="c)
                If gleich > 0 Then teile(teil.Substring(0, gleich).Trim()) = teil.Substring(gleich + 1).TrimStart()
            Next
            Dim treiber As String = If(teile.ContainsKey("Driver"), teile("Driver"), "").TrimEnd()
            If treiber.IndexOf("Visual FoxPro", StringComparison.OrdinalIgnoreCase) >= 0 Then
                ' The folder as named (the program names client A's folder "Data "), else without trailing blanks.
                Dim ordner As String = Lokal(If(teile.ContainsKey("SourceDB"), teile("SourceDB"), ""))
                If Not Directory.Exists(ordner) Then ordner = ordner.TrimEnd()
                If Not Directory.Exists(ordner) Then Throw New COMException("[Microsoft][ODBC Visual FoxPro Driver]Ungültiger Pfad: " & ordner)
                Quelle = Function(tabelle) Dbf.Lesen(DateiImOrdner(ordner, tabelle, ".dbf"))
            ElseIf treiber.IndexOf("Microsoft Access Driver", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Dim datei As String = Lokal(If(teile.ContainsKey("DBQ"), teile("DBQ"), "").TrimEnd())
                If Not File.Exists(datei) Then Throw New COMException("[Microsoft][ODBC Microsoft Access Driver] Die Datei " & datei & " wurde nicht gefunden.")
                Quelle = Function(tabelle) Mdb.Lesen(datei, tabelle)
            Else
                Throw New COMException("[Microsoft][ODBC Driver Manager] Der Datenquellenname wurde nicht gefunden, und es wurde kein Standardtreiber angegeben: " & treiber)
            End If
        End Sub

        Public Sub Close()
            If Quelle Is Nothing Then Throw New COMException("Der Vorgang ist für ein geschlossenes Objekt nicht zulässig.")
            Quelle = Nothing
        End Sub

        ''' <summary>The table's file in the folder, whatever the case of its name (tables are named with or without .dbf).</summary>
        Private Shared Function DateiImOrdner(ByVal ordner As String, ByVal tabelle As String, ByVal endung As String) As String
            Dim name As String = If(tabelle.EndsWith(endung, StringComparison.OrdinalIgnoreCase), tabelle, tabelle & endung)
            Dim datei As String = Directory.GetFiles(ordner).FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase))
            If datei Is Nothing Then Throw New COMException("[Microsoft][ODBC Visual FoxPro Driver]Datei '" & name & "' ist nicht vorhanden.")
            Return datei
        End Function

        Friend Shared Function Lokal(ByVal pfad As String) As String
            Return pfad.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

    End Class

    Public Class Recordset

        Private zeilen As DataTable
        Private position As Integer

        ''' <summary>Runs the query on the connection's tables; the record set stands on its first row.</summary>
        Public Sub Open(ByVal Source As String, ByVal ActiveConnection As Connection, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenStatic, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly, Optional ByVal Options As CommandTypeEnum = CommandTypeEnum.adCmdUnspecified)
            If zeilen IsNot Nothing Then Throw New COMException("Der Vorgang ist für ein geöffnetes Objekt nicht zulässig.")
            If ActiveConnection Is Nothing OrElse ActiveConnection.Quelle Is Nothing Then Throw New COMException("Die Verbindung ist nicht geöffnet.")
            zeilen = Abfrage.Ausfuehren(Source, ActiveConnection.Quelle)
            position = 0
        End Sub

        ''' <summary>A field of the current row, by number or by name.</summary>
        Public ReadOnly Property Fields(ByVal Index As Object) As Field
            Get
                If zeilen Is Nothing Then Throw New COMException("Der Vorgang ist für ein geschlossenes Objekt nicht zulässig.")
                Dim spalte As DataColumn = If(TypeOf Index Is String, zeilen.Columns(CStr(Index)), zeilen.Columns(CInt(Index)))
                If spalte Is Nothing Then Throw New COMException("Das Objekt " & CStr(Index) & " wurde in der Auflistung nicht gefunden.")
                If position >= zeilen.Rows.Count Then Throw New COMException("BOF oder EOF ist gleich True, oder der aktuelle Datensatz wurde gelöscht.")
                Return New Field(zeilen.Rows(position)(spalte))
            End Get
        End Property

        Public Sub Close()
            If zeilen Is Nothing Then Throw New COMException("Der Vorgang ist für ein geschlossenes Objekt nicht zulässig.")
            zeilen = Nothing
        End Sub

    End Class

    Public Class Field

        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal wert As Object)
            Value = wert
        End Sub

    End Class

End Namespace
