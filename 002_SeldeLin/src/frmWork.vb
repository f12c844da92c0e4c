''' <summary>
''' Keeps the main MDI form disabled while this form is open; closing this form, or double-clicking
''' its picture box, enables the MDI form again.
''' </summary>
Public Class frmWork

    Private Sub frmWork_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MDIform.Enabled = True
    End Sub

    Private Sub frmWork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = False
        MDIform.Enabled = False

    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        MDIform.Enabled = True
        Me.Close()
    End Sub
End Class
