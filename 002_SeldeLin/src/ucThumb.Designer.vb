<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucThumb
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
        Me.thumb = New GdPicture12.ThumbnailEx()
        Me.SuspendLayout()
        '
        'thumb
        '
        Me.thumb.AllowDropFiles = False
        Me.thumb.AllowMoveItems = False
        Me.thumb.BackColor = System.Drawing.Color.White
        Me.thumb.CheckBoxes = False
        Me.thumb.CheckBoxesMarginLeft = 0
        Me.thumb.CheckBoxesMarginTop = 0
        Me.thumb.DefaultItemTextPrefixe = "Page "
        Me.thumb.DisplayAnnotations = True
        Me.thumb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.thumb.HorizontalTextAlignment = CType(1, GdPicture12.TextAlignment)
        Me.thumb.HotTracking = False
        Me.thumb.Location = New System.Drawing.Point(0, 0)
        Me.thumb.LockGdViewerEvents = False
        Me.thumb.Margin = New System.Windows.Forms.Padding(0)
        Me.thumb.MultiSelect = False
        Me.thumb.Name = "thumb"
        Me.thumb.OwnDrop = False
        Me.thumb.PauseThumbsLoading = False
        Me.thumb.PdfIncreaseTextContrast = False
        Me.thumb.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.thumb.PreloadAllItems = True
        Me.thumb.RotateExif = True
        Me.thumb.SelectedThumbnailBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.thumb.ShowText = True
        Me.thumb.Size = New System.Drawing.Size(354, 342)
        Me.thumb.TabIndex = 0
        Me.thumb.TextMarginLeft = 0
        Me.thumb.TextMarginTop = 0
        Me.thumb.ThumbnailAlignment = CType(2, GdPicture12.ThumbnailAlignment)
        Me.thumb.ThumbnailBackColor = System.Drawing.Color.White
        Me.thumb.ThumbnailBorder = False
        Me.thumb.ThumbnailForeColor = System.Drawing.Color.Black
        Me.thumb.ThumbnailSize = New System.Drawing.Size(240, 240)
        Me.thumb.ThumbnailSpacing = New System.Drawing.Size(0, 0)
        Me.thumb.VerticalTextAlignment = CType(1, GdPicture12.TextAlignment)
        '
        'ucThumb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.thumb)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucThumb"
        Me.Size = New System.Drawing.Size(354, 342)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents thumb As GdPicture12.ThumbnailEx

End Class
