''' <summary>
''' Clicking the viewer redisplays the page number kept in its Tag and toggles whether the marker
''' panel is shown.
''' </summary>
Public Class ucStapelScan


    Private Sub viewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles viewer.Click
        viewer.DisplayPage(CInt(viewer.Tag))

        If pnlMarkiert.Visible = False Then
            pnlMarkiert.Visible = True
        Else
            pnlMarkiert.Visible = False
        End If


    End Sub
End Class
