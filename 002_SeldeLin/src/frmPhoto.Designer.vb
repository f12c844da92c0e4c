<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhoto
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
        Me.NavigationBar = New Elegant.Ui.GroupedNavigationBar()
        Me.navBarPatient = New Elegant.Ui.NavigationBarGroup()
        Me.ucPatientenkontakt = New ucPatientenkontakt()
        Me.navBarDoku = New Elegant.Ui.NavigationBarGroup()
        Me.ucDokumentation = New ucDokumentation()
        Me.navBarExplorer = New Elegant.Ui.NavigationBarGroup()
        Me.ucDateiExplorer = New ucDateiExplorer()
        Me.thumb = New GdPicture12.ThumbnailEx()
        Me.pnlDPI = New System.Windows.Forms.Panel()
        Me.lblDPI = New System.Windows.Forms.Label()
        Me.txtDPI = New System.Windows.Forms.TextBox()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavigationBar
        '
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.navBarPatient, Me.navBarDoku, Me.navBarExplorer})
        Me.NavigationBar.Id = "45369d81-b7a3-47b2-9eb6-3943199e7415"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(373, 625)
        Me.NavigationBar.TabIndex = 0
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'navBarPatient
        '
        Me.navBarPatient.ContentControl = Me.ucPatientenkontakt
        Me.navBarPatient.SmallImage = My.Resources.Resources.UserGroupHome2
        Me.navBarPatient.Title = "   Wohin archivieren?"
        '
        'ucPatientenkontakt
        '
        Me.ucPatientenkontakt.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt.Location = New System.Drawing.Point(0, 31)
        Me.ucPatientenkontakt.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPatientenkontakt.Name = "ucPatientenkontakt"
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(354, 192)
        Me.ucPatientenkontakt.TabIndex = 1
        '
        'navBarDoku
        '
        Me.navBarDoku.ContentControl = Me.ucDokumentation
        Me.navBarDoku.SmallImage = My.Resources.Resources.Notepad2
        Me.navBarDoku.Title = "   Dokumentation"
        '
        'ucDokumentation
        '
        Me.ucDokumentation.BackColor = System.Drawing.Color.Transparent
        Me.ucDokumentation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucDokumentation.Location = New System.Drawing.Point(0, 254)
        Me.ucDokumentation.Margin = New System.Windows.Forms.Padding(4)
        Me.ucDokumentation.Name = "ucDokumentation"
        Me.ucDokumentation.Size = New System.Drawing.Size(354, 212)
        Me.ucDokumentation.TabIndex = 2
        '
        'navBarExplorer
        '
        Me.navBarExplorer.ContentControl = Me.ucDateiExplorer
        Me.navBarExplorer.SmallImage = My.Resources.Resources.Folder1
        Me.navBarExplorer.Title = "   Verzeichnisauswahl"
        '
        'ucDateiExplorer
        '
        Me.ucDateiExplorer.BackColor = System.Drawing.Color.Transparent
        Me.ucDateiExplorer.Location = New System.Drawing.Point(0, 497)
        Me.ucDateiExplorer.Margin = New System.Windows.Forms.Padding(28, 17, 28, 17)
        Me.ucDateiExplorer.Name = "ucDateiExplorer"
        Me.ucDateiExplorer.Size = New System.Drawing.Size(354, 583)
        Me.ucDateiExplorer.TabIndex = 1
        '
        'thumb
        '
        Me.thumb.AllowDropFiles = False
        Me.thumb.AllowMoveItems = False
        Me.thumb.BackColor = System.Drawing.Color.DimGray
        Me.thumb.CheckBoxes = False
        Me.thumb.CheckBoxesMarginLeft = 0
        Me.thumb.CheckBoxesMarginTop = 0
        Me.thumb.DefaultItemTextPrefixe = "Page "
        Me.thumb.DisplayAnnotations = True
        Me.thumb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.thumb.HorizontalTextAlignment = GdPicture12.TextAlignment.TextAlignmentCenter
        Me.thumb.HotTracking = False
        Me.thumb.Location = New System.Drawing.Point(373, 0)
        Me.thumb.LockGdViewerEvents = False
        Me.thumb.MultiSelect = False
        Me.thumb.Name = "thumb"
        Me.thumb.OwnDrop = False
        Me.thumb.PauseThumbsLoading = False
        Me.thumb.PdfIncreaseTextContrast = False
        Me.thumb.PdfRasterizerEngine = GdPicture12.PdfRasterizerEngine.All
        Me.thumb.PreloadAllItems = True
        Me.thumb.RotateExif = True
        Me.thumb.SelectedThumbnailBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.thumb.ShowText = True
        Me.thumb.Size = New System.Drawing.Size(659, 625)
        Me.thumb.TabIndex = 0
        Me.thumb.TextMarginLeft = 0
        Me.thumb.TextMarginTop = 0
        Me.thumb.ThumbnailAlignment = GdPicture12.ThumbnailAlignment.ImageOriginalSize
        Me.thumb.ThumbnailBackColor = System.Drawing.Color.DimGray
        Me.thumb.ThumbnailBorder = True
        Me.thumb.ThumbnailForeColor = System.Drawing.Color.Black
        Me.thumb.ThumbnailSize = New System.Drawing.Size(256, 256)
        Me.thumb.ThumbnailSpacing = New System.Drawing.Size(0, 0)
        Me.thumb.VerticalTextAlignment = GdPicture12.TextAlignment.TextAlignmentCenter
        '
        'pnlDPI
        '
        Me.pnlDPI.Controls.Add(Me.lblDPI)
        Me.pnlDPI.Controls.Add(Me.txtDPI)
        Me.pnlDPI.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDPI.Name = "pnlDPI"
        Me.pnlDPI.Size = New System.Drawing.Size(659, 34)
        Me.pnlDPI.TabIndex = 1
        '
        'lblDPI
        '
        Me.lblDPI.AutoSize = True
        Me.lblDPI.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDPI.Location = New System.Drawing.Point(8, 9)
        Me.lblDPI.Name = "lblDPI"
        Me.lblDPI.Text = "Auflösung beim Archivieren (DPI)"
        '
        'txtDPI
        '
        Me.txtDPI.Location = New System.Drawing.Point(280, 6)
        Me.txtDPI.Name = "txtDPI"
        Me.txtDPI.Size = New System.Drawing.Size(60, 23)
        Me.txtDPI.TabIndex = 0
        Me.txtDPI.Text = "200"
        '
        'frmPhoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1032, 625)
        Me.ControlBox = False
        Me.Controls.Add(Me.thumb)
        Me.Controls.Add(Me.pnlDPI)
        Me.Controls.Add(Me.NavigationBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPhoto"
        Me.Text = "Photo-Manager"
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarPatient As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarDoku As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucPatientenkontakt As ucPatientenkontakt
    Friend WithEvents ucDokumentation As ucDokumentation
    Friend WithEvents navBarExplorer As Elegant.Ui.NavigationBarGroup
    Friend WithEvents thumb As GdPicture12.ThumbnailEx
    Friend WithEvents pnlDPI As System.Windows.Forms.Panel
    Friend WithEvents lblDPI As System.Windows.Forms.Label
    Friend WithEvents txtDPI As System.Windows.Forms.TextBox
    Friend WithEvents ucDateiExplorer As ucDateiExplorer
End Class
