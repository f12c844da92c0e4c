' Stand-in for ADO (ADODB): reads a table of an Access database (.mdb) through Debian's mdb-tools
' (mdb-export, package mdbtools) into a DataTable. Numbers and dates come typed; an empty
' unquoted value is NULL.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text

Namespace ADODB

    ''' <summary>
    ''' Gets the rows by running the mdb-export command and parsing its CSV output, where ADO reads
    ''' the database through the Access provider; a failed export is raised as a COMException that
    ''' carries the tool's error text.
    ''' </summary>
    Friend Module Mdb

        Private Const Zeitformat As String = "yyyy-MM-dd HH:mm:ss"

        Public Function Lesen(ByVal datei As String, ByVal tabelle As String) As DataTable
            Dim args As String() = {"-D", "%Y-%m-%d %H:%M:%S", "-T", "%Y-%m-%d %H:%M:%S", datei, tabelle.Trim("["c, "]"c)}
            Dim start As New ProcessStartInfo("mdb-export", String.Join(" ", args.Select(Function(a) """" & a.Replace("""", "\""") & """"))) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True,
                .StandardOutputEncoding = Encoding.UTF8}
            Dim ausgabe As String, fehler As String
            Using p As Process = Process.Start(start)
                Dim fehlerLesen = p.StandardError.ReadToEndAsync()
                ausgabe = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                fehler = fehlerLesen.Result
                If p.ExitCode <> 0 Then Throw New COMException("[Microsoft][ODBC Microsoft Access Driver] " & fehler.Trim())
            End Using

            Dim zeilen As List(Of List(Of (Text As String, Zitiert As Boolean))) = Csv(ausgabe)
            Dim ergebnis As New DataTable(tabelle)
            If zeilen.Count = 0 Then Return ergebnis
            ' A column takes the one type of its values (whole and decimal numbers: Double); an
            ' empty column or one of mixed values stays Object.
            Dim werte As List(Of Object()) = zeilen.Skip(1).Select(Function(z) z.Select(Function(f) Wert(f.Text, f.Zitiert)).ToArray()).ToList()
            ' Column types are guessed from the values rather than taken from the table's
            ' definition as ADO does, so an all-null column is Object and whole numbers come as
            ' Long.
            For i As Integer = 0 To zeilen(0).Count - 1
                Dim typen As List(Of Type) = werte.Where(Function(w) i < w.Length AndAlso Not IsDBNull(w(i))).Select(Function(w) w(i).GetType()).Distinct().ToList()
                If typen.Count = 2 AndAlso typen.Contains(GetType(Long)) AndAlso typen.Contains(GetType(Double)) Then typen.Remove(GetType(Long))
                ergebnis.Columns.Add(zeilen(0)(i).Text, If(typen.Count = 1, typen(0), GetType(Object)))
            Next
            For Each w As Object() In werte
                ergebnis.Rows.Add(w)
            Next
            Return ergebnis
        End Function

        Private Function Wert(ByVal text As String, ByVal zitiert As Boolean) As Object
            Dim zeit As Date
            If Date.TryParseExact(text, Zeitformat, CultureInfo.InvariantCulture, DateTimeStyles.None, zeit) Then Return zeit
            If zitiert Then Return text
            If text = "" Then Return DBNull.Value
            Dim ganz As Long
            If Long.TryParse(text, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, ganz) Then Return ganz
            Dim zahl As Double
            If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, zahl) Then Return zahl
            Return text
        End Function

        ''' <summary>Comma separated values; quoted fields may hold commas, line breaks and doubled quotes.</summary>
        Private Function Csv(ByVal text As String) As List(Of List(Of (Text As String, Zitiert As Boolean)))
            Dim zeilen As New List(Of List(Of (Text As String, Zitiert As Boolean)))
            Dim zeile As New List(Of (Text As String, Zitiert As Boolean))
            Dim feld As New StringBuilder()
            Dim zitiert As Boolean, inZitat As Boolean
            Dim i As Integer = 0
            While i < text.Length
                Dim c As Char = text(i)
                If inZitat Then
                    If c = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        feld.Append(""""c) : i += 1
                    ElseIf c = """"c Then
                        inZitat = False
                    Else
                        feld.Append(c)
                    End If
                ElseIf c = """"c Then
                    inZitat = True : zitiert = True
                ElseIf c = ","c OrElse c = vbLf(0) Then
                    zeile.Add((feld.ToString(), zitiert))
                    feld.Clear() : zitiert = False
                    If c = vbLf(0) Then zeilen.Add(zeile) : zeile = New List(Of (Text As String, Zitiert As Boolean))
                ElseIf c <> vbCr(0) Then
                    feld.Append(c)
                End If
                i += 1
            End While
            If feld.Length > 0 OrElse zeile.Count > 0 Then
                zeile.Add((feld.ToString(), zitiert))
                zeilen.Add(zeile)
            End If
            Return zeilen
        End Function

    End Module

End Namespace
