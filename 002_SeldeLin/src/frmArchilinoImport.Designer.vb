<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchilinoImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchilinoImport))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.konverter = New AxlorvaDex.Axkonverter()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Archiv = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtArchilino = New System.Windows.Forms.TextBox()
        Me.txtArchilinoPat = New System.Windows.Forms.TextBox()
        Me.btnArchilinoVerzeichnis = New System.Windows.Forms.Button()
        Me.btnArchilinoSuche = New System.Windows.Forms.Button()
        Me.viewer = New GdPicture12.GdViewer()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnSeldeLinSuche = New System.Windows.Forms.Button()
        Me.txtSeldeLinPat = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GridArchilino = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboArchiv = New System.Windows.Forms.ComboBox()
        Me.txtDatum = New System.Windows.Forms.DateTimePicker()
        Me.txtNotiz = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtStichwort = New System.Windows.Forms.TextBox()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.viewer2 = New GdPicture12.GdViewer()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtPatInfo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFileImport = New System.Windows.Forms.TextBox()
        Me.btnFileImport = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        CType(Me.konverter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Archiv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridArchilino, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(100, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(617, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Assistent zum Importieren verlorener Daten aus Archilino"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.konverter)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(985, 89)
        Me.Panel2.TabIndex = 20
        '
        'konverter
        '
        Me.konverter.Enabled = True
        Me.konverter.Location = New System.Drawing.Point(908, 19)
        Me.konverter.Name = "konverter"
        Me.konverter.OcxState = CType(resources.GetObject("konverter.OcxState"), System.Windows.Forms.AxHost.State)
        Me.konverter.Size = New System.Drawing.Size(49, 47)
        Me.konverter.TabIndex = 3
        Me.konverter.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(100, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(181, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Archilino Import-Tool"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Rename1
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(22, 15)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(55, 51)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Archiv
        '
        Me.Archiv.AllowUserToAddRows = False
        Me.Archiv.AllowUserToDeleteRows = False
        Me.Archiv.AllowUserToResizeRows = False
        Me.Archiv.BackgroundColor = System.Drawing.Color.White
        Me.Archiv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Archiv.Location = New System.Drawing.Point(8, 263)
        Me.Archiv.Margin = New System.Windows.Forms.Padding(5)
        Me.Archiv.Name = "Archiv"
        Me.Archiv.ReadOnly = True
        Me.Archiv.RowHeadersVisible = False
        Me.Archiv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Archiv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Archiv.ShowEditingIcon = False
        Me.Archiv.Size = New System.Drawing.Size(450, 137)
        Me.Archiv.TabIndex = 41
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 16)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "2. Bitte suchen Sie den Patienten im Archilino"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 416)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(390, 16)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "4. Suchen Sie den entsprechenden Patienten in SeldeLin"
        '
        'txtArchilino
        '
        Me.txtArchilino.Location = New System.Drawing.Point(9, 24)
        Me.txtArchilino.Name = "txtArchilino"
        Me.txtArchilino.Size = New System.Drawing.Size(327, 23)
        Me.txtArchilino.TabIndex = 44
        '
        'txtArchilinoPat
        '
        Me.txtArchilinoPat.Location = New System.Drawing.Point(9, 88)
        Me.txtArchilinoPat.Name = "txtArchilinoPat"
        Me.txtArchilinoPat.Size = New System.Drawing.Size(327, 23)
        Me.txtArchilinoPat.TabIndex = 45
        '
        'btnArchilinoVerzeichnis
        '
        Me.btnArchilinoVerzeichnis.Location = New System.Drawing.Point(342, 24)
        Me.btnArchilinoVerzeichnis.Name = "btnArchilinoVerzeichnis"
        Me.btnArchilinoVerzeichnis.Size = New System.Drawing.Size(116, 23)
        Me.btnArchilinoVerzeichnis.TabIndex = 46
        Me.btnArchilinoVerzeichnis.Text = "Durchsuchen"
        Me.btnArchilinoVerzeichnis.UseVisualStyleBackColor = True
        '
        'btnArchilinoSuche
        '
        Me.btnArchilinoSuche.Location = New System.Drawing.Point(342, 88)
        Me.btnArchilinoSuche.Name = "btnArchilinoSuche"
        Me.btnArchilinoSuche.Size = New System.Drawing.Size(116, 23)
        Me.btnArchilinoSuche.TabIndex = 47
        Me.btnArchilinoSuche.Text = "Patient suchen"
        Me.btnArchilinoSuche.UseVisualStyleBackColor = True
        '
        'viewer
        '
        Me.viewer.AllowDropFile = False
        Me.viewer.AnimateGIF = False
        Me.viewer.AnnotationDropShadow = False
        Me.viewer.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.viewer.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.viewer.BackColor = System.Drawing.Color.White
        Me.viewer.BackgroundImage = Nothing
        Me.viewer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.viewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.viewer.ContinuousViewMode = True
        Me.viewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.viewer.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.viewer.DisplayQualityAuto = False
        Me.viewer.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.viewer.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.viewer.EnabledProgressBar = True
        Me.viewer.EnableICM = False
        Me.viewer.EnableMenu = False
        Me.viewer.EnableMouseWheel = True
        Me.viewer.ForceScrollBars = False
        Me.viewer.ForceTemporaryModeForImage = False
        Me.viewer.ForceTemporaryModeForPDF = False
        Me.viewer.ForeColor = System.Drawing.Color.Black
        Me.viewer.Gamma = 1.0!
        Me.viewer.HQAnnotationRendering = True
        Me.viewer.IgnoreDocumentResolution = False
        Me.viewer.KeepDocumentPosition = False
        Me.viewer.Location = New System.Drawing.Point(474, 24)
        Me.viewer.LockViewer = False
        Me.viewer.MagnifierHeight = 90
        Me.viewer.MagnifierWidth = 160
        Me.viewer.MagnifierZoomX = 2.0!
        Me.viewer.MagnifierZoomY = 2.0!
        Me.viewer.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.viewer.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.viewer.MouseWheelMode = CType(1, GdPicture12.ViewerMouseWheelMode)
        Me.viewer.Name = "viewer"
        Me.viewer.DisplayQuality = CType(0, GdPicture12.DisplayQuality)
        Me.viewer.PdfDisplayFormField = True
        Me.viewer.PdfEnableFileLinks = True
        Me.viewer.PdfEnableLinks = True
        Me.viewer.PdfShowDialogForPassword = True
        Me.viewer.PdfVerifyDigitalCertificates = False
        Me.viewer.RectBorderColor = System.Drawing.Color.Black
        Me.viewer.RectBorderSize = 1
        Me.viewer.RectIsEditable = True
        Me.viewer.RegionsAreEditable = True
        Me.viewer.ScrollBars = True
        Me.viewer.ScrollLargeChange = CType(50, Short)
        Me.viewer.ScrollSmallChange = CType(1, Short)
        Me.viewer.SilentMode = True
        Me.viewer.Size = New System.Drawing.Size(441, 527)
        Me.viewer.TabIndex = 0
        Me.viewer.Zoom = 0.001R
        Me.viewer.ZoomCenterAtMousePosition = False
        Me.viewer.ZoomMode = CType(3, GdPicture12.ViewerZoomMode)
        Me.viewer.ZoomStep = 25
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(9, 501)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(154, 52)
        Me.Button3.TabIndex = 48
        Me.Button3.Text = "Nur das ausgewählte Objekt importieren"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(181, 501)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(154, 52)
        Me.Button4.TabIndex = 49
        Me.Button4.Text = "Alle Daten aus dem Archiv importieren"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'btnSeldeLinSuche
        '
        Me.btnSeldeLinSuche.Location = New System.Drawing.Point(342, 435)
        Me.btnSeldeLinSuche.Name = "btnSeldeLinSuche"
        Me.btnSeldeLinSuche.Size = New System.Drawing.Size(116, 23)
        Me.btnSeldeLinSuche.TabIndex = 52
        Me.btnSeldeLinSuche.Text = "Patient suchen"
        Me.btnSeldeLinSuche.UseVisualStyleBackColor = True
        '
        'txtSeldeLinPat
        '
        Me.txtSeldeLinPat.Location = New System.Drawing.Point(9, 435)
        Me.txtSeldeLinPat.Name = "txtSeldeLinPat"
        Me.txtSeldeLinPat.Size = New System.Drawing.Size(327, 23)
        Me.txtSeldeLinPat.TabIndex = 51
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 242)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(408, 16)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "3. Wählen Sie ggf. ein Objekt aus dem alten Archilino-Archiv"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(302, 16)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "1. Bitte wählen Sie das Archilino-Verzeichnis"
        '
        'GridArchilino
        '
        Me.GridArchilino.AllowUserToAddRows = False
        Me.GridArchilino.AllowUserToDeleteRows = False
        Me.GridArchilino.AllowUserToResizeRows = False
        Me.GridArchilino.BackgroundColor = System.Drawing.Color.White
        Me.GridArchilino.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridArchilino.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridArchilino.Location = New System.Drawing.Point(9, 119)
        Me.GridArchilino.Margin = New System.Windows.Forms.Padding(5)
        Me.GridArchilino.MultiSelect = False
        Me.GridArchilino.Name = "GridArchilino"
        Me.GridArchilino.ReadOnly = True
        Me.GridArchilino.RowHeadersVisible = False
        Me.GridArchilino.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridArchilino.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridArchilino.ShowEditingIcon = False
        Me.GridArchilino.Size = New System.Drawing.Size(449, 106)
        Me.GridArchilino.TabIndex = 54
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 482)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(288, 16)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "5. Welche Daten sollen importiert werden?"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(353, 501)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 52)
        Me.Button1.TabIndex = 56
        Me.Button1.Text = "Beenden"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(471, 5)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(329, 16)
        Me.lblInfo.TabIndex = 57
        Me.lblInfo.Text = "Seiten-Information: Keine Angaben vorhanden..."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(22, 109)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(939, 589)
        Me.TabControl1.TabIndex = 58
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.lblInfo)
        Me.TabPage1.Controls.Add(Me.Archiv)
        Me.TabPage1.Controls.Add(Me.viewer)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.GridArchilino)
        Me.TabPage1.Controls.Add(Me.txtArchilino)
        Me.TabPage1.Controls.Add(Me.txtArchilinoPat)
        Me.TabPage1.Controls.Add(Me.btnSeldeLinSuche)
        Me.TabPage1.Controls.Add(Me.btnArchilinoVerzeichnis)
        Me.TabPage1.Controls.Add(Me.txtSeldeLinPat)
        Me.TabPage1.Controls.Add(Me.btnArchilinoSuche)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(931, 560)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Import über die Datenbank Archilino v7"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.cboArchiv)
        Me.TabPage2.Controls.Add(Me.txtDatum)
        Me.TabPage2.Controls.Add(Me.txtNotiz)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.txtStichwort)
        Me.TabPage2.Controls.Add(Me.lblInfo1)
        Me.TabPage2.Controls.Add(Me.viewer2)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.txtPatInfo)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtFileImport)
        Me.TabPage2.Controls.Add(Me.btnFileImport)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(931, 560)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Import über das Dateisystem"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(363, 425)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(105, 52)
        Me.Button6.TabIndex = 73
        Me.Button6.Text = "Beenden"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(19, 425)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(327, 52)
        Me.Button7.TabIndex = 72
        Me.Button7.Text = "Das angezeigte Dokument/Bild importieren"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 391)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(122, 16)
        Me.Label16.TabIndex = 71
        Me.Label16.Text = "4. Import starten"
        '
        'cboArchiv
        '
        Me.cboArchiv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArchiv.FormattingEnabled = True
        Me.cboArchiv.Items.AddRange(New Object() {"Dokumente", "Bilder", "Photos", "ScreenShots", "Images"})
        Me.cboArchiv.Location = New System.Drawing.Point(120, 182)
        Me.cboArchiv.Name = "cboArchiv"
        Me.cboArchiv.Size = New System.Drawing.Size(226, 24)
        Me.cboArchiv.TabIndex = 70
        '
        'txtDatum
        '
        Me.txtDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatum.Location = New System.Drawing.Point(120, 241)
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(226, 23)
        Me.txtDatum.TabIndex = 69
        '
        'txtNotiz
        '
        Me.txtNotiz.Location = New System.Drawing.Point(120, 270)
        Me.txtNotiz.Multiline = True
        Me.txtNotiz.Name = "txtNotiz"
        Me.txtNotiz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotiz.Size = New System.Drawing.Size(226, 84)
        Me.txtNotiz.TabIndex = 68
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 273)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 16)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Notiz:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 246)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 66
        Me.Label14.Text = "Datum:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 185)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 16)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "Archiv:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 215)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 16)
        Me.Label12.TabIndex = 64
        Me.Label12.Text = "Stichwort:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 151)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(365, 16)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "3. Geben Sie das Ziseldelin und die Dokumentation an"
        '
        'txtStichwort
        '
        Me.txtStichwort.Location = New System.Drawing.Point(120, 212)
        Me.txtStichwort.Name = "txtStichwort"
        Me.txtStichwort.Size = New System.Drawing.Size(226, 23)
        Me.txtStichwort.TabIndex = 63
        '
        'lblInfo1
        '
        Me.lblInfo1.AutoSize = True
        Me.lblInfo1.Location = New System.Drawing.Point(481, 11)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(329, 16)
        Me.lblInfo1.TabIndex = 61
        Me.lblInfo1.Text = "Seiten-Information: Keine Angaben vorhanden..."
        '
        'viewer2
        '
        Me.viewer2.AllowDropFile = False
        Me.viewer2.AnimateGIF = False
        Me.viewer2.AnnotationDropShadow = False
        Me.viewer2.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.viewer2.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.viewer2.BackColor = System.Drawing.Color.White
        Me.viewer2.BackgroundImage = Nothing
        Me.viewer2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.viewer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.viewer2.ContinuousViewMode = True
        Me.viewer2.Cursor = System.Windows.Forms.Cursors.Default
        Me.viewer2.DisplayQuality = CType(4, GdPicture12.DisplayQuality)
        Me.viewer2.DisplayQualityAuto = False
        Me.viewer2.DocumentAlignment = CType(2, GdPicture12.ViewerDocumentAlignment)
        Me.viewer2.DocumentPosition = CType(2, GdPicture12.ViewerDocumentPosition)
        Me.viewer2.EnabledProgressBar = True
        Me.viewer2.EnableICM = False
        Me.viewer2.EnableMenu = False
        Me.viewer2.EnableMouseWheel = True
        Me.viewer2.ForceScrollBars = False
        Me.viewer2.ForceTemporaryModeForImage = False
        Me.viewer2.ForceTemporaryModeForPDF = False
        Me.viewer2.ForeColor = System.Drawing.Color.Black
        Me.viewer2.Gamma = 1.0!
        Me.viewer2.HQAnnotationRendering = True
        Me.viewer2.IgnoreDocumentResolution = False
        Me.viewer2.KeepDocumentPosition = False
        Me.viewer2.Location = New System.Drawing.Point(484, 30)
        Me.viewer2.LockViewer = False
        Me.viewer2.MagnifierHeight = 90
        Me.viewer2.MagnifierWidth = 160
        Me.viewer2.MagnifierZoomX = 2.0!
        Me.viewer2.MagnifierZoomY = 2.0!
        Me.viewer2.MouseButtonForMouseMode = CType(1, GdPicture12.MouseButton)
        Me.viewer2.MouseMode = CType(2, GdPicture12.ViewerMouseMode)
        Me.viewer2.MouseWheelMode = CType(1, GdPicture12.ViewerMouseWheelMode)
        Me.viewer2.Name = "viewer2"
        Me.viewer2.DisplayQualityAuto = False
        Me.viewer2.PdfDisplayFormField = True
        Me.viewer2.PdfEnableFileLinks = True
        Me.viewer2.PdfEnableLinks = True
        Me.viewer2.PdfShowDialogForPassword = True
        Me.viewer2.PdfVerifyDigitalCertificates = False
        Me.viewer2.RectBorderColor = System.Drawing.Color.Black
        Me.viewer2.RectBorderSize = 1
        Me.viewer2.RectIsEditable = True
        Me.viewer2.RegionsAreEditable = True
        Me.viewer2.ScrollBars = True
        Me.viewer2.ScrollLargeChange = CType(50, Short)
        Me.viewer2.ScrollSmallChange = CType(1, Short)
        Me.viewer2.SilentMode = True
        Me.viewer2.Size = New System.Drawing.Size(441, 512)
        Me.viewer2.TabIndex = 60
        Me.viewer2.Zoom = 0.001R
        Me.viewer2.ZoomCenterAtMousePosition = False
        Me.viewer2.ZoomMode = CType(3, GdPicture12.ViewerZoomMode)
        Me.viewer2.ZoomStep = 25
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(377, 16)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "2. Suchen Sie den entsprechenden Patienten in SeldeLin"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(352, 102)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(116, 23)
        Me.Button5.TabIndex = 59
        Me.Button5.Text = "Patient suchen"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'txtPatInfo
        '
        Me.txtPatInfo.Location = New System.Drawing.Point(19, 102)
        Me.txtPatInfo.Name = "txtPatInfo"
        Me.txtPatInfo.Size = New System.Drawing.Size(327, 23)
        Me.txtPatInfo.TabIndex = 58
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(272, 16)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "1. Bitte wählen Sie Datei für den Import"
        '
        'txtFileImport
        '
        Me.txtFileImport.Location = New System.Drawing.Point(19, 34)
        Me.txtFileImport.Name = "txtFileImport"
        Me.txtFileImport.Size = New System.Drawing.Size(327, 23)
        Me.txtFileImport.TabIndex = 54
        '
        'btnFileImport
        '
        Me.btnFileImport.Location = New System.Drawing.Point(352, 34)
        Me.btnFileImport.Name = "btnFileImport"
        Me.btnFileImport.Size = New System.Drawing.Size(116, 23)
        Me.btnFileImport.TabIndex = 55
        Me.btnFileImport.Text = "Durchsuchen"
        Me.btnFileImport.UseVisualStyleBackColor = True
        '
        'frmArchilinoImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(985, 715)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmArchilinoImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.konverter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Archiv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridArchilino, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Archiv As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtArchilino As System.Windows.Forms.TextBox
    Friend WithEvents txtArchilinoPat As System.Windows.Forms.TextBox
    Friend WithEvents btnArchilinoVerzeichnis As System.Windows.Forms.Button
    Friend WithEvents btnArchilinoSuche As System.Windows.Forms.Button
    Friend WithEvents viewer As GdPicture12.GdViewer
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnSeldeLinSuche As System.Windows.Forms.Button
    Friend WithEvents txtSeldeLinPat As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GridArchilino As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboArchiv As System.Windows.Forms.ComboBox
    Friend WithEvents txtDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNotiz As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtStichwort As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo1 As System.Windows.Forms.Label
    Friend WithEvents viewer2 As GdPicture12.GdViewer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtPatInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFileImport As System.Windows.Forms.TextBox
    Friend WithEvents btnFileImport As System.Windows.Forms.Button
    Friend WithEvents konverter As AxlorvaDex.Axkonverter
End Class
