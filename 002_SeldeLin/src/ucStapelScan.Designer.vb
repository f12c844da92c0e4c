<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStapelScan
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
        Me.pnlMarkiert = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblMarkiert = New System.Windows.Forms.Label()
        Me.viewer = New GdPicture12.GdViewer()
        Me.pnlMarkiert.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMarkiert
        '
        Me.pnlMarkiert.BackColor = System.Drawing.Color.Transparent
        Me.pnlMarkiert.Controls.Add(Me.PictureBox1)
        Me.pnlMarkiert.Controls.Add(Me.lblMarkiert)
        Me.pnlMarkiert.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMarkiert.Location = New System.Drawing.Point(0, 0)
        Me.pnlMarkiert.Name = "pnlMarkiert"
        Me.pnlMarkiert.Size = New System.Drawing.Size(373, 35)
        Me.pnlMarkiert.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.SeldeLin.My.Resources.Resources.Symbol_Check2
        Me.PictureBox1.Location = New System.Drawing.Point(10, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 26)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'lblMarkiert
        '
        Me.lblMarkiert.AutoSize = True
        Me.lblMarkiert.Location = New System.Drawing.Point(51, 10)
        Me.lblMarkiert.Name = "lblMarkiert"
        Me.lblMarkiert.Size = New System.Drawing.Size(239, 16)
        Me.lblMarkiert.TabIndex = 0
        Me.lblMarkiert.Text = "Seite ist zur Übernahme markiert..."
        '
        'viewer
        '
        Me.viewer.AllowDropFile = False
        Me.viewer.AnimateGIF = False
        Me.viewer.AnnotationDropShadow = False
        Me.viewer.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.viewer.AnnotationResizeRotateHandlesScale = 1.0!
        Me.viewer.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.viewer.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.viewer.BackColor = System.Drawing.Color.White
        Me.viewer.BackgroundImage = Nothing
        Me.viewer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.viewer.ContinuousViewMode = False
        Me.viewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.viewer.DisplayQuality = CType(64, GdPicture12.DisplayQuality)
        Me.viewer.DisplayQualityAuto = True
        Me.viewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.viewer.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.viewer.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.viewer.EnabledProgressBar = True
        Me.viewer.EnableICM = False
        Me.viewer.EnableMenu = False
        Me.viewer.EnableMouseWheel = False
        Me.viewer.EnableTextSelection = True
        Me.viewer.ForceScrollBars = False
        Me.viewer.ForceTemporaryModeForImage = False
        Me.viewer.ForceTemporaryModeForPDF = False
        Me.viewer.ForeColor = System.Drawing.Color.Black
        Me.viewer.Gamma = 1.0!
        Me.viewer.HQAnnotationRendering = True
        Me.viewer.IgnoreDocumentResolution = False
        Me.viewer.KeepDocumentPosition = False
        Me.viewer.Location = New System.Drawing.Point(0, 35)
        Me.viewer.LockViewer = False
        Me.viewer.MagnifierHeight = 90
        Me.viewer.MagnifierWidth = 160
        Me.viewer.MagnifierZoomX = 2.0!
        Me.viewer.MagnifierZoomY = 2.0!
        Me.viewer.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.viewer.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.viewer.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.viewer.Name = "viewer"
        Me.viewer.OptimizeDrawingSpeed = True
        Me.viewer.PdfDisplayFormField = True
        Me.viewer.PdfEnableFileLinks = True
        Me.viewer.PdfEnableLinks = True
        Me.viewer.PdfIncreaseTextContrast = False
        Me.viewer.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.viewer.PdfShowDialogForPassword = True
        Me.viewer.PdfShowOpenFileDialogForDecryption = True
        Me.viewer.PdfVerifyDigitalCertificates = False
        Me.viewer.RectBorderColor = System.Drawing.Color.Black
        Me.viewer.RectBorderSize = 1
        Me.viewer.RectIsEditable = True
        Me.viewer.RegionsAreEditable = True
        Me.viewer.ScrollBars = True
        Me.viewer.ScrollLargeChange = CType(50, Short)
        Me.viewer.ScrollSmallChange = CType(1, Short)
        Me.viewer.SilentMode = True
        Me.viewer.Size = New System.Drawing.Size(373, 463)
        Me.viewer.TabIndex = 2
        Me.viewer.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.viewer.Zoom = 0.0R
        Me.viewer.ZoomCenterAtMousePosition = False
        Me.viewer.ZoomMode = CType(5, GdPicture12.ViewerZoomMode)
        Me.viewer.ZoomStep = 25
        '
        'ucStapelScan
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.viewer)
        Me.Controls.Add(Me.pnlMarkiert)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ucStapelScan"
        Me.Size = New System.Drawing.Size(373, 498)
        Me.pnlMarkiert.ResumeLayout(False)
        Me.pnlMarkiert.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMarkiert As System.Windows.Forms.Panel
    Friend WithEvents viewer As GdPicture12.GdViewer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMarkiert As System.Windows.Forms.Label

End Class
