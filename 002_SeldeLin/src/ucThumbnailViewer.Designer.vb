<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucThumbnailViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ThumbnailEx1 = New GdPicture12.ThumbnailEx()
        Me.GdViewer1 = New GdPicture12.GdViewer()
        Me.SuspendLayout()
        '
        'ThumbnailEx1
        '
        Me.ThumbnailEx1.AllowDropFiles = True
        Me.ThumbnailEx1.BackColor = System.Drawing.Color.White
        Me.ThumbnailEx1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ThumbnailEx1.Location = New System.Drawing.Point(0, 0)
        Me.ThumbnailEx1.Name = "ThumbnailEx1"
        Me.ThumbnailEx1.Size = New System.Drawing.Size(180, 488)
        Me.ThumbnailEx1.TabIndex = 0
        Me.ThumbnailEx1.ThumbnailSize = New System.Drawing.Size(128, 128)
        '
        'GdViewer1
        '
        Me.GdViewer1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.GdViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GdViewer1.Location = New System.Drawing.Point(180, 0)
        Me.GdViewer1.Name = "GdViewer1"
        Me.GdViewer1.Size = New System.Drawing.Size(800, 488)
        Me.GdViewer1.TabIndex = 1
        Me.GdViewer1.ZoomMode = GdPicture12.ViewerZoomMode.ZoomModeFitToViewer
        '
        'ucThumbnailViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GdViewer1)
        Me.Controls.Add(Me.ThumbnailEx1)
        Me.Name = "ucThumbnailViewer"
        Me.Size = New System.Drawing.Size(980, 488)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ThumbnailEx1 As GdPicture12.ThumbnailEx
    Friend WithEvents GdViewer1 As GdPicture12.GdViewer

End Class
