' Checks that BraviNex.frmUpdate.RegistryChanges moves old photo settings in section Konfiguration
' to their new names. The constructor saves and clears all twelve names, and Dispose writes the
' saved values back, so the test starts from empty keys and leaves the previous values in place.
Imports Xunit

Public Class RegistryTests
    Implements IDisposable

    Private ReadOnly Namen As String() = {"KonfigUserDir1", "KonfigUserDir2", "Photo_Favorit1_Verzeichnis", "Photo_Favorit2_Verzeichnis",
        "KonfigButtonText3", "Photo_Favorit3_Bezeichnung", "KonfigPhotoLoad1", "KonfigPhotoLoad2", "KonfigPhotoLoad3", "Photo_Favorit_Beim_Start_Laden",
        "PhotoDeleteFiles", "Photo_Bilder_nach_dem_Archivieren_löschen"}
    Private ReadOnly Vorher As New Dictionary(Of String, String)

    Public Sub New()
        For Each Name In Namen
            Vorher(Name) = Lies("Konfiguration", Name)
            Schreibe("Konfiguration", Name, Nothing)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Name In Namen
            ' VB compares Nothing and an empty string as equal, so a key that was missing or empty
            ' is written back as Nothing, as in the constructor.
            Schreibe("Konfiguration", Name, If(Vorher(Name) = "", Nothing, Vorher(Name)))
        Next
    End Sub

    <Fact>
    Public Sub OldValuesMoveToTheNewNamesWithoutOverwritingNewOnes()
        Schreibe("Konfiguration", "KonfigUserDir1", "/praxis/fotos")
        Schreibe("Konfiguration", "KonfigUserDir2", "/praxis/alt")
        ' Set beforehand so the assertion can show that the old KonfigUserDir2 value does not
        ' overwrite an existing new one.
        Schreibe("Konfiguration", "Photo_Favorit2_Verzeichnis", "/praxis/neu")
        Schreibe("Konfiguration", "KonfigButtonText3", "Wunden")
        Schreibe("Konfiguration", "KonfigPhotoLoad1", "0")
        Schreibe("Konfiguration", "KonfigPhotoLoad3", "1")
        Schreibe("Konfiguration", "PhotoDeleteFiles", "1")

        Using Form As New BraviNex.frmUpdate()
            Form.RegistryChanges()
        End Using

        Assert.Equal("/praxis/fotos", Lies("Konfiguration", "Photo_Favorit1_Verzeichnis"))
        Assert.Equal("/praxis/neu", Lies("Konfiguration", "Photo_Favorit2_Verzeichnis"))
        Assert.Equal("Wunden", Lies("Konfiguration", "Photo_Favorit3_Bezeichnung"))
        ' Of the load flags only KonfigPhotoLoad3 is 1 (2 stays cleared), and the favourite to
        ' load at start is expected to be 3.
        Assert.Equal("3", Lies("Konfiguration", "Photo_Favorit_Beim_Start_Laden"))
        Assert.True(CBool(Lies("Konfiguration", "Photo_Bilder_nach_dem_Archivieren_löschen")))
    End Sub

End Class
