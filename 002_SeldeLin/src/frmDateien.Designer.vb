<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDateien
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
        Me.navBarArchiv = New Elegant.Ui.NavigationBarGroup()
        Me.ucPatientenkontakt = New SeldeLin.ucPatientenkontakt()
        Me.navBarDoku = New Elegant.Ui.NavigationBarGroup()
        Me.ucDokumentation = New SeldeLin.ucDokumentation()
        Me.navBarFax = New Elegant.Ui.NavigationBarGroup()
        Me.ucDateiExplorer = New SeldeLin.ucDateiExplorer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optSaveSelect = New System.Windows.Forms.RadioButton()
        Me.optSaveAll = New System.Windows.Forms.RadioButton()
        Me.Dateiliste = New System.Windows.Forms.ListView()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NavigationBar
        '
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.navBarArchiv, Me.navBarDoku, Me.navBarFax})
        Me.NavigationBar.Id = "f86627a3-4f6d-4c1d-9a15-8d431b6dface"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(369, 620)
        Me.NavigationBar.TabIndex = 0
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'navBarArchiv
        '
        Me.navBarArchiv.ContentControl = Me.ucPatientenkontakt
        Me.navBarArchiv.SmallImage = My.Resources.Resources.UserGroupHome2
        Me.navBarArchiv.Title = "   Wohin archivieren?"
        '
        'ucPatientenkontakt
        '
        Me.ucPatientenkontakt.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt.Location = New System.Drawing.Point(0, 31)
        Me.ucPatientenkontakt.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPatientenkontakt.Name = "ucPatientenkontakt"
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(350, 189)
        Me.ucPatientenkontakt.TabIndex = 2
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
        Me.ucDokumentation.Location = New System.Drawing.Point(0, 251)
        Me.ucDokumentation.Margin = New System.Windows.Forms.Padding(4)
        Me.ucDokumentation.Name = "ucDokumentation"
        Me.ucDokumentation.Size = New System.Drawing.Size(350, 212)
        Me.ucDokumentation.TabIndex = 3
        '
        'navBarFax
        '
        Me.navBarFax.ContentControl = Me.ucDateiExplorer
        Me.navBarFax.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.StarContentSize
        Me.navBarFax.SmallImage = My.Resources.Resources.Folder1
        Me.navBarFax.Title = "   Verzeichnisauswahl"
        '
        'ucDateiExplorer
        '
        Me.ucDateiExplorer.BackColor = System.Drawing.Color.Transparent
        Me.ucDateiExplorer.Location = New System.Drawing.Point(0, 494)
        Me.ucDateiExplorer.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.ucDateiExplorer.Name = "ucDateiExplorer"
        Me.ucDateiExplorer.Size = New System.Drawing.Size(350, 1734)
        Me.ucDateiExplorer.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.optSaveSelect)
        Me.Panel1.Controls.Add(Me.optSaveAll)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(369, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(668, 80)
        Me.Panel1.TabIndex = 1
        '
        'optSaveSelect
        '
        Me.optSaveSelect.AutoSize = True
        Me.optSaveSelect.Checked = True
        Me.optSaveSelect.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.optSaveSelect.Location = New System.Drawing.Point(14, 41)
        Me.optSaveSelect.Name = "optSaveSelect"
        Me.optSaveSelect.Size = New System.Drawing.Size(321, 20)
        Me.optSaveSelect.TabIndex = 1
        Me.optSaveSelect.TabStop = True
        Me.optSaveSelect.Text = "Nur die unten markierten Dateien archivieren"
        Me.optSaveSelect.UseVisualStyleBackColor = True
        '
        'optSaveAll
        '
        Me.optSaveAll.AutoSize = True
        Me.optSaveAll.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.optSaveAll.Location = New System.Drawing.Point(14, 12)
        Me.optSaveAll.Name = "optSaveAll"
        Me.optSaveAll.Size = New System.Drawing.Size(463, 20)
        Me.optSaveAll.TabIndex = 0
        Me.optSaveAll.Text = "Das gesamte Verzeichnis mit allen Unterverzeichnissen archivieren"
        Me.optSaveAll.UseVisualStyleBackColor = True
        '
        'Dateiliste
        '
        Me.Dateiliste.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Dateiliste.CheckBoxes = True
        Me.Dateiliste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dateiliste.FullRowSelect = True
        Me.Dateiliste.Location = New System.Drawing.Point(369, 80)
        Me.Dateiliste.Name = "Dateiliste"
        Me.Dateiliste.Size = New System.Drawing.Size(668, 540)
        Me.Dateiliste.TabIndex = 2
        Me.Dateiliste.UseCompatibleStateImageBehavior = False
        '
        'frmDateien
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1037, 620)
        Me.ControlBox = False
        Me.Controls.Add(Me.Dateiliste)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.NavigationBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDateien"
        Me.Text = "Datei-Manager"
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarArchiv As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarDoku As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucPatientenkontakt As ucPatientenkontakt
    Friend WithEvents ucDokumentation As ucDokumentation
    Friend WithEvents navBarFax As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucDateiExplorer As SeldeLin.ucDateiExplorer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents optSaveSelect As RadioButton
    Friend WithEvents optSaveAll As RadioButton
    Friend WithEvents Dateiliste As ListView
End Class
