Partial Class MDIform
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Ribbon = New Elegant.Ui.Ribbon()
        Me.RtpArchiv = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup2 = New Elegant.Ui.RibbonGroup()
        Me.BtnArchivZurück = New SeldeLin.MDIFormButton()
        Me.RibbonGroup1 = New Elegant.Ui.RibbonGroup()
        Me.BtnArchivDokumentation = New SeldeLin.MDIFormButton()
        Me.BtnArchivVerschieben = New SeldeLin.MDIFormButton()
        Me.BtnArchivLöschen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup37 = New Elegant.Ui.RibbonGroup()
        Me.BtnArchivAusgabe = New SeldeLin.MDIFormButton()
        Me.BtnArchivVergleichen = New SeldeLin.MDIFormButton()
        Me.BtnArchivSignatur = New SeldeLin.MDIFormButton()
        Me.RtpScannen = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup3 = New Elegant.Ui.RibbonGroup()
        Me.BtnScannenZurück = New SeldeLin.MDIFormButton()
        Me.BtnScannenScannen = New SeldeLin.MDIFormButton()
        Me.BtnScannenStapelScannen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup20 = New Elegant.Ui.RibbonGroup()
        Me.BtnScannenEinfügen = New SeldeLin.MDIFormButton()
        Me.BtnScannenImportieren = New SeldeLin.MDIFormButton()
        Me.RgScannerManager = New Elegant.Ui.RibbonGroup()
        Me.BtnScannerManager = New SeldeLin.MDIFormButton()
        Me.RibbonGroup10 = New Elegant.Ui.RibbonGroup()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DudQualität = New System.Windows.Forms.DomainUpDown()
        Me.DudSchacht = New System.Windows.Forms.DomainUpDown()
        Me.DudFarbe = New System.Windows.Forms.DomainUpDown()
        Me.RibbonGroup4 = New Elegant.Ui.RibbonGroup()
        Me.BtnScannenOcrErkennung = New SeldeLin.MDIFormButton()
        Me.BtnScannenLöschen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup6 = New Elegant.Ui.RibbonGroup()
        Me.BtnScannenArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpVideoSono = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup7 = New Elegant.Ui.RibbonGroup()
        Me.BtnVideoSonoZurück = New SeldeLin.MDIFormButton()
        Me.RibbonGroup15 = New Elegant.Ui.RibbonGroup()
        Me.BtnVideoSonoVerbinden = New SeldeLin.MDIFormButton()
        Me.BtnVideoSonoTrennen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup13 = New Elegant.Ui.RibbonGroup()
        Me.BtnVideoSonoBildErzeugen = New SeldeLin.MDIFormButton()
        Me.BtnVideoSonoVideoStartStop = New SeldeLin.MDIFormButton()
        Me.BtnVideoSonoVollbild = New SeldeLin.MDIFormButton()
        Me.RibbonGroup22 = New Elegant.Ui.RibbonGroup()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New Elegant.Ui.Label()
        Me.lblBilder = New Elegant.Ui.Label()
        Me.Label8 = New Elegant.Ui.Label()
        Me.lblVideo = New Elegant.Ui.Label()
        Me.lblBilder1 = New Elegant.Ui.Label()
        Me.RibbonGroup14 = New Elegant.Ui.RibbonGroup()
        Me.BtnVideoSonoArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpFax = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup17 = New Elegant.Ui.RibbonGroup()
        Me.BtnFaxZurück = New SeldeLin.MDIFormButton()
        Me.RibbonGroup23 = New Elegant.Ui.RibbonGroup()
        Me.BtnFaxScanToFax = New SeldeLin.MDIFormButton()
        Me.BtnFaxErneutVersenden = New SeldeLin.MDIFormButton()
        Me.RibbonGroup9 = New Elegant.Ui.RibbonGroup()
        Me.BtnFaxDrucken = New SeldeLin.MDIFormButton()
        Me.BtnFaxWeiterleiten = New SeldeLin.MDIFormButton()
        Me.BtnFaxLöschen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup12 = New Elegant.Ui.RibbonGroup()
        Me.BtnFaxListeAktualisieren = New SeldeLin.MDIFormButton()
        Me.BtnFaxListeLöschen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup29 = New Elegant.Ui.RibbonGroup()
        Me.BtnFaxArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpScreenshot = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup27 = New Elegant.Ui.RibbonGroup()
        Me.BtnScreenShotZurück = New SeldeLin.MDIFormButton()
        Me.BtnScreenShotScreenshotErzeugen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup31 = New Elegant.Ui.RibbonGroup()
        Me.BtnScreenShotArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpFoto = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup33 = New Elegant.Ui.RibbonGroup()
        Me.BtnFotoZurück = New SeldeLin.MDIFormButton()
        Me.BtnFotoDicom = New SeldeLin.MDIFormButton()
        Me.RibbonGroup18 = New Elegant.Ui.RibbonGroup()
        Me.BtnFotoFreierButton1 = New SeldeLin.MDIFormButton()
        Me.BtnFotoFreierButton2 = New SeldeLin.MDIFormButton()
        Me.BtnFotoFreierButton3 = New SeldeLin.MDIFormButton()
        Me.RibbonGroup19 = New Elegant.Ui.RibbonGroup()
        Me.BtnFotoMarkieren = New SeldeLin.MDIFormButton()
        Me.BtnFotoDemarkieren = New SeldeLin.MDIFormButton()
        Me.BtnFotoLöschen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup16 = New Elegant.Ui.RibbonGroup()
        Me.BtnFotoArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpDateien = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup35 = New Elegant.Ui.RibbonGroup()
        Me.BtnDateienZurück = New SeldeLin.MDIFormButton()
        Me.RibbonGroup36 = New Elegant.Ui.RibbonGroup()
        Me.BtnDateienFreierButton1 = New SeldeLin.MDIFormButton()
        Me.BtnDateienFreierButton2 = New SeldeLin.MDIFormButton()
        Me.BtnDateienFreierButton3 = New SeldeLin.MDIFormButton()
        Me.RibbonGroup28 = New Elegant.Ui.RibbonGroup()
        Me.BtnDateienMarkieren = New SeldeLin.MDIFormButton()
        Me.BtnDateienDemarkieren = New SeldeLin.MDIFormButton()
        Me.RibbonGroup24 = New Elegant.Ui.RibbonGroup()
        Me.BtnDateienArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpImagetool = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup32 = New Elegant.Ui.RibbonGroup()
        Me.BtnImageToolZurück = New SeldeLin.MDIFormButton()
        Me.BtnImageToolVorlageImportieren = New SeldeLin.MDIFormButton()
        Me.RibbonGroup26 = New Elegant.Ui.RibbonGroup()
        Me.BtnImageToolAuswahl = New SeldeLin.MDIFormButton()
        Me.BtnImageToolZeichnen = New SeldeLin.MDIFormButton()
        Me.BtnImageToolTextSchreiben = New SeldeLin.MDIFormButton()
        Me.BtnImageToolPfeilSetzen = New SeldeLin.MDIFormButton()
        Me.BtnImageToolXSetzen = New SeldeLin.MDIFormButton()
        Me.BtnImageToolSpiegeln = New SeldeLin.MDIFormButton()
        Me.BtnImageToolBereinigen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup25 = New Elegant.Ui.RibbonGroup()
        Me.BtnImageToolArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpEmail = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup5 = New Elegant.Ui.RibbonGroup()
        Me.BtnEmailZurück = New SeldeLin.MDIFormButton()
        Me.BtnEmailNeueEmail = New SeldeLin.MDIFormButton()
        Me.BtnEmailSendenUndEmpfangen = New SeldeLin.MDIFormButton()
        Me.BtnEmailSuchen = New SeldeLin.MDIFormButton()
        Me.BtnEmailBereinigen = New SeldeLin.MDIFormButton()
        Me.RibbonGroup11 = New Elegant.Ui.RibbonGroup()
        Me.BtnEmailAntworten = New SeldeLin.MDIFormButton()
        Me.BtnEmailWeiterleiten = New SeldeLin.MDIFormButton()
        Me.BtnEmailLöschen = New SeldeLin.MDIFormButton()
        Me.BtnEmailDrucken = New SeldeLin.MDIFormButton()
        Me.RibbonGroup21 = New Elegant.Ui.RibbonGroup()
        Me.BtnEmailArchivieren = New SeldeLin.MDIFormButton()
        Me.RtpInternet = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup30 = New Elegant.Ui.RibbonGroup()
        Me.BtnInternetZurück = New SeldeLin.MDIFormButton()
        Me.BtnInternetBrowserStarten = New SeldeLin.MDIFormButton()
        Me.RtpStart = New Elegant.Ui.RibbonTabPage()
        Me.RibbonGroup34 = New Elegant.Ui.RibbonGroup()
        Me.BtnStartZurück = New SeldeLin.MDIFormButton()
        Me.BtnStartEmail = New SeldeLin.MDIFormButton()
        Me.BtnStartNeueNachricht = New SeldeLin.MDIFormButton()
        Me.BtnStartSeldeLinNews = New SeldeLin.MDIFormButton()
        Me.ApplicationMenu1 = New Elegant.Ui.ApplicationMenu(Me.components)
        Me.cmdUserChange = New Elegant.Ui.Button()
        Me.cmdConfigShow = New Elegant.Ui.Button()
        Me.cmdLizenzShow = New Elegant.Ui.Button()
        Me.Button7 = New Elegant.Ui.Button()
        Me.Separator1 = New Elegant.Ui.Separator()
        Me.cmdArchilinoImport = New Elegant.Ui.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Separator2 = New Elegant.Ui.Separator()
        Me.cmdFernwartungShow = New Elegant.Ui.Button()
        Me.Separator3 = New Elegant.Ui.Separator()
        Me.cmdEnd = New Elegant.Ui.Button()
        Me.ApplicationMenuRightPanePopupMenu1 = New Elegant.Ui.ApplicationMenuRightPanePopupMenu(Me.components)
        Me.Label4 = New Elegant.Ui.Label()
        Me.btnStyleOffice07Blue = New Elegant.Ui.Button()
        Me.btnStyleOffice07Black = New Elegant.Ui.Button()
        Me.btnStyleOffice07Silver = New Elegant.Ui.Button()
        Me.btnStyleOffice10Blue = New Elegant.Ui.Button()
        Me.btnStyleOffice10Black = New Elegant.Ui.Button()
        Me.btnStyleOffice10Silver = New Elegant.Ui.Button()
        Me.btnStyleOffice10TP = New Elegant.Ui.Button()
        Me.Label5 = New Elegant.Ui.Label()
        Me.btnStyleOffice13Azure = New Elegant.Ui.Button()
        Me.btnStyleOffice13Red = New Elegant.Ui.Button()
        Me.StatusBar1 = New Elegant.Ui.StatusBar()
        Me.StatusBarControlsArea1 = New Elegant.Ui.StatusBarControlsArea()
        Me.StatusBarPane1 = New Elegant.Ui.StatusBarPane()
        Me.DropDown1 = New Elegant.Ui.DropDown()
        Me.lblCurrentUsername = New Elegant.Ui.Label()
        Me.cmdBenutzerWechsel = New Elegant.Ui.Button()
        Me.Status = New Elegant.Ui.Label()
        Me.pb1 = New System.Windows.Forms.ProgressBar()
        Me.StatusBarNotificationsArea1 = New Elegant.Ui.StatusBarNotificationsArea()
        Me.StatusBarPane2 = New Elegant.Ui.StatusBarPane()
        Me.cmd_Backup = New Elegant.Ui.Button()
        Me.txtVersion = New Elegant.Ui.Label()
        Me.formFrameSkinner = New Elegant.Ui.FormFrameSkinner(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotifyIcon1 = New Elegant.Ui.NotifyIcon(Me.components)
        Me.NotifyMessage = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyFax = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyMail = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrFastAccessBar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEnd = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConstantCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPDFtoEPrinter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSendenUndEmpfangen = New System.Windows.Forms.Timer(Me.components)
        Me.bkWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.bkWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.bkConstantChecks = New System.ComponentModel.BackgroundWorker()
        Me.bkWorkerMail = New System.ComponentModel.BackgroundWorker()
        Me.bkWorkerDatabaseUpdates = New System.ComponentModel.BackgroundWorker()
        Me.GDTWatcher = New System.IO.FileSystemWatcher()
        Me.ePrinterWatcher = New System.IO.FileSystemWatcher()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowse = New System.Windows.Forms.FolderBrowserDialog()
        Me.Ribbon.SuspendLayout()
        Me.RtpArchiv.SuspendLayout()
        Me.RtpScannen.SuspendLayout()
        Me.RtpVideoSono.SuspendLayout()
        Me.RtpFax.SuspendLayout()
        Me.RtpScreenshot.SuspendLayout()
        Me.RtpFoto.SuspendLayout()
        Me.RtpDateien.SuspendLayout()
        Me.RtpImagetool.SuspendLayout()
        Me.RtpEmail.SuspendLayout()
        Me.RtpInternet.SuspendLayout()
        Me.RtpStart.SuspendLayout()
        Me.RibbonGroup2.SuspendLayout()
        Me.RibbonGroup1.SuspendLayout()
        Me.RibbonGroup37.SuspendLayout()
        Me.RibbonGroup3.SuspendLayout()
        Me.RibbonGroup20.SuspendLayout()
        Me.RgScannerManager.SuspendLayout()
        Me.RibbonGroup10.SuspendLayout()
        Me.RibbonGroup4.SuspendLayout()
        Me.RibbonGroup6.SuspendLayout()
        Me.RibbonGroup7.SuspendLayout()
        Me.RibbonGroup15.SuspendLayout()
        Me.RibbonGroup13.SuspendLayout()
        Me.RibbonGroup22.SuspendLayout()
        Me.RibbonGroup14.SuspendLayout()
        Me.RibbonGroup17.SuspendLayout()
        Me.RibbonGroup23.SuspendLayout()
        Me.RibbonGroup9.SuspendLayout()
        Me.RibbonGroup12.SuspendLayout()
        Me.RibbonGroup29.SuspendLayout()
        Me.RibbonGroup27.SuspendLayout()
        Me.RibbonGroup31.SuspendLayout()
        Me.RibbonGroup33.SuspendLayout()
        Me.RibbonGroup18.SuspendLayout()
        Me.RibbonGroup19.SuspendLayout()
        Me.RibbonGroup16.SuspendLayout()
        Me.RibbonGroup35.SuspendLayout()
        Me.RibbonGroup36.SuspendLayout()
        Me.RibbonGroup28.SuspendLayout()
        Me.RibbonGroup24.SuspendLayout()
        Me.RibbonGroup32.SuspendLayout()
        Me.RibbonGroup26.SuspendLayout()
        Me.RibbonGroup25.SuspendLayout()
        Me.RibbonGroup5.SuspendLayout()
        Me.RibbonGroup11.SuspendLayout()
        Me.RibbonGroup21.SuspendLayout()
        Me.RibbonGroup30.SuspendLayout()
        Me.RibbonGroup34.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.StatusBar1.SuspendLayout()
        Me.StatusBarControlsArea1.SuspendLayout()
        Me.StatusBarPane1.SuspendLayout()
        Me.StatusBarNotificationsArea1.SuspendLayout()
        Me.StatusBarPane2.SuspendLayout()
        CType(Me.GDTWatcher, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ePrinterWatcher, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ribbon
        '
        Me.Ribbon.ApplicationMenu = Me.ApplicationMenu1
        Me.Ribbon.Dock = System.Windows.Forms.DockStyle.Top
        Me.Ribbon.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon.Name = "Ribbon"
        Me.Ribbon.Size = New System.Drawing.Size(1264, 140)
        Me.Ribbon.TabIndex = 0
        Me.Ribbon.TabPages.AddRange(New Elegant.Ui.RibbonTabPage() {Me.RtpArchiv, Me.RtpScannen, Me.RtpVideoSono, Me.RtpFax, Me.RtpScreenshot, Me.RtpFoto, Me.RtpDateien, Me.RtpImagetool, Me.RtpEmail, Me.RtpInternet, Me.RtpStart})
        Me.Ribbon.Text = "Ribbon"
        '
        'RtpArchiv
        '
        Me.RtpArchiv.Controls.Add(Me.RibbonGroup2)
        Me.RtpArchiv.Controls.Add(Me.RibbonGroup1)
        Me.RtpArchiv.Controls.Add(Me.RibbonGroup37)
        Me.RtpArchiv.Name = "RtpArchiv"
        Me.RtpArchiv.TabIndex = 1
        Me.RtpArchiv.Text = "Archiv"
        '
        'RibbonGroup2
        '
        Me.RibbonGroup2.Controls.Add(Me.BtnArchivZurück)
        Me.RibbonGroup2.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.RibbonGroup2.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup2.TabIndex = 2
        Me.RibbonGroup2.Text = "Archiv"
        '
        'BtnArchivZurück
        '
        Me.BtnArchivZurück.Id = "264272ab-5db2-545d-a71b-34c4ccfaf5b3"
        Me.BtnArchivZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnArchivZurück.Name = "BtnArchivZurück"
        Me.BtnArchivZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnArchivZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnArchivZurück.TabIndex = 3
        Me.BtnArchivZurück.Text = "Zurück"
        Me.BtnArchivZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnArchivZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Controls.Add(Me.BtnArchivDokumentation)
        Me.RibbonGroup1.Controls.Add(Me.BtnArchivVerschieben)
        Me.RibbonGroup1.Controls.Add(Me.BtnArchivLöschen)
        Me.RibbonGroup1.Location = New System.Drawing.Point(84, 2)
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonGroup1.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup1.TabIndex = 4
        Me.RibbonGroup1.Text = "Dokument"
        '
        'BtnArchivDokumentation
        '
        Me.BtnArchivDokumentation.Id = "abe4fcac-a739-527e-9f31-bbe7756ade17"
        Me.BtnArchivDokumentation.Location = New System.Drawing.Point(3, 3)
        Me.BtnArchivDokumentation.Name = "BtnArchivDokumentation"
        Me.BtnArchivDokumentation.Size = New System.Drawing.Size(72, 86)
        Me.BtnArchivDokumentation.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Dokumentation)})
        Me.BtnArchivDokumentation.TabIndex = 5
        Me.BtnArchivDokumentation.Text = "Dokumentation"
        Me.BtnArchivDokumentation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnArchivDokumentation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnArchivVerschieben
        '
        Me.BtnArchivVerschieben.Id = "510ebccd-270f-5e33-b6a7-e9702925a483"
        Me.BtnArchivVerschieben.Location = New System.Drawing.Point(77, 3)
        Me.BtnArchivVerschieben.Name = "BtnArchivVerschieben"
        Me.BtnArchivVerschieben.Size = New System.Drawing.Size(72, 86)
        Me.BtnArchivVerschieben.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verschieben)})
        Me.BtnArchivVerschieben.TabIndex = 6
        Me.BtnArchivVerschieben.Text = "Verschieben"
        Me.BtnArchivVerschieben.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnArchivVerschieben.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnArchivLöschen
        '
        Me.BtnArchivLöschen.Id = "0604ea5e-2dd0-5368-b124-83b11ce643b8"
        Me.BtnArchivLöschen.Location = New System.Drawing.Point(151, 3)
        Me.BtnArchivLöschen.Name = "BtnArchivLöschen"
        Me.BtnArchivLöschen.Size = New System.Drawing.Size(72, 86)
        Me.BtnArchivLöschen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Löschen)})
        Me.BtnArchivLöschen.TabIndex = 7
        Me.BtnArchivLöschen.Text = "Löschen"
        Me.BtnArchivLöschen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnArchivLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup37
        '
        Me.RibbonGroup37.Controls.Add(Me.BtnArchivAusgabe)
        Me.RibbonGroup37.Controls.Add(Me.BtnArchivVergleichen)
        Me.RibbonGroup37.Controls.Add(Me.BtnArchivSignatur)
        Me.RibbonGroup37.Location = New System.Drawing.Point(314, 2)
        Me.RibbonGroup37.Name = "RibbonGroup37"
        Me.RibbonGroup37.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup37.TabIndex = 8
        Me.RibbonGroup37.Text = "Ausgabe"
        '
        'BtnArchivAusgabe
        '
        Me.BtnArchivAusgabe.Id = "a7e64870-fb21-5abc-aeeb-7386f0332caf"
        Me.BtnArchivAusgabe.Location = New System.Drawing.Point(3, 3)
        Me.BtnArchivAusgabe.Name = "BtnArchivAusgabe"
        Me.BtnArchivAusgabe.Size = New System.Drawing.Size(72, 86)
        Me.BtnArchivAusgabe.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Ausgabe)})
        Me.BtnArchivAusgabe.TabIndex = 9
        Me.BtnArchivAusgabe.Text = "Ausgabe"
        Me.BtnArchivAusgabe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnArchivAusgabe.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnArchivVergleichen
        '
        Me.BtnArchivVergleichen.Id = "d70dc89c-f14e-586d-9a8c-bf6b304773c3"
        Me.BtnArchivVergleichen.Location = New System.Drawing.Point(77, 3)
        Me.BtnArchivVergleichen.Name = "BtnArchivVergleichen"
        Me.BtnArchivVergleichen.Size = New System.Drawing.Size(72, 86)
        Me.BtnArchivVergleichen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.WindowTile)})
        Me.BtnArchivVergleichen.TabIndex = 10
        Me.BtnArchivVergleichen.Text = "Vergleichen"
        Me.BtnArchivVergleichen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnArchivVergleichen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnArchivSignatur
        '
        Me.BtnArchivSignatur.Id = "46255cf6-c59b-5a81-b4cf-28669dfc303d"
        Me.BtnArchivSignatur.Location = New System.Drawing.Point(151, 3)
        Me.BtnArchivSignatur.Name = "BtnArchivSignatur"
        Me.BtnArchivSignatur.Size = New System.Drawing.Size(72, 86)
        Me.BtnArchivSignatur.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Zertigfikat)})
        Me.BtnArchivSignatur.TabIndex = 11
        Me.BtnArchivSignatur.Text = "Signatur"
        Me.BtnArchivSignatur.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnArchivSignatur.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpScannen
        '
        Me.RtpScannen.Controls.Add(Me.RibbonGroup3)
        Me.RtpScannen.Controls.Add(Me.RibbonGroup20)
        Me.RtpScannen.Controls.Add(Me.RgScannerManager)
        Me.RtpScannen.Controls.Add(Me.RibbonGroup10)
        Me.RtpScannen.Controls.Add(Me.RibbonGroup4)
        Me.RtpScannen.Controls.Add(Me.RibbonGroup6)
        Me.RtpScannen.Name = "RtpScannen"
        Me.RtpScannen.TabIndex = 12
        Me.RtpScannen.Text = "Scannen"
        '
        'RibbonGroup3
        '
        Me.RibbonGroup3.Controls.Add(Me.BtnScannenZurück)
        Me.RibbonGroup3.Controls.Add(Me.BtnScannenScannen)
        Me.RibbonGroup3.Controls.Add(Me.BtnScannenStapelScannen)
        Me.RibbonGroup3.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup3.Name = "RibbonGroup3"
        Me.RibbonGroup3.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup3.TabIndex = 13
        Me.RibbonGroup3.Text = "Scannen"
        '
        'BtnScannenZurück
        '
        Me.BtnScannenZurück.Id = "29c01703-53c8-5703-94cf-c155753e65bc"
        Me.BtnScannenZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnScannenZurück.Name = "BtnScannenZurück"
        Me.BtnScannenZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnScannenZurück.TabIndex = 14
        Me.BtnScannenZurück.Text = "Zurück"
        Me.BtnScannenZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnScannenScannen
        '
        Me.BtnScannenScannen.Id = "216d5cf7-c17c-5cae-a171-e3df2904a898"
        Me.BtnScannenScannen.Location = New System.Drawing.Point(77, 3)
        Me.BtnScannenScannen.Name = "BtnScannenScannen"
        Me.BtnScannenScannen.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenScannen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Scannen)})
        Me.BtnScannenScannen.TabIndex = 15
        Me.BtnScannenScannen.Text = "Scannen"
        Me.BtnScannenScannen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenScannen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnScannenStapelScannen
        '
        Me.BtnScannenStapelScannen.Id = "f5db533b-edca-5435-89bc-b530de338bca"
        Me.BtnScannenStapelScannen.Location = New System.Drawing.Point(151, 3)
        Me.BtnScannenStapelScannen.Name = "BtnScannenStapelScannen"
        Me.BtnScannenStapelScannen.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenStapelScannen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Scannen_Stapel)})
        Me.BtnScannenStapelScannen.TabIndex = 16
        Me.BtnScannenStapelScannen.Text = "Stapel scannen"
        Me.BtnScannenStapelScannen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenStapelScannen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup20
        '
        Me.RibbonGroup20.Controls.Add(Me.BtnScannenEinfügen)
        Me.RibbonGroup20.Controls.Add(Me.BtnScannenImportieren)
        Me.RibbonGroup20.Location = New System.Drawing.Point(232, 2)
        Me.RibbonGroup20.Name = "RibbonGroup20"
        Me.RibbonGroup20.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup20.TabIndex = 17
        Me.RibbonGroup20.Text = "Importieren"
        '
        'BtnScannenEinfügen
        '
        Me.BtnScannenEinfügen.Id = "6633f410-0fd0-586b-9401-d91a572e5ada"
        Me.BtnScannenEinfügen.Location = New System.Drawing.Point(3, 3)
        Me.BtnScannenEinfügen.Name = "BtnScannenEinfügen"
        Me.BtnScannenEinfügen.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenEinfügen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Einfügen)})
        Me.BtnScannenEinfügen.TabIndex = 18
        Me.BtnScannenEinfügen.Text = "Einfügen"
        Me.BtnScannenEinfügen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenEinfügen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnScannenImportieren
        '
        Me.BtnScannenImportieren.Id = "e0a09d79-6432-525e-be14-642bdab79f0e"
        Me.BtnScannenImportieren.Location = New System.Drawing.Point(77, 3)
        Me.BtnScannenImportieren.Name = "BtnScannenImportieren"
        Me.BtnScannenImportieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenImportieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.TransferIn)})
        Me.BtnScannenImportieren.TabIndex = 19
        Me.BtnScannenImportieren.Text = "Importieren"
        Me.BtnScannenImportieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenImportieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RgScannerManager
        '
        Me.RgScannerManager.Controls.Add(Me.BtnScannerManager)
        Me.RgScannerManager.Location = New System.Drawing.Point(388, 2)
        Me.RgScannerManager.Name = "RgScannerManager"
        Me.RgScannerManager.Size = New System.Drawing.Size(80, 110)
        Me.RgScannerManager.TabIndex = 20
        Me.RgScannerManager.Text = "Scanner-Manager"
        '
        'BtnScannerManager
        '
        Me.BtnScannerManager.Id = "3e7b9bb3-e525-5704-beb3-fd1959e6b335"
        Me.BtnScannerManager.Location = New System.Drawing.Point(3, 3)
        Me.BtnScannerManager.Name = "BtnScannerManager"
        Me.BtnScannerManager.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannerManager.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Printer_Laser)})
        Me.BtnScannerManager.TabIndex = 21
        Me.BtnScannerManager.Text = "Später scannen"
        Me.BtnScannerManager.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannerManager.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup10
        '
        Me.RibbonGroup10.Controls.Add(Me.Panel2)
        Me.RibbonGroup10.Location = New System.Drawing.Point(470, 2)
        Me.RibbonGroup10.Name = "RibbonGroup10"
        Me.RibbonGroup10.Size = New System.Drawing.Size(152, 110)
        Me.RibbonGroup10.TabIndex = 22
        Me.RibbonGroup10.Text = "Scan-Einstellungen"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.DudQualität)
        Me.Panel2.Controls.Add(Me.DudSchacht)
        Me.Panel2.Controls.Add(Me.DudFarbe)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(140, 86)
        Me.Panel2.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 17)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Qualität, Schacht, Farbe"
        '
        'DudQualität
        '
        Me.DudQualität.Items.Add("Standard")
        Me.DudQualität.Items.Add("Hoch")
        Me.DudQualität.Items.Add("Brillant")
        Me.DudQualität.Location = New System.Drawing.Point(0, 19)
        Me.DudQualität.Name = "DudQualität"
        Me.DudQualität.ReadOnly = True
        Me.DudQualität.Size = New System.Drawing.Size(136, 20)
        Me.DudQualität.TabIndex = 25
        Me.DudQualität.Text = "Standard"
        '
        'DudSchacht
        '
        Me.DudSchacht.Items.Add("Standard")
        Me.DudSchacht.Items.Add("Dokumenteneinzug")
        Me.DudSchacht.Items.Add("Flachbett")
        Me.DudSchacht.Location = New System.Drawing.Point(0, 42)
        Me.DudSchacht.Name = "DudSchacht"
        Me.DudSchacht.ReadOnly = True
        Me.DudSchacht.Size = New System.Drawing.Size(136, 20)
        Me.DudSchacht.TabIndex = 26
        Me.DudSchacht.Text = "Standard"
        '
        'DudFarbe
        '
        Me.DudFarbe.Items.Add("SchwarzWeiß")
        Me.DudFarbe.Items.Add("Graustufen")
        Me.DudFarbe.Items.Add("Farbe")
        Me.DudFarbe.Location = New System.Drawing.Point(0, 65)
        Me.DudFarbe.Name = "DudFarbe"
        Me.DudFarbe.ReadOnly = True
        Me.DudFarbe.Size = New System.Drawing.Size(136, 20)
        Me.DudFarbe.TabIndex = 27
        Me.DudFarbe.Text = "Farbe"
        '
        'RibbonGroup4
        '
        Me.RibbonGroup4.Controls.Add(Me.BtnScannenOcrErkennung)
        Me.RibbonGroup4.Controls.Add(Me.BtnScannenLöschen)
        Me.RibbonGroup4.Location = New System.Drawing.Point(624, 2)
        Me.RibbonGroup4.Name = "RibbonGroup4"
        Me.RibbonGroup4.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup4.TabIndex = 28
        Me.RibbonGroup4.Text = "Bearbeiten"
        '
        'BtnScannenOcrErkennung
        '
        Me.BtnScannenOcrErkennung.Id = "84236e95-09e1-5704-b74b-aa75a55778a2"
        Me.BtnScannenOcrErkennung.Location = New System.Drawing.Point(3, 3)
        Me.BtnScannenOcrErkennung.Name = "BtnScannenOcrErkennung"
        Me.BtnScannenOcrErkennung.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenOcrErkennung.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Text)})
        Me.BtnScannenOcrErkennung.TabIndex = 29
        Me.BtnScannenOcrErkennung.Text = "OCR-Erkennung"
        Me.BtnScannenOcrErkennung.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenOcrErkennung.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnScannenLöschen
        '
        Me.BtnScannenLöschen.Id = "35fe49b7-126a-5ed6-8123-f84f6f47b497"
        Me.BtnScannenLöschen.Location = New System.Drawing.Point(77, 3)
        Me.BtnScannenLöschen.Name = "BtnScannenLöschen"
        Me.BtnScannenLöschen.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenLöschen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Löschen)})
        Me.BtnScannenLöschen.TabIndex = 30
        Me.BtnScannenLöschen.Text = "Löschen"
        Me.BtnScannenLöschen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup6
        '
        Me.RibbonGroup6.Controls.Add(Me.BtnScannenArchivieren)
        Me.RibbonGroup6.Location = New System.Drawing.Point(780, 2)
        Me.RibbonGroup6.Name = "RibbonGroup6"
        Me.RibbonGroup6.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup6.TabIndex = 31
        Me.RibbonGroup6.Text = "Archivieren"
        '
        'BtnScannenArchivieren
        '
        Me.BtnScannenArchivieren.Id = "f82bbb14-c4a1-5fd3-93d2-384f0fab077f"
        Me.BtnScannenArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnScannenArchivieren.Name = "BtnScannenArchivieren"
        Me.BtnScannenArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnScannenArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnScannenArchivieren.TabIndex = 32
        Me.BtnScannenArchivieren.Text = "Archivieren"
        Me.BtnScannenArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScannenArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpVideoSono
        '
        Me.RtpVideoSono.Controls.Add(Me.RibbonGroup7)
        Me.RtpVideoSono.Controls.Add(Me.RibbonGroup15)
        Me.RtpVideoSono.Controls.Add(Me.RibbonGroup13)
        Me.RtpVideoSono.Controls.Add(Me.RibbonGroup22)
        Me.RtpVideoSono.Controls.Add(Me.RibbonGroup14)
        Me.RtpVideoSono.Name = "RtpVideoSono"
        Me.RtpVideoSono.TabIndex = 33
        Me.RtpVideoSono.Text = "Video/Sono"
        '
        'RibbonGroup7
        '
        Me.RibbonGroup7.Controls.Add(Me.BtnVideoSonoZurück)
        Me.RibbonGroup7.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup7.Name = "RibbonGroup7"
        Me.RibbonGroup7.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup7.TabIndex = 34
        Me.RibbonGroup7.Text = "Video/Sono"
        '
        'BtnVideoSonoZurück
        '
        Me.BtnVideoSonoZurück.Id = "4e6ae354-4d1c-5afa-9724-4bbcdbb33e97"
        Me.BtnVideoSonoZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnVideoSonoZurück.Name = "BtnVideoSonoZurück"
        Me.BtnVideoSonoZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnVideoSonoZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnVideoSonoZurück.TabIndex = 35
        Me.BtnVideoSonoZurück.Text = "Zurück"
        Me.BtnVideoSonoZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnVideoSonoZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup15
        '
        Me.RibbonGroup15.Controls.Add(Me.BtnVideoSonoVerbinden)
        Me.RibbonGroup15.Controls.Add(Me.BtnVideoSonoTrennen)
        Me.RibbonGroup15.Location = New System.Drawing.Point(84, 2)
        Me.RibbonGroup15.Name = "RibbonGroup15"
        Me.RibbonGroup15.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup15.TabIndex = 36
        Me.RibbonGroup15.Text = "Verbindung"
        '
        'BtnVideoSonoVerbinden
        '
        Me.BtnVideoSonoVerbinden.Id = "0da310c1-d387-51ea-bcba-07a7f0ddc467"
        Me.BtnVideoSonoVerbinden.Location = New System.Drawing.Point(3, 3)
        Me.BtnVideoSonoVerbinden.Name = "BtnVideoSonoVerbinden"
        Me.BtnVideoSonoVerbinden.Size = New System.Drawing.Size(72, 86)
        Me.BtnVideoSonoVerbinden.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Data_Connection)})
        Me.BtnVideoSonoVerbinden.TabIndex = 37
        Me.BtnVideoSonoVerbinden.Text = "Verbinden"
        Me.BtnVideoSonoVerbinden.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnVideoSonoVerbinden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnVideoSonoTrennen
        '
        Me.BtnVideoSonoTrennen.Id = "727b3145-f4c6-51a2-8113-f816a98d0a87"
        Me.BtnVideoSonoTrennen.Location = New System.Drawing.Point(77, 3)
        Me.BtnVideoSonoTrennen.Name = "BtnVideoSonoTrennen"
        Me.BtnVideoSonoTrennen.Size = New System.Drawing.Size(72, 86)
        Me.BtnVideoSonoTrennen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Stop1)})
        Me.BtnVideoSonoTrennen.TabIndex = 38
        Me.BtnVideoSonoTrennen.Text = "Trennen"
        Me.BtnVideoSonoTrennen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnVideoSonoTrennen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup13
        '
        Me.RibbonGroup13.Controls.Add(Me.BtnVideoSonoBildErzeugen)
        Me.RibbonGroup13.Controls.Add(Me.BtnVideoSonoVideoStartStop)
        Me.RibbonGroup13.Controls.Add(Me.BtnVideoSonoVollbild)
        Me.RibbonGroup13.Location = New System.Drawing.Point(240, 2)
        Me.RibbonGroup13.Name = "RibbonGroup13"
        Me.RibbonGroup13.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup13.TabIndex = 39
        Me.RibbonGroup13.Text = "Aufnahme"
        '
        'BtnVideoSonoBildErzeugen
        '
        Me.BtnVideoSonoBildErzeugen.Id = "4703a713-90c4-5e2f-b942-5c6eb1985345"
        Me.BtnVideoSonoBildErzeugen.Location = New System.Drawing.Point(3, 3)
        Me.BtnVideoSonoBildErzeugen.Name = "BtnVideoSonoBildErzeugen"
        Me.BtnVideoSonoBildErzeugen.Size = New System.Drawing.Size(72, 86)
        Me.BtnVideoSonoBildErzeugen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Bilderzeugen)})
        Me.BtnVideoSonoBildErzeugen.TabIndex = 40
        Me.BtnVideoSonoBildErzeugen.Text = "Bild erzeugen"
        Me.BtnVideoSonoBildErzeugen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnVideoSonoBildErzeugen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnVideoSonoVideoStartStop
        '
        Me.BtnVideoSonoVideoStartStop.Id = "5b471306-cdc1-52b9-a3c0-a829aa2c821a"
        Me.BtnVideoSonoVideoStartStop.Location = New System.Drawing.Point(77, 3)
        Me.BtnVideoSonoVideoStartStop.Name = "BtnVideoSonoVideoStartStop"
        Me.BtnVideoSonoVideoStartStop.Size = New System.Drawing.Size(72, 86)
        Me.BtnVideoSonoVideoStartStop.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.VideoStart)})
        Me.BtnVideoSonoVideoStartStop.TabIndex = 41
        Me.BtnVideoSonoVideoStartStop.Text = "Video Start/Stop"
        Me.BtnVideoSonoVideoStartStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnVideoSonoVideoStartStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnVideoSonoVollbild
        '
        Me.BtnVideoSonoVollbild.Id = "3deb43a9-62c4-553d-956a-063665c370a2"
        Me.BtnVideoSonoVollbild.Location = New System.Drawing.Point(151, 3)
        Me.BtnVideoSonoVollbild.Name = "BtnVideoSonoVollbild"
        Me.BtnVideoSonoVollbild.Size = New System.Drawing.Size(72, 86)
        Me.BtnVideoSonoVollbild.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Fenster)})
        Me.BtnVideoSonoVollbild.TabIndex = 42
        Me.BtnVideoSonoVollbild.Text = "Vollbild"
        Me.BtnVideoSonoVollbild.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnVideoSonoVollbild.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup22
        '
        Me.RibbonGroup22.Controls.Add(Me.Panel1)
        Me.RibbonGroup22.Location = New System.Drawing.Point(470, 2)
        Me.RibbonGroup22.Name = "RibbonGroup22"
        Me.RibbonGroup22.Size = New System.Drawing.Size(152, 110)
        Me.RibbonGroup22.TabIndex = 43
        Me.RibbonGroup22.Text = "Status"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lblBilder)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblVideo)
        Me.Panel1.Controls.Add(Me.lblBilder1)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(140, 86)
        Me.Panel1.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 17)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Anzahl Bilder:"
        '
        'lblBilder
        '
        Me.lblBilder.Location = New System.Drawing.Point(96, 6)
        Me.lblBilder.Name = "lblBilder"
        Me.lblBilder.Size = New System.Drawing.Size(40, 17)
        Me.lblBilder.TabIndex = 46
        Me.lblBilder.Text = "0"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(0, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 17)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Video:"
        '
        'lblVideo
        '
        Me.lblVideo.Location = New System.Drawing.Point(96, 29)
        Me.lblVideo.Name = "lblVideo"
        Me.lblVideo.Size = New System.Drawing.Size(40, 17)
        Me.lblVideo.TabIndex = 48
        Me.lblVideo.Text = "-"
        '
        'lblBilder1
        '
        Me.lblBilder1.Location = New System.Drawing.Point(0, 52)
        Me.lblBilder1.Name = "lblBilder1"
        Me.lblBilder1.Size = New System.Drawing.Size(140, 30)
        Me.lblBilder1.TabIndex = 49
        Me.lblBilder1.Text = "A = Aufnahme, P = Pause"
        '
        'RibbonGroup14
        '
        Me.RibbonGroup14.Controls.Add(Me.BtnVideoSonoArchivieren)
        Me.RibbonGroup14.Location = New System.Drawing.Point(624, 2)
        Me.RibbonGroup14.Name = "RibbonGroup14"
        Me.RibbonGroup14.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup14.TabIndex = 50
        Me.RibbonGroup14.Text = "Archivieren"
        '
        'BtnVideoSonoArchivieren
        '
        Me.BtnVideoSonoArchivieren.Id = "af9cd8dd-8e2a-542e-98af-5a0d3ff93d69"
        Me.BtnVideoSonoArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnVideoSonoArchivieren.Name = "BtnVideoSonoArchivieren"
        Me.BtnVideoSonoArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnVideoSonoArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnVideoSonoArchivieren.TabIndex = 51
        Me.BtnVideoSonoArchivieren.Text = "Archivieren"
        Me.BtnVideoSonoArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnVideoSonoArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpFax
        '
        Me.RtpFax.Controls.Add(Me.RibbonGroup17)
        Me.RtpFax.Controls.Add(Me.RibbonGroup23)
        Me.RtpFax.Controls.Add(Me.RibbonGroup9)
        Me.RtpFax.Controls.Add(Me.RibbonGroup12)
        Me.RtpFax.Controls.Add(Me.RibbonGroup29)
        Me.RtpFax.Name = "RtpFax"
        Me.RtpFax.TabIndex = 52
        Me.RtpFax.Text = "Fax"
        '
        'RibbonGroup17
        '
        Me.RibbonGroup17.Controls.Add(Me.BtnFaxZurück)
        Me.RibbonGroup17.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup17.Name = "RibbonGroup17"
        Me.RibbonGroup17.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup17.TabIndex = 53
        Me.RibbonGroup17.Text = "Fax"
        '
        'BtnFaxZurück
        '
        Me.BtnFaxZurück.Id = "aa47eb48-4f4d-5244-971c-56c76226cd53"
        Me.BtnFaxZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnFaxZurück.Name = "BtnFaxZurück"
        Me.BtnFaxZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnFaxZurück.TabIndex = 54
        Me.BtnFaxZurück.Text = "Zurück"
        Me.BtnFaxZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup23
        '
        Me.RibbonGroup23.Controls.Add(Me.BtnFaxScanToFax)
        Me.RibbonGroup23.Controls.Add(Me.BtnFaxErneutVersenden)
        Me.RibbonGroup23.Location = New System.Drawing.Point(84, 2)
        Me.RibbonGroup23.Name = "RibbonGroup23"
        Me.RibbonGroup23.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup23.TabIndex = 55
        Me.RibbonGroup23.Text = "Senden"
        '
        'BtnFaxScanToFax
        '
        Me.BtnFaxScanToFax.Id = "90090c98-d1b4-5d06-b735-e7288558c477"
        Me.BtnFaxScanToFax.Location = New System.Drawing.Point(3, 3)
        Me.BtnFaxScanToFax.Name = "BtnFaxScanToFax"
        Me.BtnFaxScanToFax.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxScanToFax.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Scanner)})
        Me.BtnFaxScanToFax.TabIndex = 56
        Me.BtnFaxScanToFax.Text = "Scan to Fax"
        Me.BtnFaxScanToFax.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxScanToFax.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFaxErneutVersenden
        '
        Me.BtnFaxErneutVersenden.Id = "ca731f92-5c1e-56a2-a2db-e9699a9e0c70"
        Me.BtnFaxErneutVersenden.Location = New System.Drawing.Point(77, 3)
        Me.BtnFaxErneutVersenden.Name = "BtnFaxErneutVersenden"
        Me.BtnFaxErneutVersenden.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxErneutVersenden.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Fax_Machine)})
        Me.BtnFaxErneutVersenden.TabIndex = 57
        Me.BtnFaxErneutVersenden.Text = "Erneut versenden"
        Me.BtnFaxErneutVersenden.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxErneutVersenden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup9
        '
        Me.RibbonGroup9.Controls.Add(Me.BtnFaxDrucken)
        Me.RibbonGroup9.Controls.Add(Me.BtnFaxWeiterleiten)
        Me.RibbonGroup9.Controls.Add(Me.BtnFaxLöschen)
        Me.RibbonGroup9.Location = New System.Drawing.Point(240, 2)
        Me.RibbonGroup9.Name = "RibbonGroup9"
        Me.RibbonGroup9.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup9.TabIndex = 58
        Me.RibbonGroup9.Text = "Bearbeiten"
        '
        'BtnFaxDrucken
        '
        Me.BtnFaxDrucken.Id = "96ca813c-cfad-5a14-b127-5feadb0e2831"
        Me.BtnFaxDrucken.Location = New System.Drawing.Point(3, 3)
        Me.BtnFaxDrucken.Name = "BtnFaxDrucken"
        Me.BtnFaxDrucken.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxDrucken.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Drucken)})
        Me.BtnFaxDrucken.TabIndex = 59
        Me.BtnFaxDrucken.Text = "Drucken"
        Me.BtnFaxDrucken.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxDrucken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFaxWeiterleiten
        '
        Me.BtnFaxWeiterleiten.Id = "339bdb44-a48b-56b2-b886-bff7d04e691d"
        Me.BtnFaxWeiterleiten.Location = New System.Drawing.Point(77, 3)
        Me.BtnFaxWeiterleiten.Name = "BtnFaxWeiterleiten"
        Me.BtnFaxWeiterleiten.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxWeiterleiten.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Weiterleiten)})
        Me.BtnFaxWeiterleiten.TabIndex = 60
        Me.BtnFaxWeiterleiten.Text = "Weiterleiten"
        Me.BtnFaxWeiterleiten.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxWeiterleiten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFaxLöschen
        '
        Me.BtnFaxLöschen.Id = "cd5e6507-b90c-54fe-9b83-9995b3acdfca"
        Me.BtnFaxLöschen.Location = New System.Drawing.Point(151, 3)
        Me.BtnFaxLöschen.Name = "BtnFaxLöschen"
        Me.BtnFaxLöschen.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxLöschen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Löschen)})
        Me.BtnFaxLöschen.TabIndex = 61
        Me.BtnFaxLöschen.Text = "Löschen"
        Me.BtnFaxLöschen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup12
        '
        Me.RibbonGroup12.Controls.Add(Me.BtnFaxListeAktualisieren)
        Me.RibbonGroup12.Controls.Add(Me.BtnFaxListeLöschen)
        Me.RibbonGroup12.Location = New System.Drawing.Point(470, 2)
        Me.RibbonGroup12.Name = "RibbonGroup12"
        Me.RibbonGroup12.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup12.TabIndex = 62
        Me.RibbonGroup12.Text = "Faxliste"
        '
        'BtnFaxListeAktualisieren
        '
        Me.BtnFaxListeAktualisieren.Id = "4c97f4d3-7cf2-51d4-86af-f9a12a2d6907"
        Me.BtnFaxListeAktualisieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnFaxListeAktualisieren.Name = "BtnFaxListeAktualisieren"
        Me.BtnFaxListeAktualisieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxListeAktualisieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Refresh)})
        Me.BtnFaxListeAktualisieren.TabIndex = 63
        Me.BtnFaxListeAktualisieren.Text = "Liste aktualisieren"
        Me.BtnFaxListeAktualisieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxListeAktualisieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFaxListeLöschen
        '
        Me.BtnFaxListeLöschen.Id = "cd0bc012-8e2f-546c-a588-4c3441ca3fc4"
        Me.BtnFaxListeLöschen.Location = New System.Drawing.Point(77, 3)
        Me.BtnFaxListeLöschen.Name = "BtnFaxListeLöschen"
        Me.BtnFaxListeLöschen.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxListeLöschen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.ListDelete)})
        Me.BtnFaxListeLöschen.TabIndex = 64
        Me.BtnFaxListeLöschen.Text = "Liste löschen"
        Me.BtnFaxListeLöschen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxListeLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup29
        '
        Me.RibbonGroup29.Controls.Add(Me.BtnFaxArchivieren)
        Me.RibbonGroup29.Location = New System.Drawing.Point(626, 2)
        Me.RibbonGroup29.Name = "RibbonGroup29"
        Me.RibbonGroup29.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup29.TabIndex = 65
        Me.RibbonGroup29.Text = "Archivieren"
        '
        'BtnFaxArchivieren
        '
        Me.BtnFaxArchivieren.Id = "9034212b-915e-5321-8b7b-e45a537b169f"
        Me.BtnFaxArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnFaxArchivieren.Name = "BtnFaxArchivieren"
        Me.BtnFaxArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnFaxArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnFaxArchivieren.TabIndex = 66
        Me.BtnFaxArchivieren.Text = "Archivieren"
        Me.BtnFaxArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFaxArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpScreenshot
        '
        Me.RtpScreenshot.Controls.Add(Me.RibbonGroup27)
        Me.RtpScreenshot.Controls.Add(Me.RibbonGroup31)
        Me.RtpScreenshot.Name = "RtpScreenshot"
        Me.RtpScreenshot.TabIndex = 67
        Me.RtpScreenshot.Text = "ScreenShot"
        '
        'RibbonGroup27
        '
        Me.RibbonGroup27.Controls.Add(Me.BtnScreenShotZurück)
        Me.RibbonGroup27.Controls.Add(Me.BtnScreenShotScreenshotErzeugen)
        Me.RibbonGroup27.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup27.Name = "RibbonGroup27"
        Me.RibbonGroup27.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup27.TabIndex = 68
        Me.RibbonGroup27.Text = "ScreenShot"
        '
        'BtnScreenShotZurück
        '
        Me.BtnScreenShotZurück.Id = "e9d6e6ea-ba04-505d-829b-9ef676bbcc13"
        Me.BtnScreenShotZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnScreenShotZurück.Name = "BtnScreenShotZurück"
        Me.BtnScreenShotZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnScreenShotZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnScreenShotZurück.TabIndex = 69
        Me.BtnScreenShotZurück.Text = "Zurück"
        Me.BtnScreenShotZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScreenShotZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnScreenShotScreenshotErzeugen
        '
        Me.BtnScreenShotScreenshotErzeugen.Id = "085f9c0b-a679-5755-850c-844dff9f20dc"
        Me.BtnScreenShotScreenshotErzeugen.Location = New System.Drawing.Point(77, 3)
        Me.BtnScreenShotScreenshotErzeugen.Name = "BtnScreenShotScreenshotErzeugen"
        Me.BtnScreenShotScreenshotErzeugen.Size = New System.Drawing.Size(72, 86)
        Me.BtnScreenShotScreenshotErzeugen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.ScreenShot)})
        Me.BtnScreenShotScreenshotErzeugen.TabIndex = 70
        Me.BtnScreenShotScreenshotErzeugen.Text = "Screenshot erzeugen"
        Me.BtnScreenShotScreenshotErzeugen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScreenShotScreenshotErzeugen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup31
        '
        Me.RibbonGroup31.Controls.Add(Me.BtnScreenShotArchivieren)
        Me.RibbonGroup31.Location = New System.Drawing.Point(158, 2)
        Me.RibbonGroup31.Name = "RibbonGroup31"
        Me.RibbonGroup31.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup31.TabIndex = 71
        Me.RibbonGroup31.Text = "Archivieren"
        '
        'BtnScreenShotArchivieren
        '
        Me.BtnScreenShotArchivieren.Id = "7f11e72c-82da-511a-94b5-207fad1d11b1"
        Me.BtnScreenShotArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnScreenShotArchivieren.Name = "BtnScreenShotArchivieren"
        Me.BtnScreenShotArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnScreenShotArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnScreenShotArchivieren.TabIndex = 72
        Me.BtnScreenShotArchivieren.Text = "Archivieren"
        Me.BtnScreenShotArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnScreenShotArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpFoto
        '
        Me.RtpFoto.Controls.Add(Me.RibbonGroup33)
        Me.RtpFoto.Controls.Add(Me.RibbonGroup18)
        Me.RtpFoto.Controls.Add(Me.RibbonGroup19)
        Me.RtpFoto.Controls.Add(Me.RibbonGroup16)
        Me.RtpFoto.Name = "RtpFoto"
        Me.RtpFoto.TabIndex = 73
        Me.RtpFoto.Text = "Foto"
        '
        'RibbonGroup33
        '
        Me.RibbonGroup33.Controls.Add(Me.BtnFotoZurück)
        Me.RibbonGroup33.Controls.Add(Me.BtnFotoDicom)
        Me.RibbonGroup33.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup33.Name = "RibbonGroup33"
        Me.RibbonGroup33.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup33.TabIndex = 74
        Me.RibbonGroup33.Text = "Foto"
        '
        'BtnFotoZurück
        '
        Me.BtnFotoZurück.Id = "db0de074-160f-5213-892a-6ae21bc188e6"
        Me.BtnFotoZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnFotoZurück.Name = "BtnFotoZurück"
        Me.BtnFotoZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnFotoZurück.TabIndex = 75
        Me.BtnFotoZurück.Text = "Zurück"
        Me.BtnFotoZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFotoDicom
        '
        Me.BtnFotoDicom.Id = "1d5ca898-0b5f-5526-9424-397db1421c28"
        Me.BtnFotoDicom.Location = New System.Drawing.Point(77, 3)
        Me.BtnFotoDicom.Name = "BtnFotoDicom"
        Me.BtnFotoDicom.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoDicom.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.DICOM)})
        Me.BtnFotoDicom.TabIndex = 76
        Me.BtnFotoDicom.Text = "DICOM-CD"
        Me.BtnFotoDicom.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoDicom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup18
        '
        Me.RibbonGroup18.Controls.Add(Me.BtnFotoFreierButton1)
        Me.RibbonGroup18.Controls.Add(Me.BtnFotoFreierButton2)
        Me.RibbonGroup18.Controls.Add(Me.BtnFotoFreierButton3)
        Me.RibbonGroup18.Location = New System.Drawing.Point(158, 2)
        Me.RibbonGroup18.Name = "RibbonGroup18"
        Me.RibbonGroup18.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup18.TabIndex = 77
        Me.RibbonGroup18.Text = "Favoriten"
        '
        'BtnFotoFreierButton1
        '
        Me.BtnFotoFreierButton1.Id = "986a57a9-e036-5c80-b968-128907944391"
        Me.BtnFotoFreierButton1.Location = New System.Drawing.Point(3, 3)
        Me.BtnFotoFreierButton1.Name = "BtnFotoFreierButton1"
        Me.BtnFotoFreierButton1.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoFreierButton1.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Favorit)})
        Me.BtnFotoFreierButton1.TabIndex = 78
        Me.BtnFotoFreierButton1.Text = "Favorit 1"
        Me.BtnFotoFreierButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoFreierButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFotoFreierButton2
        '
        Me.BtnFotoFreierButton2.Id = "079e63b0-a130-56ff-bec7-e6d63cfcec8c"
        Me.BtnFotoFreierButton2.Location = New System.Drawing.Point(77, 3)
        Me.BtnFotoFreierButton2.Name = "BtnFotoFreierButton2"
        Me.BtnFotoFreierButton2.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoFreierButton2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Favorites)})
        Me.BtnFotoFreierButton2.TabIndex = 79
        Me.BtnFotoFreierButton2.Text = "Favorit 2"
        Me.BtnFotoFreierButton2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoFreierButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFotoFreierButton3
        '
        Me.BtnFotoFreierButton3.Id = "47421222-a5b7-5692-a883-eff2c8a15c8a"
        Me.BtnFotoFreierButton3.Location = New System.Drawing.Point(151, 3)
        Me.BtnFotoFreierButton3.Name = "BtnFotoFreierButton3"
        Me.BtnFotoFreierButton3.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoFreierButton3.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Favorites1)})
        Me.BtnFotoFreierButton3.TabIndex = 80
        Me.BtnFotoFreierButton3.Text = "Favorit 3"
        Me.BtnFotoFreierButton3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoFreierButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup19
        '
        Me.RibbonGroup19.Controls.Add(Me.BtnFotoMarkieren)
        Me.RibbonGroup19.Controls.Add(Me.BtnFotoDemarkieren)
        Me.RibbonGroup19.Controls.Add(Me.BtnFotoLöschen)
        Me.RibbonGroup19.Location = New System.Drawing.Point(388, 2)
        Me.RibbonGroup19.Name = "RibbonGroup19"
        Me.RibbonGroup19.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup19.TabIndex = 81
        Me.RibbonGroup19.Text = "Auswahl"
        '
        'BtnFotoMarkieren
        '
        Me.BtnFotoMarkieren.Id = "79975908-4b8c-57e9-83a8-e0571a9175d2"
        Me.BtnFotoMarkieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnFotoMarkieren.Name = "BtnFotoMarkieren"
        Me.BtnFotoMarkieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoMarkieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Check)})
        Me.BtnFotoMarkieren.TabIndex = 82
        Me.BtnFotoMarkieren.Text = "Markieren"
        Me.BtnFotoMarkieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoMarkieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFotoDemarkieren
        '
        Me.BtnFotoDemarkieren.Id = "25dc515e-401e-5770-8d1b-e07612576781"
        Me.BtnFotoDemarkieren.Location = New System.Drawing.Point(77, 3)
        Me.BtnFotoDemarkieren.Name = "BtnFotoDemarkieren"
        Me.BtnFotoDemarkieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoDemarkieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Block)})
        Me.BtnFotoDemarkieren.TabIndex = 83
        Me.BtnFotoDemarkieren.Text = "Demarkieren"
        Me.BtnFotoDemarkieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoDemarkieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFotoLöschen
        '
        Me.BtnFotoLöschen.Id = "c27287f1-4ea2-59ca-a31b-fb323c54d701"
        Me.BtnFotoLöschen.Location = New System.Drawing.Point(151, 3)
        Me.BtnFotoLöschen.Name = "BtnFotoLöschen"
        Me.BtnFotoLöschen.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoLöschen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Löschen)})
        Me.BtnFotoLöschen.TabIndex = 84
        Me.BtnFotoLöschen.Text = "Löschen"
        Me.BtnFotoLöschen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup16
        '
        Me.RibbonGroup16.Controls.Add(Me.BtnFotoArchivieren)
        Me.RibbonGroup16.Location = New System.Drawing.Point(618, 2)
        Me.RibbonGroup16.Name = "RibbonGroup16"
        Me.RibbonGroup16.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup16.TabIndex = 85
        Me.RibbonGroup16.Text = "Archivieren"
        '
        'BtnFotoArchivieren
        '
        Me.BtnFotoArchivieren.Id = "b3a861ee-a38c-5f5c-95d3-6bcb937a8826"
        Me.BtnFotoArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnFotoArchivieren.Name = "BtnFotoArchivieren"
        Me.BtnFotoArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnFotoArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnFotoArchivieren.TabIndex = 86
        Me.BtnFotoArchivieren.Text = "Archivieren"
        Me.BtnFotoArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFotoArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpDateien
        '
        Me.RtpDateien.Controls.Add(Me.RibbonGroup35)
        Me.RtpDateien.Controls.Add(Me.RibbonGroup36)
        Me.RtpDateien.Controls.Add(Me.RibbonGroup28)
        Me.RtpDateien.Controls.Add(Me.RibbonGroup24)
        Me.RtpDateien.Name = "RtpDateien"
        Me.RtpDateien.TabIndex = 87
        Me.RtpDateien.Text = "Dateien"
        '
        'RibbonGroup35
        '
        Me.RibbonGroup35.Controls.Add(Me.BtnDateienZurück)
        Me.RibbonGroup35.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup35.Name = "RibbonGroup35"
        Me.RibbonGroup35.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup35.TabIndex = 88
        Me.RibbonGroup35.Text = "Dateien"
        '
        'BtnDateienZurück
        '
        Me.BtnDateienZurück.Id = "c3035e72-47b4-5051-b5c7-bf793bfaff83"
        Me.BtnDateienZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnDateienZurück.Name = "BtnDateienZurück"
        Me.BtnDateienZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnDateienZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnDateienZurück.TabIndex = 89
        Me.BtnDateienZurück.Text = "Zurück"
        Me.BtnDateienZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDateienZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup36
        '
        Me.RibbonGroup36.Controls.Add(Me.BtnDateienFreierButton1)
        Me.RibbonGroup36.Controls.Add(Me.BtnDateienFreierButton2)
        Me.RibbonGroup36.Controls.Add(Me.BtnDateienFreierButton3)
        Me.RibbonGroup36.Location = New System.Drawing.Point(84, 2)
        Me.RibbonGroup36.Name = "RibbonGroup36"
        Me.RibbonGroup36.Size = New System.Drawing.Size(228, 110)
        Me.RibbonGroup36.TabIndex = 90
        Me.RibbonGroup36.Text = "Favoriten"
        '
        'BtnDateienFreierButton1
        '
        Me.BtnDateienFreierButton1.Id = "cbd7bf7f-6d2c-57f1-b6d0-db92eb3f81e0"
        Me.BtnDateienFreierButton1.Location = New System.Drawing.Point(3, 3)
        Me.BtnDateienFreierButton1.Name = "BtnDateienFreierButton1"
        Me.BtnDateienFreierButton1.Size = New System.Drawing.Size(72, 86)
        Me.BtnDateienFreierButton1.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Folder)})
        Me.BtnDateienFreierButton1.TabIndex = 91
        Me.BtnDateienFreierButton1.Text = "Favorit 1"
        Me.BtnDateienFreierButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDateienFreierButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnDateienFreierButton2
        '
        Me.BtnDateienFreierButton2.Id = "5fb87a0b-553f-5cd4-b17a-d54b5aad19c9"
        Me.BtnDateienFreierButton2.Location = New System.Drawing.Point(77, 3)
        Me.BtnDateienFreierButton2.Name = "BtnDateienFreierButton2"
        Me.BtnDateienFreierButton2.Size = New System.Drawing.Size(72, 86)
        Me.BtnDateienFreierButton2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Folder1)})
        Me.BtnDateienFreierButton2.TabIndex = 92
        Me.BtnDateienFreierButton2.Text = "Favorit 2"
        Me.BtnDateienFreierButton2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDateienFreierButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnDateienFreierButton3
        '
        Me.BtnDateienFreierButton3.Id = "9c9b9079-f814-5344-a165-0cf2d39c314c"
        Me.BtnDateienFreierButton3.Location = New System.Drawing.Point(151, 3)
        Me.BtnDateienFreierButton3.Name = "BtnDateienFreierButton3"
        Me.BtnDateienFreierButton3.Size = New System.Drawing.Size(72, 86)
        Me.BtnDateienFreierButton3.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Folder2)})
        Me.BtnDateienFreierButton3.TabIndex = 93
        Me.BtnDateienFreierButton3.Text = "Favorit 3"
        Me.BtnDateienFreierButton3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDateienFreierButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup28
        '
        Me.RibbonGroup28.Controls.Add(Me.BtnDateienMarkieren)
        Me.RibbonGroup28.Controls.Add(Me.BtnDateienDemarkieren)
        Me.RibbonGroup28.Location = New System.Drawing.Point(314, 2)
        Me.RibbonGroup28.Name = "RibbonGroup28"
        Me.RibbonGroup28.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup28.TabIndex = 94
        Me.RibbonGroup28.Text = "Auswahl"
        '
        'BtnDateienMarkieren
        '
        Me.BtnDateienMarkieren.Id = "ce8c16b7-e59f-5f78-9a2f-8e9082722933"
        Me.BtnDateienMarkieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnDateienMarkieren.Name = "BtnDateienMarkieren"
        Me.BtnDateienMarkieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnDateienMarkieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.SymbolCheck)})
        Me.BtnDateienMarkieren.TabIndex = 95
        Me.BtnDateienMarkieren.Text = "Markieren"
        Me.BtnDateienMarkieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDateienMarkieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnDateienDemarkieren
        '
        Me.BtnDateienDemarkieren.Id = "542efe19-9b97-5918-a707-48ea4d23c342"
        Me.BtnDateienDemarkieren.Location = New System.Drawing.Point(77, 3)
        Me.BtnDateienDemarkieren.Name = "BtnDateienDemarkieren"
        Me.BtnDateienDemarkieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnDateienDemarkieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Block)})
        Me.BtnDateienDemarkieren.TabIndex = 96
        Me.BtnDateienDemarkieren.Text = "Demarkieren"
        Me.BtnDateienDemarkieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDateienDemarkieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup24
        '
        Me.RibbonGroup24.Controls.Add(Me.BtnDateienArchivieren)
        Me.RibbonGroup24.Location = New System.Drawing.Point(470, 2)
        Me.RibbonGroup24.Name = "RibbonGroup24"
        Me.RibbonGroup24.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup24.TabIndex = 97
        Me.RibbonGroup24.Text = "Archivieren"
        '
        'BtnDateienArchivieren
        '
        Me.BtnDateienArchivieren.Id = "2a56471e-1719-586f-8c07-75c1316713dd"
        Me.BtnDateienArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnDateienArchivieren.Name = "BtnDateienArchivieren"
        Me.BtnDateienArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnDateienArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnDateienArchivieren.TabIndex = 98
        Me.BtnDateienArchivieren.Text = "Archivieren"
        Me.BtnDateienArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDateienArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpImagetool
        '
        Me.RtpImagetool.Controls.Add(Me.RibbonGroup32)
        Me.RtpImagetool.Controls.Add(Me.RibbonGroup26)
        Me.RtpImagetool.Controls.Add(Me.RibbonGroup25)
        Me.RtpImagetool.Name = "RtpImagetool"
        Me.RtpImagetool.TabIndex = 99
        Me.RtpImagetool.Text = "ImageTool"
        '
        'RibbonGroup32
        '
        Me.RibbonGroup32.Controls.Add(Me.BtnImageToolZurück)
        Me.RibbonGroup32.Controls.Add(Me.BtnImageToolVorlageImportieren)
        Me.RibbonGroup32.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup32.Name = "RibbonGroup32"
        Me.RibbonGroup32.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup32.TabIndex = 100
        Me.RibbonGroup32.Text = "ImageTool"
        '
        'BtnImageToolZurück
        '
        Me.BtnImageToolZurück.Id = "a0c0dd6c-c3d6-5721-9d33-a2eeba47c0ae"
        Me.BtnImageToolZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnImageToolZurück.Name = "BtnImageToolZurück"
        Me.BtnImageToolZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnImageToolZurück.TabIndex = 101
        Me.BtnImageToolZurück.Text = "Zurück"
        Me.BtnImageToolZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnImageToolVorlageImportieren
        '
        Me.BtnImageToolVorlageImportieren.Id = "455805f6-c3c3-5375-bb56-b45e5c7b8160"
        Me.BtnImageToolVorlageImportieren.Location = New System.Drawing.Point(77, 3)
        Me.BtnImageToolVorlageImportieren.Name = "BtnImageToolVorlageImportieren"
        Me.BtnImageToolVorlageImportieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolVorlageImportieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Hinzufügen)})
        Me.BtnImageToolVorlageImportieren.TabIndex = 102
        Me.BtnImageToolVorlageImportieren.Text = "Vorlage importieren"
        Me.BtnImageToolVorlageImportieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolVorlageImportieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup26
        '
        Me.RibbonGroup26.Controls.Add(Me.BtnImageToolAuswahl)
        Me.RibbonGroup26.Controls.Add(Me.BtnImageToolZeichnen)
        Me.RibbonGroup26.Controls.Add(Me.BtnImageToolTextSchreiben)
        Me.RibbonGroup26.Controls.Add(Me.BtnImageToolPfeilSetzen)
        Me.RibbonGroup26.Controls.Add(Me.BtnImageToolXSetzen)
        Me.RibbonGroup26.Controls.Add(Me.BtnImageToolSpiegeln)
        Me.RibbonGroup26.Controls.Add(Me.BtnImageToolBereinigen)
        Me.RibbonGroup26.Location = New System.Drawing.Point(158, 2)
        Me.RibbonGroup26.Name = "RibbonGroup26"
        Me.RibbonGroup26.Size = New System.Drawing.Size(524, 110)
        Me.RibbonGroup26.TabIndex = 103
        Me.RibbonGroup26.Text = "Werkzeuge"
        '
        'BtnImageToolAuswahl
        '
        Me.BtnImageToolAuswahl.Id = "8e7a5a51-52d2-5878-a576-55ac23c38898"
        Me.BtnImageToolAuswahl.Location = New System.Drawing.Point(3, 3)
        Me.BtnImageToolAuswahl.Name = "BtnImageToolAuswahl"
        Me.BtnImageToolAuswahl.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolAuswahl.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Mauszeiger)})
        Me.BtnImageToolAuswahl.TabIndex = 104
        Me.BtnImageToolAuswahl.Text = "Auswahl"
        Me.BtnImageToolAuswahl.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolAuswahl.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnImageToolZeichnen
        '
        Me.BtnImageToolZeichnen.Id = "c0abf319-e41b-558a-9442-f852b21a9e6c"
        Me.BtnImageToolZeichnen.Location = New System.Drawing.Point(77, 3)
        Me.BtnImageToolZeichnen.Name = "BtnImageToolZeichnen"
        Me.BtnImageToolZeichnen.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolZeichnen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.free_hand_active)})
        Me.BtnImageToolZeichnen.TabIndex = 105
        Me.BtnImageToolZeichnen.Text = "Zeichnen"
        Me.BtnImageToolZeichnen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolZeichnen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnImageToolTextSchreiben
        '
        Me.BtnImageToolTextSchreiben.Id = "449eec3b-b639-5e55-82aa-1a2c747317a0"
        Me.BtnImageToolTextSchreiben.Location = New System.Drawing.Point(151, 3)
        Me.BtnImageToolTextSchreiben.Name = "BtnImageToolTextSchreiben"
        Me.BtnImageToolTextSchreiben.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolTextSchreiben.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.text_active)})
        Me.BtnImageToolTextSchreiben.TabIndex = 106
        Me.BtnImageToolTextSchreiben.Text = "Text schreiben"
        Me.BtnImageToolTextSchreiben.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolTextSchreiben.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnImageToolPfeilSetzen
        '
        Me.BtnImageToolPfeilSetzen.Id = "0f4ddde3-0108-5c26-97b9-d56297765944"
        Me.BtnImageToolPfeilSetzen.Location = New System.Drawing.Point(225, 3)
        Me.BtnImageToolPfeilSetzen.Name = "BtnImageToolPfeilSetzen"
        Me.BtnImageToolPfeilSetzen.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolPfeilSetzen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.line_arrow_active)})
        Me.BtnImageToolPfeilSetzen.TabIndex = 107
        Me.BtnImageToolPfeilSetzen.Text = "Pfeil setzen"
        Me.BtnImageToolPfeilSetzen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolPfeilSetzen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnImageToolXSetzen
        '
        Me.BtnImageToolXSetzen.Id = "ce5afb1d-665f-55e3-86be-88e126f2bccb"
        Me.BtnImageToolXSetzen.Location = New System.Drawing.Point(299, 3)
        Me.BtnImageToolXSetzen.Name = "BtnImageToolXSetzen"
        Me.BtnImageToolXSetzen.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolXSetzen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Delete_2)})
        Me.BtnImageToolXSetzen.TabIndex = 108
        Me.BtnImageToolXSetzen.Text = "X setzen"
        Me.BtnImageToolXSetzen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolXSetzen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnImageToolSpiegeln
        '
        Me.BtnImageToolSpiegeln.Id = "40adc383-996c-577d-b2ff-c3e694f8e6fb"
        Me.BtnImageToolSpiegeln.Location = New System.Drawing.Point(373, 3)
        Me.BtnImageToolSpiegeln.Name = "BtnImageToolSpiegeln"
        Me.BtnImageToolSpiegeln.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolSpiegeln.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Spiegeln)})
        Me.BtnImageToolSpiegeln.TabIndex = 109
        Me.BtnImageToolSpiegeln.Text = "Spiegeln"
        Me.BtnImageToolSpiegeln.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolSpiegeln.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnImageToolBereinigen
        '
        Me.BtnImageToolBereinigen.Id = "c98a31bf-b1d3-54a4-8c3a-79386a4bcbde"
        Me.BtnImageToolBereinigen.Location = New System.Drawing.Point(447, 3)
        Me.BtnImageToolBereinigen.Name = "BtnImageToolBereinigen"
        Me.BtnImageToolBereinigen.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolBereinigen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Wiederherstellen)})
        Me.BtnImageToolBereinigen.TabIndex = 110
        Me.BtnImageToolBereinigen.Text = "Bereinigen"
        Me.BtnImageToolBereinigen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolBereinigen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup25
        '
        Me.RibbonGroup25.Controls.Add(Me.BtnImageToolArchivieren)
        Me.RibbonGroup25.Location = New System.Drawing.Point(684, 2)
        Me.RibbonGroup25.Name = "RibbonGroup25"
        Me.RibbonGroup25.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup25.TabIndex = 111
        Me.RibbonGroup25.Text = "Archivieren"
        '
        'BtnImageToolArchivieren
        '
        Me.BtnImageToolArchivieren.Id = "b0931546-ec1b-5b1c-88d1-3a1b65441a7e"
        Me.BtnImageToolArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnImageToolArchivieren.Name = "BtnImageToolArchivieren"
        Me.BtnImageToolArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnImageToolArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnImageToolArchivieren.TabIndex = 112
        Me.BtnImageToolArchivieren.Text = "Archivieren"
        Me.BtnImageToolArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImageToolArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpEmail
        '
        Me.RtpEmail.Controls.Add(Me.RibbonGroup5)
        Me.RtpEmail.Controls.Add(Me.RibbonGroup11)
        Me.RtpEmail.Controls.Add(Me.RibbonGroup21)
        Me.RtpEmail.Name = "RtpEmail"
        Me.RtpEmail.TabIndex = 113
        Me.RtpEmail.Text = "E-Mail"
        '
        'RibbonGroup5
        '
        Me.RibbonGroup5.Controls.Add(Me.BtnEmailZurück)
        Me.RibbonGroup5.Controls.Add(Me.BtnEmailNeueEmail)
        Me.RibbonGroup5.Controls.Add(Me.BtnEmailSendenUndEmpfangen)
        Me.RibbonGroup5.Controls.Add(Me.BtnEmailSuchen)
        Me.RibbonGroup5.Controls.Add(Me.BtnEmailBereinigen)
        Me.RibbonGroup5.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup5.Name = "RibbonGroup5"
        Me.RibbonGroup5.Size = New System.Drawing.Size(376, 110)
        Me.RibbonGroup5.TabIndex = 114
        Me.RibbonGroup5.Text = "E-Mail"
        '
        'BtnEmailZurück
        '
        Me.BtnEmailZurück.Id = "631aa70e-08be-54b2-8821-2d57d1d48f77"
        Me.BtnEmailZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnEmailZurück.Name = "BtnEmailZurück"
        Me.BtnEmailZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnEmailZurück.TabIndex = 115
        Me.BtnEmailZurück.Text = "Zurück"
        Me.BtnEmailZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnEmailNeueEmail
        '
        Me.BtnEmailNeueEmail.Id = "8f6a8013-a419-5e62-be54-dcd4adbcfaab"
        Me.BtnEmailNeueEmail.Location = New System.Drawing.Point(77, 3)
        Me.BtnEmailNeueEmail.Name = "BtnEmailNeueEmail"
        Me.BtnEmailNeueEmail.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailNeueEmail.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.eMail)})
        Me.BtnEmailNeueEmail.TabIndex = 116
        Me.BtnEmailNeueEmail.Text = "Neue E-Mail"
        Me.BtnEmailNeueEmail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailNeueEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnEmailSendenUndEmpfangen
        '
        Me.BtnEmailSendenUndEmpfangen.Id = "fc35b09a-08ed-5485-b49d-26603d28045f"
        Me.BtnEmailSendenUndEmpfangen.Location = New System.Drawing.Point(151, 3)
        Me.BtnEmailSendenUndEmpfangen.Name = "BtnEmailSendenUndEmpfangen"
        Me.BtnEmailSendenUndEmpfangen.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailSendenUndEmpfangen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.eMailRefresh)})
        Me.BtnEmailSendenUndEmpfangen.TabIndex = 117
        Me.BtnEmailSendenUndEmpfangen.Text = "Senden und Empfangen"
        Me.BtnEmailSendenUndEmpfangen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailSendenUndEmpfangen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnEmailSuchen
        '
        Me.BtnEmailSuchen.Id = "2ffba32b-5788-5255-ad4a-09d558293ca5"
        Me.BtnEmailSuchen.Location = New System.Drawing.Point(225, 3)
        Me.BtnEmailSuchen.Name = "BtnEmailSuchen"
        Me.BtnEmailSuchen.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailSuchen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Email_Closed_All_Search)})
        Me.BtnEmailSuchen.TabIndex = 118
        Me.BtnEmailSuchen.Text = "Suchen"
        Me.BtnEmailSuchen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailSuchen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnEmailBereinigen
        '
        Me.BtnEmailBereinigen.Id = "b7e80cc6-ce6a-5c0a-850e-8cc9ecc777f5"
        Me.BtnEmailBereinigen.Location = New System.Drawing.Point(299, 3)
        Me.BtnEmailBereinigen.Name = "BtnEmailBereinigen"
        Me.BtnEmailBereinigen.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailBereinigen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Recycle_Bin)})
        Me.BtnEmailBereinigen.TabIndex = 119
        Me.BtnEmailBereinigen.Text = "Bereinigen"
        Me.BtnEmailBereinigen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailBereinigen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup11
        '
        Me.RibbonGroup11.Controls.Add(Me.BtnEmailAntworten)
        Me.RibbonGroup11.Controls.Add(Me.BtnEmailWeiterleiten)
        Me.RibbonGroup11.Controls.Add(Me.BtnEmailLöschen)
        Me.RibbonGroup11.Controls.Add(Me.BtnEmailDrucken)
        Me.RibbonGroup11.Location = New System.Drawing.Point(380, 2)
        Me.RibbonGroup11.Name = "RibbonGroup11"
        Me.RibbonGroup11.Size = New System.Drawing.Size(302, 110)
        Me.RibbonGroup11.TabIndex = 120
        Me.RibbonGroup11.Text = "Bearbeiten"
        '
        'BtnEmailAntworten
        '
        Me.BtnEmailAntworten.Id = "c36353e4-ae11-5716-bd9b-97af716b9105"
        Me.BtnEmailAntworten.Location = New System.Drawing.Point(3, 3)
        Me.BtnEmailAntworten.Name = "BtnEmailAntworten"
        Me.BtnEmailAntworten.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailAntworten.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.eMailAntworten)})
        Me.BtnEmailAntworten.TabIndex = 121
        Me.BtnEmailAntworten.Text = "Antworten"
        Me.BtnEmailAntworten.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailAntworten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnEmailWeiterleiten
        '
        Me.BtnEmailWeiterleiten.Id = "15b1204a-f981-5392-aaee-319b6f03d479"
        Me.BtnEmailWeiterleiten.Location = New System.Drawing.Point(77, 3)
        Me.BtnEmailWeiterleiten.Name = "BtnEmailWeiterleiten"
        Me.BtnEmailWeiterleiten.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailWeiterleiten.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.eMailWeiterleiten)})
        Me.BtnEmailWeiterleiten.TabIndex = 122
        Me.BtnEmailWeiterleiten.Text = "Weiterleiten"
        Me.BtnEmailWeiterleiten.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailWeiterleiten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnEmailLöschen
        '
        Me.BtnEmailLöschen.Id = "08068906-0a00-5aab-b9e8-708d22db9d76"
        Me.BtnEmailLöschen.Location = New System.Drawing.Point(151, 3)
        Me.BtnEmailLöschen.Name = "BtnEmailLöschen"
        Me.BtnEmailLöschen.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailLöschen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Löschen)})
        Me.BtnEmailLöschen.TabIndex = 123
        Me.BtnEmailLöschen.Text = "Löschen"
        Me.BtnEmailLöschen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnEmailDrucken
        '
        Me.BtnEmailDrucken.Id = "b0fdbacc-5a3a-5268-a36a-a439baf563e6"
        Me.BtnEmailDrucken.Location = New System.Drawing.Point(225, 3)
        Me.BtnEmailDrucken.Name = "BtnEmailDrucken"
        Me.BtnEmailDrucken.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailDrucken.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Drucken)})
        Me.BtnEmailDrucken.TabIndex = 124
        Me.BtnEmailDrucken.Text = "Drucken"
        Me.BtnEmailDrucken.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailDrucken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RibbonGroup21
        '
        Me.RibbonGroup21.Controls.Add(Me.BtnEmailArchivieren)
        Me.RibbonGroup21.Location = New System.Drawing.Point(684, 2)
        Me.RibbonGroup21.Name = "RibbonGroup21"
        Me.RibbonGroup21.Size = New System.Drawing.Size(80, 110)
        Me.RibbonGroup21.TabIndex = 125
        Me.RibbonGroup21.Text = "Archivieren"
        '
        'BtnEmailArchivieren
        '
        Me.BtnEmailArchivieren.Id = "54d95f27-23c9-5d8c-ad6e-cf309322b2be"
        Me.BtnEmailArchivieren.Location = New System.Drawing.Point(3, 3)
        Me.BtnEmailArchivieren.Name = "BtnEmailArchivieren"
        Me.BtnEmailArchivieren.Size = New System.Drawing.Size(72, 86)
        Me.BtnEmailArchivieren.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Archiv)})
        Me.BtnEmailArchivieren.TabIndex = 126
        Me.BtnEmailArchivieren.Text = "Archivieren"
        Me.BtnEmailArchivieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEmailArchivieren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpInternet
        '
        Me.RtpInternet.Controls.Add(Me.RibbonGroup30)
        Me.RtpInternet.Name = "RtpInternet"
        Me.RtpInternet.TabIndex = 127
        Me.RtpInternet.Text = "Internet"
        '
        'RibbonGroup30
        '
        Me.RibbonGroup30.Controls.Add(Me.BtnInternetZurück)
        Me.RibbonGroup30.Controls.Add(Me.BtnInternetBrowserStarten)
        Me.RibbonGroup30.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup30.Name = "RibbonGroup30"
        Me.RibbonGroup30.Size = New System.Drawing.Size(154, 110)
        Me.RibbonGroup30.TabIndex = 128
        Me.RibbonGroup30.Text = "Internet"
        '
        'BtnInternetZurück
        '
        Me.BtnInternetZurück.Id = "52cee424-15b1-5f67-85c2-708ec766df86"
        Me.BtnInternetZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnInternetZurück.Name = "BtnInternetZurück"
        Me.BtnInternetZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnInternetZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnInternetZurück.TabIndex = 129
        Me.BtnInternetZurück.Text = "Zurück"
        Me.BtnInternetZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnInternetZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnInternetBrowserStarten
        '
        Me.BtnInternetBrowserStarten.Id = "f73a2cf2-6dc9-578d-b71d-fb47881f8158"
        Me.BtnInternetBrowserStarten.Location = New System.Drawing.Point(77, 3)
        Me.BtnInternetBrowserStarten.Name = "BtnInternetBrowserStarten"
        Me.BtnInternetBrowserStarten.Size = New System.Drawing.Size(72, 86)
        Me.BtnInternetBrowserStarten.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Internet)})
        Me.BtnInternetBrowserStarten.TabIndex = 130
        Me.BtnInternetBrowserStarten.Text = "Browser starten"
        Me.BtnInternetBrowserStarten.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnInternetBrowserStarten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RtpStart
        '
        Me.RtpStart.Controls.Add(Me.RibbonGroup34)
        Me.RtpStart.Name = "RtpStart"
        Me.RtpStart.TabIndex = 131
        Me.RtpStart.Text = "Start"
        '
        'RibbonGroup34
        '
        Me.RibbonGroup34.Controls.Add(Me.BtnStartZurück)
        Me.RibbonGroup34.Controls.Add(Me.BtnStartEmail)
        Me.RibbonGroup34.Controls.Add(Me.BtnStartNeueNachricht)
        Me.RibbonGroup34.Controls.Add(Me.BtnStartSeldeLinNews)
        Me.RibbonGroup34.Location = New System.Drawing.Point(2, 2)
        Me.RibbonGroup34.Name = "RibbonGroup34"
        Me.RibbonGroup34.Size = New System.Drawing.Size(302, 110)
        Me.RibbonGroup34.TabIndex = 132
        Me.RibbonGroup34.Text = "Start"
        '
        'BtnStartZurück
        '
        Me.BtnStartZurück.Id = "3e8c39b5-d4ce-5877-9c69-bdecbf466d73"
        Me.BtnStartZurück.Location = New System.Drawing.Point(3, 3)
        Me.BtnStartZurück.Name = "BtnStartZurück"
        Me.BtnStartZurück.Size = New System.Drawing.Size(72, 86)
        Me.BtnStartZurück.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.BtnStartZurück.TabIndex = 133
        Me.BtnStartZurück.Text = "Zurück"
        Me.BtnStartZurück.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnStartZurück.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnStartEmail
        '
        Me.BtnStartEmail.Id = "d9beb850-7821-5b07-8a25-88af90005d1b"
        Me.BtnStartEmail.Location = New System.Drawing.Point(77, 3)
        Me.BtnStartEmail.Name = "BtnStartEmail"
        Me.BtnStartEmail.Size = New System.Drawing.Size(72, 86)
        Me.BtnStartEmail.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Email_Inbox)})
        Me.BtnStartEmail.TabIndex = 134
        Me.BtnStartEmail.Text = "E-Mail"
        Me.BtnStartEmail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnStartEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnStartNeueNachricht
        '
        Me.BtnStartNeueNachricht.Id = "813d31c5-91b7-5f0f-9222-989bdf46e9c1"
        Me.BtnStartNeueNachricht.Location = New System.Drawing.Point(151, 3)
        Me.BtnStartNeueNachricht.Name = "BtnStartNeueNachricht"
        Me.BtnStartNeueNachricht.Size = New System.Drawing.Size(72, 86)
        Me.BtnStartNeueNachricht.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Nachricht)})
        Me.BtnStartNeueNachricht.TabIndex = 135
        Me.BtnStartNeueNachricht.Text = "Neue Nachricht"
        Me.BtnStartNeueNachricht.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnStartNeueNachricht.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnStartSeldeLinNews
        '
        Me.BtnStartSeldeLinNews.Id = "980ebf3f-3400-50c2-a12b-8f8d233d6218"
        Me.BtnStartSeldeLinNews.Location = New System.Drawing.Point(225, 3)
        Me.BtnStartSeldeLinNews.Name = "BtnStartSeldeLinNews"
        Me.BtnStartSeldeLinNews.Size = New System.Drawing.Size(72, 86)
        Me.BtnStartSeldeLinNews.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.News)})
        Me.BtnStartSeldeLinNews.TabIndex = 136
        Me.BtnStartSeldeLinNews.Text = "SeldeLin News"
        Me.BtnStartSeldeLinNews.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnStartSeldeLinNews.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ApplicationMenu1
        '
        Me.ApplicationMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.cmdUserChange, Me.cmdConfigShow, Me.cmdLizenzShow, Me.Button7, Me.Separator1, Me.cmdArchilinoImport, Me.Button64, Me.Separator2, Me.cmdFernwartungShow, Me.Separator3, Me.cmdEnd})
        Me.ApplicationMenu1.RightPaneControl = Me.ApplicationMenuRightPanePopupMenu1
        '
        'cmdUserChange
        '
        Me.cmdUserChange.Id = "87d230cb-85bb-5980-8aa1-dd1f1e441266"
        Me.cmdUserChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUserChange.Location = New System.Drawing.Point(0, 0)
        Me.cmdUserChange.Name = "cmdUserChange"
        Me.cmdUserChange.Size = New System.Drawing.Size(210, 36)
        Me.cmdUserChange.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.User_Home_Boy)})
        Me.cmdUserChange.TabIndex = 137
        Me.cmdUserChange.Text = "Benutzer wechseln"
        Me.cmdUserChange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUserChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cmdConfigShow
        '
        Me.cmdConfigShow.Id = "b0b2ba62-27b7-5750-80bc-0316e21e8bbe"
        Me.cmdConfigShow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConfigShow.Location = New System.Drawing.Point(0, 0)
        Me.cmdConfigShow.Name = "cmdConfigShow"
        Me.cmdConfigShow.Size = New System.Drawing.Size(210, 36)
        Me.cmdConfigShow.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Einstellungen)})
        Me.cmdConfigShow.TabIndex = 138
        Me.cmdConfigShow.Text = "Konfiguration"
        Me.cmdConfigShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConfigShow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cmdLizenzShow
        '
        Me.cmdLizenzShow.Id = "c98c3060-1174-5fb9-af64-e3dbacb46d96"
        Me.cmdLizenzShow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLizenzShow.Location = New System.Drawing.Point(0, 0)
        Me.cmdLizenzShow.Name = "cmdLizenzShow"
        Me.cmdLizenzShow.Size = New System.Drawing.Size(210, 36)
        Me.cmdLizenzShow.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Lizenz)})
        Me.cmdLizenzShow.TabIndex = 139
        Me.cmdLizenzShow.Text = "Lizenzen"
        Me.cmdLizenzShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLizenzShow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button7
        '
        Me.Button7.Id = "707f3680-b848-542c-9a05-e56c6071e96b"
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(0, 0)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(210, 36)
        Me.Button7.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Historie)})
        Me.Button7.TabIndex = 140
        Me.Button7.Text = "Protokoll"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Separator1
        '
        Me.Separator1.Id = "71cd434d-f852-5390-85f7-a35fbba065e9"
        Me.Separator1.Location = New System.Drawing.Point(0, 0)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Orientation = Elegant.Ui.SeparatorOrientation.Horizontal
        Me.Separator1.Size = New System.Drawing.Size(210, 8)
        Me.Separator1.TabIndex = 141
        '
        'cmdArchilinoImport
        '
        Me.cmdArchilinoImport.Id = "411a4bb4-603e-5eed-945c-98b923bef6e6"
        Me.cmdArchilinoImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdArchilinoImport.Location = New System.Drawing.Point(0, 0)
        Me.cmdArchilinoImport.Name = "cmdArchilinoImport"
        Me.cmdArchilinoImport.Size = New System.Drawing.Size(210, 36)
        Me.cmdArchilinoImport.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Package_Open)})
        Me.cmdArchilinoImport.TabIndex = 142
        Me.cmdArchilinoImport.Text = "Archilino Import"
        Me.cmdArchilinoImport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdArchilinoImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button64
        '
        Me.Button64.Image = My.Resources.Resources.Shield
        Me.Button64.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button64.Location = New System.Drawing.Point(0, 0)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(210, 36)
        Me.Button64.TabIndex = 143
        Me.Button64.Text = "Datei entschlüsseln"
        Me.Button64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button64.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button64.UseVisualStyleBackColor = True
        '
        'Separator2
        '
        Me.Separator2.Id = "77273d59-0623-5a6d-95d3-efed5ccaf233"
        Me.Separator2.Location = New System.Drawing.Point(0, 0)
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Orientation = Elegant.Ui.SeparatorOrientation.Horizontal
        Me.Separator2.Size = New System.Drawing.Size(210, 8)
        Me.Separator2.TabIndex = 144
        '
        'cmdFernwartungShow
        '
        Me.cmdFernwartungShow.Id = "e98ecb22-8119-5137-a2f1-ef17fa5c0a00"
        Me.cmdFernwartungShow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFernwartungShow.Location = New System.Drawing.Point(0, 0)
        Me.cmdFernwartungShow.Name = "cmdFernwartungShow"
        Me.cmdFernwartungShow.Size = New System.Drawing.Size(210, 36)
        Me.cmdFernwartungShow.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Support)})
        Me.cmdFernwartungShow.TabIndex = 145
        Me.cmdFernwartungShow.Text = "Fernwartung"
        Me.cmdFernwartungShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFernwartungShow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Separator3
        '
        Me.Separator3.Id = "6b06cd6d-6919-5e25-89df-3c2b8494ba76"
        Me.Separator3.Location = New System.Drawing.Point(0, 0)
        Me.Separator3.Name = "Separator3"
        Me.Separator3.Orientation = Elegant.Ui.SeparatorOrientation.Horizontal
        Me.Separator3.Size = New System.Drawing.Size(210, 8)
        Me.Separator3.TabIndex = 146
        '
        'cmdEnd
        '
        Me.cmdEnd.Id = "b42619f4-50be-5c5b-8a7a-4f701d6c52e0"
        Me.cmdEnd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnd.Location = New System.Drawing.Point(0, 0)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(210, 36)
        Me.cmdEnd.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Logout1)})
        Me.cmdEnd.TabIndex = 147
        Me.cmdEnd.Text = "SeldeLin beenden"
        Me.cmdEnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'ApplicationMenuRightPanePopupMenu1
        '
        Me.ApplicationMenuRightPanePopupMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.btnStyleOffice07Blue, Me.btnStyleOffice07Black, Me.btnStyleOffice07Silver, Me.btnStyleOffice10Blue, Me.btnStyleOffice10Black, Me.btnStyleOffice10Silver, Me.btnStyleOffice10TP, Me.Label5, Me.btnStyleOffice13Azure, Me.btnStyleOffice13Red})
        Me.ApplicationMenuRightPanePopupMenu1.Size = New System.Drawing.Size(220, 0)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(210, 22)
        Me.Label4.TabIndex = 148
        Me.Label4.Text = "Farbschema Office 2007 / 2010"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice07Blue
        '
        Me.btnStyleOffice07Blue.Id = "92c46d9f-651b-5828-8425-8fa4fa47c63a"
        Me.btnStyleOffice07Blue.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice07Blue.Name = "btnStyleOffice07Blue"
        Me.btnStyleOffice07Blue.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice07Blue.TabIndex = 149
        Me.btnStyleOffice07Blue.Text = "Office 2007 Blau"
        Me.btnStyleOffice07Blue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice07Black
        '
        Me.btnStyleOffice07Black.Id = "bd5816d8-8126-5055-a3ce-103cbf0cef34"
        Me.btnStyleOffice07Black.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice07Black.Name = "btnStyleOffice07Black"
        Me.btnStyleOffice07Black.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice07Black.TabIndex = 150
        Me.btnStyleOffice07Black.Text = "Office 2007 Schwarz"
        Me.btnStyleOffice07Black.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice07Silver
        '
        Me.btnStyleOffice07Silver.Id = "31f39de4-399f-59d2-b476-29bcf56f52ca"
        Me.btnStyleOffice07Silver.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice07Silver.Name = "btnStyleOffice07Silver"
        Me.btnStyleOffice07Silver.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice07Silver.TabIndex = 151
        Me.btnStyleOffice07Silver.Text = "Office 2007 Silber"
        Me.btnStyleOffice07Silver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice10Blue
        '
        Me.btnStyleOffice10Blue.Id = "18c794de-295f-5896-8825-c1060e9bdaf0"
        Me.btnStyleOffice10Blue.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice10Blue.Name = "btnStyleOffice10Blue"
        Me.btnStyleOffice10Blue.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice10Blue.TabIndex = 152
        Me.btnStyleOffice10Blue.Text = "Office 2010 Blau"
        Me.btnStyleOffice10Blue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice10Black
        '
        Me.btnStyleOffice10Black.Id = "adbc5ad7-4b60-5408-98aa-e8c29c4d952d"
        Me.btnStyleOffice10Black.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice10Black.Name = "btnStyleOffice10Black"
        Me.btnStyleOffice10Black.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice10Black.TabIndex = 153
        Me.btnStyleOffice10Black.Text = "Office 2010 Schwarz"
        Me.btnStyleOffice10Black.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice10Silver
        '
        Me.btnStyleOffice10Silver.Id = "c8661773-68e5-5bf7-ba75-7103bdc6a08e"
        Me.btnStyleOffice10Silver.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice10Silver.Name = "btnStyleOffice10Silver"
        Me.btnStyleOffice10Silver.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice10Silver.TabIndex = 154
        Me.btnStyleOffice10Silver.Text = "Office 2010 Silber"
        Me.btnStyleOffice10Silver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice10TP
        '
        Me.btnStyleOffice10TP.Id = "e7d2d31e-b991-56bf-a320-bae12fcd6c07"
        Me.btnStyleOffice10TP.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice10TP.Name = "btnStyleOffice10TP"
        Me.btnStyleOffice10TP.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice10TP.TabIndex = 155
        Me.btnStyleOffice10TP.Text = "Office 2010 Windows XP"
        Me.btnStyleOffice10TP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(210, 22)
        Me.Label5.TabIndex = 156
        Me.Label5.Text = "Farbschema Office 2013"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice13Azure
        '
        Me.btnStyleOffice13Azure.Id = "914a3c6e-1cf5-5070-ba37-70fe6e43d585"
        Me.btnStyleOffice13Azure.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice13Azure.Name = "btnStyleOffice13Azure"
        Me.btnStyleOffice13Azure.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice13Azure.TabIndex = 157
        Me.btnStyleOffice13Azure.Text = "Office 2013 Azurblau"
        Me.btnStyleOffice13Azure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStyleOffice13Red
        '
        Me.btnStyleOffice13Red.Id = "69811e25-e0db-5d4b-ad2b-8b750700adfa"
        Me.btnStyleOffice13Red.Location = New System.Drawing.Point(0, 0)
        Me.btnStyleOffice13Red.Name = "btnStyleOffice13Red"
        Me.btnStyleOffice13Red.Size = New System.Drawing.Size(210, 26)
        Me.btnStyleOffice13Red.TabIndex = 158
        Me.btnStyleOffice13Red.Text = "Office 2013 Rot"
        Me.btnStyleOffice13Red.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBar1
        '
        Me.StatusBar1.Controls.Add(Me.StatusBarControlsArea1)
        Me.StatusBar1.Controls.Add(Me.StatusBarNotificationsArea1)
        Me.StatusBar1.ControlsArea = Me.StatusBarControlsArea1
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar1.IntegrateWithForm = True
        Me.StatusBar1.Location = New System.Drawing.Point(0, 735)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.NotificationsArea = Me.StatusBarNotificationsArea1
        Me.StatusBar1.Size = New System.Drawing.Size(1264, 26)
        Me.StatusBar1.TabIndex = 159
        '
        'StatusBarControlsArea1
        '
        Me.StatusBarControlsArea1.Controls.Add(Me.StatusBarPane1)
        Me.StatusBarControlsArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusBarControlsArea1.Location = New System.Drawing.Point(0, 0)
        Me.StatusBarControlsArea1.Name = "StatusBarControlsArea1"
        Me.StatusBarControlsArea1.Size = New System.Drawing.Size(844, 26)
        Me.StatusBarControlsArea1.TabIndex = 160
        '
        'StatusBarPane1
        '
        Me.StatusBarPane1.Controls.Add(Me.DropDown1)
        Me.StatusBarPane1.Controls.Add(Me.lblCurrentUsername)
        Me.StatusBarPane1.Controls.Add(Me.cmdBenutzerWechsel)
        Me.StatusBarPane1.Controls.Add(Me.Status)
        Me.StatusBarPane1.Controls.Add(Me.pb1)
        Me.StatusBarPane1.Location = New System.Drawing.Point(0, 0)
        Me.StatusBarPane1.Name = "StatusBarPane1"
        Me.StatusBarPane1.Size = New System.Drawing.Size(840, 26)
        Me.StatusBarPane1.TabIndex = 161
        '
        'DropDown1
        '
        Me.DropDown1.Id = "743561aa-64cd-57b1-a87b-a2308e8ecc8e"
        Me.DropDown1.Location = New System.Drawing.Point(2, 2)
        Me.DropDown1.Name = "DropDown1"
        Me.DropDown1.Popup = Me.ApplicationMenu1
        Me.DropDown1.Size = New System.Drawing.Size(80, 22)
        Me.DropDown1.TabIndex = 162
        Me.DropDown1.Text = "Menü"
        Me.DropDown1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentUsername
        '
        Me.lblCurrentUsername.Location = New System.Drawing.Point(90, 5)
        Me.lblCurrentUsername.Name = "lblCurrentUsername"
        Me.lblCurrentUsername.Size = New System.Drawing.Size(230, 17)
        Me.lblCurrentUsername.TabIndex = 163
        Me.lblCurrentUsername.Text = "Aktueller Benutzer: -"
        '
        'cmdBenutzerWechsel
        '
        Me.cmdBenutzerWechsel.Id = "583b0093-faaa-5e1f-8d81-bfe9415770af"
        Me.cmdBenutzerWechsel.Location = New System.Drawing.Point(324, 2)
        Me.cmdBenutzerWechsel.Name = "cmdBenutzerWechsel"
        Me.cmdBenutzerWechsel.Size = New System.Drawing.Size(130, 22)
        Me.cmdBenutzerWechsel.TabIndex = 164
        Me.cmdBenutzerWechsel.Text = "Benutzer wechseln"
        Me.ToolTip.SetToolTip(Me.cmdBenutzerWechsel, "Meldet einen anderen Benutzer an")
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(466, 5)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(200, 17)
        Me.Status.TabIndex = 165
        Me.Status.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Status.Visible = False
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(672, 5)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(160, 16)
        Me.pb1.TabIndex = 166
        Me.pb1.Visible = False
        '
        'StatusBarNotificationsArea1
        '
        Me.StatusBarNotificationsArea1.Controls.Add(Me.StatusBarPane2)
        Me.StatusBarNotificationsArea1.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatusBarNotificationsArea1.Location = New System.Drawing.Point(844, 0)
        Me.StatusBarNotificationsArea1.Name = "StatusBarNotificationsArea1"
        Me.StatusBarNotificationsArea1.Size = New System.Drawing.Size(420, 26)
        Me.StatusBarNotificationsArea1.TabIndex = 167
        '
        'StatusBarPane2
        '
        Me.StatusBarPane2.Controls.Add(Me.cmd_Backup)
        Me.StatusBarPane2.Controls.Add(Me.txtVersion)
        Me.StatusBarPane2.Location = New System.Drawing.Point(0, 0)
        Me.StatusBarPane2.Name = "StatusBarPane2"
        Me.StatusBarPane2.Size = New System.Drawing.Size(420, 26)
        Me.StatusBarPane2.TabIndex = 168
        '
        'cmd_Backup
        '
        Me.cmd_Backup.Id = "7de5be25-3078-55de-9320-e92a7c93ea86"
        Me.cmd_Backup.Location = New System.Drawing.Point(4, 2)
        Me.cmd_Backup.Name = "cmd_Backup"
        Me.cmd_Backup.Size = New System.Drawing.Size(130, 22)
        Me.cmd_Backup.TabIndex = 169
        Me.cmd_Backup.Text = "Datensicherung"
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(140, 5)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(272, 17)
        Me.txtVersion.TabIndex = 170
        Me.txtVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = System.Drawing.SystemIcons.Application
        Me.NotifyIcon1.Text = "SeldeLin"
        Me.NotifyIcon1.Visible = True
        '
        'NotifyMessage
        '
        Me.NotifyMessage.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyMessage.BalloonTipText = "Sie haben eine neue Nachricht erhalten."
        Me.NotifyMessage.BalloonTipTitle = "SeldeLin - Nachricht"
        Me.NotifyMessage.Icon = System.Drawing.SystemIcons.Information
        Me.NotifyMessage.Text = "SeldeLin - Neue Nachricht"
        '
        'NotifyFax
        '
        Me.NotifyFax.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyFax.BalloonTipText = "Es ist ein neues Fax eingegangen."
        Me.NotifyFax.BalloonTipTitle = "SeldeLin - Fax"
        Me.NotifyFax.Icon = System.Drawing.SystemIcons.Information
        Me.NotifyFax.Text = "SeldeLin - Neues Fax"
        '
        'NotifyMail
        '
        Me.NotifyMail.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyMail.BalloonTipText = "Sie haben neue E-Mails erhalten."
        Me.NotifyMail.BalloonTipTitle = "SeldeLin - E-Mail"
        Me.NotifyMail.Icon = System.Drawing.SystemIcons.Information
        Me.NotifyMail.Text = "SeldeLin - Neue E-Mail"
        '
        'tmrFastAccessBar
        '
        Me.tmrFastAccessBar.Interval = 250
        '
        'tmrEnd
        '
        Me.tmrEnd.Interval = 1000
        '
        'tmrConstantCheck
        '
        Me.tmrConstantCheck.Enabled = True
        Me.tmrConstantCheck.Interval = 10000
        '
        'tmrPDFtoEPrinter
        '
        Me.tmrPDFtoEPrinter.Interval = 5000
        '
        'tmrSendenUndEmpfangen
        '
        Me.tmrSendenUndEmpfangen.Interval = 1000
        '
        'GDTWatcher
        '
        Me.GDTWatcher.EnableRaisingEvents = True
        Me.GDTWatcher.Filter = "*.gdt"
        Me.GDTWatcher.SynchronizingObject = Me
        '
        'ePrinterWatcher
        '
        Me.ePrinterWatcher.EnableRaisingEvents = True
        Me.ePrinterWatcher.SynchronizingObject = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MDIform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 761)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Ribbon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1024, 600)
        Me.Name = "MDIform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

        Me.Ribbon.ResumeLayout(False)
        Me.RtpArchiv.ResumeLayout(False)
        Me.RtpScannen.ResumeLayout(False)
        Me.RtpVideoSono.ResumeLayout(False)
        Me.RtpFax.ResumeLayout(False)
        Me.RtpScreenshot.ResumeLayout(False)
        Me.RtpFoto.ResumeLayout(False)
        Me.RtpDateien.ResumeLayout(False)
        Me.RtpImagetool.ResumeLayout(False)
        Me.RtpEmail.ResumeLayout(False)
        Me.RtpInternet.ResumeLayout(False)
        Me.RtpStart.ResumeLayout(False)
        Me.RibbonGroup2.ResumeLayout(False)
        Me.RibbonGroup1.ResumeLayout(False)
        Me.RibbonGroup37.ResumeLayout(False)
        Me.RibbonGroup3.ResumeLayout(False)
        Me.RibbonGroup20.ResumeLayout(False)
        Me.RgScannerManager.ResumeLayout(False)
        Me.RibbonGroup10.ResumeLayout(False)
        Me.RibbonGroup4.ResumeLayout(False)
        Me.RibbonGroup6.ResumeLayout(False)
        Me.RibbonGroup7.ResumeLayout(False)
        Me.RibbonGroup15.ResumeLayout(False)
        Me.RibbonGroup13.ResumeLayout(False)
        Me.RibbonGroup22.ResumeLayout(False)
        Me.RibbonGroup14.ResumeLayout(False)
        Me.RibbonGroup17.ResumeLayout(False)
        Me.RibbonGroup23.ResumeLayout(False)
        Me.RibbonGroup9.ResumeLayout(False)
        Me.RibbonGroup12.ResumeLayout(False)
        Me.RibbonGroup29.ResumeLayout(False)
        Me.RibbonGroup27.ResumeLayout(False)
        Me.RibbonGroup31.ResumeLayout(False)
        Me.RibbonGroup33.ResumeLayout(False)
        Me.RibbonGroup18.ResumeLayout(False)
        Me.RibbonGroup19.ResumeLayout(False)
        Me.RibbonGroup16.ResumeLayout(False)
        Me.RibbonGroup35.ResumeLayout(False)
        Me.RibbonGroup36.ResumeLayout(False)
        Me.RibbonGroup28.ResumeLayout(False)
        Me.RibbonGroup24.ResumeLayout(False)
        Me.RibbonGroup32.ResumeLayout(False)
        Me.RibbonGroup26.ResumeLayout(False)
        Me.RibbonGroup25.ResumeLayout(False)
        Me.RibbonGroup5.ResumeLayout(False)
        Me.RibbonGroup11.ResumeLayout(False)
        Me.RibbonGroup21.ResumeLayout(False)
        Me.RibbonGroup30.ResumeLayout(False)
        Me.RibbonGroup34.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.StatusBar1.ResumeLayout(False)
        Me.StatusBarControlsArea1.ResumeLayout(False)
        Me.StatusBarPane1.ResumeLayout(False)
        Me.StatusBarNotificationsArea1.ResumeLayout(False)
        Me.StatusBarPane2.ResumeLayout(False)
        CType(Me.GDTWatcher, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ePrinterWatcher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
