''' <summary>
''' Vorschaubilder mit Anzeige: Dateien (PDF, TIFF, Bilder), die auf die Vorschaubilder gezogen
''' werden, erscheinen als Vorschaubild; das gewählte wird daneben angezeigt.
''' </summary>
Public Class ucThumbnailViewer

    Private Sub ThumbnailEx1_ItemSelectionChanged(ByVal Idx As Integer, ByVal Selected As Boolean) Handles ThumbnailEx1.ItemSelectionChanged
        If Not Selected Then Exit Sub
        GdViewer1.CloseDocument()
        If ThumbnailEx1.GetItemFileSource(Idx) <> "" Then GdViewer1.DisplayFromFile(ThumbnailEx1.GetItemFileSource(Idx))
    End Sub

    ''' <summary>Schließt das angezeigte Dokument und entfernt alle Vorschaubilder.</summary>
    Public Sub ClearViewer()
        GdViewer1.CloseDocument()
        ThumbnailEx1.ClearAllItems()
    End Sub

End Class
