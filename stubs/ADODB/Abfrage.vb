' Stand-in for ADO (ADODB): runs the program's SELECT statements on the tables of a connection.
' Understood: SELECT * or a list of [table.]column, FROM one or more tables (joined through the
' WHERE clause), WHERE comparisons (=, <>, <, >, <=, >=) of columns, 'strings' and numbers joined
' by AND. Strings compare without trailing blanks and without regard to case.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace ADODB

    Friend Module Abfrage

        Private Class Bedingung
            Public Links As String
            Public Op As String
            Public Rechts As String
        End Class

        ''' <summary>
        ''' Only this one statement shape is parsed: ORDER BY, GROUP BY, OR and parentheses, which
        ''' the Jet and Visual FoxPro drivers behind real ADO accept, make a query fail here.
        ''' </summary>
        Private ReadOnly satz As New Regex("^\s*SELECT\s+(?<spalten>.+?)\s+FROM\s+(?<tabellen>.+?)(?:\s+WHERE\s+(?<wo>.+?))?\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private ReadOnly vergleich As New Regex("^\s*(?<l>'(?:[^']|'')*'|[^\s=<>]+)\s*(?<op><>|<=|>=|=|<|>)\s*(?<r>'(?:[^']|'')*'|[^\s=<>]+)\s*$", RegexOptions.Singleline)

        Public Function Ausfuehren(ByVal sql As String, ByVal quelle As Func(Of String, DataTable)) As DataTable
            Dim m As Match = satz.Match(sql)
            If Not m.Success Then Throw New COMException("Syntaxfehler in der SQL-Anweisung: " & sql)

            ' The tables, each under its name without .dbf.
            Dim namen As New List(Of String)
            Dim tabellen As New List(Of DataTable)
            For Each t As String In m.Groups("tabellen").Value.Split(","c)
                Dim datei As String = t.Trim()
                namen.Add(If(datei.EndsWith(".dbf", StringComparison.OrdinalIgnoreCase), datei.Substring(0, datei.Length - 4), datei))
                tabellen.Add(quelle(datei))
            Next

            Dim bedingungen As New List(Of Bedingung)
            If m.Groups("wo").Success Then
                For Each teil As String In Regex.Split(m.Groups("wo").Value, "\s+AND\s+", RegexOptions.IgnoreCase)
                    Dim v As Match = vergleich.Match(teil)
                    If Not v.Success Then Throw New COMException("Syntaxfehler in der WHERE-Klausel: " & teil)
                    bedingungen.Add(New Bedingung With {.Links = v.Groups("l").Value, .Op = v.Groups("op").Value, .Rechts = v.Groups("r").Value})
                Next
            End If

            ' The rows of all tables that meet the conditions; a column compared with a column of an
            ' earlier table joins through a lookup instead of pairing every row with every row.
            Dim treffer As New List(Of DataRow()) From {New DataRow() {}}
            For k As Integer = 0 To tabellen.Count - 1
                Dim verbindung As Bedingung = Nothing
                Dim eigene As DataColumn = Nothing
                For Each b As Bedingung In bedingungen.Where(Function(x) x.Op = "=")
                    Dim l = Spalte(b.Links, namen, tabellen, k)
                    Dim r = Spalte(b.Rechts, namen, tabellen, k)
                    If l.Tabelle = k AndAlso r.Tabelle >= 0 AndAlso r.Tabelle < k Then verbindung = New Bedingung With {.Links = b.Rechts} : eigene = l.Spalte
                    If r.Tabelle = k AndAlso l.Tabelle >= 0 AndAlso l.Tabelle < k Then verbindung = New Bedingung With {.Links = b.Links} : eigene = r.Spalte
                    If verbindung IsNot Nothing Then Exit For
                Next
                Dim neu As New List(Of DataRow())
                If verbindung IsNot Nothing Then
                    Dim nachWert = tabellen(k).Rows.Cast(Of DataRow)().Where(Function(z) Not IsDBNull(z(eigene))).ToLookup(Function(z) Schluessel(z(eigene)))
                    For Each teil As DataRow() In treffer
                        For Each z As DataRow In nachWert(Schluessel(Wert(verbindung.Links, namen, tabellen, teil)))
                            neu.Add(teil.Concat({z}).ToArray())
                        Next
                    Next
                Else
                    For Each teil As DataRow() In treffer
                        For Each z As DataRow In tabellen(k).Rows
                            neu.Add(teil.Concat({z}).ToArray())
                        Next
                    Next
                End If
                treffer = neu.Where(Function(teil) bedingungen.All(Function(b) Erfuellt(b, namen, tabellen, teil))).ToList()
            Next

            ' The selected columns, named as in their table.
            Dim ergebnis As New DataTable()
            Dim auswahl As New List(Of (Tabelle As Integer, Spalte As DataColumn))
            For Each s As String In m.Groups("spalten").Value.Split(","c).Select(Function(x) x.Trim())
                If s = "*" Then
                    For k As Integer = 0 To tabellen.Count - 1
                        For Each c As DataColumn In tabellen(k).Columns
                            auswahl.Add((k, c))
                        Next
                    Next
                Else
                    Dim gefunden = Spalte(s, namen, tabellen, tabellen.Count - 1)
                    If gefunden.Spalte Is Nothing Then Throw New COMException("Die Spalte " & s & " wurde nicht gefunden.")
                    auswahl.Add(gefunden)
                End If
            Next
            For Each a In auswahl
                Dim name As String = a.Spalte.ColumnName
                Dim n As Integer = 1
                While ergebnis.Columns.Contains(name)
                    n += 1
                    name = a.Spalte.ColumnName & n
                End While
                ergebnis.Columns.Add(name, a.Spalte.DataType)
            Next
            For Each teil As DataRow() In treffer
                ergebnis.Rows.Add(auswahl.Select(Function(a) teil(a.Tabelle)(a.Spalte)).ToArray())
            Next
            Return ergebnis
        End Function

        ''' <summary>The column a name stands for among the first tables up to bis, or (-1, Nothing).</summary>
        Private Function Spalte(ByVal ausdruck As String, ByVal namen As List(Of String), ByVal tabellen As List(Of DataTable), ByVal bis As Integer) As (Tabelle As Integer, Spalte As DataColumn)
            Dim punkt As Integer = ausdruck.LastIndexOf("."c)
            Dim tabelle As String = If(punkt > 0, ausdruck.Substring(0, punkt), Nothing)
            Dim name As String = ausdruck.Substring(punkt + 1).Trim("["c, "]"c)
            For k As Integer = 0 To bis
                If tabelle IsNot Nothing AndAlso Not String.Equals(namen(k), tabelle, StringComparison.OrdinalIgnoreCase) Then Continue For
                If tabellen(k).Columns.Contains(name) Then Return (k, tabellen(k).Columns(name))
            Next
            Return (-1, Nothing)
        End Function

        ''' <summary>The value of a literal, or of a column in the joined rows.</summary>
        Private Function Wert(ByVal ausdruck As String, ByVal namen As List(Of String), ByVal tabellen As List(Of DataTable), ByVal teil As DataRow()) As Object
            If ausdruck.StartsWith("'") Then Return ausdruck.Substring(1, ausdruck.Length - 2).Replace("''", "'")
            Dim zahl As Decimal
            If Decimal.TryParse(ausdruck, NumberStyles.Number, CultureInfo.InvariantCulture, zahl) Then Return zahl
            Dim s = Spalte(ausdruck, namen, tabellen, teil.Length - 1)
            If s.Spalte Is Nothing Then Throw New COMException("Die Spalte " & ausdruck & " wurde nicht gefunden.")
            Return teil(s.Tabelle)(s.Spalte)
        End Function

        ''' <summary>Whether a condition holds; one that names a table not yet joined holds for now.</summary>
        Private Function Erfuellt(ByVal b As Bedingung, ByVal namen As List(Of String), ByVal tabellen As List(Of DataTable), ByVal teil As DataRow()) As Boolean
            If teil.Length < tabellen.Count Then
                For Each seite As String In {b.Links, b.Rechts}
                    If Not seite.StartsWith("'") AndAlso Not Decimal.TryParse(seite, NumberStyles.Number, CultureInfo.InvariantCulture, Nothing) AndAlso Spalte(seite, namen, tabellen, teil.Length - 1).Spalte Is Nothing Then Return True
                Next
            End If
            Dim l As Object = Wert(b.Links, namen, tabellen, teil)
            Dim r As Object = Wert(b.Rechts, namen, tabellen, teil)
            If IsDBNull(l) OrElse IsDBNull(r) Then Return False
            Dim c As Integer = Vergleichen(l, r)
            Select Case b.Op
                Case "=" : Return c = 0
                Case "<>" : Return c <> 0
                Case "<" : Return c < 0
                Case ">" : Return c > 0
                Case "<=" : Return c <= 0
                Case Else : Return c >= 0
            End Select
        End Function

        Private Function Vergleichen(ByVal l As Object, ByVal r As Object) As Integer
            Dim a As Decimal, b As Decimal
            ' A text that reads as a number compares as that number, so '12' = 12 holds here,
            ' where the Jet and Visual FoxPro drivers report a data type mismatch.
            If Zahl(l, a) AndAlso Zahl(r, b) Then Return a.CompareTo(b)
            If TypeOf l Is Date AndAlso TypeOf r Is Date Then Return CDate(l).CompareTo(CDate(r))
            Return String.Compare(Text(l), Text(r), StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function Schluessel(ByVal v As Object) As String
            Dim z As Decimal
            If Zahl(v, z) Then Return z.ToString(CultureInfo.InvariantCulture)
            Return Text(v).ToUpperInvariant()
        End Function

        Private Function Zahl(ByVal v As Object, ByRef z As Decimal) As Boolean
            If TypeOf v Is String Then Return Decimal.TryParse(CStr(v).Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, z)
            If TypeOf v Is Boolean OrElse TypeOf v Is Date OrElse Not TypeOf v Is IConvertible Then Return False
            Try
                z = Convert.ToDecimal(v, CultureInfo.InvariantCulture)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Function Text(ByVal v As Object) As String
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            Return Convert.ToString(v, CultureInfo.InvariantCulture).TrimEnd()
        End Function

    End Module

End Namespace
