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

        ''' <summary>The fields of the record set, each reading the current row.</summary>
        Public ReadOnly Property Fields As Fields
            Get
                If zeilen Is Nothing Then Throw New COMException("Der Vorgang ist für ein geschlossenes Objekt nicht zulässig.")
                Return New Fields(Me, zeilen)
            End Get
        End Property

        ''' <summary>Whether the record set stands behind its last row.</summary>
        Public ReadOnly Property EOF As Boolean
            Get
                If zeilen Is Nothing Then Throw New COMException("Der Vorgang ist für ein geschlossenes Objekt nicht zulässig.")
                Return position >= zeilen.Rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New COMException("BOF oder EOF ist gleich True, oder der aktuelle Datensatz wurde gelöscht.")
            position += 1
        End Sub

        Friend Function Wert(ByVal spalte As DataColumn) As Object
            If EOF Then Throw New COMException("BOF oder EOF ist gleich True, oder der aktuelle Datensatz wurde gelöscht.")
            Return zeilen.Rows(position)(spalte)
        End Function

        Public Sub Close()
            If zeilen Is Nothing Then Throw New COMException("Der Vorgang ist für ein geschlossenes Objekt nicht zulässig.")
            zeilen = Nothing
        End Sub

    End Class

    Public Class Fields

        Private ReadOnly satz As Recordset
        Private ReadOnly zeilen As DataTable

        Friend Sub New(ByVal satz As Recordset, ByVal zeilen As DataTable)
            Me.satz = satz
            Me.zeilen = zeilen
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return zeilen.Columns.Count
            End Get
        End Property

        ''' <summary>A field by number or by name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Dim spalte As DataColumn = Nothing
                If TypeOf Index Is String Then
                    spalte = zeilen.Columns(CStr(Index))
                ElseIf CInt(Index) >= 0 AndAlso CInt(Index) < zeilen.Columns.Count Then
                    spalte = zeilen.Columns(CInt(Index))
                End If
                If spalte Is Nothing Then Throw New COMException("Das Objekt " & CStr(Index) & " wurde in der Auflistung nicht gefunden.")
                Return New Field(satz, spalte)
            End Get
        End Property

    End Class

    Public Class Field

        Private ReadOnly satz As Recordset
        Private ReadOnly spalte As DataColumn

        Friend Sub New(ByVal satz As Recordset, ByVal spalte As DataColumn)
            Me.satz = satz
            Me.spalte = spalte
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return spalte.ColumnName
            End Get
        End Property

        ''' <summary>The ADO type of the column's values.</summary>
        Public ReadOnly Property Type As DataTypeEnum
            Get
                Select Case System.Type.GetTypeCode(spalte.DataType)
                    Case TypeCode.Boolean : Return DataTypeEnum.adBoolean
                    Case TypeCode.Byte : Return DataTypeEnum.adUnsignedTinyInt
                    Case TypeCode.Int16 : Return DataTypeEnum.adSmallInt
                    Case TypeCode.Int32 : Return DataTypeEnum.adInteger
                    Case TypeCode.Int64 : Return DataTypeEnum.adBigInt
                    Case TypeCode.Single : Return DataTypeEnum.adSingle
                    Case TypeCode.Double : Return DataTypeEnum.adDouble
                    Case TypeCode.Decimal : Return DataTypeEnum.adNumeric
                    Case TypeCode.DateTime : Return DataTypeEnum.adDBTimeStamp
                    Case TypeCode.String : Return DataTypeEnum.adVarWChar
                    Case Else : Return DataTypeEnum.adVariant
                End Select
            End Get
        End Property

        ''' <summary>The value in the record set's current row.</summary>
        Public ReadOnly Property Value As Object
            Get
                Return satz.Wert(spalte)
            End Get
        End Property

    End Class

End Namespace
