Partial Class ucViewerNeu
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucViewerNeu))
        Me.TsNavigation = New System.Windows.Forms.ToolStrip()
        Me.TsbtnErsteSeite = New System.Windows.Forms.ToolStripButton()
        Me.TsbVorherigeSeite = New System.Windows.Forms.ToolStripButton()
        Me.TslSeite = New System.Windows.Forms.ToolStripLabel()
        Me.TstbAktuelleSeite = New System.Windows.Forms.ToolStripTextBox()
        Me.TsbNächsteSeite = New System.Windows.Forms.ToolStripButton()
        Me.TsBtnLetzteSeite = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsDdBtnMouseWheel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TsmiKeineFunktion = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmiZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmiScrollen = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmiBlättern = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsDdbtnAnsicht = New System.Windows.Forms.ToolStripSplitButton()
        Me.VorschauGroßToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VorschauMittelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VorschauKleinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsbtnVergrößern = New System.Windows.Forms.ToolStripButton()
        Me.TsCbZoomInProzent = New System.Windows.Forms.ToolStripComboBox()
        Me.TsBtnVerkleinern = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnVollbild = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnFormat = New System.Windows.Forms.Button()
        Me.Bt_Texterkennung = New System.Windows.Forms.Button()
        Me.DdButtonEmail = New Elegant.Ui.DropDown()
        Me.PopupMenu3 = New Elegant.Ui.PopupMenu(Me.components)
        Me.btnPageToEmail = New Elegant.Ui.Button()
        Me.BtngesammtesDokumentToEmail = New Elegant.Ui.Button()
        Me.DdButtonPdf = New Elegant.Ui.DropDown()
        Me.PopupMenu2 = New Elegant.Ui.PopupMenu(Me.components)
        Me.BtnPageToPdf = New Elegant.Ui.Button()
        Me.BtngesammtesDokumentToPdf = New Elegant.Ui.Button()
        Me.BtnZwischenablage = New System.Windows.Forms.Button()
        Me.BtnWord = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnFreihandZeichnen = New System.Windows.Forms.Button()
        Me.BtnRechtekigeMarkierung = New System.Windows.Forms.Button()
        Me.BtnLineal = New System.Windows.Forms.Button()
        Me.BtnRechtekigerRahmen = New System.Windows.Forms.Button()
        Me.BtnPfeil = New System.Windows.Forms.Button()
        Me.BtnTextFeld = New System.Windows.Forms.Button()
        Me.BtnGeradeLinie = New System.Windows.Forms.Button()
        Me.DdButtonStempel = New Elegant.Ui.DropDown()
        Me.PopupMenu1 = New Elegant.Ui.PopupMenu(Me.components)
        Me.BtnErledigt = New Elegant.Ui.Button()
        Me.BtnWirdBearbeitet = New Elegant.Ui.Button()
        Me.Button8 = New Elegant.Ui.Button()
        Me.Separator1 = New Elegant.Ui.Separator()
        Me.BtnPraxisStempel = New Elegant.Ui.Button()
        Me.Button2 = New Elegant.Ui.Button()
        Me.BtnGamma = New System.Windows.Forms.Button()
        Me.BtnLöschen = New System.Windows.Forms.Button()
        Me.BtnUm90GradDrehen = New System.Windows.Forms.Button()
        Me.BtnSpiegeln = New System.Windows.Forms.Button()
        Me.BtnOriginalAnzeigen = New System.Windows.Forms.Button()
        Me.BtnDrucken = New System.Windows.Forms.Button()
        Me.BtnOriginalWiederherstellen = New System.Windows.Forms.Button()
        Me.BtnSignatur = New System.Windows.Forms.Button()
        Me.BtnSpeichern = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.BtnKlappe = New System.Windows.Forms.Button()
        Me.GdViewer1 = New GdPicture12.GdViewer()
        Me.TcUcViewerNeu = New System.Windows.Forms.TabControl()
        Me.TpVorschau = New System.Windows.Forms.TabPage()
        Me.ThumbnailEx1 = New GdPicture12.ThumbnailEx()
        Me.TpWerkzeuge = New System.Windows.Forms.TabPage()
        Me.GbSonstiges = New System.Windows.Forms.GroupBox()
        Me.GbArchiv = New System.Windows.Forms.GroupBox()
        Me.GbExport = New System.Windows.Forms.GroupBox()
        Me.GbAnnotation = New System.Windows.Forms.GroupBox()
        Me.GbBearbeiten = New System.Windows.Forms.GroupBox()
        Me.TpDarstellung = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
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
        Me.GdViewerVorschau = New GdPicture12.GdViewer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnAnwenden = New System.Windows.Forms.Button()
        Me.BtnZurücksetzen = New System.Windows.Forms.Button()
        Me.BtnAbbrechen = New System.Windows.Forms.Button()
        Me.TsNavigation.SuspendLayout()
        CType(Me.PopupMenu3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TcUcViewerNeu.SuspendLayout()
        Me.TpVorschau.SuspendLayout()
        Me.TpWerkzeuge.SuspendLayout()
        Me.GbSonstiges.SuspendLayout()
        Me.GbArchiv.SuspendLayout()
        Me.GbExport.SuspendLayout()
        Me.GbAnnotation.SuspendLayout()
        Me.GbBearbeiten.SuspendLayout()
        Me.TpDarstellung.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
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
        'TsNavigation
        '
        Me.TsNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TsNavigation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsbtnErsteSeite, Me.TsbVorherigeSeite, Me.TslSeite, Me.TstbAktuelleSeite, Me.TsbNächsteSeite, Me.TsBtnLetzteSeite, Me.ToolStripSeparator3, Me.TsDdBtnMouseWheel, Me.ToolStripSeparator1, Me.TsDdbtnAnsicht, Me.ToolStripSeparator4, Me.TsbtnVergrößern, Me.TsCbZoomInProzent, Me.TsBtnVerkleinern, Me.ToolStripSeparator2, Me.ToolStripButton2, Me.ToolStripButton1, Me.TSBtnVollbild, Me.ToolStripSeparator5})
        Me.TsNavigation.Location = New System.Drawing.Point(0, 761)
        Me.TsNavigation.Name = "TsNavigation"
        Me.TsNavigation.Size = New System.Drawing.Size(900, 39)
        Me.TsNavigation.TabIndex = 0
        Me.TsNavigation.Text = "ToolStrip1"
        '
        'TsbtnErsteSeite
        '
        Me.TsbtnErsteSeite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnErsteSeite.Image = My.Resources.Resources.Symbol_Step_Back
        Me.TsbtnErsteSeite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsbtnErsteSeite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnErsteSeite.Name = "TsbtnErsteSeite"
        Me.TsbtnErsteSeite.Size = New System.Drawing.Size(36, 36)
        Me.TsbtnErsteSeite.ToolTipText = "Zeigt die erste Seite des Dokuments an"
        '
        'TsbVorherigeSeite
        '
        Me.TsbVorherigeSeite.Image = My.Resources.Resources.Symbol_Play1
        Me.TsbVorherigeSeite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsbVorherigeSeite.Name = "TsbVorherigeSeite"
        Me.TsbVorherigeSeite.Size = New System.Drawing.Size(36, 36)
        Me.TsbVorherigeSeite.ToolTipText = "Zeigt die vorherige Seite des Dokuments an"
        '
        'TslSeite
        '
        Me.TslSeite.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.TslSeite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TslSeite.Name = "TslSeite"
        Me.TslSeite.Size = New System.Drawing.Size(48, 36)
        Me.TslSeite.Text = "Seite:"
        '
        'TstbAktuelleSeite
        '
        Me.TstbAktuelleSeite.Name = "TstbAktuelleSeite"
        Me.TstbAktuelleSeite.Size = New System.Drawing.Size(75, 39)
        Me.TstbAktuelleSeite.ToolTipText = "Zeigt die aktuelle Seite an"
        '
        'TsbNächsteSeite
        '
        Me.TsbNächsteSeite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbNächsteSeite.Image = My.Resources.Resources.Symbol_Playforward
        Me.TsbNächsteSeite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsbNächsteSeite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbNächsteSeite.Name = "TsbNächsteSeite"
        Me.TsbNächsteSeite.Size = New System.Drawing.Size(36, 36)
        Me.TsbNächsteSeite.Text = "TsbNächsteSeite"
        Me.TsbNächsteSeite.ToolTipText = "Zeigt die nächste Seite des Dokuments an"
        '
        'TsBtnLetzteSeite
        '
        Me.TsBtnLetzteSeite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBtnLetzteSeite.Image = My.Resources.Resources.Symbol_Step_Forward
        Me.TsBtnLetzteSeite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsBtnLetzteSeite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBtnLetzteSeite.Name = "TsBtnLetzteSeite"
        Me.TsBtnLetzteSeite.Size = New System.Drawing.Size(36, 36)
        Me.TsBtnLetzteSeite.ToolTipText = "Zeigt die letzte Seite des Dokuments an"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'TsDdBtnMouseWheel
        '
        Me.TsDdBtnMouseWheel.BackColor = System.Drawing.SystemColors.Control
        Me.TsDdBtnMouseWheel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsDdBtnMouseWheel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsmiKeineFunktion, Me.TsmiZoom, Me.TsmiScrollen, Me.TsmiBlättern})
        Me.TsDdBtnMouseWheel.Image = My.Resources.Resources.mouse
        Me.TsDdBtnMouseWheel.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TsDdBtnMouseWheel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsDdBtnMouseWheel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsDdBtnMouseWheel.Name = "TsDdBtnMouseWheel"
        Me.TsDdBtnMouseWheel.Size = New System.Drawing.Size(45, 36)
        Me.TsDdBtnMouseWheel.Text = "ToolStripDropDownButton1"
        Me.TsDdBtnMouseWheel.ToolTipText = "Hier kann die Funktion des Mausrads festgelegt werden."
        '
        'TsmiKeineFunktion
        '
        Me.TsmiKeineFunktion.Name = "TsmiKeineFunktion"
        Me.TsmiKeineFunktion.Size = New System.Drawing.Size(173, 22)
        Me.TsmiKeineFunktion.Text = "Ohne Funktion"
        '
        'TsmiZoom
        '
        Me.TsmiZoom.Name = "TsmiZoom"
        Me.TsmiZoom.Size = New System.Drawing.Size(173, 22)
        Me.TsmiZoom.Text = "Zoom"
        '
        'TsmiScrollen
        '
        Me.TsmiScrollen.Name = "TsmiScrollen"
        Me.TsmiScrollen.Size = New System.Drawing.Size(173, 22)
        Me.TsmiScrollen.Text = "Scrollen"
        '
        'TsmiBlättern
        '
        Me.TsmiBlättern.Name = "TsmiBlättern"
        Me.TsmiBlättern.Size = New System.Drawing.Size(173, 22)
        Me.TsmiBlättern.Text = "Seiten durchlaufen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'TsDdbtnAnsicht
        '
        Me.TsDdbtnAnsicht.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsDdbtnAnsicht.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsDdbtnAnsicht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VorschauGroßToolStripMenuItem, Me.VorschauMittelToolStripMenuItem, Me.VorschauKleinToolStripMenuItem})
        Me.TsDdbtnAnsicht.Image = My.Resources.Resources.WindowTile
        Me.TsDdbtnAnsicht.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsDdbtnAnsicht.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsDdbtnAnsicht.Name = "TsDdbtnAnsicht"
        Me.TsDdbtnAnsicht.Size = New System.Drawing.Size(48, 36)
        Me.TsDdbtnAnsicht.Text = "ToolStripSplitButton1"
        Me.TsDdbtnAnsicht.ToolTipText = "Hier kann die Größe der Seiten für die Vorschau bestimmt werden."
        '
        'VorschauGroßToolStripMenuItem
        '
        Me.VorschauGroßToolStripMenuItem.Name = "VorschauGroßToolStripMenuItem"
        Me.VorschauGroßToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.VorschauGroßToolStripMenuItem.Text = "Vorschaubilder Groß"
        '
        'VorschauMittelToolStripMenuItem
        '
        Me.VorschauMittelToolStripMenuItem.Name = "VorschauMittelToolStripMenuItem"
        Me.VorschauMittelToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.VorschauMittelToolStripMenuItem.Text = "Vorschaubilder Mittel"
        '
        'VorschauKleinToolStripMenuItem
        '
        Me.VorschauKleinToolStripMenuItem.Name = "VorschauKleinToolStripMenuItem"
        Me.VorschauKleinToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.VorschauKleinToolStripMenuItem.Text = "Vorschaubilder Klein"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'TsbtnVergrößern
        '
        Me.TsbtnVergrößern.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsbtnVergrößern.AutoSize = False
        Me.TsbtnVergrößern.BackColor = System.Drawing.SystemColors.Control
        Me.TsbtnVergrößern.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.TsbtnVergrößern.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnVergrößern.Image = My.Resources.Resources.ZoomIn
        Me.TsbtnVergrößern.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsbtnVergrößern.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnVergrößern.Name = "TsbtnVergrößern"
        Me.TsbtnVergrößern.Size = New System.Drawing.Size(36, 36)
        Me.TsbtnVergrößern.ToolTipText = "Vergrößert das angezeigte Dokument"
        '
        'TsCbZoomInProzent
        '
        Me.TsCbZoomInProzent.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsCbZoomInProzent.Name = "TsCbZoomInProzent"
        Me.TsCbZoomInProzent.Size = New System.Drawing.Size(75, 39)
        Me.TsCbZoomInProzent.ToolTipText = "Zeigt die Vergrößerungsstufe des angezeigten Dokuments an"
        '
        'TsBtnVerkleinern
        '
        Me.TsBtnVerkleinern.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsBtnVerkleinern.AutoSize = False
        Me.TsBtnVerkleinern.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBtnVerkleinern.Image = My.Resources.Resources.ZoomOut
        Me.TsBtnVerkleinern.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsBtnVerkleinern.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBtnVerkleinern.Name = "TsBtnVerkleinern"
        Me.TsBtnVerkleinern.Size = New System.Drawing.Size(36, 36)
        Me.TsBtnVerkleinern.Text = "TsBtnVergrößern"
        Me.TsBtnVerkleinern.ToolTipText = "Verkleinert das angezeigte Dokument"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.Fit_to_Size
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton2.Text = "ToolStripButton5"
        Me.ToolStripButton2.ToolTipText = "Zeigt das Dokument in original Größe an"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.FittoWidth1
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "ToolStripButton5"
        Me.ToolStripButton1.ToolTipText = "Zeigt das Dokument über die gesamte Breite an"
        '
        'TSBtnVollbild
        '
        Me.TSBtnVollbild.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBtnVollbild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnVollbild.Image = My.Resources.Resources.FittoHeight
        Me.TSBtnVollbild.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBtnVollbild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnVollbild.Name = "TSBtnVollbild"
        Me.TSBtnVollbild.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnVollbild.Text = "ToolStripButton5"
        Me.TSBtnVollbild.ToolTipText = "Zeigt das Dokument über die gesamte Höhe an"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'BtnFormat
        '
        Me.BtnFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnFormat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnFormat.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnFormat.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFormat.Image = My.Resources.Resources.Symbol_Information_21
        Me.BtnFormat.Location = New System.Drawing.Point(90, 21)
        Me.BtnFormat.Name = "BtnFormat"
        Me.BtnFormat.Size = New System.Drawing.Size(40, 40)
        Me.BtnFormat.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.BtnFormat, "Gibt an welches Format das Dokument besitzt.")
        Me.BtnFormat.UseVisualStyleBackColor = False
        Me.BtnFormat.Visible = False
        '
        'Bt_Texterkennung
        '
        Me.Bt_Texterkennung.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Bt_Texterkennung.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.Bt_Texterkennung.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Bt_Texterkennung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bt_Texterkennung.Image = My.Resources.Resources.Transaction_Search
        Me.Bt_Texterkennung.Location = New System.Drawing.Point(6, 21)
        Me.Bt_Texterkennung.Name = "Bt_Texterkennung"
        Me.Bt_Texterkennung.Size = New System.Drawing.Size(40, 40)
        Me.Bt_Texterkennung.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.Bt_Texterkennung, "Texterkennung, markieren Sie einen Bereich im Dokument ")
        Me.Bt_Texterkennung.UseVisualStyleBackColor = False
        '
        'DdButtonEmail
        '
        Me.DdButtonEmail.BackgroundImage = CType(resources.GetObject("DdButtonEmail.BackgroundImage"), System.Drawing.Image)
        Me.DdButtonEmail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.DdButtonEmail.Id = "7fc41237-cff4-4f4d-a5f0-556d0a25ff00"
        Me.DdButtonEmail.Location = New System.Drawing.Point(90, 19)
        Me.DdButtonEmail.Margin = New System.Windows.Forms.Padding(3)
        Me.DdButtonEmail.Name = "DdButtonEmail"
        Me.DdButtonEmail.Popup = Me.PopupMenu3
        Me.DdButtonEmail.Size = New System.Drawing.Size(40, 40)
        Me.DdButtonEmail.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.DdButtonEmail, "Erstellt eine E-Mail mit diesem Dokument als Anhang im PDF-Format")
        '
        'PopupMenu3
        '
        Me.PopupMenu3.Items.AddRange(New System.Windows.Forms.Control() {Me.btnPageToEmail, Me.BtngesammtesDokumentToEmail})
        Me.PopupMenu3.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu3.PlacementMode = CType(3, Elegant.Ui.PopupPlacementMode)
        Me.PopupMenu3.Size = New System.Drawing.Size(100, 100)
        '
        'btnPageToEmail
        '
        Me.btnPageToEmail.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPageToEmail.Id = "c34468f2-8658-4b73-8db3-89e2a7602732"
        Me.btnPageToEmail.Location = New System.Drawing.Point(2, 2)
        Me.btnPageToEmail.Name = "btnPageToEmail"
        Me.btnPageToEmail.Size = New System.Drawing.Size(192, 24)
        Me.btnPageToEmail.TabIndex = 3
        Me.btnPageToEmail.Text = "angezeigte Seite"
        '
        'BtngesammtesDokumentToEmail
        '
        Me.BtngesammtesDokumentToEmail.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtngesammtesDokumentToEmail.Id = "005b4809-d4e5-44e9-9ad7-dc24ccb9733a"
        Me.BtngesammtesDokumentToEmail.Location = New System.Drawing.Point(2, 26)
        Me.BtngesammtesDokumentToEmail.Name = "BtngesammtesDokumentToEmail"
        Me.BtngesammtesDokumentToEmail.Size = New System.Drawing.Size(192, 24)
        Me.BtngesammtesDokumentToEmail.TabIndex = 4
        Me.BtngesammtesDokumentToEmail.Text = "gesamtes Dokument"
        '
        'DdButtonPdf
        '
        Me.DdButtonPdf.BackgroundImage = My.Resources.Resources.icon_pdf
        Me.DdButtonPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.DdButtonPdf.Id = "8f3854b6-3d78-4adb-8976-7fa659822da5"
        Me.DdButtonPdf.Location = New System.Drawing.Point(48, 19)
        Me.DdButtonPdf.Margin = New System.Windows.Forms.Padding(3)
        Me.DdButtonPdf.Name = "DdButtonPdf"
        Me.DdButtonPdf.Popup = Me.PopupMenu2
        Me.DdButtonPdf.Size = New System.Drawing.Size(40, 40)
        Me.DdButtonPdf.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.DdButtonPdf, "Erstellt ein PDF-Dokument")
        '
        'PopupMenu2
        '
        Me.PopupMenu2.Items.AddRange(New System.Windows.Forms.Control() {Me.BtnPageToPdf, Me.BtngesammtesDokumentToPdf})
        Me.PopupMenu2.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu2.PlacementMode = CType(3, Elegant.Ui.PopupPlacementMode)
        Me.PopupMenu2.Size = New System.Drawing.Size(100, 100)
        '
        'BtnPageToPdf
        '
        Me.BtnPageToPdf.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnPageToPdf.Id = "ad540d72-138e-4753-b650-e0ee47336717"
        Me.BtnPageToPdf.Location = New System.Drawing.Point(2, 2)
        Me.BtnPageToPdf.Name = "BtnPageToPdf"
        Me.BtnPageToPdf.Size = New System.Drawing.Size(192, 24)
        Me.BtnPageToPdf.TabIndex = 3
        Me.BtnPageToPdf.Text = "angezeigte Seite"
        '
        'BtngesammtesDokumentToPdf
        '
        Me.BtngesammtesDokumentToPdf.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtngesammtesDokumentToPdf.Id = "14d5f94f-bd70-4d09-af4e-04536f45ce69"
        Me.BtngesammtesDokumentToPdf.Location = New System.Drawing.Point(2, 26)
        Me.BtngesammtesDokumentToPdf.Name = "BtngesammtesDokumentToPdf"
        Me.BtngesammtesDokumentToPdf.Size = New System.Drawing.Size(192, 24)
        Me.BtngesammtesDokumentToPdf.TabIndex = 4
        Me.BtngesammtesDokumentToPdf.Text = "gesamtes Dokument"
        '
        'BtnZwischenablage
        '
        Me.BtnZwischenablage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnZwischenablage.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnZwischenablage.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnZwischenablage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnZwischenablage.Image = My.Resources.Resources.Copy1
        Me.BtnZwischenablage.Location = New System.Drawing.Point(6, 19)
        Me.BtnZwischenablage.Name = "BtnZwischenablage"
        Me.BtnZwischenablage.Size = New System.Drawing.Size(40, 40)
        Me.BtnZwischenablage.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.BtnZwischenablage, "Kopiert die aktuell angezeigt Seite in die Zwischenablage")
        Me.BtnZwischenablage.UseVisualStyleBackColor = False
        '
        'BtnWord
        '
        Me.BtnWord.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnWord.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnWord.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnWord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnWord.Image = My.Resources.Resources.Word
        Me.BtnWord.Location = New System.Drawing.Point(131, 19)
        Me.BtnWord.Name = "BtnWord"
        Me.BtnWord.Size = New System.Drawing.Size(40, 40)
        Me.BtnWord.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.BtnWord, "Kopiert die aktuelle Seite in ein Word-Dokument")
        Me.BtnWord.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = My.Resources.Resources.cursor
        Me.Button1.Location = New System.Drawing.Point(131, 63)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 40)
        Me.Button1.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.Button1, "auswahl der Annotation beenden")
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'BtnFreihandZeichnen
        '
        Me.BtnFreihandZeichnen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnFreihandZeichnen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnFreihandZeichnen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnFreihandZeichnen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFreihandZeichnen.Image = My.Resources.Resources.free_hand_active
        Me.BtnFreihandZeichnen.Location = New System.Drawing.Point(6, 19)
        Me.BtnFreihandZeichnen.Name = "BtnFreihandZeichnen"
        Me.BtnFreihandZeichnen.Size = New System.Drawing.Size(40, 40)
        Me.BtnFreihandZeichnen.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.BtnFreihandZeichnen, "Freihandzeichnen (wird per Doppelklick beendet )")
        Me.BtnFreihandZeichnen.UseVisualStyleBackColor = False
        '
        'BtnRechtekigeMarkierung
        '
        Me.BtnRechtekigeMarkierung.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnRechtekigeMarkierung.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnRechtekigeMarkierung.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnRechtekigeMarkierung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRechtekigeMarkierung.Image = My.Resources.Resources.filled_rectangle_active
        Me.BtnRechtekigeMarkierung.Location = New System.Drawing.Point(48, 19)
        Me.BtnRechtekigeMarkierung.Name = "BtnRechtekigeMarkierung"
        Me.BtnRechtekigeMarkierung.Size = New System.Drawing.Size(40, 40)
        Me.BtnRechtekigeMarkierung.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.BtnRechtekigeMarkierung, "Rechteckige Markierung ausgefüllt")
        Me.BtnRechtekigeMarkierung.UseVisualStyleBackColor = False
        '
        'BtnLineal
        '
        Me.BtnLineal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLineal.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnLineal.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnLineal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLineal.Image = My.Resources.Resources.ruler_active
        Me.BtnLineal.Location = New System.Drawing.Point(90, 63)
        Me.BtnLineal.Name = "BtnLineal"
        Me.BtnLineal.Size = New System.Drawing.Size(40, 40)
        Me.BtnLineal.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.BtnLineal, "Lineal")
        Me.BtnLineal.UseVisualStyleBackColor = False
        '
        'BtnRechtekigerRahmen
        '
        Me.BtnRechtekigerRahmen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnRechtekigerRahmen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnRechtekigerRahmen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnRechtekigerRahmen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRechtekigerRahmen.Image = My.Resources.Resources.rectangle_active
        Me.BtnRechtekigerRahmen.Location = New System.Drawing.Point(90, 19)
        Me.BtnRechtekigerRahmen.Name = "BtnRechtekigerRahmen"
        Me.BtnRechtekigerRahmen.Size = New System.Drawing.Size(40, 40)
        Me.BtnRechtekigerRahmen.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.BtnRechtekigerRahmen, "Rechteckiger Rahmen")
        Me.BtnRechtekigerRahmen.UseVisualStyleBackColor = False
        '
        'BtnPfeil
        '
        Me.BtnPfeil.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnPfeil.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnPfeil.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnPfeil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPfeil.Image = My.Resources.Resources.line_arrow_active
        Me.BtnPfeil.Location = New System.Drawing.Point(48, 65)
        Me.BtnPfeil.Name = "BtnPfeil"
        Me.BtnPfeil.Size = New System.Drawing.Size(40, 40)
        Me.BtnPfeil.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.BtnPfeil, "Pfeil")
        Me.BtnPfeil.UseVisualStyleBackColor = False
        '
        'BtnTextFeld
        '
        Me.BtnTextFeld.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnTextFeld.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnTextFeld.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnTextFeld.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTextFeld.Image = My.Resources.Resources.text_active
        Me.BtnTextFeld.Location = New System.Drawing.Point(131, 19)
        Me.BtnTextFeld.Name = "BtnTextFeld"
        Me.BtnTextFeld.Size = New System.Drawing.Size(40, 40)
        Me.BtnTextFeld.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.BtnTextFeld, "Textfeld")
        Me.BtnTextFeld.UseVisualStyleBackColor = False
        '
        'BtnGeradeLinie
        '
        Me.BtnGeradeLinie.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnGeradeLinie.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnGeradeLinie.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnGeradeLinie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGeradeLinie.Image = My.Resources.Resources.line_active
        Me.BtnGeradeLinie.Location = New System.Drawing.Point(6, 65)
        Me.BtnGeradeLinie.Name = "BtnGeradeLinie"
        Me.BtnGeradeLinie.Size = New System.Drawing.Size(40, 40)
        Me.BtnGeradeLinie.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.BtnGeradeLinie, "Gerade Linie")
        Me.BtnGeradeLinie.UseVisualStyleBackColor = False
        '
        'DdButtonStempel
        '
        Me.DdButtonStempel.BackgroundImage = My.Resources.Resources.rubber_stamp_active
        Me.DdButtonStempel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.DdButtonStempel.Id = "c6d8a482-381b-4d7d-9aeb-e3aa3b6c2249"
        Me.DdButtonStempel.Location = New System.Drawing.Point(172, 19)
        Me.DdButtonStempel.Margin = New System.Windows.Forms.Padding(3)
        Me.DdButtonStempel.Name = "DdButtonStempel"
        Me.DdButtonStempel.Popup = Me.PopupMenu1
        Me.DdButtonStempel.Size = New System.Drawing.Size(40, 40)
        Me.DdButtonStempel.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.DdButtonStempel, "Stempel")
        '
        'PopupMenu1
        '
        Me.PopupMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.BtnErledigt, Me.BtnWirdBearbeitet, Me.Button8, Me.Separator1, Me.BtnPraxisStempel, Me.Button2})
        Me.PopupMenu1.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu1.PlacementMode = CType(3, Elegant.Ui.PopupPlacementMode)
        Me.PopupMenu1.Size = New System.Drawing.Size(100, 100)
        '
        'BtnErledigt
        '
        Me.BtnErledigt.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnErledigt.Id = "835a5355-338e-4b94-8278-2c74d810f9d8"
        Me.BtnErledigt.Location = New System.Drawing.Point(2, 2)
        Me.BtnErledigt.Name = "BtnErledigt"
        Me.BtnErledigt.Size = New System.Drawing.Size(190, 24)
        Me.BtnErledigt.TabIndex = 3
        Me.BtnErledigt.Text = "Erledigt"
        '
        'BtnWirdBearbeitet
        '
        Me.BtnWirdBearbeitet.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnWirdBearbeitet.Id = "84de9167-bf59-4eb5-a8ec-4dd26d752bda"
        Me.BtnWirdBearbeitet.Location = New System.Drawing.Point(2, 26)
        Me.BtnWirdBearbeitet.Name = "BtnWirdBearbeitet"
        Me.BtnWirdBearbeitet.Size = New System.Drawing.Size(190, 24)
        Me.BtnWirdBearbeitet.TabIndex = 4
        Me.BtnWirdBearbeitet.Text = "Wird bearbeitet"
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Button8.Id = "62b03162-ffe2-4640-a0dd-5bbf5ca6dda3"
        Me.Button8.Location = New System.Drawing.Point(2, 50)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(190, 24)
        Me.Button8.TabIndex = 5
        Me.Button8.Text = "Zu ihrer Information"
        '
        'Separator1
        '
        Me.Separator1.Id = "a663fff4-8e26-411c-b607-001d7ebd8b3e"
        Me.Separator1.Location = New System.Drawing.Point(2, 74)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Orientation = CType(1, Elegant.Ui.SeparatorOrientation)
        Me.Separator1.Size = New System.Drawing.Size(190, 5)
        Me.Separator1.TabIndex = 6
        Me.Separator1.Text = "Separator1"
        '
        'BtnPraxisStempel
        '
        Me.BtnPraxisStempel.Enabled = False
        Me.BtnPraxisStempel.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnPraxisStempel.Id = "99d1e6e0-6ff2-4240-86b5-0aa88d94cb71"
        Me.BtnPraxisStempel.Location = New System.Drawing.Point(2, 79)
        Me.BtnPraxisStempel.Name = "BtnPraxisStempel"
        Me.BtnPraxisStempel.Size = New System.Drawing.Size(190, 24)
        Me.BtnPraxisStempel.TabIndex = 7
        Me.BtnPraxisStempel.Text = "Praxis-Stempel"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Button2.Id = "9ed5ff17-a6bd-42bf-b703-a96cc22664ff"
        Me.Button2.Location = New System.Drawing.Point(2, 103)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(190, 24)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Bearbeiten"
        '
        'BtnGamma
        '
        Me.BtnGamma.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnGamma.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnGamma.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnGamma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGamma.Image = My.Resources.Resources.Contrast
        Me.BtnGamma.Location = New System.Drawing.Point(90, 22)
        Me.BtnGamma.Name = "BtnGamma"
        Me.BtnGamma.Size = New System.Drawing.Size(40, 40)
        Me.BtnGamma.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.BtnGamma, "Reguliert die Helligkeit des Dokuments")
        Me.BtnGamma.UseVisualStyleBackColor = False
        '
        'BtnLöschen
        '
        Me.BtnLöschen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLöschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnLöschen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnLöschen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnLöschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLöschen.Image = My.Resources.Resources.Recycle_Bin1
        Me.BtnLöschen.Location = New System.Drawing.Point(131, 22)
        Me.BtnLöschen.Name = "BtnLöschen"
        Me.BtnLöschen.Size = New System.Drawing.Size(40, 40)
        Me.BtnLöschen.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.BtnLöschen, "Löscht die aktuell angezeigte Seite")
        Me.BtnLöschen.UseVisualStyleBackColor = False
        '
        'BtnUm90GradDrehen
        '
        Me.BtnUm90GradDrehen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnUm90GradDrehen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnUm90GradDrehen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnUm90GradDrehen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnUm90GradDrehen.Image = My.Resources.Resources.Refresh1
        Me.BtnUm90GradDrehen.Location = New System.Drawing.Point(6, 22)
        Me.BtnUm90GradDrehen.Name = "BtnUm90GradDrehen"
        Me.BtnUm90GradDrehen.Size = New System.Drawing.Size(40, 40)
        Me.BtnUm90GradDrehen.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.BtnUm90GradDrehen, "Dreht die aktuell angezeigte Seite um 90 Grad im Uhrzeigersinn")
        Me.BtnUm90GradDrehen.UseVisualStyleBackColor = False
        '
        'BtnSpiegeln
        '
        Me.BtnSpiegeln.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnSpiegeln.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSpiegeln.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnSpiegeln.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnSpiegeln.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSpiegeln.Image = My.Resources.Resources.Joined_Rooms
        Me.BtnSpiegeln.Location = New System.Drawing.Point(48, 22)
        Me.BtnSpiegeln.Name = "BtnSpiegeln"
        Me.BtnSpiegeln.Size = New System.Drawing.Size(40, 40)
        Me.BtnSpiegeln.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.BtnSpiegeln, "Spiegelt das Dokument horizontal")
        Me.BtnSpiegeln.UseVisualStyleBackColor = False
        '
        'BtnOriginalAnzeigen
        '
        Me.BtnOriginalAnzeigen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnOriginalAnzeigen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnOriginalAnzeigen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnOriginalAnzeigen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOriginalAnzeigen.Image = My.Resources.Resources.Shield
        Me.BtnOriginalAnzeigen.Location = New System.Drawing.Point(6, 21)
        Me.BtnOriginalAnzeigen.Name = "BtnOriginalAnzeigen"
        Me.BtnOriginalAnzeigen.Size = New System.Drawing.Size(40, 40)
        Me.BtnOriginalAnzeigen.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.BtnOriginalAnzeigen, "Zeigt das unveränderte Dokument an")
        Me.BtnOriginalAnzeigen.UseVisualStyleBackColor = False
        '
        'BtnDrucken
        '
        Me.BtnDrucken.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnDrucken.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnDrucken.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnDrucken.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnDrucken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDrucken.Image = My.Resources.Resources.Printer2
        Me.BtnDrucken.Location = New System.Drawing.Point(172, 19)
        Me.BtnDrucken.Name = "BtnDrucken"
        Me.BtnDrucken.Size = New System.Drawing.Size(40, 40)
        Me.BtnDrucken.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.BtnDrucken, "angezeigtes Dokument drucken")
        Me.BtnDrucken.UseVisualStyleBackColor = False
        '
        'BtnOriginalWiederherstellen
        '
        Me.BtnOriginalWiederherstellen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnOriginalWiederherstellen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnOriginalWiederherstellen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnOriginalWiederherstellen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOriginalWiederherstellen.Image = My.Resources.Resources.Restart
        Me.BtnOriginalWiederherstellen.Location = New System.Drawing.Point(48, 21)
        Me.BtnOriginalWiederherstellen.Name = "BtnOriginalWiederherstellen"
        Me.BtnOriginalWiederherstellen.Size = New System.Drawing.Size(40, 40)
        Me.BtnOriginalWiederherstellen.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.BtnOriginalWiederherstellen, "Stellt das unveränderte Dokument wieder her und entfernt alle Veränderungen aus de" &
        "r Datenbank.")
        Me.BtnOriginalWiederherstellen.UseVisualStyleBackColor = False
        '
        'BtnSignatur
        '
        Me.BtnSignatur.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnSignatur.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnSignatur.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnSignatur.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSignatur.Image = CType(resources.GetObject("BtnSignatur.Image"), System.Drawing.Image)
        Me.BtnSignatur.Location = New System.Drawing.Point(90, 21)
        Me.BtnSignatur.Name = "BtnSignatur"
        Me.BtnSignatur.Size = New System.Drawing.Size(40, 40)
        Me.BtnSignatur.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.BtnSignatur, "Zeigt die Signatur des Dokuments an" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.BtnSignatur.UseVisualStyleBackColor = False
        '
        'BtnSpeichern
        '
        Me.BtnSpeichern.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnSpeichern.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnSpeichern.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BtnSpeichern.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BtnSpeichern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSpeichern.Image = My.Resources.Resources.Save_2
        Me.BtnSpeichern.Location = New System.Drawing.Point(48, 21)
        Me.BtnSpeichern.Name = "BtnSpeichern"
        Me.BtnSpeichern.Size = New System.Drawing.Size(40, 40)
        Me.BtnSpeichern.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.BtnSpeichern, "Speichert die Veränderungen am Dokument")
        Me.BtnSpeichern.UseVisualStyleBackColor = False
        Me.BtnSpeichern.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.BtnKlappe)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GdViewer1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TcUcViewerNeu)
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 761)
        Me.SplitContainer1.SplitterDistance = 596
        Me.SplitContainer1.TabIndex = 1
        '
        'BtnKlappe
        '
        Me.BtnKlappe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnKlappe.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnKlappe.Location = New System.Drawing.Point(571, 0)
        Me.BtnKlappe.Name = "BtnKlappe"
        Me.BtnKlappe.Size = New System.Drawing.Size(25, 26)
        Me.BtnKlappe.TabIndex = 2
        Me.BtnKlappe.Text = ">"
        Me.BtnKlappe.UseVisualStyleBackColor = True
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
        Me.GdViewer1.EnableMenu = False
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
        Me.GdViewer1.Size = New System.Drawing.Size(596, 761)
        Me.GdViewer1.TabIndex = 1
        Me.GdViewer1.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.GdViewer1.Zoom = 0.0R
        Me.GdViewer1.ZoomCenterAtMousePosition = False
        Me.GdViewer1.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.GdViewer1.ZoomStep = 25
        '
        'TcUcViewerNeu
        '
        Me.TcUcViewerNeu.Controls.Add(Me.TpVorschau)
        Me.TcUcViewerNeu.Controls.Add(Me.TpWerkzeuge)
        Me.TcUcViewerNeu.Controls.Add(Me.TpDarstellung)
        Me.TcUcViewerNeu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TcUcViewerNeu.Location = New System.Drawing.Point(0, 0)
        Me.TcUcViewerNeu.Name = "TcUcViewerNeu"
        Me.TcUcViewerNeu.SelectedIndex = 0
        Me.TcUcViewerNeu.Size = New System.Drawing.Size(300, 761)
        Me.TcUcViewerNeu.TabIndex = 0
        '
        'TpVorschau
        '
        Me.TpVorschau.Controls.Add(Me.ThumbnailEx1)
        Me.TpVorschau.Location = New System.Drawing.Point(4, 22)
        Me.TpVorschau.Name = "TpVorschau"
        Me.TpVorschau.Size = New System.Drawing.Size(292, 735)
        Me.TpVorschau.TabIndex = 0
        Me.TpVorschau.Text = "Vorschau"
        Me.TpVorschau.ToolTipText = "Zeigt alle Seiten des Dokuments als Vorschaubilder an."
        Me.TpVorschau.UseVisualStyleBackColor = True
        '
        'ThumbnailEx1
        '
        Me.ThumbnailEx1.AllowDropFiles = False
        Me.ThumbnailEx1.AllowMoveItems = False
        Me.ThumbnailEx1.BackColor = System.Drawing.SystemColors.Control
        Me.ThumbnailEx1.CheckBoxes = False
        Me.ThumbnailEx1.CheckBoxesMarginLeft = 0
        Me.ThumbnailEx1.CheckBoxesMarginTop = 0
        Me.ThumbnailEx1.DefaultItemTextPrefixe = "Page "
        Me.ThumbnailEx1.DisplayAnnotations = True
        Me.ThumbnailEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailEx1.HorizontalTextAlignment = CType(1, GdPicture12.TextAlignment)
        Me.ThumbnailEx1.HotTracking = False
        Me.ThumbnailEx1.Location = New System.Drawing.Point(0, 0)
        Me.ThumbnailEx1.LockGdViewerEvents = False
        Me.ThumbnailEx1.MultiSelect = False
        Me.ThumbnailEx1.Name = "ThumbnailEx1"
        Me.ThumbnailEx1.OwnDrop = False
        Me.ThumbnailEx1.PauseThumbsLoading = False
        Me.ThumbnailEx1.PdfIncreaseTextContrast = False
        Me.ThumbnailEx1.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.ThumbnailEx1.PreloadAllItems = True
        Me.ThumbnailEx1.RotateExif = True
        Me.ThumbnailEx1.SelectedThumbnailBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ThumbnailEx1.ShowText = True
        Me.ThumbnailEx1.Size = New System.Drawing.Size(292, 735)
        Me.ThumbnailEx1.TabIndex = 3
        Me.ThumbnailEx1.TextMarginLeft = 0
        Me.ThumbnailEx1.TextMarginTop = 0
        Me.ThumbnailEx1.ThumbnailAlignment = CType(2, GdPicture12.ThumbnailAlignment)
        Me.ThumbnailEx1.ThumbnailBackColor = System.Drawing.Color.Gray
        Me.ThumbnailEx1.ThumbnailBorder = True
        Me.ThumbnailEx1.ThumbnailForeColor = System.Drawing.Color.Black
        Me.ThumbnailEx1.ThumbnailSize = New System.Drawing.Size(256, 256)
        Me.ThumbnailEx1.ThumbnailSpacing = New System.Drawing.Size(0, 0)
        Me.ThumbnailEx1.VerticalTextAlignment = CType(1, GdPicture12.TextAlignment)
        '
        'TpWerkzeuge
        '
        Me.TpWerkzeuge.Controls.Add(Me.GbSonstiges)
        Me.TpWerkzeuge.Controls.Add(Me.GbArchiv)
        Me.TpWerkzeuge.Controls.Add(Me.GbExport)
        Me.TpWerkzeuge.Controls.Add(Me.GbAnnotation)
        Me.TpWerkzeuge.Controls.Add(Me.GbBearbeiten)
        Me.TpWerkzeuge.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TpWerkzeuge.Location = New System.Drawing.Point(4, 22)
        Me.TpWerkzeuge.Name = "TpWerkzeuge"
        Me.TpWerkzeuge.Size = New System.Drawing.Size(292, 735)
        Me.TpWerkzeuge.TabIndex = 0
        Me.TpWerkzeuge.Text = "Werkzeuge"
        Me.TpWerkzeuge.ToolTipText = "Hier finden Sie Bildbearbeitungs-Werkzeuge für das angezeigt Dokument."
        Me.TpWerkzeuge.UseVisualStyleBackColor = True
        '
        'GbSonstiges
        '
        Me.GbSonstiges.Controls.Add(Me.BtnSpeichern)
        Me.GbSonstiges.Controls.Add(Me.BtnFormat)
        Me.GbSonstiges.Controls.Add(Me.Bt_Texterkennung)
        Me.GbSonstiges.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbSonstiges.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbSonstiges.Location = New System.Drawing.Point(0, 356)
        Me.GbSonstiges.Name = "GbSonstiges"
        Me.GbSonstiges.Size = New System.Drawing.Size(292, 84)
        Me.GbSonstiges.TabIndex = 23
        Me.GbSonstiges.TabStop = False
        Me.GbSonstiges.Text = "Sonstiges"
        '
        'GbArchiv
        '
        Me.GbArchiv.Controls.Add(Me.BtnSignatur)
        Me.GbArchiv.Controls.Add(Me.BtnOriginalWiederherstellen)
        Me.GbArchiv.Controls.Add(Me.BtnOriginalAnzeigen)
        Me.GbArchiv.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbArchiv.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GbArchiv.Location = New System.Drawing.Point(0, 272)
        Me.GbArchiv.Name = "GbArchiv"
        Me.GbArchiv.Size = New System.Drawing.Size(292, 84)
        Me.GbArchiv.TabIndex = 21
        Me.GbArchiv.TabStop = False
        Me.GbArchiv.Text = "Archiv"
        '
        'GbExport
        '
        Me.GbExport.Controls.Add(Me.BtnDrucken)
        Me.GbExport.Controls.Add(Me.DdButtonEmail)
        Me.GbExport.Controls.Add(Me.DdButtonPdf)
        Me.GbExport.Controls.Add(Me.BtnZwischenablage)
        Me.GbExport.Controls.Add(Me.BtnWord)
        Me.GbExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbExport.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GbExport.Location = New System.Drawing.Point(0, 196)
        Me.GbExport.Name = "GbExport"
        Me.GbExport.Size = New System.Drawing.Size(292, 76)
        Me.GbExport.TabIndex = 20
        Me.GbExport.TabStop = False
        Me.GbExport.Text = "Export"
        '
        'GbAnnotation
        '
        Me.GbAnnotation.Controls.Add(Me.Button1)
        Me.GbAnnotation.Controls.Add(Me.BtnFreihandZeichnen)
        Me.GbAnnotation.Controls.Add(Me.BtnRechtekigeMarkierung)
        Me.GbAnnotation.Controls.Add(Me.BtnLineal)
        Me.GbAnnotation.Controls.Add(Me.BtnRechtekigerRahmen)
        Me.GbAnnotation.Controls.Add(Me.BtnPfeil)
        Me.GbAnnotation.Controls.Add(Me.BtnTextFeld)
        Me.GbAnnotation.Controls.Add(Me.BtnGeradeLinie)
        Me.GbAnnotation.Controls.Add(Me.DdButtonStempel)
        Me.GbAnnotation.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbAnnotation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GbAnnotation.Location = New System.Drawing.Point(0, 77)
        Me.GbAnnotation.Name = "GbAnnotation"
        Me.GbAnnotation.Size = New System.Drawing.Size(292, 119)
        Me.GbAnnotation.TabIndex = 19
        Me.GbAnnotation.TabStop = False
        Me.GbAnnotation.Text = "Annotationen"
        '
        'GbBearbeiten
        '
        Me.GbBearbeiten.Controls.Add(Me.BtnGamma)
        Me.GbBearbeiten.Controls.Add(Me.BtnLöschen)
        Me.GbBearbeiten.Controls.Add(Me.BtnUm90GradDrehen)
        Me.GbBearbeiten.Controls.Add(Me.BtnSpiegeln)
        Me.GbBearbeiten.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbBearbeiten.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GbBearbeiten.Location = New System.Drawing.Point(0, 0)
        Me.GbBearbeiten.Name = "GbBearbeiten"
        Me.GbBearbeiten.Size = New System.Drawing.Size(292, 77)
        Me.GbBearbeiten.TabIndex = 18
        Me.GbBearbeiten.TabStop = False
        Me.GbBearbeiten.Text = "Bearbeiten"
        '
        'TpDarstellung
        '
        Me.TpDarstellung.Controls.Add(Me.SplitContainer2)
        Me.TpDarstellung.Location = New System.Drawing.Point(4, 22)
        Me.TpDarstellung.Name = "TpDarstellung"
        Me.TpDarstellung.Padding = New System.Windows.Forms.Padding(3)
        Me.TpDarstellung.Size = New System.Drawing.Size(292, 735)
        Me.TpDarstellung.TabIndex = 1
        Me.TpDarstellung.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GbSättigung)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GbGamma)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GbKontrast)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GbHelligkeit)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GdViewerVorschau)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Size = New System.Drawing.Size(286, 729)
        Me.SplitContainer2.SplitterDistance = 376
        Me.SplitContainer2.TabIndex = 1
        '
        'GbSättigung
        '
        Me.GbSättigung.Controls.Add(Me.LbWertSättigung)
        Me.GbSättigung.Controls.Add(Me.TbSättigung)
        Me.GbSättigung.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbSättigung.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbSättigung.Location = New System.Drawing.Point(0, 207)
        Me.GbSättigung.Name = "GbSättigung"
        Me.GbSättigung.Size = New System.Drawing.Size(286, 69)
        Me.GbSättigung.TabIndex = 3
        Me.GbSättigung.TabStop = False
        Me.GbSättigung.Text = "Farbsättigung"
        '
        'LbWertSättigung
        '
        Me.LbWertSättigung.BackColor = System.Drawing.SystemColors.Control
        Me.LbWertSättigung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertSättigung.Location = New System.Drawing.Point(3, 50)
        Me.LbWertSättigung.Name = "LbWertSättigung"
        Me.LbWertSättigung.Size = New System.Drawing.Size(280, 16)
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
        Me.TbSättigung.Size = New System.Drawing.Size(280, 45)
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
        Me.GbGamma.Size = New System.Drawing.Size(286, 69)
        Me.GbGamma.TabIndex = 2
        Me.GbGamma.TabStop = False
        Me.GbGamma.Text = "Gamma"
        '
        'LbWertGamma
        '
        Me.LbWertGamma.BackColor = System.Drawing.SystemColors.Control
        Me.LbWertGamma.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertGamma.Location = New System.Drawing.Point(3, 50)
        Me.LbWertGamma.Name = "LbWertGamma"
        Me.LbWertGamma.Size = New System.Drawing.Size(280, 16)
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
        Me.TbGamma.Size = New System.Drawing.Size(280, 45)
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
        Me.GbKontrast.Size = New System.Drawing.Size(286, 69)
        Me.GbKontrast.TabIndex = 1
        Me.GbKontrast.TabStop = False
        Me.GbKontrast.Text = "Kontrast"
        '
        'LbWertKontrast
        '
        Me.LbWertKontrast.BackColor = System.Drawing.SystemColors.Control
        Me.LbWertKontrast.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertKontrast.Location = New System.Drawing.Point(3, 50)
        Me.LbWertKontrast.Name = "LbWertKontrast"
        Me.LbWertKontrast.Size = New System.Drawing.Size(280, 16)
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
        Me.TbKontrast.Size = New System.Drawing.Size(280, 45)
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
        Me.GbHelligkeit.Size = New System.Drawing.Size(286, 69)
        Me.GbHelligkeit.TabIndex = 0
        Me.GbHelligkeit.TabStop = False
        Me.GbHelligkeit.Text = "Helligkeit"
        '
        'LbWertHelligkeit
        '
        Me.LbWertHelligkeit.BackColor = System.Drawing.SystemColors.Control
        Me.LbWertHelligkeit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LbWertHelligkeit.Location = New System.Drawing.Point(3, 50)
        Me.LbWertHelligkeit.Name = "LbWertHelligkeit"
        Me.LbWertHelligkeit.Size = New System.Drawing.Size(280, 16)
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
        Me.TbHelligkeit.Size = New System.Drawing.Size(280, 45)
        Me.TbHelligkeit.TabIndex = 0
        Me.TbHelligkeit.TickFrequency = 0
        '
        'GdViewerVorschau
        '
        Me.GdViewerVorschau.AllowDropFile = False
        Me.GdViewerVorschau.AnimateGIF = False
        Me.GdViewerVorschau.AnnotationDropShadow = False
        Me.GdViewerVorschau.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GdViewerVorschau.AnnotationResizeRotateHandlesScale = 1.0!
        Me.GdViewerVorschau.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.GdViewerVorschau.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.GdViewerVorschau.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.GdViewerVorschau.BackgroundImage = Nothing
        Me.GdViewerVorschau.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GdViewerVorschau.ContinuousViewMode = True
        Me.GdViewerVorschau.Cursor = System.Windows.Forms.Cursors.Default
        Me.GdViewerVorschau.DisplayQuality = CType(64, GdPicture12.DisplayQuality)
        Me.GdViewerVorschau.DisplayQualityAuto = True
        Me.GdViewerVorschau.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GdViewerVorschau.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.GdViewerVorschau.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.GdViewerVorschau.EnabledProgressBar = True
        Me.GdViewerVorschau.EnableICM = True
        Me.GdViewerVorschau.EnableMenu = True
        Me.GdViewerVorschau.EnableMouseWheel = True
        Me.GdViewerVorschau.EnableTextSelection = True
        Me.GdViewerVorschau.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.GdViewerVorschau.ForceScrollBars = False
        Me.GdViewerVorschau.ForceTemporaryModeForImage = False
        Me.GdViewerVorschau.ForceTemporaryModeForPDF = False
        Me.GdViewerVorschau.ForeColor = System.Drawing.Color.Black
        Me.GdViewerVorschau.Gamma = 1.0!
        Me.GdViewerVorschau.HQAnnotationRendering = True
        Me.GdViewerVorschau.IgnoreDocumentResolution = False
        Me.GdViewerVorschau.KeepDocumentPosition = False
        Me.GdViewerVorschau.Location = New System.Drawing.Point(0, 0)
        Me.GdViewerVorschau.LockViewer = False
        Me.GdViewerVorschau.MagnifierHeight = 90
        Me.GdViewerVorschau.MagnifierWidth = 160
        Me.GdViewerVorschau.MagnifierZoomX = 2.0!
        Me.GdViewerVorschau.MagnifierZoomY = 2.0!
        Me.GdViewerVorschau.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.GdViewerVorschau.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.GdViewerVorschau.MouseWheelMode = CType(0, GdPicture12.ViewerMouseWheelMode)
        Me.GdViewerVorschau.Name = "GdViewerVorschau"
        Me.GdViewerVorschau.OptimizeDrawingSpeed = True
        Me.GdViewerVorschau.PdfDisplayFormField = True
        Me.GdViewerVorschau.PdfEnableFileLinks = True
        Me.GdViewerVorschau.PdfEnableLinks = True
        Me.GdViewerVorschau.PdfIncreaseTextContrast = False
        Me.GdViewerVorschau.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.GdViewerVorschau.PdfShowDialogForPassword = True
        Me.GdViewerVorschau.PdfShowOpenFileDialogForDecryption = True
        Me.GdViewerVorschau.PdfVerifyDigitalCertificates = False
        Me.GdViewerVorschau.RectBorderColor = System.Drawing.Color.Black
        Me.GdViewerVorschau.RectBorderSize = 1
        Me.GdViewerVorschau.RectIsEditable = True
        Me.GdViewerVorschau.RegionsAreEditable = True
        Me.GdViewerVorschau.ScrollBars = True
        Me.GdViewerVorschau.ScrollLargeChange = CType(50, Short)
        Me.GdViewerVorschau.ScrollSmallChange = CType(1, Short)
        Me.GdViewerVorschau.SilentMode = True
        Me.GdViewerVorschau.Size = New System.Drawing.Size(286, 316)
        Me.GdViewerVorschau.TabIndex = 2
        Me.GdViewerVorschau.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.GdViewerVorschau.Zoom = 0.0R
        Me.GdViewerVorschau.ZoomCenterAtMousePosition = False
        Me.GdViewerVorschau.ZoomMode = CType(2, GdPicture12.ViewerZoomMode)
        Me.GdViewerVorschau.ZoomStep = 25
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnAnwenden)
        Me.Panel1.Controls.Add(Me.BtnZurücksetzen)
        Me.Panel1.Controls.Add(Me.BtnAbbrechen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 316)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(286, 33)
        Me.Panel1.TabIndex = 0
        '
        'BtnAnwenden
        '
        Me.BtnAnwenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAnwenden.AutoSize = True
        Me.BtnAnwenden.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAnwenden.Location = New System.Drawing.Point(0, 4)
        Me.BtnAnwenden.Name = "BtnAnwenden"
        Me.BtnAnwenden.Size = New System.Drawing.Size(76, 29)
        Me.BtnAnwenden.TabIndex = 3
        Me.BtnAnwenden.Text = "Anwenden"
        Me.BtnAnwenden.UseVisualStyleBackColor = True
        '
        'BtnZurücksetzen
        '
        Me.BtnZurücksetzen.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnZurücksetzen.AutoSize = True
        Me.BtnZurücksetzen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnZurücksetzen.Location = New System.Drawing.Point(92, 4)
        Me.BtnZurücksetzen.Name = "BtnZurücksetzen"
        Me.BtnZurücksetzen.Size = New System.Drawing.Size(98, 29)
        Me.BtnZurücksetzen.TabIndex = 2
        Me.BtnZurücksetzen.Text = "Zurücksetzten"
        Me.BtnZurücksetzen.UseVisualStyleBackColor = True
        '
        'BtnAbbrechen
        '
        Me.BtnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAbbrechen.AutoSize = True
        Me.BtnAbbrechen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAbbrechen.Location = New System.Drawing.Point(210, 4)
        Me.BtnAbbrechen.Name = "BtnAbbrechen"
        Me.BtnAbbrechen.Size = New System.Drawing.Size(78, 29)
        Me.BtnAbbrechen.TabIndex = 0
        Me.BtnAbbrechen.Text = "Abbrechen"
        Me.BtnAbbrechen.UseVisualStyleBackColor = True
        '
        'ucViewerNeu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TsNavigation)
        Me.Enabled = False
        Me.Name = "ucViewerNeu"
        Me.Size = New System.Drawing.Size(900, 800)
        Me.TsNavigation.ResumeLayout(False)
        Me.TsNavigation.PerformLayout()
        CType(Me.PopupMenu3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TcUcViewerNeu.ResumeLayout(False)
        Me.TpVorschau.ResumeLayout(False)
        Me.TpWerkzeuge.ResumeLayout(False)
        Me.GbSonstiges.ResumeLayout(False)
        Me.GbArchiv.ResumeLayout(False)
        Me.GbExport.ResumeLayout(False)
        Me.GbAnnotation.ResumeLayout(False)
        Me.GbBearbeiten.ResumeLayout(False)
        Me.TpDarstellung.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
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
        Me.PerformLayout()

    End Sub

End Class
