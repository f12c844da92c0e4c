<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVideo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVideo))
        Me.ucPatientenkontakt = New SeldeLin.ucPatientenkontakt()
        Me.ucDokumentation = New SeldeLin.ucDokumentation()
        Me.ucViewer = New SeldeLin.ucViewer()
        Me.NavigationBar = New Elegant.Ui.GroupedNavigationBar()
        Me.NavigationBarGroup1 = New Elegant.Ui.NavigationBarGroup()
        Me.NavigationBarGroup2 = New Elegant.Ui.NavigationBarGroup()
        Me.NavigationBarGroup4 = New Elegant.Ui.NavigationBarGroup()
        Me.ucVideo = New SeldeLin.ucVideo()
        Me.vcx = New AxVIDEOCAPXLib.AxVideoCapX()
        Me.tmrDirImport = New System.Windows.Forms.Timer(Me.components)
        Me.ComControl = New AxelriTra.AxComControl()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vcx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ucPatientenkontakt
        '
        Me.ucPatientenkontakt.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt.Location = New System.Drawing.Point(0, 35)
        Me.ucPatientenkontakt.Margin = New System.Windows.Forms.Padding(5)
        Me.ucPatientenkontakt.Name = "ucPatientenkontakt"
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(347, 193)
        Me.ucPatientenkontakt.TabIndex = 3
        '
        'ucDokumentation
        '
        Me.ucDokumentation.BackColor = System.Drawing.Color.Transparent
        Me.ucDokumentation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucDokumentation.Location = New System.Drawing.Point(0, 263)
        Me.ucDokumentation.Margin = New System.Windows.Forms.Padding(5)
        Me.ucDokumentation.Name = "ucDokumentation"
        Me.ucDokumentation.Size = New System.Drawing.Size(347, 216)
        Me.ucDokumentation.TabIndex = 3
        '
        'ucViewer
        '
        Me.ucViewer.Location = New System.Drawing.Point(683, 67)
        Me.ucViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ucViewer.Name = "ucViewer"
        Me.ucViewer.Size = New System.Drawing.Size(596, 456)
        Me.ucViewer.TabIndex = 3
        '
        'NavigationBar
        '
        Me.NavigationBar.CaptionVisible = False
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.NavigationBarGroup1, Me.NavigationBarGroup2, Me.NavigationBarGroup4})
        Me.NavigationBar.Id = "c9570b8d-7055-40bb-a6a5-76ad5cfb2df5"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(366, 721)
        Me.NavigationBar.TabIndex = 4
        Me.NavigationBar.Text = "GroupedNavigationBar1"
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'NavigationBarGroup1
        '
        Me.NavigationBarGroup1.ContentControl = Me.ucPatientenkontakt
        Me.NavigationBarGroup1.SmallImage = My.Resources.Resources.UserGroupHome2
        Me.NavigationBarGroup1.Title = "   Wohin archivieren?"
        '
        'NavigationBarGroup2
        '
        Me.NavigationBarGroup2.ContentControl = Me.ucDokumentation
        Me.NavigationBarGroup2.SmallImage = My.Resources.Resources.Notepad2
        Me.NavigationBarGroup2.Title = "   Dokumentation"
        '
        'NavigationBarGroup4
        '
        Me.NavigationBarGroup4.ContentControl = Me.ucVideo
        Me.NavigationBarGroup4.SmallImage = My.Resources.Resources.Configuration1
        Me.NavigationBarGroup4.Title = "   Einstellungen"
        '
        'ucVideo
        '
        Me.ucVideo.BackColor = System.Drawing.Color.Transparent
        Me.ucVideo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucVideo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ucVideo.Location = New System.Drawing.Point(0, 514)
        Me.ucVideo.Margin = New System.Windows.Forms.Padding(4)
        Me.ucVideo.Name = "ucVideo"
        Me.ucVideo.Size = New System.Drawing.Size(347, 450)
        Me.ucVideo.TabIndex = 6
        '
        'vcx
        '
        Me.vcx.Enabled = True
        Me.vcx.Location = New System.Drawing.Point(413, 44)
        Me.vcx.Name = "vcx"
        Me.vcx.OcxState = CType(resources.GetObject("vcx.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vcx.Size = New System.Drawing.Size(202, 124)
        Me.vcx.TabIndex = 5
        Me.vcx.Visible = False
        '
        'tmrDirImport
        '
        Me.tmrDirImport.Interval = 500
        '
        'ComControl
        '
        Me.ComControl.Enabled = True
        Me.ComControl.Location = New System.Drawing.Point(-200, -200)
        Me.ComControl.Name = "ComControl"
        Me.ComControl.OcxState = CType(resources.GetObject("ComControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ComControl.Size = New System.Drawing.Size(52, 50)
        Me.ComControl.TabIndex = 0
        Me.ComControl.Visible = False
        '
        'frmVideo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1362, 721)
        Me.ControlBox = False
        Me.Controls.Add(Me.ComControl)
        Me.Controls.Add(Me.vcx)
        Me.Controls.Add(Me.NavigationBar)
        Me.Controls.Add(Me.ucViewer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmVideo"
        Me.ShowInTaskbar = False
        Me.Text = "Video/Sono"
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vcx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucPatientenkontakt As ucPatientenkontakt
    Friend WithEvents ucDokumentation As ucDokumentation
    Friend WithEvents ucViewer As ucViewer
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroup2 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroup3 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroup4 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents vcx As AxVIDEOCAPXLib.AxVideoCapX
    Friend WithEvents tmrDirImport As System.Windows.Forms.Timer
    Friend WithEvents ucVideo As SeldeLin.ucVideo
    Friend WithEvents ComControl As AxelriTra.AxComControl

End Class
