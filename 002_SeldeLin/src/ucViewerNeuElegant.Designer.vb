<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucViewerNeuElegant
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
        Me.components = New System.ComponentModel.Container()
        Me.PanelFußleiste = New Elegant.Ui.Panel()
        Me.LbMaxSeitenAnzahl = New Elegant.Ui.Label()
        Me.Label2 = New Elegant.Ui.Label()
        Me.TbAktuelleSeite = New Elegant.Ui.TextBox()
        Me.Label1 = New Elegant.Ui.Label()
        Me.BtnNächsteSeite = New Elegant.Ui.Button()
        Me.BtnVorherigeSeite = New Elegant.Ui.Button()
        Me.SplitContainer1 = New Elegant.Ui.SplitContainer()
        Me.BtnKlappe = New Elegant.Ui.Button()
        Me.GdViewer1 = New GdPicture12.GdViewer()
        Me.TabControl1 = New Elegant.Ui.TabControl()
        Me.Werkzeuge = New Elegant.Ui.TabPage()
        Me.GroupBox3 = New Elegant.Ui.GroupBox()
        Me.Button16 = New Elegant.Ui.Button()
        Me.Button13 = New Elegant.Ui.Button()
        Me.Button14 = New Elegant.Ui.Button()
        Me.Button15 = New Elegant.Ui.Button()
        Me.GroupBox2 = New Elegant.Ui.GroupBox()
        Me.Button10 = New Elegant.Ui.Button()
        Me.Button11 = New Elegant.Ui.Button()
        Me.Button12 = New Elegant.Ui.Button()
        Me.DropDown1 = New Elegant.Ui.DropDown()
        Me.Button9 = New Elegant.Ui.Button()
        Me.Button6 = New Elegant.Ui.Button()
        Me.Button7 = New Elegant.Ui.Button()
        Me.Button8 = New Elegant.Ui.Button()
        Me.GroupBox1 = New Elegant.Ui.GroupBox()
        Me.Button5 = New Elegant.Ui.Button()
        Me.Button4 = New Elegant.Ui.Button()
        Me.Button3 = New Elegant.Ui.Button()
        Me.TpVorschau = New Elegant.Ui.TabPage()
        Me.ThumbnailEx1 = New GdPicture12.ThumbnailEx()
        Dim ThemeSelector1 As Elegant.Ui.ThemeSelector = New Elegant.Ui.ThemeSelector(Me.components)
        Me.PanelFußleiste.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Werkzeuge.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TpVorschau.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFußleiste
        '
        Me.PanelFußleiste.Controls.Add(Me.LbMaxSeitenAnzahl)
        Me.PanelFußleiste.Controls.Add(Me.Label2)
        Me.PanelFußleiste.Controls.Add(Me.TbAktuelleSeite)
        Me.PanelFußleiste.Controls.Add(Me.Label1)
        Me.PanelFußleiste.Controls.Add(Me.BtnNächsteSeite)
        Me.PanelFußleiste.Controls.Add(Me.BtnVorherigeSeite)
        Me.PanelFußleiste.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelFußleiste.Location = New System.Drawing.Point(0, 512)
        Me.PanelFußleiste.MaximumSize = New System.Drawing.Size(0, 30)
        Me.PanelFußleiste.Name = "PanelFußleiste"
        Me.PanelFußleiste.Size = New System.Drawing.Size(812, 30)
        Me.PanelFußleiste.TabIndex = 0
        '
        'LbMaxSeitenAnzahl
        '
        Me.LbMaxSeitenAnzahl.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbMaxSeitenAnzahl.Location = New System.Drawing.Point(348, -1)
        Me.LbMaxSeitenAnzahl.Name = "LbMaxSeitenAnzahl"
        Me.LbMaxSeitenAnzahl.Size = New System.Drawing.Size(21, 35)
        Me.LbMaxSeitenAnzahl.TabIndex = 3
        Me.LbMaxSeitenAnzahl.Text = "0"
        Me.LbMaxSeitenAnzahl.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(305, -4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 35)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Von:"
        Me.Label2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TbAktuelleSeite
        '
        Me.TbAktuelleSeite.BannerTextFont = New System.Drawing.Font("Verdana", 9.75!)
        Me.TbAktuelleSeite.Id = "66a9db49-6763-4257-8660-d5c18800f036"
        Me.TbAktuelleSeite.Location = New System.Drawing.Point(236, 3)
        Me.TbAktuelleSeite.Name = "TbAktuelleSeite"
        Me.TbAktuelleSeite.Size = New System.Drawing.Size(68, 21)
        Me.TbAktuelleSeite.TabIndex = 3
        Me.TbAktuelleSeite.TextEditorWidth = 62
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(195, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 26)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Seite:"
        Me.Label1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnNächsteSeite
        '
        Me.BtnNächsteSeite.BackgroundImage = My.Resources.Resources.Navigation_1_Right_Green
        Me.BtnNächsteSeite.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnNächsteSeite.Id = "255fdb16-8a94-453b-8075-ed693d2034a9"
        Me.BtnNächsteSeite.Location = New System.Drawing.Point(380, 1)
        Me.BtnNächsteSeite.Name = "BtnNächsteSeite"
        Me.BtnNächsteSeite.Size = New System.Drawing.Size(29, 29)
        Me.BtnNächsteSeite.TabIndex = 1
        '
        'BtnVorherigeSeite
        '
        Me.BtnVorherigeSeite.BackgroundImage = My.Resources.Resources.Navigation_1_Left_Green
        Me.BtnVorherigeSeite.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnVorherigeSeite.Id = "ea82d852-ecf0-49e2-8a48-25164bcf34b1"
        Me.BtnVorherigeSeite.Location = New System.Drawing.Point(157, 1)
        Me.BtnVorherigeSeite.Name = "BtnVorherigeSeite"
        Me.BtnVorherigeSeite.Size = New System.Drawing.Size(29, 29)
        Me.BtnVorherigeSeite.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Id = "2f373f0b-5a98-49cd-a527-17f1c07d1e28"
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(812, 512)
        Me.SplitContainer1.SplitterDistance = 540
        Me.SplitContainer1.TabIndex = 1
        '
        'BtnKlappe
        '
        Me.BtnKlappe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnKlappe.Id = "11e5aa8a-3e7f-46db-adb9-044298c2a4da"
        Me.BtnKlappe.Location = New System.Drawing.Point(515, 0)
        Me.BtnKlappe.Name = "BtnKlappe"
        Me.BtnKlappe.Size = New System.Drawing.Size(25, 25)
        Me.BtnKlappe.TabIndex = 1
        Me.BtnKlappe.Text = ">"
        '
        'GdViewer1
        '
        Me.GdViewer1.AllowDropFile = False
        Me.GdViewer1.AnimateGIF = True
        Me.GdViewer1.AnnotationDropShadow = False
        Me.GdViewer1.AnnotationResizeRotateHandlesColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GdViewer1.AnnotationResizeRotateHandlesScale = 1.0!
        Me.GdViewer1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.GdViewer1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.GdViewer1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GdViewer1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.GdViewer1.BackgroundImage = Nothing
        Me.GdViewer1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GdViewer1.ContinuousViewMode = True
        Me.GdViewer1.DisplayQuality = CType(64, GdPicture12.DisplayQuality)
        Me.GdViewer1.DisplayQualityAuto = True
        Me.GdViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GdViewer1.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.GdViewer1.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.GdViewer1.EnabledProgressBar = True
        Me.GdViewer1.EnableICM = False
        Me.GdViewer1.EnableMenu = True
        Me.GdViewer1.EnableMouseWheel = True
        Me.GdViewer1.EnableTextSelection = True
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
        Me.GdViewer1.Size = New System.Drawing.Size(540, 512)
        Me.GdViewer1.TabIndex = 0
        Me.GdViewer1.ViewRotation = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Me.GdViewer1.Zoom = 1.0R
        Me.GdViewer1.ZoomCenterAtMousePosition = False
        Me.GdViewer1.ZoomMode = CType(1, GdPicture12.ViewerZoomMode)
        Me.GdViewer1.ZoomStep = 25
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedTabPage = Me.Werkzeuge
        Me.TabControl1.Size = New System.Drawing.Size(268, 512)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Elegant.Ui.TabPage() {Me.TpVorschau, Me.Werkzeuge})
        Me.TabControl1.Text = "TabControl1"
        '
        'Werkzeuge
        '
        Me.Werkzeuge.ActiveControl = Nothing
        Me.Werkzeuge.Controls.Add(Me.GroupBox3)
        Me.Werkzeuge.Controls.Add(Me.GroupBox2)
        Me.Werkzeuge.Controls.Add(Me.GroupBox1)
        Me.Werkzeuge.KeyTip = Nothing
        Me.Werkzeuge.Name = "Werkzeuge"
        Me.Werkzeuge.Size = New System.Drawing.Size(266, 488)
        Me.Werkzeuge.TabIndex = 1
        Me.Werkzeuge.Text = "Werkzeuge"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button16)
        Me.GroupBox3.Controls.Add(Me.Button13)
        Me.GroupBox3.Controls.Add(Me.Button14)
        Me.GroupBox3.Controls.Add(Me.Button15)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.Id = "1095575c-582f-4fe9-8363-9667a49a1a65"
        Me.GroupBox3.Location = New System.Drawing.Point(0, 194)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(266, 94)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.Text = "Export"
        '
        'Button16
        '
        Me.Button16.BackgroundImage = My.Resources.Resources.Word
        Me.Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button16.Id = "ed79b12a-d578-4458-a648-0328d6c885c2"
        Me.Button16.Location = New System.Drawing.Point(141, 22)
        Me.Button16.Margin = New System.Windows.Forms.Padding(3)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(40, 40)
        Me.Button16.TabIndex = 11
        '
        'Button13
        '
        Me.Button13.BackgroundImage = My.Resources.Resources.Email_Open_Out
        Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button13.Id = "a73c6ec7-6a7c-44dc-8e3c-04d2a25241ad"
        Me.Button13.Location = New System.Drawing.Point(95, 22)
        Me.Button13.Margin = New System.Windows.Forms.Padding(3)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(40, 40)
        Me.Button13.TabIndex = 8
        '
        'Button14
        '
        Me.Button14.BackgroundImage = My.Resources.Resources.icon_pdf
        Me.Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button14.Id = "3bd052fe-a690-4c14-8e15-f0f74037ad89"
        Me.Button14.Location = New System.Drawing.Point(49, 22)
        Me.Button14.Margin = New System.Windows.Forms.Padding(3)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(40, 40)
        Me.Button14.TabIndex = 7
        '
        'Button15
        '
        Me.Button15.BackgroundImage = My.Resources.Resources.Copy1
        Me.Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button15.Id = "92fd5cb1-da75-4a9c-a5ae-7145f7f3c40d"
        Me.Button15.Location = New System.Drawing.Point(3, 22)
        Me.Button15.Margin = New System.Windows.Forms.Padding(3)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(40, 40)
        Me.Button15.TabIndex = 6
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.Button12)
        Me.GroupBox2.Controls.Add(Me.DropDown1)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox2.Id = "b2ab7492-796d-4680-8108-b62e28529059"
        Me.GroupBox2.Location = New System.Drawing.Point(0, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 122)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "Annotation"
        '
        'Button10
        '
        Me.Button10.BackgroundImage = My.Resources.Resources.ruler_active
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button10.Id = "137726f3-f5af-4012-97bf-0dd65e3d811e"
        Me.Button10.Location = New System.Drawing.Point(95, 68)
        Me.Button10.Margin = New System.Windows.Forms.Padding(3)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(40, 40)
        Me.Button10.TabIndex = 10
        '
        'Button11
        '
        Me.Button11.BackgroundImage = My.Resources.Resources.line_arrow_active
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button11.Id = "2f59cec6-594b-41c1-92fb-5b40f9c9e60d"
        Me.Button11.Location = New System.Drawing.Point(49, 68)
        Me.Button11.Margin = New System.Windows.Forms.Padding(3)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 40)
        Me.Button11.TabIndex = 9
        '
        'Button12
        '
        Me.Button12.BackgroundImage = My.Resources.Resources.line_active
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button12.Id = "7be53392-b4d3-448d-b462-8754958176e1"
        Me.Button12.Location = New System.Drawing.Point(3, 68)
        Me.Button12.Margin = New System.Windows.Forms.Padding(3)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(40, 40)
        Me.Button12.TabIndex = 8
        '
        'DropDown1
        '
        Me.DropDown1.BackgroundImage = My.Resources.Resources.rubber_stamp_active
        Me.DropDown1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.DropDown1.Id = "17c325d6-3b5e-4329-96b9-a43f3cdd0392"
        Me.DropDown1.Location = New System.Drawing.Point(187, 22)
        Me.DropDown1.Margin = New System.Windows.Forms.Padding(3)
        Me.DropDown1.Name = "DropDown1"
        Me.DropDown1.Size = New System.Drawing.Size(40, 40)
        Me.DropDown1.TabIndex = 7
        '
        'Button9
        '
        Me.Button9.BackgroundImage = My.Resources.Resources.text_active
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button9.Id = "f2578c61-d635-4935-bfeb-3a151a405a3c"
        Me.Button9.Location = New System.Drawing.Point(141, 22)
        Me.Button9.Margin = New System.Windows.Forms.Padding(3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(40, 40)
        Me.Button9.TabIndex = 6
        '
        'Button6
        '
        Me.Button6.BackgroundImage = My.Resources.Resources.rectangle_active
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button6.Id = "f289b959-2bb5-4b86-8f04-595dbeeb9d61"
        Me.Button6.Location = New System.Drawing.Point(95, 22)
        Me.Button6.Margin = New System.Windows.Forms.Padding(3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 40)
        Me.Button6.TabIndex = 5
        '
        'Button7
        '
        Me.Button7.BackgroundImage = My.Resources.Resources.filled_rectangle_active
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button7.Id = "d91c28c8-e695-4e92-94de-433c073e6a03"
        Me.Button7.Location = New System.Drawing.Point(49, 22)
        Me.Button7.Margin = New System.Windows.Forms.Padding(3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(40, 40)
        Me.Button7.TabIndex = 4
        '
        'Button8
        '
        Me.Button8.BackgroundImage = My.Resources.Resources.free_hand_active
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button8.Id = "d3ee23c6-6064-4dee-830d-9d238115ba59"
        Me.Button8.Location = New System.Drawing.Point(3, 22)
        Me.Button8.Margin = New System.Windows.Forms.Padding(3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(40, 40)
        Me.Button8.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Id = "ab3594dc-d075-42cd-b4b6-625ff75a3fcc"
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(266, 72)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Text = "Bearbeiten"
        '
        'Button5
        '
        Me.Button5.BackgroundImage = My.Resources.Resources.Settings
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button5.Id = "0f253db8-eb0f-45ae-adaa-e7003c8d32ac"
        Me.Button5.Location = New System.Drawing.Point(95, 19)
        Me.Button5.Margin = New System.Windows.Forms.Padding(3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 40)
        Me.Button5.TabIndex = 2
        '
        'Button4
        '
        Me.Button4.BackgroundImage = My.Resources.Resources.Spiegeln
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.Id = "105beaf2-4fcd-4340-96a6-b439f0077a5d"
        Me.Button4.Location = New System.Drawing.Point(49, 19)
        Me.Button4.Margin = New System.Windows.Forms.Padding(3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 40)
        Me.Button4.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.BackgroundImage = My.Resources.Resources.Refresh1
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button3.Id = "9fd2e496-0769-4961-be56-ba9889f190a2"
        Me.Button3.Location = New System.Drawing.Point(3, 19)
        Me.Button3.Margin = New System.Windows.Forms.Padding(3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 40)
        Me.Button3.TabIndex = 0
        '
        'TpVorschau
        '
        Me.TpVorschau.ActiveControl = Nothing
        Me.TpVorschau.Controls.Add(Me.ThumbnailEx1)
        Me.TpVorschau.KeyTip = Nothing
        Me.TpVorschau.Name = "TpVorschau"
        Me.TpVorschau.Size = New System.Drawing.Size(266, 434)
        Me.TpVorschau.TabIndex = 0
        Me.TpVorschau.Text = "Vorschau"
        '
        'ThumbnailEx1
        '
        Me.ThumbnailEx1.AllowDropFiles = False
        Me.ThumbnailEx1.AllowMoveItems = False
        Me.ThumbnailEx1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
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
        Me.ThumbnailEx1.Size = New System.Drawing.Size(266, 434)
        Me.ThumbnailEx1.TabIndex = 0
        Me.ThumbnailEx1.TextMarginLeft = 0
        Me.ThumbnailEx1.TextMarginTop = 0
        Me.ThumbnailEx1.ThumbnailAlignment = CType(2, GdPicture12.ThumbnailAlignment)
        Me.ThumbnailEx1.ThumbnailBackColor = System.Drawing.Color.Gray
        Me.ThumbnailEx1.ThumbnailBorder = True
        Me.ThumbnailEx1.ThumbnailForeColor = System.Drawing.Color.Black
        Me.ThumbnailEx1.ThumbnailSize = New System.Drawing.Size(128, 128)
        Me.ThumbnailEx1.ThumbnailSpacing = New System.Drawing.Size(0, 0)
        Me.ThumbnailEx1.VerticalTextAlignment = CType(1, GdPicture12.TextAlignment)
        '
        'ucViewerNeuElegant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PanelFußleiste)
        Me.Name = "ucViewerNeuElegant"
        Me.Size = New System.Drawing.Size(812, 542)
        Me.PanelFußleiste.ResumeLayout(False)
        Me.PanelFußleiste.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Werkzeuge.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TpVorschau.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelFußleiste As Elegant.Ui.Panel
    Friend WithEvents SplitContainer1 As Elegant.Ui.SplitContainer
    Friend WithEvents GdViewer1 As GdPicture12.GdViewer
    Friend WithEvents TabControl1 As Elegant.Ui.TabControl
    Friend WithEvents Werkzeuge As Elegant.Ui.TabPage
    Friend WithEvents TpVorschau As Elegant.Ui.TabPage
    Friend WithEvents ThumbnailEx1 As GdPicture12.ThumbnailEx
    Friend WithEvents BtnVorherigeSeite As Elegant.Ui.Button
    Friend WithEvents BtnNächsteSeite As Elegant.Ui.Button
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents LbMaxSeitenAnzahl As Elegant.Ui.Label
    Friend WithEvents Label2 As Elegant.Ui.Label
    Friend WithEvents TbAktuelleSeite As Elegant.Ui.TextBox
    Friend WithEvents GroupBox3 As Elegant.Ui.GroupBox
    Friend WithEvents GroupBox2 As Elegant.Ui.GroupBox
    Friend WithEvents GroupBox1 As Elegant.Ui.GroupBox
    Friend WithEvents Button3 As Elegant.Ui.Button
    Friend WithEvents Button5 As Elegant.Ui.Button
    Friend WithEvents Button4 As Elegant.Ui.Button
    Friend WithEvents Button16 As Elegant.Ui.Button
    Friend WithEvents Button13 As Elegant.Ui.Button
    Friend WithEvents Button14 As Elegant.Ui.Button
    Friend WithEvents Button15 As Elegant.Ui.Button
    Friend WithEvents Button10 As Elegant.Ui.Button
    Friend WithEvents Button11 As Elegant.Ui.Button
    Friend WithEvents Button12 As Elegant.Ui.Button
    Friend WithEvents DropDown1 As Elegant.Ui.DropDown
    Friend WithEvents Button9 As Elegant.Ui.Button
    Friend WithEvents Button6 As Elegant.Ui.Button
    Friend WithEvents Button7 As Elegant.Ui.Button
    Friend WithEvents Button8 As Elegant.Ui.Button
    Friend WithEvents BtnKlappe As Elegant.Ui.Button
End Class
