' Stand-in for ADO (ADODB): reads a dBase / Visual FoxPro table (.dbf, memo fields from the .fpt
' beside it) into a DataTable. Deleted records are left out, as the FoxPro driver does.
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace ADODB

    ''' <summary>
    ''' Decodes the .dbf bytes in managed code into a DataTable, where ADO reads the table through
    ''' an installed OLE DB or ODBC provider; the header, the field descriptors and then the records
    ''' are read in that order, and a .fpt file beside the table, matched by name regardless of
    ''' case, supplies the memo text.
    ''' </summary>
    Friend Module Dbf

        Public Function Lesen(ByVal datei As String) As DataTable
            Dim daten As Byte() = File.ReadAllBytes(datei)
            Dim anzahl As Integer = BitConverter.ToInt32(daten, 4)
            Dim kopfLaenge As Integer = BitConverter.ToUInt16(daten, 8)
            Dim satzLaenge As Integer = BitConverter.ToUInt16(daten, 10)
            Dim zeichen As Encoding = Codepage(daten(29))
            Dim memo As Byte() = Nothing
            Dim fpt As String = Directory.GetFiles(Path.GetDirectoryName(datei)).FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), Path.GetFileNameWithoutExtension(datei) & ".fpt", StringComparison.OrdinalIgnoreCase))
            If fpt IsNot Nothing Then memo = File.ReadAllBytes(fpt)

            ' Field descriptors: 32 bytes each from offset 32, ended by 0x0D.
            Dim felder As New List(Of (Name As String, Typ As Char, Versatz As Integer, Laenge As Integer, Stellen As Integer))
            Dim versatz As Integer = 1
            Dim pos As Integer = 32
            While pos < kopfLaenge AndAlso daten(pos) <> &HD
                Dim name As String = Encoding.ASCII.GetString(daten, pos, 11).Split(ChrW(0))(0)
                Dim feld = (name, ChrW(daten(pos + 11)), versatz, CInt(daten(pos + 16)), CInt(daten(pos + 17)))
                felder.Add(feld)
                versatz += feld.Item4
                pos += 32
            End While

            Dim tabelle As New DataTable(Path.GetFileNameWithoutExtension(datei))
            Dim sichtbar = felder.Where(Function(f) f.Typ <> "0"c).ToList()
            For Each f In sichtbar
                tabelle.Columns.Add(f.Name, Spaltentyp(f.Typ, f.Stellen))
            Next
            For i As Integer = 0 To anzahl - 1
                Dim satz As Integer = kopfLaenge + i * satzLaenge
                If satz + satzLaenge > daten.Length Then Exit For
                If daten(satz) = AscW("*"c) Then Continue For
                tabelle.Rows.Add(sichtbar.Select(Function(f) Feldwert(daten, satz + f.Versatz, f.Typ, f.Laenge, f.Stellen, zeichen, memo)).ToArray())
            Next
            Return tabelle
        End Function

        Private Function Spaltentyp(ByVal typ As Char, ByVal stellen As Integer) As Type
            Select Case typ
                Case "N"c, "F"c : Return If(stellen = 0, GetType(Long), GetType(Decimal))
                Case "I"c : Return GetType(Integer)
                Case "B"c : Return GetType(Double)
                Case "Y"c : Return GetType(Decimal)
                Case "D"c, "T"c : Return GetType(Date)
                Case "L"c : Return GetType(Boolean)
                Case Else : Return GetType(String)
            End Select
        End Function

        Private Function Feldwert(ByVal daten As Byte(), ByVal pos As Integer, ByVal typ As Char, ByVal laenge As Integer, ByVal stellen As Integer, ByVal zeichen As Encoding, ByVal memo As Byte()) As Object
            Dim text As String = zeichen.GetString(daten, pos, laenge)
            Select Case typ
                Case "N"c, "F"c
                    If text.Trim() = "" Then Return DBNull.Value
                    If stellen = 0 Then Return Long.Parse(text.Trim(), NumberStyles.Number, CultureInfo.InvariantCulture)
                    Return Decimal.Parse(text.Trim(), NumberStyles.Number, CultureInfo.InvariantCulture)
                Case "I"c : Return BitConverter.ToInt32(daten, pos)
                Case "B"c : Return BitConverter.ToDouble(daten, pos)
                Case "Y"c : Return BitConverter.ToInt64(daten, pos) / 10000D
                Case "D"c
                    If text.Trim() = "" Then Return DBNull.Value
                    Return Date.ParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture)
                Case "T"c
                    Dim tag As Integer = BitConverter.ToInt32(daten, pos)
                    If tag = 0 Then Return DBNull.Value
                    ' Julian day number and milliseconds since midnight.
                    Return New Date(1, 1, 1).AddDays(tag - 1721426).AddMilliseconds(BitConverter.ToInt32(daten, pos + 4))
                Case "L"c
                    Select Case Char.ToUpperInvariant(text(0))
                        Case "T"c, "Y"c, "J"c : Return True
                        Case "F"c, "N"c : Return False
                        Case Else : Return DBNull.Value
                    End Select
                Case "M"c, "G"c
                    Dim block As Integer = If(laenge = 4, BitConverter.ToInt32(daten, pos), If(text.Trim() = "", 0, Integer.Parse(text.Trim(), CultureInfo.InvariantCulture)))
                    If block = 0 OrElse memo Is Nothing Then Return DBNull.Value
                    ' FoxPro memo file: block size in bytes 6-7 of its header (big endian); a block
                    ' holds type and length (big endian, 4 bytes each) and then the text.
                    Dim blockGroesse As Integer = memo(6) * 256 + memo(7)
                    Dim start As Integer = block * blockGroesse
                    Dim memoLaenge As Integer = (CInt(memo(start + 4)) << 24) Or (CInt(memo(start + 5)) << 16) Or (CInt(memo(start + 6)) << 8) Or memo(start + 7)
                    Return zeichen.GetString(memo, start + 8, memoLaenge)
                Case Else
                    Return text
            End Select
        End Function

        ''' <summary>The code page of the table's language driver byte.</summary>
        Private Function Codepage(ByVal kennung As Byte) As Encoding
            Select Case kennung
                Case &H1 : Return Encoding.GetEncoding(437)
                Case &H2 : Return Encoding.GetEncoding(850)
                Case &H64 : Return Encoding.GetEncoding(852)
                Case &HC8 : Return Encoding.GetEncoding(1250)
                Case Else : Return Encoding.GetEncoding(1252)
            End Select
        End Function

    End Module

End Namespace
