<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreenShot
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
        Me.NavigationBarGroup1 = New Elegant.Ui.NavigationBarGroup()
        Me.ucPatientenkontakt = New SeldeLin.ucPatientenkontakt()
        Me.NavigationBarGroup2 = New Elegant.Ui.NavigationBarGroup()
        Me.ucDokumentation = New SeldeLin.ucDokumentation()
        Me.ucViewer = New SeldeLin.ucViewer()
        Me.UcViewerNeu1 = New SeldeLin.ucViewerNeu()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavigationBar
        '
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.NavigationBarGroup1, Me.NavigationBarGroup2})
        Me.NavigationBar.Id = "66377e74-b02a-4928-b55d-2c017adca9a1"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(369, 681)
        Me.NavigationBar.TabIndex = 0
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'NavigationBarGroup1
        '
        Me.NavigationBarGroup1.ContentControl = Me.ucPatientenkontakt
        Me.NavigationBarGroup1.SmallImage = My.Resources.Resources.UserGroupHome2
        Me.NavigationBarGroup1.Title = "   Wohin archivieren?"
        '
        'ucPatientenkontakt
        '
        Me.ucPatientenkontakt.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt.Location = New System.Drawing.Point(0, 31)
        Me.ucPatientenkontakt.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPatientenkontakt.Name = "ucPatientenkontakt"
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(367, 193)
        Me.ucPatientenkontakt.TabIndex = 2
        '
        'NavigationBarGroup2
        '
        Me.NavigationBarGroup2.ContentControl = Me.ucDokumentation
        Me.NavigationBarGroup2.SmallImage = My.Resources.Resources.Notepad2
        Me.NavigationBarGroup2.Title = "   Dokumentation"
        '
        'ucDokumentation
        '
        Me.ucDokumentation.BackColor = System.Drawing.Color.Transparent
        Me.ucDokumentation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucDokumentation.Location = New System.Drawing.Point(0, 255)
        Me.ucDokumentation.Margin = New System.Windows.Forms.Padding(4)
        Me.ucDokumentation.Name = "ucDokumentation"
        Me.ucDokumentation.Size = New System.Drawing.Size(367, 212)
        Me.ucDokumentation.TabIndex = 1
        '
        'ucViewer
        '
        Me.ucViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucViewer.Location = New System.Drawing.Point(369, 0)
        Me.ucViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ucViewer.Name = "ucViewer"
        Me.ucViewer.Size = New System.Drawing.Size(769, 681)
        Me.ucViewer.TabIndex = 1
        Me.ucViewer.Visible = False
        '
        'UcViewerNeu1
        '
        Me.UcViewerNeu1._copyGdpIdVorschau = 0
        Me.UcViewerNeu1._gdpIDVorschau = 0
        Me.UcViewerNeu1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcViewerNeu1.Dokument = Nothing
        Me.UcViewerNeu1.Enabled = False
        Me.UcViewerNeu1.Location = New System.Drawing.Point(369, 0)
        Me.UcViewerNeu1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UcViewerNeu1.Name = "UcViewerNeu1"
        Me.UcViewerNeu1.Size = New System.Drawing.Size(769, 681)
        Me.UcViewerNeu1.TabIndex = 2
        '
        'frmScreenShot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1138, 681)
        Me.ControlBox = False
        Me.Controls.Add(Me.UcViewerNeu1)
        Me.Controls.Add(Me.ucViewer)
        Me.Controls.Add(Me.NavigationBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmScreenShot"
        Me.Text = "ScreenShot"
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucPatientenkontakt As ucPatientenkontakt
    Friend WithEvents NavigationBarGroup2 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucDokumentation As ucDokumentation
    Friend WithEvents NavigationBarGroup3 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucViewer As ucViewer
    Friend WithEvents UcViewerNeu1 As ucViewerNeu
End Class
