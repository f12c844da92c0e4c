' Checks the INI reader against a temporary file. Section and key lookups ignore case and
' surrounding spaces, a key is only found in its own section, and a missing key or a missing file
' gives back the default. The file is deleted afterwards, even when an assertion fails.
Imports System.IO
Imports SeldeLin
Imports Xunit

''' <summary>
''' Der Archilino-Import liest aus archilino.ini, ob die Altdaten in SQL (Firebird) oder in der
''' Access-Datenbank liegen (clsINIDatei.WertLesen).
''' </summary>
Public Class ArchilinoImportTests

    <Fact>
    Public Sub IniDatei_LiefertDenWertDerSektionUndSonstDenStandard()
        Dim Pfad As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini")
        File.WriteAllLines(Pfad, {"[Allgemein]", "Modus=Access", "; Kommentar", "[SQL]", "modus = SQL ", "Connection=DSN=archilino;UID=sysdba"})
        Try
            Dim reg As New clsINIDatei With {.Pfad = Pfad}
            Assert.Equal("SQL", reg.WertLesen("SQL", "Modus", "", 1024))
            Assert.Equal("DSN=archilino;UID=sysdba", reg.WertLesen("sql", "Connection", "", 1024))
            ' A size of 9 yields the 8 characters "DSN=arch", so the size counts one place for a
            ' terminating character.
            Assert.Equal("DSN=arch", reg.WertLesen("SQL", "Connection", "", 9))
            Assert.Equal("-", reg.WertLesen("SQL", "Passwort", "-", 1024))
            reg.Pfad = Pfad & ".fehlt"
            Assert.Equal("", reg.WertLesen("SQL", "Modus", "", 1024))
        Finally
            File.Delete(Pfad)
        End Try
    End Sub

End Class
