''' <summary>
''' Shows a batch of scanned GdPicture images, one ucStapelScan control each, and hands them back to
''' MDIform. The caller fills GdpImageIdList before the form loads, and Load builds a viewer for
''' each non-zero ID, storing the ID in viewer.Tag. Accepting moves the marked IDs into
''' MDIform.GdpimagingIdListe and leaves the unmarked rest in GdpImagIdListeStapelscan. Discarding
''' releases every shown image and clears the shared list.
''' </summary>
Public Class frmStapelScan
    Public GdpImageIdList As List(Of Integer) = New List(Of Integer)

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ImgX As New GdPicture12.GdPictureImaging
        If MsgBox("Möchten Sie alle noch vorhandenen Seiten löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Frage...") = MsgBoxResult.Yes Then
            For Each nucA As ucStapelScan In pnlImages.Controls
                ' The image ID is read back from viewer.Tag, where LoadNewImage stored it.
                ImgX.ReleaseGdPictureImage(CInt(nucA.viewer.Tag))
            Next
            ReleaseGDPImageIdList(GdpImageIdList)
            MDIform.GdpimagingIdListe.Clear()
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ÜbergebeAlleMarkiertenSeiten()
        Me.Close()
    End Sub

    Private Sub frmStapelScan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If GdpImageIdList.Count = 0 Then
            MDIform.GdpimagingIdListe.Clear()
        End If

        For Each Bild As Integer In GdpImageIdList
            ' An ID of zero is skipped, so no viewer is created for it.
            If Bild = 0 Then
            Else
                LoadNewImage(Bild)
            End If
        Next
    End Sub
    Public Sub LoadNewImage(ImageID As Integer)

        'Create a new viewer control
        pnlImages.SuspendLayout()
        Dim nucStapel As New ucStapelScan
        nucStapel.pnlMarkiert.Visible = False
        nucStapel.viewer.DisplayFromGdPictureImage(ImageID)
        nucStapel.viewer.Tag = ImageID
        pnlImages.Controls.Add(nucStapel)
        pnlImages.ResumeLayout()
    End Sub

    Public Sub LöscheAlleMarkiertenEinträge()
        pnlImages.SuspendLayout()
' After each removal the loop starts again from the first control, until a full pass finds no
' marked control left.
Reloop:
        For Each ucamarkiert As ucStapelScan In pnlImages.Controls
            If ucamarkiert.pnlMarkiert.Visible = True Then
                pnlImages.Controls.Remove(ucamarkiert)
                GoTo Reloop
            End If
        Next
        pnlImages.ResumeLayout()
        pnlImages.Refresh()
    End Sub
    Public Sub ÜbergebeAlleMarkiertenSeiten()
        For Each ucamarkiert As ucStapelScan In pnlImages.Controls
            If ucamarkiert.pnlMarkiert.Visible = True Then
                MDIform.GdpimagingIdListe.Add(CInt(ucamarkiert.viewer.Tag))
                ' Taking out each marked ID leaves only the unmarked IDs, which become the
                ' remaining batch below.
                GdpImageIdList.Remove(CInt(ucamarkiert.viewer.Tag))
            End If
        Next
        ' Cleared first so the batch list holds only what is left after this transfer.
        MDIform.GdpImagIdListeStapelscan.Clear()
        If GdpImageIdList.Count <> 0 Then
            MDIform.GdpImagIdListeStapelscan.AddRange(GdpImageIdList)
        End If
    End Sub


End Class
