''' <summary>
''' Fades the form out and closes it: tmrStart switches itself off and starts tmrSlideOut, which
''' lowers Opacity by 0.05 per tick until zero.
''' </summary>
Public Class frmStateOK

    Private Sub tmrSlideOut_Tick(sender As System.Object, e As System.EventArgs) Handles tmrSlideOut.Tick
        If Me.Opacity <= 0 Then
            Me.Close()
            Exit Sub
        End If
        Me.Opacity -= 0.05
    End Sub

    Private Sub tmrStart_Tick(sender As System.Object, e As System.EventArgs) Handles tmrStart.Tick
        tmrStart.Enabled = False
        tmrSlideOut.Enabled = True
    End Sub


End Class
