<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImage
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
        Me.components = New System.ComponentModel.Container()
        Me.NavigationBar = New Elegant.Ui.GroupedNavigationBar()
        Me.navBarPatient = New Elegant.Ui.NavigationBarGroup()
        Me.ucPatientenkontakt1 = New SeldeLin.ucPatientenkontakt()
        Me.navBarDoku = New Elegant.Ui.NavigationBarGroup()
        Me.ucDokumentation1 = New SeldeLin.ucDokumentation()
        Me.navBarVorlage = New Elegant.Ui.NavigationBarGroup()
        Me.ucThumb1 = New SeldeLin.ucThumb()
        Me.ucViewer1 = New SeldeLin.ucViewer()
        Me.tmrAddAnn = New System.Windows.Forms.Timer(Me.components)
        Me.UcViewerNeu1 = New SeldeLin.ucViewerNeu()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavigationBar
        '
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.navBarPatient, Me.navBarDoku, Me.navBarVorlage})
        Me.NavigationBar.Id = "9ba32a5f-a994-4ff8-b88c-98d0a2192b27"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(370, 709)
        Me.NavigationBar.TabIndex = 0
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'navBarPatient
        '
        Me.navBarPatient.ContentControl = Me.ucPatientenkontakt1
        Me.navBarPatient.SmallImage = My.Resources.Resources.UserGroupHome2
        Me.navBarPatient.Title = "   Wohin archivieren?"
        '
        'ucPatientenkontakt1
        '
        Me.ucPatientenkontakt1.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt1.Location = New System.Drawing.Point(0, -96)
        Me.ucPatientenkontakt1.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPatientenkontakt1.Name = "ucPatientenkontakt1"
        Me.ucPatientenkontakt1.Size = New System.Drawing.Size(351, 188)
        Me.ucPatientenkontakt1.TabIndex = 1
        '
        'navBarDoku
        '
        Me.navBarDoku.ContentControl = Me.ucDokumentation1
        Me.navBarDoku.SmallImage = My.Resources.Resources.Notepad2
        Me.navBarDoku.Title = "   Dokumentation"
        '
        'ucDokumentation1
        '
        Me.ucDokumentation1.BackColor = System.Drawing.Color.Transparent
        Me.ucDokumentation1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucDokumentation1.Location = New System.Drawing.Point(0, 123)
        Me.ucDokumentation1.Margin = New System.Windows.Forms.Padding(4)
        Me.ucDokumentation1.Name = "ucDokumentation1"
        Me.ucDokumentation1.Size = New System.Drawing.Size(351, 212)
        Me.ucDokumentation1.TabIndex = 1
        '
        'navBarVorlage
        '
        Me.navBarVorlage.ContentControl = Me.ucThumb1
        Me.navBarVorlage.SmallImage = My.Resources.Resources.Folder1
        Me.navBarVorlage.Title = "   Vorlagen"
        '
        'ucThumb1
        '
        Me.ucThumb1.BackColor = System.Drawing.Color.Transparent
        Me.ucThumb1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucThumb1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucThumb1.Location = New System.Drawing.Point(0, 366)
        Me.ucThumb1.Margin = New System.Windows.Forms.Padding(5)
        Me.ucThumb1.Name = "ucThumb1"
        Me.ucThumb1.Size = New System.Drawing.Size(351, 342)
        Me.ucThumb1.TabIndex = 1
        '
        'ucViewer1
        '
        Me.ucViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucViewer1.Location = New System.Drawing.Point(370, 0)
        Me.ucViewer1.Margin = New System.Windows.Forms.Padding(4)
        Me.ucViewer1.Name = "ucViewer1"
        Me.ucViewer1.Size = New System.Drawing.Size(712, 709)
        Me.ucViewer1.TabIndex = 1
        Me.ucViewer1.Visible = False
        '
        'tmrAddAnn
        '
        Me.tmrAddAnn.Interval = 200
        '
        'UcViewerNeu1
        '
        Me.UcViewerNeu1._copyGdpIdVorschau = 0
        Me.UcViewerNeu1._gdpIDVorschau = 0
        Me.UcViewerNeu1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcViewerNeu1.Dokument = Nothing
        Me.UcViewerNeu1.Enabled = False
        Me.UcViewerNeu1.Location = New System.Drawing.Point(370, 0)
        Me.UcViewerNeu1.Margin = New System.Windows.Forms.Padding(4)
        Me.UcViewerNeu1.Name = "UcViewerNeu1"
        Me.UcViewerNeu1.Size = New System.Drawing.Size(712, 709)
        Me.UcViewerNeu1.TabIndex = 2
        '
        'frmImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1082, 709)
        Me.ControlBox = False
        Me.Controls.Add(Me.UcViewerNeu1)
        Me.Controls.Add(Me.ucViewer1)
        Me.Controls.Add(Me.NavigationBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmImage"
        Me.Text = "ImageTool"
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarPatient As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucPatientenkontakt As ucPatientenkontakt
    Friend WithEvents navBarDoku As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucDokumentation As ucDokumentation
    Friend WithEvents navBarVorlage As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucThumb As ucThumb
    Friend WithEvents ucViewer As ucViewer
    Friend WithEvents ucPatientenkontakt1 As ucPatientenkontakt
    Friend WithEvents ucDokumentation1 As ucDokumentation
    Friend WithEvents ucThumb1 As ucThumb
    Friend WithEvents ucViewer1 As ucViewer
    Friend WithEvents tmrAddAnn As System.Windows.Forms.Timer
    Friend WithEvents UcViewerNeu1 As ucViewerNeu
End Class
