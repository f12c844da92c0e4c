<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFastAccessBar
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.toolbar = New System.Windows.Forms.ToolStrip()
        Me.btnArchiv = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnScannen = New System.Windows.Forms.ToolStripButton()
        Me.btnVideo = New System.Windows.Forms.ToolStripButton()
        Me.btnFax = New System.Windows.Forms.ToolStripButton()
        Me.btnScreenShot = New System.Windows.Forms.ToolStripButton()
        Me.btnPhoto = New System.Windows.Forms.ToolStripButton()
        Me.btnDateien = New System.Windows.Forms.ToolStripButton()
        Me.btnImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btneMail = New System.Windows.Forms.ToolStripButton()
        Me.btnMessage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.btnFernwartung = New System.Windows.Forms.ToolStripButton()
        Me.toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'toolbar
        '
        Me.toolbar.AllowMerge = False
        Me.toolbar.AutoSize = False
        Me.toolbar.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.toolbar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.toolbar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolbar.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnArchiv, Me.ToolStripSeparator1, Me.btnScannen, Me.btnVideo, Me.btnFax, Me.btnScreenShot, Me.btnPhoto, Me.btnDateien, Me.btnImage, Me.ToolStripSeparator2, Me.btneMail, Me.btnMessage, Me.ToolStripSeparator3, Me.ToolStripButton1, Me.btnFernwartung})
        Me.toolbar.Location = New System.Drawing.Point(0, 0)
        Me.toolbar.Name = "toolbar"
        Me.toolbar.ShowItemToolTips = False
        Me.toolbar.Size = New System.Drawing.Size(1179, 76)
        Me.toolbar.TabIndex = 10
        Me.toolbar.Text = "ToolStrip1"
        '
        'btnArchiv
        '
        Me.btnArchiv.ForeColor = System.Drawing.Color.DimGray
        Me.btnArchiv.Image = My.Resources.Resources.Archiv
        Me.btnArchiv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnArchiv.Name = "btnArchiv"
        Me.btnArchiv.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.btnArchiv.Size = New System.Drawing.Size(83, 73)
        Me.btnArchiv.Text = "Archiv"
        Me.btnArchiv.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnArchiv.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 76)
        '
        'btnScannen
        '
        Me.btnScannen.ForeColor = System.Drawing.Color.DimGray
        Me.btnScannen.Image = My.Resources.Resources.Scannen
        Me.btnScannen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScannen.Name = "btnScannen"
        Me.btnScannen.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.btnScannen.Size = New System.Drawing.Size(79, 73)
        Me.btnScannen.Text = "Scannen"
        Me.btnScannen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnScannen.ToolTipText = "Scannen"
        '
        'btnVideo
        '
        Me.btnVideo.ForeColor = System.Drawing.Color.DimGray
        Me.btnVideo.Image = My.Resources.Resources.Security_Camera
        Me.btnVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnVideo.Size = New System.Drawing.Size(91, 73)
        Me.btnVideo.Text = "Video/Sono"
        Me.btnVideo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnFax
        '
        Me.btnFax.ForeColor = System.Drawing.Color.DimGray
        Me.btnFax.Image = My.Resources.Resources.Fax
        Me.btnFax.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFax.Name = "btnFax"
        Me.btnFax.Padding = New System.Windows.Forms.Padding(13, 0, 13, 0)
        Me.btnFax.Size = New System.Drawing.Size(78, 73)
        Me.btnFax.Text = "Fax"
        Me.btnFax.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnScreenShot
        '
        Me.btnScreenShot.ForeColor = System.Drawing.Color.DimGray
        Me.btnScreenShot.Image = My.Resources.Resources.ScreenShot
        Me.btnScreenShot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScreenShot.Name = "btnScreenShot"
        Me.btnScreenShot.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnScreenShot.Size = New System.Drawing.Size(93, 73)
        Me.btnScreenShot.Text = "ScreenShot"
        Me.btnScreenShot.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnPhoto
        '
        Me.btnPhoto.ForeColor = System.Drawing.Color.DimGray
        Me.btnPhoto.Image = My.Resources.Resources.Camera
        Me.btnPhoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPhoto.Name = "btnPhoto"
        Me.btnPhoto.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnPhoto.Size = New System.Drawing.Size(72, 73)
        Me.btnPhoto.Text = "Foto"
        Me.btnPhoto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnDateien
        '
        Me.btnDateien.ForeColor = System.Drawing.Color.DimGray
        Me.btnDateien.Image = My.Resources.Resources.Folder
        Me.btnDateien.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDateien.Name = "btnDateien"
        Me.btnDateien.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.btnDateien.Size = New System.Drawing.Size(76, 73)
        Me.btnDateien.Text = "Dateien"
        Me.btnDateien.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnImage
        '
        Me.btnImage.ForeColor = System.Drawing.Color.DimGray
        Me.btnImage.Image = My.Resources.Resources.Stift
        Me.btnImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.btnImage.Size = New System.Drawing.Size(88, 73)
        Me.btnImage.Text = "ImageTool"
        Me.btnImage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 76)
        '
        'btneMail
        '
        Me.btneMail.ForeColor = System.Drawing.Color.DimGray
        Me.btneMail.Image = My.Resources.Resources.eMail
        Me.btneMail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btneMail.Name = "btneMail"
        Me.btneMail.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btneMail.Size = New System.Drawing.Size(72, 73)
        Me.btneMail.Text = "E-Mail"
        Me.btneMail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnMessage
        '
        Me.btnMessage.ForeColor = System.Drawing.Color.DimGray
        Me.btnMessage.Image = My.Resources.Resources.Email_Contacts
        Me.btnMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMessage.Name = "btnMessage"
        Me.btnMessage.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.btnMessage.Size = New System.Drawing.Size(85, 73)
        Me.btnMessage.Text = "Nachricht"
        Me.btnMessage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 76)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.DimGray
        Me.ToolStripButton1.Image = My.Resources.Resources.Copy
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.ToolStripButton1.Size = New System.Drawing.Size(78, 73)
        Me.ToolStripButton1.Text = "Kopieren"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnFernwartung
        '
        Me.btnFernwartung.ForeColor = System.Drawing.Color.DimGray
        Me.btnFernwartung.Image = My.Resources.Resources.Support
        Me.btnFernwartung.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFernwartung.Name = "btnFernwartung"
        Me.btnFernwartung.Size = New System.Drawing.Size(95, 73)
        Me.btnFernwartung.Text = "Fernwartung"
        Me.btnFernwartung.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFernwartung.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmFastAccessBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1179, 76)
        Me.ControlBox = False
        Me.Controls.Add(Me.toolbar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmFastAccessBar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SeldeLin"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.toolbar.ResumeLayout(False)
        Me.toolbar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Timer1 As Timer
    Friend WithEvents toolbar As ToolStrip
    Friend WithEvents btnArchiv As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnScannen As ToolStripButton
    Friend WithEvents btnVideo As ToolStripButton
    Friend WithEvents btnFax As ToolStripButton
    Friend WithEvents btnScreenShot As ToolStripButton
    Friend WithEvents btnPhoto As ToolStripButton
    Friend WithEvents btnDateien As ToolStripButton
    Friend WithEvents btnImage As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btneMail As ToolStripButton
    Friend WithEvents btnMessage As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnFernwartung As ToolStripButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
End Class
