<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeMail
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
        Me.navPat = New Elegant.Ui.NavigationBarGroup()
        Me.ucPatientenkontakt = New SeldeLin.ucPatientenkontakt()
        Me.navDoku = New Elegant.Ui.NavigationBarGroup()
        Me.ucDokumentation = New SeldeLin.ucDokumentation()
        Me.navEMail = New Elegant.Ui.NavigationBarGroup()
        Me.ucEMail = New SeldeLin.ucEMail()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.Lb_Bitte_warten = New System.Windows.Forms.Label()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.Lb_Bitte_warten_2 = New System.Windows.Forms.Label()
        Me.ucMailViewer = New SeldeLin.ucMailViewer()
        Me.pnlAttachments = New System.Windows.Forms.FlowLayoutPanel()
        Me.tmrGridDblClick = New System.Windows.Forms.Timer(Me.components)
        Me.cMenüGelöscht = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VerschiebenNachPosteingangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerschiebenNachToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerschiebenNachEntwürfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Bitte_Warten_Timer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cMenüGelöscht.SuspendLayout()
        Me.SuspendLayout()
        '
        'NavigationBar
        '
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.navPat, Me.navDoku, Me.navEMail})
        Me.NavigationBar.Id = "db1012ef-cf21-4514-95ac-405bb635850c"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(369, 589)
        Me.NavigationBar.TabIndex = 1
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'navPat
        '
        Me.navPat.ContentControl = Me.ucPatientenkontakt
        Me.navPat.SmallImage = My.Resources.Resources.UserGroupHome2
        Me.navPat.Title = "   Wohin archivieren?"
        '
        'ucPatientenkontakt
        '
        Me.ucPatientenkontakt.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt.Location = New System.Drawing.Point(0, 39)
        Me.ucPatientenkontakt.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPatientenkontakt.Name = "ucPatientenkontakt"
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(350, 194)
        Me.ucPatientenkontakt.TabIndex = 2
        '
        'navDoku
        '
        Me.navDoku.ContentControl = Me.ucDokumentation
        Me.navDoku.SmallImage = My.Resources.Resources.Notepad2
        Me.navDoku.Title = "   Dokumentation"
        '
        'ucDokumentation
        '
        Me.ucDokumentation.BackColor = System.Drawing.Color.Transparent
        Me.ucDokumentation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucDokumentation.Location = New System.Drawing.Point(0, 272)
        Me.ucDokumentation.Margin = New System.Windows.Forms.Padding(4)
        Me.ucDokumentation.Name = "ucDokumentation"
        Me.ucDokumentation.Size = New System.Drawing.Size(350, 212)
        Me.ucDokumentation.TabIndex = 2
        '
        'navEMail
        '
        Me.navEMail.ContentControl = Me.ucEMail
        Me.navEMail.SmallImage = My.Resources.Resources.Email_Inbox1
        Me.navEMail.Title = "   E-Mail Ordner"
        '
        'ucEMail
        '
        Me.ucEMail.AllowDrop = True
        Me.ucEMail.BackColor = System.Drawing.Color.Transparent
        Me.ucEMail.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucEMail.Location = New System.Drawing.Point(0, 523)
        Me.ucEMail.Margin = New System.Windows.Forms.Padding(4)
        Me.ucEMail.Name = "ucEMail"
        Me.ucEMail.Size = New System.Drawing.Size(350, 746)
        Me.ucEMail.TabIndex = 6
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(369, 0)
        Me.SplitContainer.Name = "SplitContainer"
        Me.SplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.Lb_Bitte_warten)
        Me.SplitContainer.Panel1.Controls.Add(Me.Grid)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.Lb_Bitte_warten_2)
        Me.SplitContainer.Panel2.Controls.Add(Me.ucMailViewer)
        Me.SplitContainer.Panel2.Controls.Add(Me.pnlAttachments)
        Me.SplitContainer.Size = New System.Drawing.Size(805, 589)
        Me.SplitContainer.SplitterDistance = 221
        Me.SplitContainer.TabIndex = 2
        '
        'Lb_Bitte_warten
        '
        Me.Lb_Bitte_warten.AutoSize = True
        Me.Lb_Bitte_warten.BackColor = System.Drawing.Color.White
        Me.Lb_Bitte_warten.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Bitte_warten.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Lb_Bitte_warten.Location = New System.Drawing.Point(3, 40)
        Me.Lb_Bitte_warten.Name = "Lb_Bitte_warten"
        Me.Lb_Bitte_warten.Size = New System.Drawing.Size(393, 23)
        Me.Lb_Bitte_warten.TabIndex = 6
        Me.Lb_Bitte_warten.Text = "Bitte warten, E-Mails werden geladen ..."
        Me.Lb_Bitte_warten.Visible = False
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToOrderColumns = True
        Me.Grid.AllowUserToResizeColumns = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.Margin = New System.Windows.Forms.Padding(4)
        Me.Grid.Name = "Grid"
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersVisible = False
        Me.Grid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(805, 221)
        Me.Grid.TabIndex = 5
        '
        'Lb_Bitte_warten_2
        '
        Me.Lb_Bitte_warten_2.AutoSize = True
        Me.Lb_Bitte_warten_2.BackColor = System.Drawing.Color.White
        Me.Lb_Bitte_warten_2.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Bitte_warten_2.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Lb_Bitte_warten_2.Location = New System.Drawing.Point(3, 83)
        Me.Lb_Bitte_warten_2.Name = "Lb_Bitte_warten_2"
        Me.Lb_Bitte_warten_2.Size = New System.Drawing.Size(393, 23)
        Me.Lb_Bitte_warten_2.TabIndex = 7
        Me.Lb_Bitte_warten_2.Text = "Bitte warten, E-Mails werden geladen ..."
        Me.Lb_Bitte_warten_2.Visible = False
        '
        'ucMailViewer
        '
        Me.ucMailViewer.BackColor = System.Drawing.Color.White
        Me.ucMailViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucMailViewer.Location = New System.Drawing.Point(0, 80)
        Me.ucMailViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ucMailViewer.Name = "ucMailViewer"
        Me.ucMailViewer.Size = New System.Drawing.Size(805, 284)
        Me.ucMailViewer.TabIndex = 18
        '
        'pnlAttachments
        '
        Me.pnlAttachments.AutoScroll = True
        Me.pnlAttachments.BackColor = System.Drawing.Color.White
        Me.pnlAttachments.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAttachments.Location = New System.Drawing.Point(0, 0)
        Me.pnlAttachments.Name = "pnlAttachments"
        Me.pnlAttachments.Size = New System.Drawing.Size(805, 80)
        Me.pnlAttachments.TabIndex = 17
        '
        'tmrGridDblClick
        '
        Me.tmrGridDblClick.Interval = 900
        '
        'cMenüGelöscht
        '
        Me.cMenüGelöscht.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cMenüGelöscht.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerschiebenNachPosteingangToolStripMenuItem, Me.VerschiebenNachToolStripMenuItem, Me.VerschiebenNachEntwürfeToolStripMenuItem})
        Me.cMenüGelöscht.Name = "ContextMenuStrip1"
        Me.cMenüGelöscht.Size = New System.Drawing.Size(278, 70)
        '
        'VerschiebenNachPosteingangToolStripMenuItem
        '
        Me.VerschiebenNachPosteingangToolStripMenuItem.Name = "VerschiebenNachPosteingangToolStripMenuItem"
        Me.VerschiebenNachPosteingangToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.VerschiebenNachPosteingangToolStripMenuItem.Text = "Verschieben nach Posteingang"
        '
        'VerschiebenNachToolStripMenuItem
        '
        Me.VerschiebenNachToolStripMenuItem.Name = "VerschiebenNachToolStripMenuItem"
        Me.VerschiebenNachToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.VerschiebenNachToolStripMenuItem.Text = "Verschieben nach Gesendet"
        '
        'VerschiebenNachEntwürfeToolStripMenuItem
        '
        Me.VerschiebenNachEntwürfeToolStripMenuItem.Name = "VerschiebenNachEntwürfeToolStripMenuItem"
        Me.VerschiebenNachEntwürfeToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.VerschiebenNachEntwürfeToolStripMenuItem.Text = "Verschieben nach Entwürfe"
        '
        'Bitte_Warten_Timer
        '
        Me.Bitte_Warten_Timer.Interval = 2000
        '
        'frmeMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(1174, 589)
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.NavigationBar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmeMail"
        Me.ShowInTaskbar = False
        Me.Text = "eMail"
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel1.PerformLayout()
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.Panel2.PerformLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cMenüGelöscht.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents navMail As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navPat As Elegant.Ui.NavigationBarGroup
    Friend WithEvents navDoku As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucPatientenkontakt As SeldeLin.ucPatientenkontakt
    Friend WithEvents ucDokumentation As SeldeLin.ucDokumentation
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents navEMail As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucEMail As SeldeLin.ucEMail
    Friend WithEvents pnlAttachments As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ucMailViewer As SeldeLin.ucMailViewer
    Friend WithEvents tmrGridDblClick As System.Windows.Forms.Timer
    Friend WithEvents cMenüGelöscht As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents VerschiebenNachPosteingangToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerschiebenNachToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerschiebenNachEntwürfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lb_Bitte_warten As System.Windows.Forms.Label
    Friend WithEvents Bitte_Warten_Timer As System.Windows.Forms.Timer
    Friend WithEvents Lb_Bitte_warten_2 As System.Windows.Forms.Label
End Class
