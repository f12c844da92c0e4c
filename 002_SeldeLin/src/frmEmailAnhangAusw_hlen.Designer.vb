<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailAnhangAuswählen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailAnhangAuswählen))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GbArchivierung = New System.Windows.Forms.GroupBox()
        Me.CbAusgewählteAnhängeArchivieren = New System.Windows.Forms.CheckBox()
        Me.CbGesammteEmailArchivieren = New System.Windows.Forms.CheckBox()
        Me.GbDokumentation = New System.Windows.Forms.GroupBox()
        Me.CbManuelBeschriftung = New System.Windows.Forms.CheckBox()
        Me.CbAutoBeschriftung = New System.Windows.Forms.CheckBox()
        Me.Btn_Archivieren = New System.Windows.Forms.Button()
        Me.clbEmailAnhänge = New Elegant.Ui.CheckedListBox()
        Me.UcViewerNeu1 = New SeldeLin.ucViewerNeu()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GbArchivierung.SuspendLayout()
        Me.GbDokumentation.SuspendLayout()
        CType(Me.clbEmailAnhänge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.SplitContainer1.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SplitContainer1.Panel1.Controls.Add(Me.GbArchivierung)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GbDokumentation)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Btn_Archivieren)
        Me.SplitContainer1.Panel1.Controls.Add(Me.clbEmailAnhänge)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UcViewerNeu1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1390, 518)
        Me.SplitContainer1.SplitterDistance = 313
        Me.SplitContainer1.TabIndex = 0
        '
        'GbArchivierung
        '
        Me.GbArchivierung.Controls.Add(Me.CbAusgewählteAnhängeArchivieren)
        Me.GbArchivierung.Controls.Add(Me.CbGesammteEmailArchivieren)
        Me.GbArchivierung.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbArchivierung.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbArchivierung.Location = New System.Drawing.Point(0, 321)
        Me.GbArchivierung.Name = "GbArchivierung"
        Me.GbArchivierung.Size = New System.Drawing.Size(313, 75)
        Me.GbArchivierung.TabIndex = 4
        Me.GbArchivierung.TabStop = False
        Me.GbArchivierung.Text = "Archivierung"
        '
        'CbAusgewählteAnhängeArchivieren
        '
        Me.CbAusgewählteAnhängeArchivieren.AutoSize = True
        Me.CbAusgewählteAnhängeArchivieren.BackColor = System.Drawing.Color.Transparent
        Me.CbAusgewählteAnhängeArchivieren.Dock = System.Windows.Forms.DockStyle.Top
        Me.CbAusgewählteAnhängeArchivieren.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbAusgewählteAnhängeArchivieren.Location = New System.Drawing.Point(3, 39)
        Me.CbAusgewählteAnhängeArchivieren.Name = "CbAusgewählteAnhängeArchivieren"
        Me.CbAusgewählteAnhängeArchivieren.Size = New System.Drawing.Size(307, 20)
        Me.CbAusgewählteAnhängeArchivieren.TabIndex = 1
        Me.CbAusgewählteAnhängeArchivieren.Text = "einzele Anhänge als Dokument archivieren"
        Me.CbAusgewählteAnhängeArchivieren.UseVisualStyleBackColor = False
        '
        'CbGesammteEmailArchivieren
        '
        Me.CbGesammteEmailArchivieren.AutoSize = True
        Me.CbGesammteEmailArchivieren.BackColor = System.Drawing.Color.Transparent
        Me.CbGesammteEmailArchivieren.Checked = True
        Me.CbGesammteEmailArchivieren.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CbGesammteEmailArchivieren.Dock = System.Windows.Forms.DockStyle.Top
        Me.CbGesammteEmailArchivieren.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbGesammteEmailArchivieren.Location = New System.Drawing.Point(3, 19)
        Me.CbGesammteEmailArchivieren.Name = "CbGesammteEmailArchivieren"
        Me.CbGesammteEmailArchivieren.Size = New System.Drawing.Size(307, 20)
        Me.CbGesammteEmailArchivieren.TabIndex = 0
        Me.CbGesammteEmailArchivieren.Text = "Alle Dokumente als E-Mail archivieren"
        Me.CbGesammteEmailArchivieren.UseVisualStyleBackColor = False
        '
        'GbDokumentation
        '
        Me.GbDokumentation.Controls.Add(Me.CbManuelBeschriftung)
        Me.GbDokumentation.Controls.Add(Me.CbAutoBeschriftung)
        Me.GbDokumentation.Dock = System.Windows.Forms.DockStyle.Top
        Me.GbDokumentation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbDokumentation.Location = New System.Drawing.Point(0, 246)
        Me.GbDokumentation.Name = "GbDokumentation"
        Me.GbDokumentation.Size = New System.Drawing.Size(313, 75)
        Me.GbDokumentation.TabIndex = 3
        Me.GbDokumentation.TabStop = False
        Me.GbDokumentation.Text = "Dokumentation"
        '
        'CbManuelBeschriftung
        '
        Me.CbManuelBeschriftung.AutoSize = True
        Me.CbManuelBeschriftung.BackColor = System.Drawing.Color.Transparent
        Me.CbManuelBeschriftung.Dock = System.Windows.Forms.DockStyle.Top
        Me.CbManuelBeschriftung.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbManuelBeschriftung.Location = New System.Drawing.Point(3, 39)
        Me.CbManuelBeschriftung.Name = "CbManuelBeschriftung"
        Me.CbManuelBeschriftung.Size = New System.Drawing.Size(307, 20)
        Me.CbManuelBeschriftung.TabIndex = 5
        Me.CbManuelBeschriftung.Text = "manuelle Dokumentation"
        Me.CbManuelBeschriftung.UseVisualStyleBackColor = False
        '
        'CbAutoBeschriftung
        '
        Me.CbAutoBeschriftung.AutoSize = True
        Me.CbAutoBeschriftung.BackColor = System.Drawing.Color.Transparent
        Me.CbAutoBeschriftung.Checked = True
        Me.CbAutoBeschriftung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CbAutoBeschriftung.Dock = System.Windows.Forms.DockStyle.Top
        Me.CbAutoBeschriftung.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbAutoBeschriftung.Location = New System.Drawing.Point(3, 19)
        Me.CbAutoBeschriftung.Name = "CbAutoBeschriftung"
        Me.CbAutoBeschriftung.Size = New System.Drawing.Size(307, 20)
        Me.CbAutoBeschriftung.TabIndex = 4
        Me.CbAutoBeschriftung.Text = "automatische Dokumentation"
        Me.CbAutoBeschriftung.UseVisualStyleBackColor = False
        '
        'Btn_Archivieren
        '
        Me.Btn_Archivieren.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Archivieren.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Btn_Archivieren.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Archivieren.Location = New System.Drawing.Point(0, 479)
        Me.Btn_Archivieren.Name = "Btn_Archivieren"
        Me.Btn_Archivieren.Size = New System.Drawing.Size(313, 39)
        Me.Btn_Archivieren.TabIndex = 2
        Me.Btn_Archivieren.Text = "Archivieren"
        Me.Btn_Archivieren.UseVisualStyleBackColor = False
        '
        'clbEmailAnhänge
        '
        Me.clbEmailAnhänge.AutoScroll = True
        Me.clbEmailAnhänge.BackColor = System.Drawing.Color.Transparent
        Me.clbEmailAnhänge.Dock = System.Windows.Forms.DockStyle.Top
        Me.clbEmailAnhänge.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbEmailAnhänge.Id = "f8e901af-99f6-433e-9743-6162d3a9ce44"
        Me.clbEmailAnhänge.Location = New System.Drawing.Point(0, 0)
        Me.clbEmailAnhänge.Margin = New System.Windows.Forms.Padding(4)
        Me.clbEmailAnhänge.Name = "clbEmailAnhänge"
        Me.clbEmailAnhänge.Size = New System.Drawing.Size(313, 246)
        Me.clbEmailAnhänge.TabIndex = 1
        '
        'UcViewerNeu1
        '
        Me.UcViewerNeu1._copyGdpIdVorschau = 0
        Me.UcViewerNeu1._gdpIDVorschau = 0
        Me.UcViewerNeu1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcViewerNeu1.Dokument = Nothing
        Me.UcViewerNeu1.Enabled = False
        Me.UcViewerNeu1.Location = New System.Drawing.Point(0, 0)
        Me.UcViewerNeu1.Name = "UcViewerNeu1"
        Me.UcViewerNeu1.Size = New System.Drawing.Size(1073, 518)
        Me.UcViewerNeu1.TabIndex = 0
        '
        'frmEmailAnhangAuswählen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.ClientSize = New System.Drawing.Size(1390, 518)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEmailAnhangAuswählen"
        Me.Text = "frmEmailAnhangAuswählen"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GbArchivierung.ResumeLayout(False)
        Me.GbArchivierung.PerformLayout()
        Me.GbDokumentation.ResumeLayout(False)
        Me.GbDokumentation.PerformLayout()
        CType(Me.clbEmailAnhänge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As Windows.Forms.SplitContainer
    Friend WithEvents UcViewerNeu1 As ucViewerNeu
    Friend WithEvents clbEmailAnhänge As Elegant.Ui.CheckedListBox
    Friend WithEvents Btn_Archivieren As Windows.Forms.Button
    Friend WithEvents CbAusgewählteAnhängeArchivieren As Windows.Forms.CheckBox
    Friend WithEvents CbGesammteEmailArchivieren As Windows.Forms.CheckBox
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroup2 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroup3 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents GbArchivierung As Windows.Forms.GroupBox
    Friend WithEvents GbDokumentation As Windows.Forms.GroupBox
    Friend WithEvents CbManuelBeschriftung As Windows.Forms.CheckBox
    Friend WithEvents CbAutoBeschriftung As Windows.Forms.CheckBox
End Class
