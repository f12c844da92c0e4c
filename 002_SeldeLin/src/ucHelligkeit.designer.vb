<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHelligkeit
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GbSättigung = New System.Windows.Forms.GroupBox()
        Me.LbWertSättigung = New System.Windows.Forms.Label()
        Me.TbSättigung = New System.Windows.Forms.TrackBar()
        Me.GbGamma = New System.Windows.Forms.GroupBox()
        Me.LbWertGamma = New System.Windows.Forms.Label()
        Me.TbGamma = New System.Windows.Forms.TrackBar()
        Me.GbKontrast = New System.Windows.Forms.GroupBox()
        Me.LbWertKontrast = New System.Windows.Forms.Label()
        Me.TbKontrast = New System.Windows.Forms.TrackBar()
        Me.GbHelligkeit = New System.Windows.Forms.GroupBox()
        Me.LbWertHelligkeit = New System.Windows.Forms.Label()
        Me.TbHelligkeit = New System.Windows.Forms.TrackBar()
        Me.GdViewer1 = New GdPicture12.GdViewer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnAnwenden = New System.Windows.Forms.Button()
        Me.BtnZurücksetzen = New System.Windows.Forms.Button()
        Me.BtnAbbrechen = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GbSättigung.SuspendLayout()
        CType(Me.TbSättigung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbGamma.SuspendLayout()
        CType(Me.TbGamma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbKontrast.SuspendLayout()
        CType(Me.TbKontrast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbHelligkeit.SuspendLayout()
        CType(Me.TbHelligkeit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GbSättigung)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GbGamma)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GbKontrast)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GbHelligkeit)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GdViewer1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(300, 562)
        Me.SplitContainer1.SplitterDistance = 290
        Me.SplitContainer1.TabIndex = 0
        '
        'GbSättigung
        '
        Me.GbSättigung.Controls.Add(Me.LbWertSättigung)
        Me.GbSättigung.Controls.Add(Me.TbSättigung)
        Me.GbSättigung.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbSättigung.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbSättigung.Location = New System.Drawing.Point(0, 207)
        Me.GbSättigung.Name = "GbSättigung"
        Me.GbSättigung.Size = New System.Drawing.Size(300, 69)
        Me.GbSättigung.TabIndex = 3
        Me.GbSättigung.TabStop = False
        Me.GbSättigung.Text = "Farbsättigung"
        '
        'LbWertSättigung
        '
        Me.LbWertSättigung.BackColor = System.Drawing.Color.Transparent
        Me.LbWertSättigung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertSättigung.Location = New System.Drawing.Point(3, 50)
        Me.LbWertSättigung.Name = "LbWertSättigung"
        Me.LbWertSättigung.Size = New System.Drawing.Size(294, 16)
        Me.LbWertSättigung.TabIndex = 1
        Me.LbWertSättigung.Text = "0"
        Me.LbWertSättigung.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TbSättigung
        '
        Me.TbSättigung.Dock = System.Windows.Forms.DockStyle.Top
        Me.TbSättigung.Location = New System.Drawing.Point(3, 19)
        Me.TbSättigung.Maximum = 100
        Me.TbSättigung.Minimum = -100
        Me.TbSättigung.Name = "TbSättigung"
        Me.TbSättigung.Size = New System.Drawing.Size(294, 45)
        Me.TbSättigung.TabIndex = 0
        Me.TbSättigung.TickFrequency = 0
        '
        'GbGamma
        '
        Me.GbGamma.Controls.Add(Me.LbWertGamma)
        Me.GbGamma.Controls.Add(Me.TbGamma)
        Me.GbGamma.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbGamma.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbGamma.Location = New System.Drawing.Point(0, 138)
        Me.GbGamma.Name = "GbGamma"
        Me.GbGamma.Size = New System.Drawing.Size(300, 69)
        Me.GbGamma.TabIndex = 2
        Me.GbGamma.TabStop = False
        Me.GbGamma.Text = "Gamma"
        '
        'LbWertGamma
        '
        Me.LbWertGamma.BackColor = System.Drawing.Color.Transparent
        Me.LbWertGamma.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertGamma.Location = New System.Drawing.Point(3, 50)
        Me.LbWertGamma.Name = "LbWertGamma"
        Me.LbWertGamma.Size = New System.Drawing.Size(294, 16)
        Me.LbWertGamma.TabIndex = 1
        Me.LbWertGamma.Text = "0"
        Me.LbWertGamma.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TbGamma
        '
        Me.TbGamma.Dock = System.Windows.Forms.DockStyle.Top
        Me.TbGamma.Location = New System.Drawing.Point(3, 19)
        Me.TbGamma.Maximum = 100
        Me.TbGamma.Minimum = -100
        Me.TbGamma.Name = "TbGamma"
        Me.TbGamma.Size = New System.Drawing.Size(294, 45)
        Me.TbGamma.TabIndex = 0
        Me.TbGamma.TickFrequency = 0
        '
        'GbKontrast
        '
        Me.GbKontrast.Controls.Add(Me.LbWertKontrast)
        Me.GbKontrast.Controls.Add(Me.TbKontrast)
        Me.GbKontrast.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbKontrast.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbKontrast.Location = New System.Drawing.Point(0, 69)
        Me.GbKontrast.Name = "GbKontrast"
        Me.GbKontrast.Size = New System.Drawing.Size(300, 69)
        Me.GbKontrast.TabIndex = 1
        Me.GbKontrast.TabStop = False
        Me.GbKontrast.Text = "Kontrast"
        '
        'LbWertKontrast
        '
        Me.LbWertKontrast.BackColor = System.Drawing.Color.Transparent
        Me.LbWertKontrast.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertKontrast.Location = New System.Drawing.Point(3, 50)
        Me.LbWertKontrast.Name = "LbWertKontrast"
        Me.LbWertKontrast.Size = New System.Drawing.Size(294, 16)
        Me.LbWertKontrast.TabIndex = 1
        Me.LbWertKontrast.Text = "0"
        Me.LbWertKontrast.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TbKontrast
        '
        Me.TbKontrast.Dock = System.Windows.Forms.DockStyle.Top
        Me.TbKontrast.Location = New System.Drawing.Point(3, 19)
        Me.TbKontrast.Maximum = 100
        Me.TbKontrast.Minimum = -100
        Me.TbKontrast.Name = "TbKontrast"
        Me.TbKontrast.Size = New System.Drawing.Size(294, 45)
        Me.TbKontrast.TabIndex = 0
        Me.TbKontrast.TickFrequency = 0
        '
        'GbHelligkeit
        '
        Me.GbHelligkeit.Controls.Add(Me.LbWertHelligkeit)
        Me.GbHelligkeit.Controls.Add(Me.TbHelligkeit)
        Me.GbHelligkeit.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbHelligkeit.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbHelligkeit.Location = New System.Drawing.Point(0, 0)
        Me.GbHelligkeit.Name = "GbHelligkeit"
        Me.GbHelligkeit.Size = New System.Drawing.Size(300, 69)
        Me.GbHelligkeit.TabIndex = 0
        Me.GbHelligkeit.TabStop = False
        Me.GbHelligkeit.Text = "Helligkeit"
        '
        'LbWertHelligkeit
        '
        Me.LbWertHelligkeit.BackColor = System.Drawing.Color.Transparent
        Me.LbWertHelligkeit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertHelligkeit.Location = New System.Drawing.Point(3, 50)
        Me.LbWertHelligkeit.Name = "LbWertHelligkeit"
        Me.LbWertHelligkeit.Size = New System.Drawing.Size(294, 16)
        Me.LbWertHelligkeit.TabIndex = 1
        Me.LbWertHelligkeit.Text = "0"
        Me.LbWertHelligkeit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TbHelligkeit
        '
        Me.TbHelligkeit.Dock = System.Windows.Forms.DockStyle.Top
        Me.TbHelligkeit.Location = New System.Drawing.Point(3, 19)
        Me.TbHelligkeit.Maximum = 100
        Me.TbHelligkeit.Minimum = -100
        Me.TbHelligkeit.Name = "TbHelligkeit"
        Me.TbHelligkeit.Size = New System.Drawing.Size(294, 45)
        Me.TbHelligkeit.TabIndex = 0
        Me.TbHelligkeit.TickFrequency = 0
        '
        'GdViewer1
        '
        Me.GdViewer1.AllowDropFile = False
        Me.GdViewer1.AnimateGIF = False
        Me.GdViewer1.AnnotationDropShadow = False
        Me.GdViewer1.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GdViewer1.AnnotationResizeRotateHandlesScale = 1.0!
        Me.GdViewer1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.GdViewer1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.GdViewer1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.GdViewer1.BackgroundImage = Nothing
        Me.GdViewer1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GdViewer1.ContinuousViewMode = True
        Me.GdViewer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.GdViewer1.DisplayQuality = CType(64, GdPicture12.DisplayQuality)
        Me.GdViewer1.DisplayQualityAuto = True
        Me.GdViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GdViewer1.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.GdViewer1.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.GdViewer1.EnabledProgressBar = True
        Me.GdViewer1.EnableICM = True
        Me.GdViewer1.EnableMenu = True
        Me.GdViewer1.EnableMouseWheel = True
        Me.GdViewer1.EnableTextSelection = True
        Me.GdViewer1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.GdViewer1.ForceScrollBars = False
        Me.GdViewer1.ForceTemporaryModeForImage = False
        Me.GdViewer1.ForceTemporaryModeForPDF = False
        Me.GdViewer1.ForeColor = System.Drawing.Color.Black
        Me.GdViewer1.Gamma = 1.0!
        Me.GdViewer1.HQAnnotationRendering = True
        Me.GdViewer1.IgnoreDocumentResolution = False
        Me.GdViewer1.KeepDocumentPosition = False
        Me.GdViewer1.Location = New System.Drawing.Point(0, 0)
        Me.GdViewer1.LockViewer = False
        Me.GdViewer1.MagnifierHeight = 90
        Me.GdViewer1.MagnifierWidth = 160
        Me.GdViewer1.MagnifierZoomX = 2.0!
        Me.GdViewer1.MagnifierZoomY = 2.0!
        Me.GdViewer1.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.GdViewer1.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.GdViewer1.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.GdViewer1.Name = "GdViewer1"
        Me.GdViewer1.OptimizeDrawingSpeed = True
        Me.GdViewer1.PdfDisplayFormField = True
        Me.GdViewer1.PdfEnableFileLinks = True
        Me.GdViewer1.PdfEnableLinks = True
        Me.GdViewer1.PdfIncreaseTextContrast = False
        Me.GdViewer1.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.GdViewer1.PdfShowDialogForPassword = True
        Me.GdViewer1.PdfShowOpenFileDialogForDecryption = True
        Me.GdViewer1.PdfVerifyDigitalCertificates = False
        Me.GdViewer1.RectBorderColor = System.Drawing.Color.Black
        Me.GdViewer1.RectBorderSize = 1
        Me.GdViewer1.RectIsEditable = True
        Me.GdViewer1.RegionsAreEditable = True
        Me.GdViewer1.ScrollBars = True
        Me.GdViewer1.ScrollLargeChange = CType(50, Short)
        Me.GdViewer1.ScrollSmallChange = CType(1, Short)
        Me.GdViewer1.SilentMode = True
        Me.GdViewer1.Size = New System.Drawing.Size(300, 235)
        Me.GdViewer1.TabIndex = 2
        Me.GdViewer1.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.GdViewer1.Zoom = 0R
        Me.GdViewer1.ZoomCenterAtMousePosition = False
        Me.GdViewer1.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.GdViewer1.ZoomStep = 25
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnAnwenden)
        Me.Panel1.Controls.Add(Me.BtnZurücksetzen)
        Me.Panel1.Controls.Add(Me.BtnAbbrechen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 235)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(300, 33)
        Me.Panel1.TabIndex = 0
        '
        'BtnAnwenden
        '
        Me.BtnAnwenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAnwenden.AutoSize = True
        Me.BtnAnwenden.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAnwenden.Location = New System.Drawing.Point(0, 4)
        Me.BtnAnwenden.Name = "BtnAnwenden"
        Me.BtnAnwenden.Size = New System.Drawing.Size(86, 29)
        Me.BtnAnwenden.TabIndex = 3
        Me.BtnAnwenden.Text = "Anwenden"
        Me.BtnAnwenden.UseVisualStyleBackColor = True
        '
        'BtnZurücksetzen
        '
        Me.BtnZurücksetzen.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnZurücksetzen.AutoSize = True
        Me.BtnZurücksetzen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnZurücksetzen.Location = New System.Drawing.Point(95, 4)
        Me.BtnZurücksetzen.Name = "BtnZurücksetzen"
        Me.BtnZurücksetzen.Size = New System.Drawing.Size(113, 29)
        Me.BtnZurücksetzen.TabIndex = 2
        Me.BtnZurücksetzen.Text = "Zurücksetzten"
        Me.BtnZurücksetzen.UseVisualStyleBackColor = True
        '
        'BtnAbbrechen
        '
        Me.BtnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAbbrechen.AutoSize = True
        Me.BtnAbbrechen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAbbrechen.Location = New System.Drawing.Point(214, 4)
        Me.BtnAbbrechen.Name = "BtnAbbrechen"
        Me.BtnAbbrechen.Size = New System.Drawing.Size(88, 29)
        Me.BtnAbbrechen.TabIndex = 0
        Me.BtnAbbrechen.Text = "Abbrechen"
        Me.BtnAbbrechen.UseVisualStyleBackColor = True
        '
        'ucHelligkeit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ucHelligkeit"
        Me.Size = New System.Drawing.Size(300, 562)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GbSättigung.ResumeLayout(False)
        Me.GbSättigung.PerformLayout()
        CType(Me.TbSättigung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbGamma.ResumeLayout(False)
        Me.GbGamma.PerformLayout()
        CType(Me.TbGamma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbKontrast.ResumeLayout(False)
        Me.GbKontrast.PerformLayout()
        CType(Me.TbKontrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbHelligkeit.ResumeLayout(False)
        Me.GbHelligkeit.PerformLayout()
        CType(Me.TbHelligkeit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GbSättigung As System.Windows.Forms.GroupBox
    Friend WithEvents LbWertSättigung As System.Windows.Forms.Label
    Friend WithEvents TbSättigung As System.Windows.Forms.TrackBar
    Friend WithEvents GbGamma As System.Windows.Forms.GroupBox
    Friend WithEvents LbWertGamma As System.Windows.Forms.Label
    Friend WithEvents TbGamma As System.Windows.Forms.TrackBar
    Friend WithEvents GbKontrast As System.Windows.Forms.GroupBox
    Friend WithEvents LbWertKontrast As System.Windows.Forms.Label
    Friend WithEvents TbKontrast As System.Windows.Forms.TrackBar
    Friend WithEvents GbHelligkeit As System.Windows.Forms.GroupBox
    Friend WithEvents LbWertHelligkeit As System.Windows.Forms.Label
    Friend WithEvents TbHelligkeit As System.Windows.Forms.TrackBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnAnwenden As System.Windows.Forms.Button
    Friend WithEvents BtnZurücksetzen As System.Windows.Forms.Button
    Friend WithEvents BtnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents GdViewer1 As GdPicture12.GdViewer
End Class
