Partial Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist fuer den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist (mit dem Windows Form-Designer) moeglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht moeglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucViewerLeft))
        Me.FlowPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.Viewer1 = New GdPicture12.GdViewer()
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RotierenUm90ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpiegelnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitKontrastÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FreihandZeichnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RahmenZiehenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextSchreibenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StempelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErledigtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WirdBearbeitetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZuIhrerInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.PraxisStempelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinieZeichnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PfeilSetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinealVerwendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NixToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.KopierenInDieZwischenablageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportierenAlsPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerEMailVersendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BereichPerOCRAuslesenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZumBrennenVormerkenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentOderBildAnWordSendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Nix1ToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OriginalAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OriginalWiederherstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DigitaleSignaturToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Viewer2 = New GdPicture12.GdViewer()
        Me.Viewer3 = New GdPicture12.GdViewer()
        Me.Viewer4 = New GdPicture12.GdViewer()
        Me.Viewer5 = New GdPicture12.GdViewer()
        Me.Viewer6 = New GdPicture12.GdViewer()
        Me.Viewer7 = New GdPicture12.GdViewer()
        Me.Viewer8 = New GdPicture12.GdViewer()
        Me.Viewer9 = New GdPicture12.GdViewer()
        Me.navBar = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblR9 = New System.Windows.Forms.Label()
        Me.lblR6 = New System.Windows.Forms.Label()
        Me.lblR4 = New System.Windows.Forms.Label()
        Me.lblR3 = New System.Windows.Forms.Label()
        Me.lblR2 = New System.Windows.Forms.Label()
        Me.lblR1 = New System.Windows.Forms.Label()
        Me.rasterBar = New System.Windows.Forms.Panel()
        Me.ContextMenuExtenderProvider1 = New Elegant.Ui.ContextMenuExtenderProvider(Me.components)
        Me.pnlVideo = New System.Windows.Forms.Panel()
        Me.cmdVideo = New System.Windows.Forms.Button()
        Me.VideoBar = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.cmdPlay = New System.Windows.Forms.Button()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.vcx = New AxVIDEOCAPXLib.AxVideoCapX()
        Me.tmrVideo = New System.Windows.Forms.Timer(Me.components)
        Me.FlowPanel.SuspendLayout()
        Me.cMenu.SuspendLayout()
        Me.navBar.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.rasterBar.SuspendLayout()
        Me.pnlVideo.SuspendLayout()
        Me.VideoBar.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vcx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlowPanel
        '
        Me.FlowPanel.BackColor = System.Drawing.Color.Transparent
        Me.FlowPanel.Controls.Add(Me.Viewer1)
        Me.FlowPanel.Controls.Add(Me.Viewer2)
        Me.FlowPanel.Controls.Add(Me.Viewer3)
        Me.FlowPanel.Controls.Add(Me.Viewer4)
        Me.FlowPanel.Controls.Add(Me.Viewer5)
        Me.FlowPanel.Controls.Add(Me.Viewer6)
        Me.FlowPanel.Controls.Add(Me.Viewer7)
        Me.FlowPanel.Controls.Add(Me.Viewer8)
        Me.FlowPanel.Controls.Add(Me.Viewer9)
        Me.FlowPanel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FlowPanel.Location = New System.Drawing.Point(0, 0)
        Me.FlowPanel.Name = "FlowPanel"
        Me.FlowPanel.Size = New System.Drawing.Size(607, 502)
        Me.FlowPanel.TabIndex = 1
        '
        'Viewer1
        '
        Me.Viewer1.AllowDropFile = False
        Me.Viewer1.AnimateGIF = False
        Me.Viewer1.AnnotationDropShadow = False
        Me.Viewer1.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer1.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer1.BackColor = System.Drawing.Color.Transparent
        Me.Viewer1.BackgroundImage = Nothing
        Me.Viewer1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer1.ContextMenuStrip = Me.cMenu
        Me.Viewer1.ContinuousViewMode = False
        Me.Viewer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer1.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer1.DisplayQualityAuto = False
        Me.Viewer1.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer1.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer1.EnabledProgressBar = False
        Me.Viewer1.EnableICM = False
        Me.Viewer1.EnableMenu = False
        Me.Viewer1.EnableMouseWheel = True
        Me.Viewer1.EnableTextSelection = True
        Me.Viewer1.ForceScrollBars = False
        Me.Viewer1.ForceTemporaryModeForImage = False
        Me.Viewer1.ForceTemporaryModeForPDF = False
        Me.Viewer1.ForeColor = System.Drawing.Color.DarkRed
        Me.Viewer1.Gamma = 1.0!
        Me.Viewer1.HQAnnotationRendering = True
        Me.Viewer1.IgnoreDocumentResolution = False
        Me.Viewer1.KeepDocumentPosition = False
        Me.Viewer1.Location = New System.Drawing.Point(3, 3)
        Me.Viewer1.LockViewer = False
        Me.Viewer1.MagnifierHeight = 90
        Me.Viewer1.MagnifierWidth = 160
        Me.Viewer1.MagnifierZoomX = 2.0!
        Me.Viewer1.MagnifierZoomY = 2.0!
        Me.Viewer1.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer1.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer1.MouseWheelMode = CType(1, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer1.Name = "Viewer1"
        Me.Viewer1.DisplayQualityAuto = True
        Me.Viewer1.PdfDisplayFormField = True
        Me.Viewer1.PdfEnableFileLinks = True
        Me.Viewer1.PdfEnableLinks = True
        Me.Viewer1.PdfIncreaseTextContrast = False
        Me.Viewer1.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer1.PdfShowDialogForPassword = True
        Me.Viewer1.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer1.PdfVerifyDigitalCertificates = False
        Me.Viewer1.RectBorderColor = System.Drawing.Color.Maroon
        Me.Viewer1.RectBorderSize = 1
        Me.Viewer1.RectIsEditable = True
        Me.Viewer1.RegionsAreEditable = True
        Me.Viewer1.ScrollBars = True
        Me.Viewer1.ScrollLargeChange = CType(50, Short)
        Me.Viewer1.ScrollSmallChange = CType(1, Short)
        Me.Viewer1.SilentMode = True
        Me.Viewer1.Size = New System.Drawing.Size(150, 150)
        Me.Viewer1.TabIndex = 1
        Me.Viewer1.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer1.Zoom = 0R
        Me.Viewer1.ZoomCenterAtMousePosition = False
        Me.Viewer1.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer1.ZoomStep = 25
        '
        'cMenu
        '
        Me.cMenu.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RotierenUm90ToolStripMenuItem, Me.ToolStripMenuItem3, Me.SpiegelnToolStripMenuItem, Me.HelligkeitKontrastÄndernToolStripMenuItem, Me.ToolStripMenuItem2, Me.FreihandZeichnenToolStripMenuItem, Me.MarkierenToolStripMenuItem, Me.RahmenZiehenToolStripMenuItem, Me.TextSchreibenToolStripMenuItem, Me.StempelToolStripMenuItem, Me.LinieZeichnenToolStripMenuItem, Me.PfeilSetzenToolStripMenuItem, Me.LinealVerwendenToolStripMenuItem, Me.NixToolStripMenuItem, Me.KopierenInDieZwischenablageToolStripMenuItem, Me.DruckenToolStripMenuItem, Me.ExportierenAlsPDFToolStripMenuItem, Me.PerEMailVersendenToolStripMenuItem, Me.BereichPerOCRAuslesenToolStripMenuItem, Me.ZumBrennenVormerkenToolStripMenuItem, Me.DokumentOderBildAnWordSendenToolStripMenuItem, Me.Nix1ToolStripMenuItem, Me.LöschenToolStripMenuItem, Me.ToolStripMenuItem1, Me.OriginalAnzeigenToolStripMenuItem, Me.OriginalWiederherstellenToolStripMenuItem, Me.DigitaleSignaturToolStripMenuItem})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(322, 718)
        '
        'RotierenUm90ToolStripMenuItem
        '
        Me.RotierenUm90ToolStripMenuItem.Image = My.Resources.Resources.Refresh2
        Me.RotierenUm90ToolStripMenuItem.Name = "RotierenUm90ToolStripMenuItem"
        Me.RotierenUm90ToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.RotierenUm90ToolStripMenuItem.Text = "Rotieren um 90°"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = My.Resources.Resources.Refresh2
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(321, 30)
        Me.ToolStripMenuItem3.Text = "Rotieren um 180°"
        '
        'SpiegelnToolStripMenuItem
        '
        Me.SpiegelnToolStripMenuItem.Image = My.Resources.Resources.FittoWidth
        Me.SpiegelnToolStripMenuItem.Name = "SpiegelnToolStripMenuItem"
        Me.SpiegelnToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.SpiegelnToolStripMenuItem.Text = "Spiegeln"
        '
        'HelligkeitKontrastÄndernToolStripMenuItem
        '
        Me.HelligkeitKontrastÄndernToolStripMenuItem.Image = My.Resources.Resources.Settings
        Me.HelligkeitKontrastÄndernToolStripMenuItem.Name = "HelligkeitKontrastÄndernToolStripMenuItem"
        Me.HelligkeitKontrastÄndernToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.HelligkeitKontrastÄndernToolStripMenuItem.Text = "Helligkeit/Kontrast ändern"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(318, 6)
        '
        'FreihandZeichnenToolStripMenuItem
        '
        Me.FreihandZeichnenToolStripMenuItem.Image = My.Resources.Resources.free_hand_active
        Me.FreihandZeichnenToolStripMenuItem.Name = "FreihandZeichnenToolStripMenuItem"
        Me.FreihandZeichnenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.FreihandZeichnenToolStripMenuItem.Text = "Freihand zeichnen"
        Me.FreihandZeichnenToolStripMenuItem.Visible = False
        '
        'MarkierenToolStripMenuItem
        '
        Me.MarkierenToolStripMenuItem.Image = My.Resources.Resources.filled_rectangle_active
        Me.MarkierenToolStripMenuItem.Name = "MarkierenToolStripMenuItem"
        Me.MarkierenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.MarkierenToolStripMenuItem.Text = "Bereich Markieren"
        Me.MarkierenToolStripMenuItem.Visible = False
        '
        'RahmenZiehenToolStripMenuItem
        '
        Me.RahmenZiehenToolStripMenuItem.Image = My.Resources.Resources.rectangle_active
        Me.RahmenZiehenToolStripMenuItem.Name = "RahmenZiehenToolStripMenuItem"
        Me.RahmenZiehenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.RahmenZiehenToolStripMenuItem.Text = "Rahmen ziehen"
        Me.RahmenZiehenToolStripMenuItem.Visible = False
        '
        'TextSchreibenToolStripMenuItem
        '
        Me.TextSchreibenToolStripMenuItem.Image = My.Resources.Resources.text_active
        Me.TextSchreibenToolStripMenuItem.Name = "TextSchreibenToolStripMenuItem"
        Me.TextSchreibenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.TextSchreibenToolStripMenuItem.Text = "Text schreiben"
        Me.TextSchreibenToolStripMenuItem.Visible = False
        '
        'StempelToolStripMenuItem
        '
        Me.StempelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ErledigtToolStripMenuItem, Me.WirdBearbeitetToolStripMenuItem, Me.ZuIhrerInformationToolStripMenuItem, Me.TestToolStripMenuItem, Me.PraxisStempelToolStripMenuItem})
        Me.StempelToolStripMenuItem.Image = My.Resources.Resources.rubber_stamp_active
        Me.StempelToolStripMenuItem.Name = "StempelToolStripMenuItem"
        Me.StempelToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.StempelToolStripMenuItem.Text = "Stempel"
        Me.StempelToolStripMenuItem.Visible = False
        '
        'ErledigtToolStripMenuItem
        '
        Me.ErledigtToolStripMenuItem.Name = "ErledigtToolStripMenuItem"
        Me.ErledigtToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ErledigtToolStripMenuItem.Text = "Erledigt"
        '
        'WirdBearbeitetToolStripMenuItem
        '
        Me.WirdBearbeitetToolStripMenuItem.Name = "WirdBearbeitetToolStripMenuItem"
        Me.WirdBearbeitetToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.WirdBearbeitetToolStripMenuItem.Text = "Wird bearbeitet"
        '
        'ZuIhrerInformationToolStripMenuItem
        '
        Me.ZuIhrerInformationToolStripMenuItem.Name = "ZuIhrerInformationToolStripMenuItem"
        Me.ZuIhrerInformationToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ZuIhrerInformationToolStripMenuItem.Text = "Zu Ihrer Information"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(206, 6)
        '
        'PraxisStempelToolStripMenuItem
        '
        Me.PraxisStempelToolStripMenuItem.Enabled = False
        Me.PraxisStempelToolStripMenuItem.Name = "PraxisStempelToolStripMenuItem"
        Me.PraxisStempelToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PraxisStempelToolStripMenuItem.Text = "Praxis-Stempel"
        '
        'LinieZeichnenToolStripMenuItem
        '
        Me.LinieZeichnenToolStripMenuItem.Image = My.Resources.Resources.line_active
        Me.LinieZeichnenToolStripMenuItem.Name = "LinieZeichnenToolStripMenuItem"
        Me.LinieZeichnenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.LinieZeichnenToolStripMenuItem.Text = "Linie zeichnen"
        Me.LinieZeichnenToolStripMenuItem.Visible = False
        '
        'PfeilSetzenToolStripMenuItem
        '
        Me.PfeilSetzenToolStripMenuItem.Image = My.Resources.Resources.line_arrow_active
        Me.PfeilSetzenToolStripMenuItem.Name = "PfeilSetzenToolStripMenuItem"
        Me.PfeilSetzenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.PfeilSetzenToolStripMenuItem.Text = "Pfeil setzen"
        Me.PfeilSetzenToolStripMenuItem.Visible = False
        '
        'LinealVerwendenToolStripMenuItem
        '
        Me.LinealVerwendenToolStripMenuItem.Image = My.Resources.Resources.ruler_active
        Me.LinealVerwendenToolStripMenuItem.Name = "LinealVerwendenToolStripMenuItem"
        Me.LinealVerwendenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.LinealVerwendenToolStripMenuItem.Text = "Lineal verwenden"
        '
        'NixToolStripMenuItem
        '
        Me.NixToolStripMenuItem.Name = "NixToolStripMenuItem"
        Me.NixToolStripMenuItem.Size = New System.Drawing.Size(318, 6)
        '
        'KopierenInDieZwischenablageToolStripMenuItem
        '
        Me.KopierenInDieZwischenablageToolStripMenuItem.Image = My.Resources.Resources.Copy1
        Me.KopierenInDieZwischenablageToolStripMenuItem.Name = "KopierenInDieZwischenablageToolStripMenuItem"
        Me.KopierenInDieZwischenablageToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.KopierenInDieZwischenablageToolStripMenuItem.Text = "Kopieren in die Zwischenablage"
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Image = My.Resources.Resources.Printer
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.DruckenToolStripMenuItem.Text = "Drucken"
        '
        'ExportierenAlsPDFToolStripMenuItem
        '
        Me.ExportierenAlsPDFToolStripMenuItem.Image = My.Resources.Resources.Weiter
        Me.ExportierenAlsPDFToolStripMenuItem.Name = "ExportierenAlsPDFToolStripMenuItem"
        Me.ExportierenAlsPDFToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.ExportierenAlsPDFToolStripMenuItem.Text = "Exportieren als PDF"
        '
        'PerEMailVersendenToolStripMenuItem
        '
        Me.PerEMailVersendenToolStripMenuItem.Image = My.Resources.Resources.eMail
        Me.PerEMailVersendenToolStripMenuItem.Name = "PerEMailVersendenToolStripMenuItem"
        Me.PerEMailVersendenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.PerEMailVersendenToolStripMenuItem.Text = "per eMail versenden"
        '
        'BereichPerOCRAuslesenToolStripMenuItem
        '
        Me.BereichPerOCRAuslesenToolStripMenuItem.Image = My.Resources.Resources.Transaction_Search
        Me.BereichPerOCRAuslesenToolStripMenuItem.Name = "BereichPerOCRAuslesenToolStripMenuItem"
        Me.BereichPerOCRAuslesenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.BereichPerOCRAuslesenToolStripMenuItem.Text = "Texterkennung starten"
        '
        'ZumBrennenVormerkenToolStripMenuItem
        '
        Me.ZumBrennenVormerkenToolStripMenuItem.Image = My.Resources.Resources.Brennen
        Me.ZumBrennenVormerkenToolStripMenuItem.Name = "ZumBrennenVormerkenToolStripMenuItem"
        Me.ZumBrennenVormerkenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.ZumBrennenVormerkenToolStripMenuItem.Text = "Zum brennen vormerken"
        Me.ZumBrennenVormerkenToolStripMenuItem.Visible = False
        '
        'DokumentOderBildAnWordSendenToolStripMenuItem
        '
        Me.DokumentOderBildAnWordSendenToolStripMenuItem.Image = My.Resources.Resources.Word
        Me.DokumentOderBildAnWordSendenToolStripMenuItem.Name = "DokumentOderBildAnWordSendenToolStripMenuItem"
        Me.DokumentOderBildAnWordSendenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.DokumentOderBildAnWordSendenToolStripMenuItem.Text = "Dokument oder Bild an Word senden"
        '
        'Nix1ToolStripMenuItem
        '
        Me.Nix1ToolStripMenuItem.Name = "Nix1ToolStripMenuItem"
        Me.Nix1ToolStripMenuItem.Size = New System.Drawing.Size(318, 6)
        Me.Nix1ToolStripMenuItem.Visible = False
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Image = My.Resources.Resources.Löschen
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.LöschenToolStripMenuItem.Text = "Dokument oder Bild Löschen"
        Me.LöschenToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(318, 6)
        Me.ToolStripMenuItem1.Visible = False
        '
        'OriginalAnzeigenToolStripMenuItem
        '
        Me.OriginalAnzeigenToolStripMenuItem.Image = My.Resources.Resources.Shield
        Me.OriginalAnzeigenToolStripMenuItem.Name = "OriginalAnzeigenToolStripMenuItem"
        Me.OriginalAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.OriginalAnzeigenToolStripMenuItem.Text = "Original anzeigen"
        Me.OriginalAnzeigenToolStripMenuItem.Visible = False
        '
        'OriginalWiederherstellenToolStripMenuItem
        '
        Me.OriginalWiederherstellenToolStripMenuItem.Image = My.Resources.Resources.Restart
        Me.OriginalWiederherstellenToolStripMenuItem.Name = "OriginalWiederherstellenToolStripMenuItem"
        Me.OriginalWiederherstellenToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.OriginalWiederherstellenToolStripMenuItem.Text = "Original wiederherstellen"
        Me.OriginalWiederherstellenToolStripMenuItem.Visible = False
        '
        'DigitaleSignaturToolStripMenuItem
        '
        Me.DigitaleSignaturToolStripMenuItem.Image = My.Resources.Resources.Certificate_Ribbon1
        Me.DigitaleSignaturToolStripMenuItem.Name = "DigitaleSignaturToolStripMenuItem"
        Me.DigitaleSignaturToolStripMenuItem.Size = New System.Drawing.Size(321, 30)
        Me.DigitaleSignaturToolStripMenuItem.Text = "Digitale Signatur"
        Me.DigitaleSignaturToolStripMenuItem.Visible = False
        '
        'Viewer2
        '
        Me.Viewer2.AllowDropFile = False
        Me.Viewer2.AnimateGIF = False
        Me.Viewer2.AnnotationDropShadow = False
        Me.Viewer2.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer2.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer2.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer2.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer2.BackColor = System.Drawing.Color.Transparent
        Me.Viewer2.BackgroundImage = Nothing
        Me.Viewer2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer2.ContextMenuStrip = Me.cMenu
        Me.Viewer2.ContinuousViewMode = False
        Me.Viewer2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer2.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer2.DisplayQualityAuto = False
        Me.Viewer2.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer2.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer2.EnabledProgressBar = False
        Me.Viewer2.EnableICM = False
        Me.Viewer2.EnableMenu = False
        Me.Viewer2.EnableMouseWheel = False
        Me.Viewer2.EnableTextSelection = True
        Me.Viewer2.ForceScrollBars = False
        Me.Viewer2.ForceTemporaryModeForImage = False
        Me.Viewer2.ForceTemporaryModeForPDF = False
        Me.Viewer2.ForeColor = System.Drawing.Color.Black
        Me.Viewer2.Gamma = 1.0!
        Me.Viewer2.HQAnnotationRendering = True
        Me.Viewer2.IgnoreDocumentResolution = False
        Me.Viewer2.KeepDocumentPosition = False
        Me.Viewer2.Location = New System.Drawing.Point(159, 3)
        Me.Viewer2.LockViewer = False
        Me.Viewer2.MagnifierHeight = 90
        Me.Viewer2.MagnifierWidth = 160
        Me.Viewer2.MagnifierZoomX = 2.0!
        Me.Viewer2.MagnifierZoomY = 2.0!
        Me.Viewer2.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer2.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer2.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer2.Name = "Viewer2"
        Me.Viewer2.DisplayQualityAuto = True
        Me.Viewer2.PdfDisplayFormField = True
        Me.Viewer2.PdfEnableFileLinks = True
        Me.Viewer2.PdfEnableLinks = True
        Me.Viewer2.PdfIncreaseTextContrast = False
        Me.Viewer2.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer2.PdfShowDialogForPassword = True
        Me.Viewer2.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer2.PdfVerifyDigitalCertificates = False
        Me.Viewer2.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer2.RectBorderSize = 1
        Me.Viewer2.RectIsEditable = True
        Me.Viewer2.RegionsAreEditable = True
        Me.Viewer2.ScrollBars = True
        Me.Viewer2.ScrollLargeChange = CType(50, Short)
        Me.Viewer2.ScrollSmallChange = CType(1, Short)
        Me.Viewer2.SilentMode = True
        Me.Viewer2.Size = New System.Drawing.Size(150, 150)
        Me.Viewer2.TabIndex = 0
        Me.Viewer2.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer2.Zoom = 0R
        Me.Viewer2.ZoomCenterAtMousePosition = False
        Me.Viewer2.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer2.ZoomStep = 25
        '
        'Viewer3
        '
        Me.Viewer3.AllowDropFile = False
        Me.Viewer3.AnimateGIF = False
        Me.Viewer3.AnnotationDropShadow = False
        Me.Viewer3.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer3.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer3.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer3.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer3.BackColor = System.Drawing.Color.Transparent
        Me.Viewer3.BackgroundImage = Nothing
        Me.Viewer3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer3.ContextMenuStrip = Me.cMenu
        Me.Viewer3.ContinuousViewMode = False
        Me.Viewer3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer3.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer3.DisplayQualityAuto = False
        Me.Viewer3.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer3.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer3.EnabledProgressBar = False
        Me.Viewer3.EnableICM = False
        Me.Viewer3.EnableMenu = False
        Me.Viewer3.EnableMouseWheel = False
        Me.Viewer3.EnableTextSelection = True
        Me.Viewer3.ForceScrollBars = False
        Me.Viewer3.ForceTemporaryModeForImage = False
        Me.Viewer3.ForceTemporaryModeForPDF = False
        Me.Viewer3.ForeColor = System.Drawing.Color.Black
        Me.Viewer3.Gamma = 1.0!
        Me.Viewer3.HQAnnotationRendering = True
        Me.Viewer3.IgnoreDocumentResolution = False
        Me.Viewer3.KeepDocumentPosition = False
        Me.Viewer3.Location = New System.Drawing.Point(315, 3)
        Me.Viewer3.LockViewer = False
        Me.Viewer3.MagnifierHeight = 90
        Me.Viewer3.MagnifierWidth = 160
        Me.Viewer3.MagnifierZoomX = 2.0!
        Me.Viewer3.MagnifierZoomY = 2.0!
        Me.Viewer3.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer3.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer3.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer3.Name = "Viewer3"
        Me.Viewer3.DisplayQualityAuto = True
        Me.Viewer3.PdfDisplayFormField = True
        Me.Viewer3.PdfEnableFileLinks = True
        Me.Viewer3.PdfEnableLinks = True
        Me.Viewer3.PdfIncreaseTextContrast = False
        Me.Viewer3.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer3.PdfShowDialogForPassword = True
        Me.Viewer3.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer3.PdfVerifyDigitalCertificates = False
        Me.Viewer3.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer3.RectBorderSize = 1
        Me.Viewer3.RectIsEditable = True
        Me.Viewer3.RegionsAreEditable = True
        Me.Viewer3.ScrollBars = True
        Me.Viewer3.ScrollLargeChange = CType(50, Short)
        Me.Viewer3.ScrollSmallChange = CType(1, Short)
        Me.Viewer3.SilentMode = True
        Me.Viewer3.Size = New System.Drawing.Size(150, 150)
        Me.Viewer3.TabIndex = 0
        Me.Viewer3.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer3.Visible = False
        Me.Viewer3.Zoom = 0R
        Me.Viewer3.ZoomCenterAtMousePosition = False
        Me.Viewer3.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer3.ZoomStep = 25
        '
        'Viewer4
        '
        Me.Viewer4.AllowDropFile = False
        Me.Viewer4.AnimateGIF = False
        Me.Viewer4.AnnotationDropShadow = False
        Me.Viewer4.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer4.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer4.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer4.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer4.BackColor = System.Drawing.Color.Transparent
        Me.Viewer4.BackgroundImage = Nothing
        Me.Viewer4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer4.ContextMenuStrip = Me.cMenu
        Me.Viewer4.ContinuousViewMode = False
        Me.Viewer4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer4.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer4.DisplayQualityAuto = False
        Me.Viewer4.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer4.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer4.EnabledProgressBar = False
        Me.Viewer4.EnableICM = False
        Me.Viewer4.EnableMenu = False
        Me.Viewer4.EnableMouseWheel = False
        Me.Viewer4.EnableTextSelection = True
        Me.Viewer4.ForceScrollBars = False
        Me.Viewer4.ForceTemporaryModeForImage = False
        Me.Viewer4.ForceTemporaryModeForPDF = False
        Me.Viewer4.ForeColor = System.Drawing.Color.Black
        Me.Viewer4.Gamma = 1.0!
        Me.Viewer4.HQAnnotationRendering = True
        Me.Viewer4.IgnoreDocumentResolution = False
        Me.Viewer4.KeepDocumentPosition = False
        Me.Viewer4.Location = New System.Drawing.Point(3, 159)
        Me.Viewer4.LockViewer = False
        Me.Viewer4.MagnifierHeight = 90
        Me.Viewer4.MagnifierWidth = 160
        Me.Viewer4.MagnifierZoomX = 2.0!
        Me.Viewer4.MagnifierZoomY = 2.0!
        Me.Viewer4.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer4.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer4.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer4.Name = "Viewer4"
        Me.Viewer4.DisplayQualityAuto = True
        Me.Viewer4.PdfDisplayFormField = True
        Me.Viewer4.PdfEnableFileLinks = True
        Me.Viewer4.PdfEnableLinks = True
        Me.Viewer4.PdfIncreaseTextContrast = False
        Me.Viewer4.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer4.PdfShowDialogForPassword = True
        Me.Viewer4.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer4.PdfVerifyDigitalCertificates = False
        Me.Viewer4.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer4.RectBorderSize = 1
        Me.Viewer4.RectIsEditable = True
        Me.Viewer4.RegionsAreEditable = True
        Me.Viewer4.ScrollBars = True
        Me.Viewer4.ScrollLargeChange = CType(50, Short)
        Me.Viewer4.ScrollSmallChange = CType(1, Short)
        Me.Viewer4.SilentMode = True
        Me.Viewer4.Size = New System.Drawing.Size(150, 127)
        Me.Viewer4.TabIndex = 2
        Me.Viewer4.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer4.Visible = False
        Me.Viewer4.Zoom = 0R
        Me.Viewer4.ZoomCenterAtMousePosition = False
        Me.Viewer4.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer4.ZoomStep = 25
        '
        'Viewer5
        '
        Me.Viewer5.AllowDropFile = False
        Me.Viewer5.AnimateGIF = False
        Me.Viewer5.AnnotationDropShadow = False
        Me.Viewer5.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer5.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer5.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer5.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer5.BackColor = System.Drawing.Color.Transparent
        Me.Viewer5.BackgroundImage = Nothing
        Me.Viewer5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer5.ContextMenuStrip = Me.cMenu
        Me.Viewer5.ContinuousViewMode = False
        Me.Viewer5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer5.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer5.DisplayQualityAuto = False
        Me.Viewer5.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer5.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer5.EnabledProgressBar = False
        Me.Viewer5.EnableICM = False
        Me.Viewer5.EnableMenu = False
        Me.Viewer5.EnableMouseWheel = False
        Me.Viewer5.EnableTextSelection = True
        Me.Viewer5.ForceScrollBars = False
        Me.Viewer5.ForceTemporaryModeForImage = False
        Me.Viewer5.ForceTemporaryModeForPDF = False
        Me.Viewer5.ForeColor = System.Drawing.Color.Black
        Me.Viewer5.Gamma = 1.0!
        Me.Viewer5.HQAnnotationRendering = True
        Me.Viewer5.IgnoreDocumentResolution = False
        Me.Viewer5.KeepDocumentPosition = False
        Me.Viewer5.Location = New System.Drawing.Point(159, 159)
        Me.Viewer5.LockViewer = False
        Me.Viewer5.MagnifierHeight = 90
        Me.Viewer5.MagnifierWidth = 160
        Me.Viewer5.MagnifierZoomX = 2.0!
        Me.Viewer5.MagnifierZoomY = 2.0!
        Me.Viewer5.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer5.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer5.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer5.Name = "Viewer5"
        Me.Viewer5.DisplayQualityAuto = True
        Me.Viewer5.PdfDisplayFormField = True
        Me.Viewer5.PdfEnableFileLinks = True
        Me.Viewer5.PdfEnableLinks = True
        Me.Viewer5.PdfIncreaseTextContrast = False
        Me.Viewer5.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer5.PdfShowDialogForPassword = True
        Me.Viewer5.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer5.PdfVerifyDigitalCertificates = False
        Me.Viewer5.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer5.RectBorderSize = 1
        Me.Viewer5.RectIsEditable = True
        Me.Viewer5.RegionsAreEditable = True
        Me.Viewer5.ScrollBars = True
        Me.Viewer5.ScrollLargeChange = CType(50, Short)
        Me.Viewer5.ScrollSmallChange = CType(1, Short)
        Me.Viewer5.SilentMode = True
        Me.Viewer5.Size = New System.Drawing.Size(150, 127)
        Me.Viewer5.TabIndex = 3
        Me.Viewer5.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer5.Visible = False
        Me.Viewer5.Zoom = 0R
        Me.Viewer5.ZoomCenterAtMousePosition = False
        Me.Viewer5.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer5.ZoomStep = 25
        '
        'Viewer6
        '
        Me.Viewer6.AllowDropFile = False
        Me.Viewer6.AnimateGIF = False
        Me.Viewer6.AnnotationDropShadow = False
        Me.Viewer6.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer6.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer6.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer6.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer6.BackColor = System.Drawing.Color.Transparent
        Me.Viewer6.BackgroundImage = Nothing
        Me.Viewer6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer6.ContextMenuStrip = Me.cMenu
        Me.Viewer6.ContinuousViewMode = False
        Me.Viewer6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer6.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer6.DisplayQualityAuto = False
        Me.Viewer6.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer6.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer6.EnabledProgressBar = False
        Me.Viewer6.EnableICM = False
        Me.Viewer6.EnableMenu = False
        Me.Viewer6.EnableMouseWheel = False
        Me.Viewer6.EnableTextSelection = True
        Me.Viewer6.ForceScrollBars = False
        Me.Viewer6.ForceTemporaryModeForImage = False
        Me.Viewer6.ForceTemporaryModeForPDF = False
        Me.Viewer6.ForeColor = System.Drawing.Color.Black
        Me.Viewer6.Gamma = 1.0!
        Me.Viewer6.HQAnnotationRendering = True
        Me.Viewer6.IgnoreDocumentResolution = False
        Me.Viewer6.KeepDocumentPosition = False
        Me.Viewer6.Location = New System.Drawing.Point(315, 159)
        Me.Viewer6.LockViewer = False
        Me.Viewer6.MagnifierHeight = 90
        Me.Viewer6.MagnifierWidth = 160
        Me.Viewer6.MagnifierZoomX = 2.0!
        Me.Viewer6.MagnifierZoomY = 2.0!
        Me.Viewer6.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer6.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer6.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer6.Name = "Viewer6"
        Me.Viewer6.DisplayQualityAuto = True
        Me.Viewer6.PdfDisplayFormField = True
        Me.Viewer6.PdfEnableFileLinks = True
        Me.Viewer6.PdfEnableLinks = True
        Me.Viewer6.PdfIncreaseTextContrast = False
        Me.Viewer6.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer6.PdfShowDialogForPassword = True
        Me.Viewer6.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer6.PdfVerifyDigitalCertificates = False
        Me.Viewer6.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer6.RectBorderSize = 1
        Me.Viewer6.RectIsEditable = True
        Me.Viewer6.RegionsAreEditable = True
        Me.Viewer6.ScrollBars = True
        Me.Viewer6.ScrollLargeChange = CType(50, Short)
        Me.Viewer6.ScrollSmallChange = CType(1, Short)
        Me.Viewer6.SilentMode = True
        Me.Viewer6.Size = New System.Drawing.Size(150, 127)
        Me.Viewer6.TabIndex = 4
        Me.Viewer6.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer6.Visible = False
        Me.Viewer6.Zoom = 0R
        Me.Viewer6.ZoomCenterAtMousePosition = False
        Me.Viewer6.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer6.ZoomStep = 25
        '
        'Viewer7
        '
        Me.Viewer7.AllowDropFile = False
        Me.Viewer7.AnimateGIF = False
        Me.Viewer7.AnnotationDropShadow = False
        Me.Viewer7.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer7.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer7.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer7.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer7.BackColor = System.Drawing.Color.Transparent
        Me.Viewer7.BackgroundImage = Nothing
        Me.Viewer7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer7.ContextMenuStrip = Me.cMenu
        Me.Viewer7.ContinuousViewMode = False
        Me.Viewer7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer7.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer7.DisplayQualityAuto = False
        Me.Viewer7.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer7.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer7.EnabledProgressBar = False
        Me.Viewer7.EnableICM = False
        Me.Viewer7.EnableMenu = False
        Me.Viewer7.EnableMouseWheel = False
        Me.Viewer7.EnableTextSelection = True
        Me.Viewer7.ForceScrollBars = False
        Me.Viewer7.ForceTemporaryModeForImage = False
        Me.Viewer7.ForceTemporaryModeForPDF = False
        Me.Viewer7.ForeColor = System.Drawing.Color.Black
        Me.Viewer7.Gamma = 1.0!
        Me.Viewer7.HQAnnotationRendering = True
        Me.Viewer7.IgnoreDocumentResolution = False
        Me.Viewer7.KeepDocumentPosition = False
        Me.Viewer7.Location = New System.Drawing.Point(3, 292)
        Me.Viewer7.LockViewer = False
        Me.Viewer7.MagnifierHeight = 90
        Me.Viewer7.MagnifierWidth = 160
        Me.Viewer7.MagnifierZoomX = 2.0!
        Me.Viewer7.MagnifierZoomY = 2.0!
        Me.Viewer7.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer7.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer7.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer7.Name = "Viewer7"
        Me.Viewer7.DisplayQualityAuto = True
        Me.Viewer7.PdfDisplayFormField = True
        Me.Viewer7.PdfEnableFileLinks = True
        Me.Viewer7.PdfEnableLinks = True
        Me.Viewer7.PdfIncreaseTextContrast = False
        Me.Viewer7.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer7.PdfShowDialogForPassword = True
        Me.Viewer7.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer7.PdfVerifyDigitalCertificates = False
        Me.Viewer7.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer7.RectBorderSize = 1
        Me.Viewer7.RectIsEditable = True
        Me.Viewer7.RegionsAreEditable = True
        Me.Viewer7.ScrollBars = True
        Me.Viewer7.ScrollLargeChange = CType(50, Short)
        Me.Viewer7.ScrollSmallChange = CType(1, Short)
        Me.Viewer7.SilentMode = True
        Me.Viewer7.Size = New System.Drawing.Size(150, 127)
        Me.Viewer7.TabIndex = 5
        Me.Viewer7.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer7.Visible = False
        Me.Viewer7.Zoom = 0R
        Me.Viewer7.ZoomCenterAtMousePosition = False
        Me.Viewer7.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer7.ZoomStep = 25
        '
        'Viewer8
        '
        Me.Viewer8.AllowDropFile = False
        Me.Viewer8.AnimateGIF = False
        Me.Viewer8.AnnotationDropShadow = False
        Me.Viewer8.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer8.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer8.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer8.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer8.BackColor = System.Drawing.Color.Transparent
        Me.Viewer8.BackgroundImage = Nothing
        Me.Viewer8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer8.ContextMenuStrip = Me.cMenu
        Me.Viewer8.ContinuousViewMode = False
        Me.Viewer8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer8.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer8.DisplayQualityAuto = False
        Me.Viewer8.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer8.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer8.EnabledProgressBar = False
        Me.Viewer8.EnableICM = False
        Me.Viewer8.EnableMenu = False
        Me.Viewer8.EnableMouseWheel = False
        Me.Viewer8.EnableTextSelection = True
        Me.Viewer8.ForceScrollBars = False
        Me.Viewer8.ForceTemporaryModeForImage = False
        Me.Viewer8.ForceTemporaryModeForPDF = False
        Me.Viewer8.ForeColor = System.Drawing.Color.Black
        Me.Viewer8.Gamma = 1.0!
        Me.Viewer8.HQAnnotationRendering = True
        Me.Viewer8.IgnoreDocumentResolution = False
        Me.Viewer8.KeepDocumentPosition = False
        Me.Viewer8.Location = New System.Drawing.Point(159, 292)
        Me.Viewer8.LockViewer = False
        Me.Viewer8.MagnifierHeight = 90
        Me.Viewer8.MagnifierWidth = 160
        Me.Viewer8.MagnifierZoomX = 2.0!
        Me.Viewer8.MagnifierZoomY = 2.0!
        Me.Viewer8.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer8.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer8.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer8.Name = "Viewer8"
        Me.Viewer8.DisplayQualityAuto = True
        Me.Viewer8.PdfDisplayFormField = True
        Me.Viewer8.PdfEnableFileLinks = True
        Me.Viewer8.PdfEnableLinks = True
        Me.Viewer8.PdfIncreaseTextContrast = False
        Me.Viewer8.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer8.PdfShowDialogForPassword = True
        Me.Viewer8.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer8.PdfVerifyDigitalCertificates = False
        Me.Viewer8.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer8.RectBorderSize = 1
        Me.Viewer8.RectIsEditable = True
        Me.Viewer8.RegionsAreEditable = True
        Me.Viewer8.ScrollBars = True
        Me.Viewer8.ScrollLargeChange = CType(50, Short)
        Me.Viewer8.ScrollSmallChange = CType(1, Short)
        Me.Viewer8.SilentMode = True
        Me.Viewer8.Size = New System.Drawing.Size(150, 127)
        Me.Viewer8.TabIndex = 6
        Me.Viewer8.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer8.Visible = False
        Me.Viewer8.Zoom = 0R
        Me.Viewer8.ZoomCenterAtMousePosition = False
        Me.Viewer8.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer8.ZoomStep = 25
        '
        'Viewer9
        '
        Me.Viewer9.AllowDropFile = False
        Me.Viewer9.AnimateGIF = False
        Me.Viewer9.AnnotationDropShadow = False
        Me.Viewer9.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Viewer9.AnnotationResizeRotateHandlesScale = 1.0!
        Me.Viewer9.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.Viewer9.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.Viewer9.BackColor = System.Drawing.Color.Transparent
        Me.Viewer9.BackgroundImage = Nothing
        Me.Viewer9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Viewer9.ContextMenuStrip = Me.cMenu
        Me.Viewer9.ContinuousViewMode = False
        Me.Viewer9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer9.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.Viewer9.DisplayQualityAuto = False
        Me.Viewer9.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.Viewer9.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.Viewer9.EnabledProgressBar = False
        Me.Viewer9.EnableICM = False
        Me.Viewer9.EnableMenu = False
        Me.Viewer9.EnableMouseWheel = False
        Me.Viewer9.EnableTextSelection = True
        Me.Viewer9.ForceScrollBars = False
        Me.Viewer9.ForceTemporaryModeForImage = False
        Me.Viewer9.ForceTemporaryModeForPDF = False
        Me.Viewer9.ForeColor = System.Drawing.Color.Black
        Me.Viewer9.Gamma = 1.0!
        Me.Viewer9.HQAnnotationRendering = True
        Me.Viewer9.IgnoreDocumentResolution = False
        Me.Viewer9.KeepDocumentPosition = False
        Me.Viewer9.Location = New System.Drawing.Point(315, 292)
        Me.Viewer9.LockViewer = False
        Me.Viewer9.MagnifierHeight = 90
        Me.Viewer9.MagnifierWidth = 160
        Me.Viewer9.MagnifierZoomX = 2.0!
        Me.Viewer9.MagnifierZoomY = 2.0!
        Me.Viewer9.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.Viewer9.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.Viewer9.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.Viewer9.Name = "Viewer9"
        Me.Viewer9.DisplayQualityAuto = True
        Me.Viewer9.PdfDisplayFormField = True
        Me.Viewer9.PdfEnableFileLinks = True
        Me.Viewer9.PdfEnableLinks = True
        Me.Viewer9.PdfIncreaseTextContrast = False
        Me.Viewer9.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.Viewer9.PdfShowDialogForPassword = True
        Me.Viewer9.PdfShowOpenFileDialogForDecryption = True
        Me.Viewer9.PdfVerifyDigitalCertificates = False
        Me.Viewer9.RectBorderColor = System.Drawing.Color.Black
        Me.Viewer9.RectBorderSize = 1
        Me.Viewer9.RectIsEditable = True
        Me.Viewer9.RegionsAreEditable = True
        Me.Viewer9.ScrollBars = True
        Me.Viewer9.ScrollLargeChange = CType(50, Short)
        Me.Viewer9.ScrollSmallChange = CType(1, Short)
        Me.Viewer9.SilentMode = True
        Me.Viewer9.Size = New System.Drawing.Size(150, 127)
        Me.Viewer9.TabIndex = 7
        Me.Viewer9.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.Viewer9.Visible = False
        Me.Viewer9.Zoom = 0R
        Me.Viewer9.ZoomCenterAtMousePosition = False
        Me.Viewer9.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.Viewer9.ZoomStep = 25
        '
        'navBar
        '
        Me.navBar.BackColor = System.Drawing.Color.Transparent
        Me.navBar.Controls.Add(Me.Label4)
        Me.navBar.Controls.Add(Me.PictureBox3)
        Me.navBar.Controls.Add(Me.PictureBox4)
        Me.navBar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.navBar.Location = New System.Drawing.Point(3, 567)
        Me.navBar.Name = "navBar"
        Me.navBar.Size = New System.Drawing.Size(207, 40)
        Me.navBar.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Location = New System.Drawing.Point(44, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Seite 3-9 von 23"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.Navigation1RightGreen1
        Me.PictureBox3.Location = New System.Drawing.Point(172, 2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(33, 35)
        Me.PictureBox3.TabIndex = 1
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Navigation1LeftGreen1
        Me.PictureBox4.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 35)
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'lblR9
        '
        Me.lblR9.BackColor = System.Drawing.Color.White
        Me.lblR9.Location = New System.Drawing.Point(146, 5)
        Me.lblR9.Name = "lblR9"
        Me.lblR9.Size = New System.Drawing.Size(23, 23)
        Me.lblR9.TabIndex = 10
        Me.lblR9.Text = "9"
        Me.lblR9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR6
        '
        Me.lblR6.BackColor = System.Drawing.Color.White
        Me.lblR6.Location = New System.Drawing.Point(117, 5)
        Me.lblR6.Name = "lblR6"
        Me.lblR6.Size = New System.Drawing.Size(23, 23)
        Me.lblR6.TabIndex = 9
        Me.lblR6.Text = "6"
        Me.lblR6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR4
        '
        Me.lblR4.BackColor = System.Drawing.Color.White
        Me.lblR4.Location = New System.Drawing.Point(88, 5)
        Me.lblR4.Name = "lblR4"
        Me.lblR4.Size = New System.Drawing.Size(23, 23)
        Me.lblR4.TabIndex = 8
        Me.lblR4.Text = "4"
        Me.lblR4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR3
        '
        Me.lblR3.BackColor = System.Drawing.Color.White
        Me.lblR3.Location = New System.Drawing.Point(59, 5)
        Me.lblR3.Name = "lblR3"
        Me.lblR3.Size = New System.Drawing.Size(23, 23)
        Me.lblR3.TabIndex = 7
        Me.lblR3.Text = "3"
        Me.lblR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2
        '
        Me.lblR2.BackColor = System.Drawing.Color.White
        Me.lblR2.Location = New System.Drawing.Point(30, 5)
        Me.lblR2.Name = "lblR2"
        Me.lblR2.Size = New System.Drawing.Size(23, 23)
        Me.lblR2.TabIndex = 6
        Me.lblR2.Text = "2"
        Me.lblR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1
        '
        Me.lblR1.BackColor = System.Drawing.Color.Orange
        Me.lblR1.Location = New System.Drawing.Point(1, 5)
        Me.lblR1.Name = "lblR1"
        Me.lblR1.Size = New System.Drawing.Size(23, 23)
        Me.lblR1.TabIndex = 5
        Me.lblR1.Text = "1"
        Me.lblR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rasterBar
        '
        Me.rasterBar.Controls.Add(Me.lblR9)
        Me.rasterBar.Controls.Add(Me.lblR6)
        Me.rasterBar.Controls.Add(Me.lblR1)
        Me.rasterBar.Controls.Add(Me.lblR4)
        Me.rasterBar.Controls.Add(Me.lblR2)
        Me.rasterBar.Controls.Add(Me.lblR3)
        Me.rasterBar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rasterBar.Location = New System.Drawing.Point(296, 565)
        Me.rasterBar.Name = "rasterBar"
        Me.rasterBar.Size = New System.Drawing.Size(180, 35)
        Me.rasterBar.TabIndex = 6
        '
        'pnlVideo
        '
        Me.pnlVideo.Controls.Add(Me.cmdVideo)
        Me.pnlVideo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlVideo.Location = New System.Drawing.Point(501, 563)
        Me.pnlVideo.Name = "pnlVideo"
        Me.pnlVideo.Size = New System.Drawing.Size(164, 41)
        Me.pnlVideo.TabIndex = 7
        Me.pnlVideo.Visible = False
        '
        'cmdVideo
        '
        Me.cmdVideo.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.cmdVideo.FlatAppearance.BorderSize = 0
        Me.cmdVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVideo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVideo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdVideo.Image = My.Resources.Resources.Virtual_Tour
        Me.cmdVideo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVideo.Location = New System.Drawing.Point(3, 3)
        Me.cmdVideo.Name = "cmdVideo"
        Me.cmdVideo.Size = New System.Drawing.Size(157, 35)
        Me.cmdVideo.TabIndex = 2
        Me.cmdVideo.Text = "       Video abspielen"
        Me.cmdVideo.UseVisualStyleBackColor = True
        '
        'VideoBar
        '
        Me.VideoBar.Controls.Add(Me.Button1)
        Me.VideoBar.Controls.Add(Me.cmdStop)
        Me.VideoBar.Controls.Add(Me.cmdPause)
        Me.VideoBar.Controls.Add(Me.cmdPlay)
        Me.VideoBar.Controls.Add(Me.TrackBar1)
        Me.VideoBar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideoBar.Location = New System.Drawing.Point(17, 508)
        Me.VideoBar.Name = "VideoBar"
        Me.VideoBar.Size = New System.Drawing.Size(637, 41)
        Me.VideoBar.TabIndex = 8
        Me.VideoBar.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.Image = My.Resources.Resources.Word
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(367, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(41, 35)
        Me.Button1.TabIndex = 11
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdStop
        '
        Me.cmdStop.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.cmdStop.FlatAppearance.BorderSize = 0
        Me.cmdStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStop.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdStop.Image = My.Resources.Resources.Copy1
        Me.cmdStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdStop.Location = New System.Drawing.Point(197, 3)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(164, 35)
        Me.cmdStop.TabIndex = 10
        Me.cmdStop.Text = "       Zwischenablage"
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'cmdPause
        '
        Me.cmdPause.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.cmdPause.FlatAppearance.BorderSize = 0
        Me.cmdPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPause.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPause.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPause.Image = My.Resources.Resources.NavigationMediaPause
        Me.cmdPause.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPause.Location = New System.Drawing.Point(94, 3)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(97, 35)
        Me.cmdPause.TabIndex = 9
        Me.cmdPause.Text = "       Pause"
        Me.cmdPause.UseVisualStyleBackColor = True
        '
        'cmdPlay
        '
        Me.cmdPlay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.cmdPlay.FlatAppearance.BorderSize = 0
        Me.cmdPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPlay.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlay.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlay.Image = My.Resources.Resources.NavigationMediaPlay
        Me.cmdPlay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPlay.Location = New System.Drawing.Point(3, 3)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(85, 35)
        Me.cmdPlay.TabIndex = 8
        Me.cmdPlay.Text = "       Play"
        Me.cmdPlay.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(441, 11)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(166, 33)
        Me.TrackBar1.TabIndex = 4
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'vcx
        '
        Me.vcx.Enabled = True
        Me.vcx.Location = New System.Drawing.Point(625, 373)
        Me.vcx.Name = "vcx"
        Me.vcx.OcxState = CType(resources.GetObject("vcx.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vcx.Size = New System.Drawing.Size(77, 87)
        Me.vcx.TabIndex = 9
        Me.vcx.Visible = False
        '
        'tmrVideo
        '
        Me.tmrVideo.Interval = 300
        '
        'ucViewerLeft
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Gray
        Me.Controls.Add(Me.vcx)
        Me.Controls.Add(Me.VideoBar)
        Me.Controls.Add(Me.pnlVideo)
        Me.Controls.Add(Me.rasterBar)
        Me.Controls.Add(Me.FlowPanel)
        Me.Controls.Add(Me.navBar)
        Me.DoubleBuffered = True
        Me.Name = "ucViewerLeft"
        Me.Size = New System.Drawing.Size(722, 612)
        Me.FlowPanel.ResumeLayout(False)
        Me.cMenu.ResumeLayout(False)
        Me.navBar.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.rasterBar.ResumeLayout(False)
        Me.pnlVideo.ResumeLayout(False)
        Me.VideoBar.ResumeLayout(False)
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vcx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
