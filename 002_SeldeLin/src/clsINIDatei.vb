''' <summary>
''' Liest Werte aus einer INI-Datei (z. B. archilino.ini): [Sektion] und Schlüssel=Wert, Groß- und
''' Kleinschreibung der Namen egal, Kommentarzeilen beginnen mit ";".
''' </summary>
Public Class clsINIDatei
    Public Property Pfad As String

    ''' <summary>
    ''' Gibt den Wert von Schlüssel in Sektion zurück, oder Standard, wenn Datei, Sektion oder
    ''' Schlüssel fehlen. Wie bei GetPrivateProfileString werden höchstens Puffergröße - 1 Zeichen
    ''' geliefert.
    ''' </summary>
    Public Function WertLesen(ByVal Sektion As String, ByVal Schlüssel As String, ByVal Standard As String, ByVal Puffergröße As Integer) As String
        Dim Wert As String = Standard
        If IO.File.Exists(Pfad) Then
            Dim AktuelleSektion As String = ""
            For Each Zeile As String In IO.File.ReadAllLines(Pfad, System.Text.Encoding.Default)
                Dim z As String = Zeile.Trim()
                If z = "" OrElse z.StartsWith(";") Then Continue For
                If z.StartsWith("[") AndAlso z.EndsWith("]") Then
                    AktuelleSektion = z.Substring(1, z.Length - 2).Trim()
                ElseIf String.Equals(AktuelleSektion, Sektion, StringComparison.OrdinalIgnoreCase) AndAlso z.Contains("=") Then
                    If String.Equals(z.Substring(0, z.IndexOf("="c)).Trim(), Schlüssel, StringComparison.OrdinalIgnoreCase) Then
                        Wert = z.Substring(z.IndexOf("="c) + 1).Trim()
                        Exit For
                    End If
                End If
            Next
        End If
        If Puffergröße > 0 AndAlso Wert.Length > Puffergröße - 1 Then Wert = Wert.Substring(0, Puffergröße - 1)
        Return Wert
    End Function
End Class
