''' <summary>
''' Previews brightness, contrast, saturation and gamma changes on a GdPicture image.
''' LadeGdPictureId must run first: it shows the source image and stores its handle. Each slider
''' change then adjusts a fresh clone of that source, so the original image stays unchanged. The
''' reset button shows the original again and zeroes the sliders. The cancel button releases the
''' clone and ends the viewer display.
''' </summary>
Public Class ucHelligkeit

    Property _gdpID As Integer
    ''' <summary>
    ''' Handle of the adjusted clone; it stays 0 until the first adjustment.
    ''' </summary>
    Property _copyGdpId As Integer

    Sub LadeGdPictureId(GdpId As Integer)
        GdViewer1.DisplayFromGdPictureImage(GdpId)
        _gdpID = GdpId
    End Sub

    Private Sub TbHelligkeit_ValueChanged(sender As Object, e As EventArgs) Handles TbHelligkeit.ValueChanged
        LbWertHelligkeit.Text = TbHelligkeit.Value.ToString
        ChangeAdjustmentValue()
    End Sub

    Private Sub TbKontrast_ValueChanged(sender As Object, e As EventArgs) Handles TbKontrast.ValueChanged
        LbWertKontrast.Text = TbKontrast.Value.ToString
        ChangeAdjustmentValue()
    End Sub

    Private Sub TbGamma_ValueChanged(sender As Object, e As EventArgs) Handles TbGamma.ValueChanged
        LbWertGamma.Text = TbGamma.Value.ToString
        ChangeAdjustmentValue()
    End Sub

    Private Sub TbSättigung_ValueChanged(sender As Object, e As EventArgs) Handles TbSättigung.ValueChanged
        LbWertSättigung.Text = TbSättigung.Value.ToString
        ChangeAdjustmentValue()
    End Sub

    Private Sub ChangeAdjustmentValue()

        Dim imaging As New GdPicture12.GdPictureImaging
        ' A value of 0 means no clone exists yet, so nothing is released.
        If Not _copyGdpId = 0 Then
            imaging.ReleaseGdPictureImage(_copyGdpId)
        End If

        ' Cloning from the source each time makes the values absolute rather than cumulative:
        ' brightness 10 then 20 gives 20, not 30.
        _copyGdpId = imaging.CreateClonedGdPictureImage(_gdpID)

        imaging.SetBCSG(_copyGdpId,
                        TbHelligkeit.Value,
                        TbKontrast.Value,
                        TbSättigung.Value,
                        TbGamma.Value)
        GdViewer1.DisplayFromGdPictureImage(_copyGdpId)
    End Sub


    Private Sub BtnZurücksetzen_Click(sender As Object, e As EventArgs) Handles BtnZurücksetzen.Click
        GdViewer1.DisplayFromGdPictureImage(_gdpID)
        Dim imaging As New GdPicture12.GdPictureImaging
        imaging.ReleaseGdPictureImage(_copyGdpId)
        WerteZurücksetzen()
    End Sub

    Private Sub BtnAbbrechen_Click(sender As Object, e As EventArgs) Handles BtnAbbrechen.Click
        Dim imaging As New GdPicture12.GdPictureImaging
        imaging.ReleaseGdPictureImage(_copyGdpId)
        My.Forms.frmArchiv.UcViewerNeu1.DarstellungBeenden()
    End Sub

    ''' <summary>
    ''' Each assignment that changes a value raises that slider's ValueChanged handler, which builds
    ''' and displays a new clone.
    ''' </summary>
    Private Sub WerteZurücksetzen()
        TbGamma.Value = 0
        TbHelligkeit.Value = 0
        TbKontrast.Value = 0
        TbSättigung.Value = 0
    End Sub


End Class
