' The layout of frmeMailKonfig: its controls are declared in frmeMailKonfig.Designer.vb.
Partial Class frmeMailKonfig

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ucPnlHeader = New SeldeLin.ucPnlHeader()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMailUserSelect = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstMailKonten = New System.Windows.Forms.DataGridView()
        Me.cmdMailNew = New Elegant.Ui.Button()
        Me.cmdMailEdit = New Elegant.Ui.Button()
        Me.cmdMailDelete = New Elegant.Ui.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtKontobezeichnung = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboMailType = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMailPOP3Server = New System.Windows.Forms.TextBox()
        Me.txtMailPOP3Port = New System.Windows.Forms.TextBox()
        Me.cboPOPSec1 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtMailSMTPServer = New System.Windows.Forms.TextBox()
        Me.txtMailSMTPPort = New System.Windows.Forms.TextBox()
        Me.cboSMTPSec1 = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtMailUsername = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtMailPasswort = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtEMailAbsender = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtMailAbsenderMail = New System.Windows.Forms.TextBox()
        Me.chkDefaultPosteingang = New System.Windows.Forms.CheckBox()
        Me.chkPublicFolder = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkMailDeleteSofort = New System.Windows.Forms.RadioButton()
        Me.chkMailDeleteNo = New System.Windows.Forms.RadioButton()
        Me.chkMailDeleteDays = New System.Windows.Forms.RadioButton()
        Me.txtMailDeleteDays = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button1 = New Elegant.Ui.Button()
        Me.Button4 = New Elegant.Ui.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonBar1 = New NorvoZo.ButtonBar()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmdInsertPicture = New System.Windows.Forms.ToolStripButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ColorPicker = New Elegant.Ui.DropDownColorPicker()
        Me.MoreColorsButton1 = New Elegant.Ui.MoreColorsButton()
        Me.txtSignatur = New NorvoZo.TextControl()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button3 = New Elegant.Ui.Button()
        Me.Button2 = New Elegant.Ui.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.lstMailKonten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ucPnlHeader
        '
        Me.ucPnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.ucPnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucPnlHeader.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPnlHeader.HeaderImage = My.Resources.Resources.Einstellungen
        Me.ucPnlHeader.HeaderText1 = "E-Mail-Konfiguration"
        Me.ucPnlHeader.HeaderText2 = "E-Mail-Konten der Benutzer anlegen, bearbeiten und löschen"
        Me.ucPnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucPnlHeader.Name = "ucPnlHeader"
        Me.ucPnlHeader.Size = New System.Drawing.Size(760, 80)
        Me.ucPnlHeader.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.TabControl1.Location = New System.Drawing.Point(12, 90)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(736, 496)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cboMailUserSelect)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(728, 467)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "E-Mail-Konten"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.chkPublicFolder)
        Me.TabPage2.Controls.Add(Me.chkDefaultPosteingang)
        Me.TabPage2.Controls.Add(Me.txtMailAbsenderMail)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.txtEMailAbsender)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtMailPasswort)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.txtMailUsername)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.cboSMTPSec1)
        Me.TabPage2.Controls.Add(Me.txtMailSMTPPort)
        Me.TabPage2.Controls.Add(Me.txtMailSMTPServer)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.cboPOPSec1)
        Me.TabPage2.Controls.Add(Me.txtMailPOP3Port)
        Me.TabPage2.Controls.Add(Me.txtMailPOP3Server)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.cboMailType)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.txtKontobezeichnung)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(728, 467)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Kontoeinstellungen"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(728, 467)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Signatur"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Benutzer:"
        '
        'cboMailUserSelect
        '
        Me.cboMailUserSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMailUserSelect.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cboMailUserSelect.FormattingEnabled = True
        Me.cboMailUserSelect.Location = New System.Drawing.Point(110, 16)
        Me.cboMailUserSelect.Name = "cboMailUserSelect"
        Me.cboMailUserSelect.Size = New System.Drawing.Size(320, 24)
        Me.cboMailUserSelect.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(16, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(560, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Wählen Sie einen Benutzer, um seine E-Mail-Konten zu sehen und zu bearbeiten."
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmdMailDelete)
        Me.GroupBox1.Controls.Add(Me.cmdMailEdit)
        Me.GroupBox1.Controls.Add(Me.cmdMailNew)
        Me.GroupBox1.Controls.Add(Me.lstMailKonten)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(696, 370)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Konten"
        '
        'lstMailKonten
        '
        Me.lstMailKonten.AllowUserToAddRows = False
        Me.lstMailKonten.AllowUserToDeleteRows = False
        Me.lstMailKonten.AllowUserToResizeRows = False
        Me.lstMailKonten.BackgroundColor = System.Drawing.Color.White
        Me.lstMailKonten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.lstMailKonten.Location = New System.Drawing.Point(12, 24)
        Me.lstMailKonten.MultiSelect = False
        Me.lstMailKonten.Name = "lstMailKonten"
        Me.lstMailKonten.ReadOnly = True
        Me.lstMailKonten.RowHeadersVisible = False
        Me.lstMailKonten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.lstMailKonten.Size = New System.Drawing.Size(520, 330)
        Me.lstMailKonten.TabIndex = 0
        '
        'cmdMailNew
        '
        Me.cmdMailNew.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdMailNew.Id = "56051bbe-13e3-4ca7-95af-7fb07c20d703"
        Me.cmdMailNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMailNew.Location = New System.Drawing.Point(548, 24)
        Me.cmdMailNew.Name = "cmdMailNew"
        Me.cmdMailNew.Size = New System.Drawing.Size(136, 38)
        Me.cmdMailNew.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Add_2)})
        Me.cmdMailNew.TabIndex = 1
        Me.cmdMailNew.Text = "      Neues Konto"
        '
        'cmdMailEdit
        '
        Me.cmdMailEdit.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdMailEdit.Id = "3410fd1b-a926-4a38-9620-c3583cac3062"
        Me.cmdMailEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMailEdit.Location = New System.Drawing.Point(548, 70)
        Me.cmdMailEdit.Name = "cmdMailEdit"
        Me.cmdMailEdit.Size = New System.Drawing.Size(136, 38)
        Me.cmdMailEdit.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Edit)})
        Me.cmdMailEdit.TabIndex = 2
        Me.cmdMailEdit.Text = "      Bearbeiten"
        '
        'cmdMailDelete
        '
        Me.cmdMailDelete.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdMailDelete.Id = "1040be18-922d-4c39-b64c-4ad2c51f2402"
        Me.cmdMailDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMailDelete.Location = New System.Drawing.Point(548, 116)
        Me.cmdMailDelete.Name = "cmdMailDelete"
        Me.cmdMailDelete.Size = New System.Drawing.Size(136, 38)
        Me.cmdMailDelete.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Delete_2)})
        Me.cmdMailDelete.TabIndex = 3
        Me.cmdMailDelete.Text = "      Löschen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(16, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Kontobezeichnung"
        '
        'txtKontobezeichnung
        '
        Me.txtKontobezeichnung.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtKontobezeichnung.Location = New System.Drawing.Point(180, 16)
        Me.txtKontobezeichnung.Name = "txtKontobezeichnung"
        Me.txtKontobezeichnung.Size = New System.Drawing.Size(300, 23)
        Me.txtKontobezeichnung.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label15.Location = New System.Drawing.Point(16, 51)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Kontotyp"
        '
        'cboMailType
        '
        Me.cboMailType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMailType.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cboMailType.FormattingEnabled = True
        Me.cboMailType.Items.AddRange(New Object() {"POP3/SMTP", "IMAP/SMTP", "Exchange/SMTP"})
        Me.cboMailType.Location = New System.Drawing.Point(180, 48)
        Me.cboMailType.Name = "cboMailType"
        Me.cboMailType.Size = New System.Drawing.Size(200, 24)
        Me.cboMailType.TabIndex = 3
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label20.Location = New System.Drawing.Point(500, 84)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 16)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Port"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(572, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Verschlüsselung"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label16.Location = New System.Drawing.Point(16, 107)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(92, 16)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "POP3-Server"
        '
        'txtMailPOP3Server
        '
        Me.txtMailPOP3Server.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailPOP3Server.Location = New System.Drawing.Point(180, 104)
        Me.txtMailPOP3Server.Name = "txtMailPOP3Server"
        Me.txtMailPOP3Server.Size = New System.Drawing.Size(300, 23)
        Me.txtMailPOP3Server.TabIndex = 7
        '
        'txtMailPOP3Port
        '
        Me.txtMailPOP3Port.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailPOP3Port.Location = New System.Drawing.Point(500, 104)
        Me.txtMailPOP3Port.Name = "txtMailPOP3Port"
        Me.txtMailPOP3Port.Size = New System.Drawing.Size(60, 23)
        Me.txtMailPOP3Port.TabIndex = 8
        '
        'cboPOPSec1
        '
        Me.cboPOPSec1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPOPSec1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cboPOPSec1.FormattingEnabled = True
        Me.cboPOPSec1.Items.AddRange(New Object() {"Auto", "SSL", "TLS"})
        Me.cboPOPSec1.Location = New System.Drawing.Point(572, 104)
        Me.cboPOPSec1.Name = "cboPOPSec1"
        Me.cboPOPSec1.Size = New System.Drawing.Size(120, 24)
        Me.cboPOPSec1.TabIndex = 9
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label21.Location = New System.Drawing.Point(16, 139)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(92, 16)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "SMTP-Server"
        '
        'txtMailSMTPServer
        '
        Me.txtMailSMTPServer.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailSMTPServer.Location = New System.Drawing.Point(180, 136)
        Me.txtMailSMTPServer.Name = "txtMailSMTPServer"
        Me.txtMailSMTPServer.Size = New System.Drawing.Size(300, 23)
        Me.txtMailSMTPServer.TabIndex = 11
        '
        'txtMailSMTPPort
        '
        Me.txtMailSMTPPort.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailSMTPPort.Location = New System.Drawing.Point(500, 136)
        Me.txtMailSMTPPort.Name = "txtMailSMTPPort"
        Me.txtMailSMTPPort.Size = New System.Drawing.Size(60, 23)
        Me.txtMailSMTPPort.TabIndex = 12
        '
        'cboSMTPSec1
        '
        Me.cboSMTPSec1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSMTPSec1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cboSMTPSec1.FormattingEnabled = True
        Me.cboSMTPSec1.Items.AddRange(New Object() {"Auto", "SSL", "TLS"})
        Me.cboSMTPSec1.Location = New System.Drawing.Point(572, 136)
        Me.cboSMTPSec1.Name = "cboSMTPSec1"
        Me.cboSMTPSec1.Size = New System.Drawing.Size(120, 24)
        Me.cboSMTPSec1.TabIndex = 13
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label22.Location = New System.Drawing.Point(16, 171)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(104, 16)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "Benutzername"
        '
        'txtMailUsername
        '
        Me.txtMailUsername.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailUsername.Location = New System.Drawing.Point(180, 168)
        Me.txtMailUsername.Name = "txtMailUsername"
        Me.txtMailUsername.Size = New System.Drawing.Size(260, 23)
        Me.txtMailUsername.TabIndex = 15
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label23.Location = New System.Drawing.Point(16, 203)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(68, 16)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Passwort"
        '
        'txtMailPasswort
        '
        Me.txtMailPasswort.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailPasswort.Location = New System.Drawing.Point(180, 200)
        Me.txtMailPasswort.Name = "txtMailPasswort"
        Me.txtMailPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMailPasswort.Size = New System.Drawing.Size(260, 23)
        Me.txtMailPasswort.TabIndex = 17
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label24.Location = New System.Drawing.Point(16, 235)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 16)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "Absendername"
        '
        'txtEMailAbsender
        '
        Me.txtEMailAbsender.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtEMailAbsender.Location = New System.Drawing.Point(180, 232)
        Me.txtEMailAbsender.Name = "txtEMailAbsender"
        Me.txtEMailAbsender.Size = New System.Drawing.Size(260, 23)
        Me.txtEMailAbsender.TabIndex = 19
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label25.Location = New System.Drawing.Point(16, 267)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 16)
        Me.Label25.TabIndex = 20
        Me.Label25.Text = "Absender-E-Mail"
        '
        'txtMailAbsenderMail
        '
        Me.txtMailAbsenderMail.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailAbsenderMail.Location = New System.Drawing.Point(180, 264)
        Me.txtMailAbsenderMail.Name = "txtMailAbsenderMail"
        Me.txtMailAbsenderMail.Size = New System.Drawing.Size(260, 23)
        Me.txtMailAbsenderMail.TabIndex = 21
        '
        'chkDefaultPosteingang
        '
        Me.chkDefaultPosteingang.AutoSize = True
        Me.chkDefaultPosteingang.BackColor = System.Drawing.Color.Transparent
        Me.chkDefaultPosteingang.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.chkDefaultPosteingang.Location = New System.Drawing.Point(180, 300)
        Me.chkDefaultPosteingang.Name = "chkDefaultPosteingang"
        Me.chkDefaultPosteingang.Size = New System.Drawing.Size(260, 20)
        Me.chkDefaultPosteingang.TabIndex = 22
        Me.chkDefaultPosteingang.Text = "Als Standard-Posteingang verwenden"
        Me.chkDefaultPosteingang.UseVisualStyleBackColor = False
        '
        'chkPublicFolder
        '
        Me.chkPublicFolder.AutoSize = True
        Me.chkPublicFolder.BackColor = System.Drawing.Color.Transparent
        Me.chkPublicFolder.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.chkPublicFolder.Location = New System.Drawing.Point(180, 326)
        Me.chkPublicFolder.Name = "chkPublicFolder"
        Me.chkPublicFolder.Size = New System.Drawing.Size(260, 20)
        Me.chkPublicFolder.TabIndex = 23
        Me.chkPublicFolder.Text = "Im Öffentlichen Ordner ablegen"
        Me.chkPublicFolder.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtMailDeleteDays)
        Me.GroupBox2.Controls.Add(Me.chkMailDeleteDays)
        Me.GroupBox2.Controls.Add(Me.chkMailDeleteNo)
        Me.GroupBox2.Controls.Add(Me.chkMailDeleteSofort)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.GroupBox2.Location = New System.Drawing.Point(470, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(242, 130)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Nachrichten auf dem Server"
        '
        'chkMailDeleteSofort
        '
        Me.chkMailDeleteSofort.AutoSize = True
        Me.chkMailDeleteSofort.BackColor = System.Drawing.Color.Transparent
        Me.chkMailDeleteSofort.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.chkMailDeleteSofort.Location = New System.Drawing.Point(12, 24)
        Me.chkMailDeleteSofort.Name = "chkMailDeleteSofort"
        Me.chkMailDeleteSofort.Size = New System.Drawing.Size(120, 20)
        Me.chkMailDeleteSofort.TabIndex = 0
        Me.chkMailDeleteSofort.Text = "sofort löschen"
        Me.chkMailDeleteSofort.UseVisualStyleBackColor = False
        '
        'chkMailDeleteNo
        '
        Me.chkMailDeleteNo.AutoSize = True
        Me.chkMailDeleteNo.BackColor = System.Drawing.Color.Transparent
        Me.chkMailDeleteNo.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.chkMailDeleteNo.Location = New System.Drawing.Point(12, 50)
        Me.chkMailDeleteNo.Name = "chkMailDeleteNo"
        Me.chkMailDeleteNo.Size = New System.Drawing.Size(120, 20)
        Me.chkMailDeleteNo.TabIndex = 1
        Me.chkMailDeleteNo.Text = "nicht löschen"
        Me.chkMailDeleteNo.UseVisualStyleBackColor = False
        '
        'chkMailDeleteDays
        '
        Me.chkMailDeleteDays.AutoSize = True
        Me.chkMailDeleteDays.BackColor = System.Drawing.Color.Transparent
        Me.chkMailDeleteDays.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.chkMailDeleteDays.Location = New System.Drawing.Point(12, 76)
        Me.chkMailDeleteDays.Name = "chkMailDeleteDays"
        Me.chkMailDeleteDays.Size = New System.Drawing.Size(110, 20)
        Me.chkMailDeleteDays.TabIndex = 2
        Me.chkMailDeleteDays.Text = "löschen nach"
        Me.chkMailDeleteDays.UseVisualStyleBackColor = False
        '
        'txtMailDeleteDays
        '
        Me.txtMailDeleteDays.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMailDeleteDays.Location = New System.Drawing.Point(128, 74)
        Me.txtMailDeleteDays.Name = "txtMailDeleteDays"
        Me.txtMailDeleteDays.Size = New System.Drawing.Size(44, 23)
        Me.txtMailDeleteDays.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label8.Location = New System.Drawing.Point(178, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Tagen"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label14.Location = New System.Drawing.Point(16, 372)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(420, 16)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Weiter prüft die Anmeldung am Server mit diesen Angaben."
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Button1.Id = "cc5e7e0e-2135-475f-aef2-c81fd4599c75"
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(434, 412)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 38)
        Me.Button1.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Navigation_1_Left_Green)})
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "      Zurück"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Button4.Id = "5dccf3ee-dcc6-4a26-a0e5-0c23bd1d4683"
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(576, 412)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(136, 38)
        Me.Button4.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Navigation_1_Right_Green)})
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "      Weiter"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txtSignatur)
        Me.GroupBox3.Controls.Add(Me.MoreColorsButton1)
        Me.GroupBox3.Controls.Add(Me.ColorPicker)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.ToolStrip1)
        Me.GroupBox3.Controls.Add(Me.ButtonBar1)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(696, 390)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Signatur"
        '
        'ButtonBar1
        '
        Me.ButtonBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonBar1.Location = New System.Drawing.Point(12, 26)
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.Size = New System.Drawing.Size(100, 28)
        Me.ButtonBar1.TabIndex = 0
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdInsertPicture})
        Me.ToolStrip1.Location = New System.Drawing.Point(120, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(120, 28)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdInsertPicture
        '
        Me.cmdInsertPicture.Image = My.Resources.Resources.Photograph
        Me.cmdInsertPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdInsertPicture.Name = "cmdInsertPicture"
        Me.cmdInsertPicture.Size = New System.Drawing.Size(105, 25)
        Me.cmdInsertPicture.Text = "Bild einfügen"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(262, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Schriftfarbe:"
        '
        'ColorPicker
        '
        Me.ColorPicker.Location = New System.Drawing.Point(364, 26)
        Me.ColorPicker.Name = "ColorPicker"
        Me.ColorPicker.Size = New System.Drawing.Size(48, 28)
        Me.ColorPicker.TabIndex = 3
        '
        'MoreColorsButton1
        '
        Me.MoreColorsButton1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.MoreColorsButton1.Location = New System.Drawing.Point(420, 26)
        Me.MoreColorsButton1.Name = "MoreColorsButton1"
        Me.MoreColorsButton1.Size = New System.Drawing.Size(140, 28)
        Me.MoreColorsButton1.TabIndex = 4
        Me.MoreColorsButton1.Text = "Weitere Farben..."
        '
        'txtSignatur
        '
        Me.txtSignatur.ButtonBar = Me.ButtonBar1
        Me.txtSignatur.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtSignatur.Location = New System.Drawing.Point(12, 62)
        Me.txtSignatur.Name = "txtSignatur"
        Me.txtSignatur.Size = New System.Drawing.Size(672, 314)
        Me.txtSignatur.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(16, 424)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(400, 16)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Die Signatur steht unter jeder E-Mail dieses Kontos."
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Button3.Id = "4dc2051e-a013-4f80-b02a-085b33efdc2b"
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(434, 412)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(130, 38)
        Me.Button3.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Navigation_1_Left_Green)})
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "      Zurück"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Button2.Id = "d1786c73-a98a-4ef7-87cf-81bfc250afe0"
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(576, 412)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(136, 38)
        Me.Button2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Save_2)})
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "      Speichern"
        '
        'frmeMailKonfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(760, 598)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ucPnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmeMailKonfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SeldeLin"
        CType(Me.lstMailKonten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
