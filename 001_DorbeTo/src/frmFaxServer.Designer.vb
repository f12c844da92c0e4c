Partial Class frmFaxServer
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaxServer))
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAmtvorwahl = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkSperreEmpfang = New System.Windows.Forms.CheckBox()
        Me.chkSperreVersand = New System.Windows.Forms.CheckBox()
        Me.cboPrint = New System.Windows.Forms.ComboBox()
        Me.txtAbsenderNr = New System.Windows.Forms.TextBox()
        Me.txtAbsender = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstMSN = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbFritzfax = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtScanFolder = New System.Windows.Forms.TextBox()
        Me.FolderBrowse = New System.Windows.Forms.FolderBrowserDialog()
        Me.watcher = New System.IO.FileSystemWatcher()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabISDN = New System.Windows.Forms.TabPage()
        Me.FaxCAPI32 = New AxCAPIControl.AxFaxCAPI32()
        Me.tabMail = New System.Windows.Forms.TabPage()
        Me.chkMailEmpfange = New System.Windows.Forms.CheckBox()
        Me.chkMailSende = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.LbProtokoll = New System.Windows.Forms.Label()
        Me.CbFaxToMailProtokoll = New System.Windows.Forms.ComboBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.txtMailEmpfänger = New System.Windows.Forms.TextBox()
        Me.lblMailEmpfänger = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.txtMailNachricht = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMailBetreff = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboSMTPSec1 = New System.Windows.Forms.ComboBox()
        Me.cboPOPSec1 = New System.Windows.Forms.ComboBox()
        Me.txtMailPOP3Port = New System.Windows.Forms.TextBox()
        Me.txtMailAbsenderMail = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtMailSMTPPort = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtMailPasswort = New System.Windows.Forms.TextBox()
        Me.txtMailUsername = New System.Windows.Forms.TextBox()
        Me.txtMailSMTPServer = New System.Windows.Forms.TextBox()
        Me.txtMailPOP3Server = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstLogMail = New System.Windows.Forms.ListBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.tmrMail = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClearRam = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip_cbFritzfax = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.watcher, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabISDN.SuspendLayout()
        CType(Me.FaxCAPI32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMail.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.ForeColor = System.Drawing.Color.ForestGreen
        Me.Button3.Location = New System.Drawing.Point(20, 498)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(151, 40)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "Fenster schließen"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.ForeColor = System.Drawing.Color.Crimson
        Me.Button4.Location = New System.Drawing.Point(689, 498)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(175, 40)
        Me.Button4.TabIndex = 16
        Me.Button4.Text = "FaxServer beenden"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAmtvorwahl)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.chkSperreEmpfang)
        Me.GroupBox1.Controls.Add(Me.chkSperreVersand)
        Me.GroupBox1.Controls.Add(Me.cboPrint)
        Me.GroupBox1.Controls.Add(Me.txtAbsenderNr)
        Me.GroupBox1.Controls.Add(Me.txtAbsender)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lstMSN)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(845, 210)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Konfiguration des Fax-Servers"
        '
        'txtAmtvorwahl
        '
        Me.txtAmtvorwahl.Location = New System.Drawing.Point(633, 117)
        Me.txtAmtvorwahl.Name = "txtAmtvorwahl"
        Me.txtAmtvorwahl.Size = New System.Drawing.Size(190, 23)
        Me.txtAmtvorwahl.TabIndex = 29
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(492, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 16)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Amtvorwahl:"
        '
        'chkSperreEmpfang
        '
        Me.chkSperreEmpfang.AutoSize = True
        Me.chkSperreEmpfang.Location = New System.Drawing.Point(494, 182)
        Me.chkSperreEmpfang.Name = "chkSperreEmpfang"
        Me.chkSperreEmpfang.Size = New System.Drawing.Size(295, 20)
        Me.chkSperreEmpfang.TabIndex = 27
        Me.chkSperreEmpfang.Text = "Manuelle Sperre: Keine Faxe empfangen."
        Me.chkSperreEmpfang.UseVisualStyleBackColor = True
        '
        'chkSperreVersand
        '
        Me.chkSperreVersand.AutoSize = True
        Me.chkSperreVersand.Location = New System.Drawing.Point(494, 156)
        Me.chkSperreVersand.Name = "chkSperreVersand"
        Me.chkSperreVersand.Size = New System.Drawing.Size(291, 20)
        Me.chkSperreVersand.TabIndex = 26
        Me.chkSperreVersand.Text = "Manuelle Sperre: Keine Faxe versenden."
        Me.chkSperreVersand.UseVisualStyleBackColor = True
        '
        'cboPrint
        '
        Me.cboPrint.FormattingEnabled = True
        Me.cboPrint.Location = New System.Drawing.Point(634, 87)
        Me.cboPrint.Name = "cboPrint"
        Me.cboPrint.Size = New System.Drawing.Size(191, 24)
        Me.cboPrint.TabIndex = 25
        '
        'txtAbsenderNr
        '
        Me.txtAbsenderNr.Location = New System.Drawing.Point(634, 58)
        Me.txtAbsenderNr.Name = "txtAbsenderNr"
        Me.txtAbsenderNr.Size = New System.Drawing.Size(190, 23)
        Me.txtAbsenderNr.TabIndex = 24
        '
        'txtAbsender
        '
        Me.txtAbsender.Location = New System.Drawing.Point(634, 29)
        Me.txtAbsender.Name = "txtAbsender"
        Me.txtAbsender.Size = New System.Drawing.Size(190, 23)
        Me.txtAbsender.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(493, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 16)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Faxe ausdrucken:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(493, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 16)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Absender Fax-Nr.:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(493, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 16)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Absender Name:"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(21, 172)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(135, 25)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "MSN löschen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(21, 140)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(135, 25)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Neue MSN"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 79)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Bei Anlagen z.B. 25, 26, 27. Bei ISDN-NTBA die FaxNummer z.B. 26400, 77321"
        '
        'lstMSN
        '
        Me.lstMSN.FormattingEnabled = True
        Me.lstMSN.ItemHeight = 16
        Me.lstMSN.Location = New System.Drawing.Point(178, 33)
        Me.lstMSN.Name = "lstMSN"
        Me.lstMSN.Size = New System.Drawing.Size(175, 164)
        Me.lstMSN.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Annehmen (MSN):"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstLog)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 300)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(844, 179)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Arbeitsprotokoll"
        '
        'lstLog
        '
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.ItemHeight = 16
        Me.lstLog.Location = New System.Drawing.Point(20, 22)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(804, 148)
        Me.lstLog.TabIndex = 19
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SeldeLin - FaxServer"
        Me.NotifyIcon1.Visible = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        Me.Timer1.Tag = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cbFritzfax)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.txtScanFolder)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 239)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(844, 55)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Verzeichnis überwachen (PDF/TIF-Dateien)"
        '
        'cbFritzfax
        '
        Me.cbFritzfax.AutoSize = True
        Me.cbFritzfax.Location = New System.Drawing.Point(766, 24)
        Me.cbFritzfax.Name = "cbFritzfax"
        Me.cbFritzfax.Size = New System.Drawing.Size(78, 20)
        Me.cbFritzfax.TabIndex = 32
        Me.cbFritzfax.Text = "FritzFax"
        Me.cbFritzfax.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(633, 21)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(109, 25)
        Me.Button5.TabIndex = 31
        Me.Button5.Text = "Durchsuchen"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'txtScanFolder
        '
        Me.txtScanFolder.Location = New System.Drawing.Point(20, 22)
        Me.txtScanFolder.Name = "txtScanFolder"
        Me.txtScanFolder.Size = New System.Drawing.Size(601, 23)
        Me.txtScanFolder.TabIndex = 30
        '
        'watcher
        '
        Me.watcher.EnableRaisingEvents = True
        Me.watcher.Filter = "*.pdf"
        Me.watcher.SynchronizingObject = Me
        '
        'Button6
        '
        Me.Button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button6.Location = New System.Drawing.Point(343, 498)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(151, 40)
        Me.Button6.TabIndex = 24
        Me.Button6.Text = "Protokoll speichern"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabISDN)
        Me.TabControl1.Controls.Add(Me.tabMail)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(893, 578)
        Me.TabControl1.TabIndex = 25
        '
        'tabISDN
        '
        Me.tabISDN.Controls.Add(Me.GroupBox1)
        Me.tabISDN.Controls.Add(Me.Button6)
        Me.tabISDN.Controls.Add(Me.GroupBox2)
        Me.tabISDN.Controls.Add(Me.GroupBox3)
        Me.tabISDN.Controls.Add(Me.Button3)
        Me.tabISDN.Controls.Add(Me.FaxCAPI32)
        Me.tabISDN.Controls.Add(Me.Button4)
        Me.tabISDN.Location = New System.Drawing.Point(4, 25)
        Me.tabISDN.Name = "tabISDN"
        Me.tabISDN.Padding = New System.Windows.Forms.Padding(3)
        Me.tabISDN.Size = New System.Drawing.Size(885, 549)
        Me.tabISDN.TabIndex = 0
        Me.tabISDN.Text = "ISDN Fax Server"
        Me.tabISDN.UseVisualStyleBackColor = True
        '
        'FaxCAPI32
        '
        Me.FaxCAPI32.Enabled = True
        Me.FaxCAPI32.Location = New System.Drawing.Point(634, 485)
        Me.FaxCAPI32.Name = "FaxCAPI32"
        Me.FaxCAPI32.OcxState = CType(resources.GetObject("FaxCAPI32.OcxState"), System.Windows.Forms.AxHost.State)
        Me.FaxCAPI32.Size = New System.Drawing.Size(49, 51)
        Me.FaxCAPI32.TabIndex = 21
        '
        'tabMail
        '
        Me.tabMail.Controls.Add(Me.chkMailEmpfange)
        Me.tabMail.Controls.Add(Me.chkMailSende)
        Me.tabMail.Controls.Add(Me.GroupBox5)
        Me.tabMail.Controls.Add(Me.Button7)
        Me.tabMail.Controls.Add(Me.GroupBox4)
        Me.tabMail.Controls.Add(Me.Button8)
        Me.tabMail.Controls.Add(Me.Button9)
        Me.tabMail.Location = New System.Drawing.Point(4, 22)
        Me.tabMail.Name = "tabMail"
        Me.tabMail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMail.Size = New System.Drawing.Size(885, 552)
        Me.tabMail.TabIndex = 1
        Me.tabMail.Text = "E-Mail Fax Server"
        Me.tabMail.UseVisualStyleBackColor = True
        '
        'chkMailEmpfange
        '
        Me.chkMailEmpfange.AutoSize = True
        Me.chkMailEmpfange.Location = New System.Drawing.Point(20, 513)
        Me.chkMailEmpfange.Name = "chkMailEmpfange"
        Me.chkMailEmpfange.Size = New System.Drawing.Size(266, 20)
        Me.chkMailEmpfange.TabIndex = 109
        Me.chkMailEmpfange.Text = "Aktivieren: Faxe per Mail empfangen"
        Me.chkMailEmpfange.UseVisualStyleBackColor = True
        '
        'chkMailSende
        '
        Me.chkMailSende.AutoSize = True
        Me.chkMailSende.Location = New System.Drawing.Point(20, 487)
        Me.chkMailSende.Name = "chkMailSende"
        Me.chkMailSende.Size = New System.Drawing.Size(262, 20)
        Me.chkMailSende.TabIndex = 108
        Me.chkMailSende.Text = "Aktivieren: Faxe per Mail versenden"
        Me.chkMailSende.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.LbProtokoll)
        Me.GroupBox5.Controls.Add(Me.CbFaxToMailProtokoll)
        Me.GroupBox5.Controls.Add(Me.Button12)
        Me.GroupBox5.Controls.Add(Me.txtMailEmpfänger)
        Me.GroupBox5.Controls.Add(Me.lblMailEmpfänger)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Controls.Add(Me.txtMailNachricht)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.txtMailBetreff)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.cboSMTPSec1)
        Me.GroupBox5.Controls.Add(Me.cboPOPSec1)
        Me.GroupBox5.Controls.Add(Me.txtMailPOP3Port)
        Me.GroupBox5.Controls.Add(Me.txtMailAbsenderMail)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.txtMailSMTPPort)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.txtMailPasswort)
        Me.GroupBox5.Controls.Add(Me.txtMailUsername)
        Me.GroupBox5.Controls.Add(Me.txtMailSMTPServer)
        Me.GroupBox5.Controls.Add(Me.txtMailPOP3Server)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Location = New System.Drawing.Point(20, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(845, 273)
        Me.GroupBox5.TabIndex = 106
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Konfiguration des E-Mail-Accounts"
        '
        'LbProtokoll
        '
        Me.LbProtokoll.AutoSize = True
        Me.LbProtokoll.BackColor = System.Drawing.Color.White
        Me.LbProtokoll.Location = New System.Drawing.Point(731, 19)
        Me.LbProtokoll.Name = "LbProtokoll"
        Me.LbProtokoll.Size = New System.Drawing.Size(70, 16)
        Me.LbProtokoll.TabIndex = 107
        Me.LbProtokoll.Text = "Protokoll:"
        '
        'CbFaxToMailProtokoll
        '
        Me.CbFaxToMailProtokoll.FormattingEnabled = True
        Me.CbFaxToMailProtokoll.Items.AddRange(New Object() {"POP3", "IMAP"})
        Me.CbFaxToMailProtokoll.Location = New System.Drawing.Point(734, 46)
        Me.CbFaxToMailProtokoll.Name = "CbFaxToMailProtokoll"
        Me.CbFaxToMailProtokoll.Size = New System.Drawing.Size(105, 24)
        Me.CbFaxToMailProtokoll.TabIndex = 106
        '
        'Button12
        '
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.Location = New System.Drawing.Point(688, 196)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(151, 56)
        Me.Button12.TabIndex = 105
        Me.Button12.Text = "Abruf starten"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'txtMailEmpfänger
        '
        Me.txtMailEmpfänger.Location = New System.Drawing.Point(154, 167)
        Me.txtMailEmpfänger.Name = "txtMailEmpfänger"
        Me.txtMailEmpfänger.Size = New System.Drawing.Size(295, 23)
        Me.txtMailEmpfänger.TabIndex = 103
        '
        'lblMailEmpfänger
        '
        Me.lblMailEmpfänger.BackColor = System.Drawing.Color.White
        Me.lblMailEmpfänger.Location = New System.Drawing.Point(9, 170)
        Me.lblMailEmpfänger.Name = "lblMailEmpfänger"
        Me.lblMailEmpfänger.Size = New System.Drawing.Size(135, 20)
        Me.lblMailEmpfänger.TabIndex = 104
        Me.lblMailEmpfänger.Text = "Empfänger E-Mail:"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(467, 229)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(201, 23)
        Me.Button11.TabIndex = 102
        Me.Button11.Text = "<- Fax-Nummer verwenden"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(467, 196)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(201, 23)
        Me.Button10.TabIndex = 101
        Me.Button10.Text = "<- Fax-Nummer verwenden"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'txtMailNachricht
        '
        Me.txtMailNachricht.Location = New System.Drawing.Point(154, 225)
        Me.txtMailNachricht.Multiline = True
        Me.txtMailNachricht.Name = "txtMailNachricht"
        Me.txtMailNachricht.Size = New System.Drawing.Size(295, 33)
        Me.txtMailNachricht.TabIndex = 99
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(9, 228)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 20)
        Me.Label8.TabIndex = 100
        Me.Label8.Text = "Text Nachricht:"
        '
        'txtMailBetreff
        '
        Me.txtMailBetreff.Location = New System.Drawing.Point(154, 196)
        Me.txtMailBetreff.Name = "txtMailBetreff"
        Me.txtMailBetreff.Size = New System.Drawing.Size(295, 23)
        Me.txtMailBetreff.TabIndex = 97
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(9, 199)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(135, 20)
        Me.Label7.TabIndex = 98
        Me.Label7.Text = "Text Betreff-Zeile:"
        '
        'cboSMTPSec1
        '
        Me.cboSMTPSec1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSMTPSec1.FormattingEnabled = True
        Me.cboSMTPSec1.Items.AddRange(New Object() {"Normal", "SSL", "STARTTLS"})
        Me.cboSMTPSec1.Location = New System.Drawing.Point(581, 51)
        Me.cboSMTPSec1.Name = "cboSMTPSec1"
        Me.cboSMTPSec1.Size = New System.Drawing.Size(75, 24)
        Me.cboSMTPSec1.TabIndex = 89
        '
        'cboPOPSec1
        '
        Me.cboPOPSec1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPOPSec1.FormattingEnabled = True
        Me.cboPOPSec1.Items.AddRange(New Object() {"Normal", "SSL", "STARTTLS"})
        Me.cboPOPSec1.Location = New System.Drawing.Point(581, 22)
        Me.cboPOPSec1.Name = "cboPOPSec1"
        Me.cboPOPSec1.Size = New System.Drawing.Size(75, 24)
        Me.cboPOPSec1.TabIndex = 85
        '
        'txtMailPOP3Port
        '
        Me.txtMailPOP3Port.Location = New System.Drawing.Point(511, 22)
        Me.txtMailPOP3Port.Name = "txtMailPOP3Port"
        Me.txtMailPOP3Port.Size = New System.Drawing.Size(64, 23)
        Me.txtMailPOP3Port.TabIndex = 84
        '
        'txtMailAbsenderMail
        '
        Me.txtMailAbsenderMail.Location = New System.Drawing.Point(154, 138)
        Me.txtMailAbsenderMail.Name = "txtMailAbsenderMail"
        Me.txtMailAbsenderMail.Size = New System.Drawing.Size(295, 23)
        Me.txtMailAbsenderMail.TabIndex = 94
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(9, 141)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(135, 20)
        Me.Label25.TabIndex = 96
        Me.Label25.Text = "Absender E-Mail:"
        '
        'txtMailSMTPPort
        '
        Me.txtMailSMTPPort.Location = New System.Drawing.Point(511, 51)
        Me.txtMailSMTPPort.Name = "txtMailSMTPPort"
        Me.txtMailSMTPPort.Size = New System.Drawing.Size(64, 23)
        Me.txtMailSMTPPort.TabIndex = 88
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(464, 25)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 16)
        Me.Label24.TabIndex = 90
        Me.Label24.Text = "Port:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(464, 54)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 16)
        Me.Label23.TabIndex = 87
        Me.Label23.Text = "Port:"
        '
        'txtMailPasswort
        '
        Me.txtMailPasswort.Location = New System.Drawing.Point(154, 109)
        Me.txtMailPasswort.Name = "txtMailPasswort"
        Me.txtMailPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMailPasswort.Size = New System.Drawing.Size(295, 23)
        Me.txtMailPasswort.TabIndex = 92
        '
        'txtMailUsername
        '
        Me.txtMailUsername.Location = New System.Drawing.Point(154, 80)
        Me.txtMailUsername.Name = "txtMailUsername"
        Me.txtMailUsername.Size = New System.Drawing.Size(295, 23)
        Me.txtMailUsername.TabIndex = 91
        '
        'txtMailSMTPServer
        '
        Me.txtMailSMTPServer.Location = New System.Drawing.Point(154, 51)
        Me.txtMailSMTPServer.Name = "txtMailSMTPServer"
        Me.txtMailSMTPServer.Size = New System.Drawing.Size(295, 23)
        Me.txtMailSMTPServer.TabIndex = 86
        '
        'txtMailPOP3Server
        '
        Me.txtMailPOP3Server.Location = New System.Drawing.Point(154, 22)
        Me.txtMailPOP3Server.Name = "txtMailPOP3Server"
        Me.txtMailPOP3Server.Size = New System.Drawing.Size(295, 23)
        Me.txtMailPOP3Server.TabIndex = 83
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(11, 112)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 16)
        Me.Label22.TabIndex = 81
        Me.Label22.Text = "Passwort:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(11, 83)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(107, 16)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "Benutzername:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(11, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(101, 16)
        Me.Label20.TabIndex = 79
        Me.Label20.Text = "SMTP-Server:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(9, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(98, 16)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "POP3-Server:"
        '
        'Button7
        '
        Me.Button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button7.Location = New System.Drawing.Point(525, 493)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(151, 40)
        Me.Button7.TabIndex = 105
        Me.Button7.Text = "Protokoll speichern"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstLogMail)
        Me.GroupBox4.Location = New System.Drawing.Point(21, 295)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(844, 166)
        Me.GroupBox4.TabIndex = 104
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Arbeitsprotokoll"
        '
        'lstLogMail
        '
        Me.lstLogMail.FormattingEnabled = True
        Me.lstLogMail.ItemHeight = 16
        Me.lstLogMail.Location = New System.Drawing.Point(14, 22)
        Me.lstLogMail.Name = "lstLogMail"
        Me.lstLogMail.Size = New System.Drawing.Size(813, 132)
        Me.lstLogMail.TabIndex = 19
        '
        'Button8
        '
        Me.Button8.ForeColor = System.Drawing.Color.ForestGreen
        Me.Button8.Location = New System.Drawing.Point(358, 493)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(151, 40)
        Me.Button8.TabIndex = 102
        Me.Button8.Text = "Fenster schließen"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.ForeColor = System.Drawing.Color.DarkRed
        Me.Button9.Location = New System.Drawing.Point(689, 493)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(175, 40)
        Me.Button9.TabIndex = 103
        Me.Button9.Text = "FaxServer beenden"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'tmrMail
        '
        Me.tmrMail.Enabled = True
        Me.tmrMail.Interval = 100000
        '
        'tmrClearRam
        '
        Me.tmrClearRam.Enabled = True
        Me.tmrClearRam.Interval = 5000
        '
        'frmFaxServer
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(914, 593)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFaxServer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fax Server"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.watcher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabISDN.ResumeLayout(False)
        CType(Me.FaxCAPI32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMail.ResumeLayout(False)
        Me.tabMail.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
