''' <summary>
''' Form that clears its thumbnail viewer whenever the form is closing.
''' </summary>
Public Class ViewerTest
    Private Sub ViewerTest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        UcThumbnailViewer1.ClearViewer()
    End Sub
End Class
