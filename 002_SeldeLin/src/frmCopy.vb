''' <summary>
''' Kopieren aus der Zugriffsleiste: ein Rahmen, der über einen Bereich des Bildschirms gelegt
''' wird (verschieben und in der Größe ändern); "Kopieren" legt das Bild dieses Bereichs in die
''' Zwischenablage, von wo es z. B. im Scan-Modul eingefügt werden kann.
''' </summary>
Public Class frmCopy

    Private Sub btnKopieren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKopieren.Click
        ' Der Bereich ist die Fläche innerhalb des Rahmens, ohne die Leiste mit den Schaltflächen.
        Dim Bereich As Rectangle = RectangleToScreen(New Rectangle(0, 0, ClientSize.Width, ClientSize.Height - pnlLeiste.Height))
        ' Die Fenster darunter zeichnen sich neu, bevor der Bereich gelesen wird.
        Me.Visible = False
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(30)
        Next
        ' Das Bild bleibt der Zwischenablage überlassen.
        Dim Bild As New Bitmap(Bereich.Width, Bereich.Height)
        Using g As Graphics = Graphics.FromImage(Bild)
            g.CopyFromScreen(Bereich.Location, Point.Empty, Bereich.Size)
        End Using
        BildInZwischenablage(Bild)
        Me.Close()
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

End Class
