<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFax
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
        Me.ucFaxJournal = New SeldeLin.ucFaxJournal()
        Me.ucViewer = New SeldeLin.ucViewer()
        Me.bkOCR = New System.ComponentModel.BackgroundWorker()
        Me.UcViewerNeu1 = New SeldeLin.ucViewerNeu()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavigationBar
        '
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.navBarArchiv, Me.navBarDoku, Me.navBarFax})
        Me.NavigationBar.Id = "510e5455-c690-47d8-99a2-644613033f10"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(358, 728)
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
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(356, 193)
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
        Me.ucDokumentation.Location = New System.Drawing.Point(0, 255)
        Me.ucDokumentation.Margin = New System.Windows.Forms.Padding(4)
        Me.ucDokumentation.Name = "ucDokumentation"
        Me.ucDokumentation.Size = New System.Drawing.Size(356, 216)
        Me.ucDokumentation.TabIndex = 2
        '
        'navBarFax
        '
        Me.navBarFax.ContentControl = Me.ucFaxJournal
        Me.navBarFax.SmallImage = My.Resources.Resources.Email_Inbox1
        Me.navBarFax.Title = "   Fax Journal"
        '
        'ucFaxJournal
        '
        Me.ucFaxJournal.BackColor = System.Drawing.Color.Transparent
        Me.ucFaxJournal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucFaxJournal.Location = New System.Drawing.Point(0, 502)
        Me.ucFaxJournal.Margin = New System.Windows.Forms.Padding(4)
        Me.ucFaxJournal.Name = "ucFaxJournal"
        Me.ucFaxJournal.Size = New System.Drawing.Size(356, 173)
        Me.ucFaxJournal.TabIndex = 2
        '
        'ucViewer
        '
        Me.ucViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucViewer.Location = New System.Drawing.Point(358, 0)
        Me.ucViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ucViewer.Name = "ucViewer"
        Me.ucViewer.Size = New System.Drawing.Size(770, 728)
        Me.ucViewer.TabIndex = 1
        Me.ucViewer.Visible = False
        '
        'bkOCR
        '
        '
        'UcViewerNeu1
        '
        Me.UcViewerNeu1._copyGdpIdVorschau = CType(0, Long)
        Me.UcViewerNeu1._gdpIDVorschau = CType(0, Long)
        Me.UcViewerNeu1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcViewerNeu1.Dokument = Nothing
        Me.UcViewerNeu1.Enabled = False
        Me.UcViewerNeu1.Location = New System.Drawing.Point(358, 0)
        Me.UcViewerNeu1.Margin = New System.Windows.Forms.Padding(2)
        Me.UcViewerNeu1.Name = "UcViewerNeu1"
        Me.UcViewerNeu1.Size = New System.Drawing.Size(770, 728)
        Me.UcViewerNeu1.TabIndex = 2
        '
        'frmFax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1128, 728)
        Me.ControlBox = False
        Me.Controls.Add(Me.UcViewerNeu1)
        Me.Controls.Add(Me.ucViewer)
        Me.Controls.Add(Me.NavigationBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmFax"
        Me.Text = "Fax-Manager"
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarArchiv As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navBarDoku As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucPatientenkontakt As SeldeLin.ucPatientenkontakt
    Friend WithEvents ucDokumentation As SeldeLin.ucDokumentation
    Friend WithEvents navBarFax As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucViewer As SeldeLin.ucViewer
    Friend WithEvents bkOCR As System.ComponentModel.BackgroundWorker
    Friend WithEvents ucFaxJournal As SeldeLin.ucFaxJournal
    Friend WithEvents UcViewerNeu1 As SeldeLin.ucViewerNeu
End Class
