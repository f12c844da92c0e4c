<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScannen
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.NavigationBarGroupItemsContainer1 = New Elegant.Ui.NavigationBarGroupItemsContainer()
        Me.NavigationBar = New Elegant.Ui.GroupedNavigationBar()
        Me.navBarKontakt = New Elegant.Ui.NavigationBarGroup()
        Me.UcPatientenkontakt1 = New SeldeLin.ucPatientenkontakt()
        Me.navBarDokumentation = New Elegant.Ui.NavigationBarGroup()
        Me.UcDokumentation1 = New SeldeLin.ucDokumentation()
        Me.navBarScannerKonfig = New Elegant.Ui.NavigationBarGroup()
        Me.ucScannerKonfig = New SeldeLin.ucScannerKonfig()
        Me.NavigationBarGroupItemsContainer2 = New Elegant.Ui.NavigationBarGroupItemsContainer()
        Me.ucViewer = New SeldeLin.ucViewer()
        Me.tmrDateiimport = New System.Windows.Forms.Timer(Me.components)
        Me.bkOCR = New System.ComponentModel.BackgroundWorker()
        Me.UcViewerNeu1 = New SeldeLin.ucViewerNeu()
        CType(Me.NavigationBarGroupItemsContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavigationBarGroupItemsContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavigationBarGroupItemsContainer1
        '
        Me.NavigationBarGroupItemsContainer1.Id = "c02f5729-cf5b-4d45-bb1c-4908057e6a8c"
        Me.NavigationBarGroupItemsContainer1.Location = New System.Drawing.Point(0, 48)
        Me.NavigationBarGroupItemsContainer1.Name = "NavigationBarGroupItemsContainer1"
        Me.NavigationBarGroupItemsContainer1.Size = New System.Drawing.Size(366, 10)
        Me.NavigationBarGroupItemsContainer1.TabIndex = 4
        '
        'NavigationBar
        '
        Me.NavigationBar.AddOrRemoveButtonsItemVisible = False
        Me.NavigationBar.CaptionFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.CaptionVisible = False
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NavigationBar.GroupExpandButtonsVisible = False
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.navBarKontakt, Me.navBarDokumentation, Me.navBarScannerKonfig})
        Me.NavigationBar.Id = "895bcd19-9bf2-4281-8c01-184ba3cc1f98"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.ShowFewerButtonsItemVisible = False
        Me.NavigationBar.ShowItemExpandTips = False
        Me.NavigationBar.ShowMoreButtonsItemVisible = False
        Me.NavigationBar.Size = New System.Drawing.Size(368, 601)
        Me.NavigationBar.TabIndex = 27
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'navBarKontakt
        '
        Me.navBarKontakt.AllowExpandOrCollapse = False
        Me.navBarKontakt.ContentControl = Me.UcPatientenkontakt1
        Me.navBarKontakt.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Stretch
        Me.navBarKontakt.SmallImage = My.Resources.Resources.UserGroupHome2
        Me.navBarKontakt.Title = "   Wohin archivieren?"
        Me.navBarKontakt.ToolTip = ""
        '
        'UcPatientenkontakt1
        '
        Me.UcPatientenkontakt1.BackColor = System.Drawing.Color.Transparent
        Me.UcPatientenkontakt1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPatientenkontakt1.Location = New System.Drawing.Point(0, -5)
        Me.UcPatientenkontakt1.Margin = New System.Windows.Forms.Padding(4)
        Me.UcPatientenkontakt1.Name = "UcPatientenkontakt1"
        Me.UcPatientenkontakt1.Size = New System.Drawing.Size(349, 190)
        Me.UcPatientenkontakt1.TabIndex = 29
        '
        'navBarDokumentation
        '
        Me.navBarDokumentation.AllowExpandOrCollapse = False
        Me.navBarDokumentation.ContentControl = Me.UcDokumentation1
        Me.navBarDokumentation.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Stretch
        Me.navBarDokumentation.SmallImage = My.Resources.Resources.Notepad2
        Me.navBarDokumentation.Title = "   Dokumentation"
        '
        'UcDokumentation1
        '
        Me.UcDokumentation1.BackColor = System.Drawing.Color.Transparent
        Me.UcDokumentation1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcDokumentation1.Location = New System.Drawing.Point(0, 216)
        Me.UcDokumentation1.Margin = New System.Windows.Forms.Padding(4)
        Me.UcDokumentation1.Name = "UcDokumentation1"
        Me.UcDokumentation1.Size = New System.Drawing.Size(349, 206)
        Me.UcDokumentation1.TabIndex = 29
        '
        'navBarScannerKonfig
        '
        Me.navBarScannerKonfig.ContentControl = Me.ucScannerKonfig
        Me.navBarScannerKonfig.SmallImage = My.Resources.Resources.Configuration1
        Me.navBarScannerKonfig.Title = "   Konfiguration"
        '
        'ucScannerKonfig
        '
        Me.ucScannerKonfig.BackColor = System.Drawing.Color.Transparent
        Me.ucScannerKonfig.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucScannerKonfig.Location = New System.Drawing.Point(0, 453)
        Me.ucScannerKonfig.Margin = New System.Windows.Forms.Padding(4)
        Me.ucScannerKonfig.Name = "ucScannerKonfig"
        Me.ucScannerKonfig.Size = New System.Drawing.Size(349, 205)
        Me.ucScannerKonfig.TabIndex = 29
        '
        'NavigationBarGroupItemsContainer2
        '
        Me.NavigationBarGroupItemsContainer2.Id = "b5b9c836-d518-4923-aa95-db3a29ee1b5c"
        Me.NavigationBarGroupItemsContainer2.Location = New System.Drawing.Point(0, 83)
        Me.NavigationBarGroupItemsContainer2.Name = "NavigationBarGroupItemsContainer2"
        Me.NavigationBarGroupItemsContainer2.Size = New System.Drawing.Size(306, 10)
        Me.NavigationBarGroupItemsContainer2.TabIndex = 2
        '
        'ucViewer
        '
        Me.ucViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucViewer.Location = New System.Drawing.Point(368, 0)
        Me.ucViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ucViewer.Name = "ucViewer"
        Me.ucViewer.Size = New System.Drawing.Size(866, 601)
        Me.ucViewer.TabIndex = 28
        Me.ucViewer.Visible = False
        '
        'tmrDateiimport
        '
        Me.tmrDateiimport.Interval = 500
        '
        'UcViewerNeu1
        '
        Me.UcViewerNeu1._copyGdpIdVorschau = 0
        Me.UcViewerNeu1._gdpIDVorschau = 0
        Me.UcViewerNeu1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcViewerNeu1.Dokument = Nothing
        Me.UcViewerNeu1.Enabled = False
        Me.UcViewerNeu1.Location = New System.Drawing.Point(368, 0)
        Me.UcViewerNeu1.Margin = New System.Windows.Forms.Padding(4)
        Me.UcViewerNeu1.Name = "UcViewerNeu1"
        Me.UcViewerNeu1.Size = New System.Drawing.Size(866, 601)
        Me.UcViewerNeu1.TabIndex = 29
        '
        'frmScannen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1234, 601)
        Me.ControlBox = False
        Me.Controls.Add(Me.UcViewerNeu1)
        Me.Controls.Add(Me.ucViewer)
        Me.Controls.Add(Me.NavigationBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmScannen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Scannen"
        CType(Me.NavigationBarGroupItemsContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavigationBarGroupItemsContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainer1 As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents navBarKontakt As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainer2 As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents UcPatientenkontakt1 As ucPatientenkontakt
    Friend WithEvents navBarDokumentation As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarÜbersicht As Elegant.Ui.NavigationBarGroup
    Friend WithEvents UcDokumentation1 As ucDokumentation
    Friend WithEvents navSeitenwechsel As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucViewer As ucViewer
    Friend WithEvents navBarStapelScan As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucScannerKonfig As ucScannerKonfig
    Friend WithEvents tmrDateiimport As System.Windows.Forms.Timer
    Friend WithEvents bkOCR As System.ComponentModel.BackgroundWorker
    Friend WithEvents navBarScannerKonfig As Elegant.Ui.NavigationBarGroup
    Friend WithEvents UcViewerNeu1 As SeldeLin.ucViewerNeu
    Friend WithEvents frmStapelScanNeu As frmStapelScanNeu
End Class
