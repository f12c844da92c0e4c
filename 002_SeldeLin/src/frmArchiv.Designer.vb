<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchiv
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchiv))
        Me.NavigationBarGroupItemsContainer2 = New Elegant.Ui.NavigationBarGroupItemsContainer()
        Me.NavigationBarGroupItemsContainer1 = New Elegant.Ui.NavigationBarGroupItemsContainer()
        Me.NavigationBar = New Elegant.Ui.GroupedNavigationBar()
        Me.NavigationBarGroup1 = New Elegant.Ui.NavigationBarGroup()
        Me.ucPatientenkontakt = New SeldeLin.ucPatientenkontakt()
        Me.NavigationBarGroup2 = New Elegant.Ui.NavigationBarGroup()
        Me.ucArchiv = New SeldeLin.ucArchiv()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Dateiliste = New System.Windows.Forms.ListView()
        Me.PanelEntpacken = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.UcViewerNeu1 = New SeldeLin.ucViewerNeu()
        Me.vcx = New AxVIDEOCAPXLib.AxVideoCapX()
        Me.pnlEMail = New System.Windows.Forms.Panel()
        Me.ucMailViewer = New SeldeLin.ucMailViewer()
        Me.pnlAttachments = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlMailHeader = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMailEmpfänger = New System.Windows.Forms.TextBox()
        Me.txtMailBetreff = New System.Windows.Forms.TextBox()
        Me.txtMailDatum = New System.Windows.Forms.TextBox()
        Me.txtMailAbsender = New System.Windows.Forms.TextBox()
        Me.cmdWeiterleiten = New Elegant.Ui.Button()
        Me.cmdAntworten = New Elegant.Ui.Button()
        Me.ucViewer = New SeldeLin.ucViewer()
        CType(Me.NavigationBarGroupItemsContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavigationBarGroupItemsContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelEntpacken.SuspendLayout()
        CType(Me.vcx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEMail.SuspendLayout()
        Me.pnlMailHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'NavigationBarGroupItemsContainer2
        '
        Me.NavigationBarGroupItemsContainer2.Id = "7be64d57-3039-44b3-b4ca-d0c63921f9a7"
        Me.NavigationBarGroupItemsContainer2.Location = New System.Drawing.Point(0, 446)
        Me.NavigationBarGroupItemsContainer2.Name = "NavigationBarGroupItemsContainer2"
        Me.NavigationBarGroupItemsContainer2.Size = New System.Drawing.Size(376, 10)
        Me.NavigationBarGroupItemsContainer2.TabIndex = 28
        '
        'NavigationBarGroupItemsContainer1
        '
        Me.NavigationBarGroupItemsContainer1.Id = "ba4ccc11-1a58-4687-9d75-727011b8d9f8"
        Me.NavigationBarGroupItemsContainer1.Location = New System.Drawing.Point(0, 43)
        Me.NavigationBarGroupItemsContainer1.Name = "NavigationBarGroupItemsContainer1"
        Me.NavigationBarGroupItemsContainer1.Size = New System.Drawing.Size(376, 10)
        Me.NavigationBarGroupItemsContainer1.TabIndex = 2
        '
        'NavigationBar
        '
        Me.NavigationBar.CaptionVisible = False
        Me.NavigationBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationBar.GroupHeaderFont = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationBar.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.NavigationBarGroup1, Me.NavigationBarGroup2})
        Me.NavigationBar.Id = "5f72d591-e46f-49c5-b83b-c6085a1c0a5a"
        Me.NavigationBar.Location = New System.Drawing.Point(0, 0)
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.Size = New System.Drawing.Size(365, 714)
        Me.NavigationBar.TabIndex = 24
        Me.NavigationBar.Text = "GroupedNavigationBar1"
        Me.NavigationBar.VisibleOutlookGroupHeadersCount = 0
        '
        'NavigationBarGroup1
        '
        Me.NavigationBarGroup1.ContentControl = Me.ucPatientenkontakt
        Me.NavigationBarGroup1.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Scaled
        Me.NavigationBarGroup1.SmallImage = My.Resources.Resources.Data_Server1
        Me.NavigationBarGroup1.Title = "   Archiv-Auswahl"
        '
        'ucPatientenkontakt
        '
        Me.ucPatientenkontakt.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt.Location = New System.Drawing.Point(0, 31)
        Me.ucPatientenkontakt.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPatientenkontakt.Name = "ucPatientenkontakt"
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(363, 180)
        Me.ucPatientenkontakt.TabIndex = 26
        '
        'NavigationBarGroup2
        '
        Me.NavigationBarGroup2.ContentControl = Me.ucArchiv
        Me.NavigationBarGroup2.ContentSizeMode = Elegant.Ui.NavigationBarGroupContentSizeMode.Scaled
        Me.NavigationBarGroup2.SmallImage = My.Resources.Resources.Data_Planner1
        Me.NavigationBarGroup2.Title = "   Archiv - Übersicht"
        '
        'ucArchiv
        '
        Me.ucArchiv.BackColor = System.Drawing.Color.Transparent
        Me.ucArchiv.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucArchiv.Location = New System.Drawing.Point(0, 242)
        Me.ucArchiv.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.ucArchiv.Name = "ucArchiv"
        Me.ucArchiv.Size = New System.Drawing.Size(363, 350)
        Me.ucArchiv.TabIndex = 26
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Dateiliste)
        Me.Panel1.Controls.Add(Me.PanelEntpacken)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(1146, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(546, 714)
        Me.Panel1.TabIndex = 29
        Me.Panel1.Visible = False
        '
        'Dateiliste
        '
        Me.Dateiliste.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Dateiliste.CheckBoxes = True
        Me.Dateiliste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dateiliste.FullRowSelect = True
        Me.Dateiliste.Location = New System.Drawing.Point(0, 65)
        Me.Dateiliste.Name = "Dateiliste"
        Me.Dateiliste.Size = New System.Drawing.Size(546, 649)
        Me.Dateiliste.TabIndex = 4
        Me.Dateiliste.UseCompatibleStateImageBehavior = False
        '
        'PanelEntpacken
        '
        Me.PanelEntpacken.Controls.Add(Me.Button2)
        Me.PanelEntpacken.Controls.Add(Me.Button1)
        Me.PanelEntpacken.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEntpacken.Location = New System.Drawing.Point(0, 0)
        Me.PanelEntpacken.Name = "PanelEntpacken"
        Me.PanelEntpacken.Size = New System.Drawing.Size(546, 65)
        Me.PanelEntpacken.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(255, 13)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(204, 39)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Alle Dateien entpacken"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(14, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(235, 39)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Markierte Dateien entpacken"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'UcViewerNeu1
        '
        Me.UcViewerNeu1._copyGdpIdVorschau = 0
        Me.UcViewerNeu1._gdpIDVorschau = 0
        Me.UcViewerNeu1.Dock = System.Windows.Forms.DockStyle.Right
        Me.UcViewerNeu1.Dokument = Nothing
        Me.UcViewerNeu1.Enabled = False
        Me.UcViewerNeu1.Location = New System.Drawing.Point(534, 0)
        Me.UcViewerNeu1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UcViewerNeu1.Name = "UcViewerNeu1"
        Me.UcViewerNeu1.Size = New System.Drawing.Size(327, 714)
        Me.UcViewerNeu1.TabIndex = 5
        '
        'vcx
        '
        Me.vcx.Dock = System.Windows.Forms.DockStyle.Right
        Me.vcx.Enabled = True
        Me.vcx.Location = New System.Drawing.Point(861, 0)
        Me.vcx.Name = "vcx"
        Me.vcx.OcxState = CType(resources.GetObject("vcx.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vcx.Size = New System.Drawing.Size(285, 714)
        Me.vcx.TabIndex = 30
        Me.vcx.Visible = False
        '
        'pnlEMail
        '
        Me.pnlEMail.Controls.Add(Me.ucMailViewer)
        Me.pnlEMail.Controls.Add(Me.pnlAttachments)
        Me.pnlEMail.Controls.Add(Me.pnlMailHeader)
        Me.pnlEMail.Location = New System.Drawing.Point(371, 65)
        Me.pnlEMail.Name = "pnlEMail"
        Me.pnlEMail.Size = New System.Drawing.Size(718, 492)
        Me.pnlEMail.TabIndex = 32
        Me.pnlEMail.Visible = False
        '
        'ucMailViewer
        '
        Me.ucMailViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucMailViewer.Location = New System.Drawing.Point(0, 175)
        Me.ucMailViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ucMailViewer.Name = "ucMailViewer"
        Me.ucMailViewer.Size = New System.Drawing.Size(718, 317)
        Me.ucMailViewer.TabIndex = 46
        '
        'pnlAttachments
        '
        Me.pnlAttachments.BackColor = System.Drawing.Color.White
        Me.pnlAttachments.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAttachments.Location = New System.Drawing.Point(0, 95)
        Me.pnlAttachments.Name = "pnlAttachments"
        Me.pnlAttachments.Size = New System.Drawing.Size(718, 80)
        Me.pnlAttachments.TabIndex = 45
        '
        'pnlMailHeader
        '
        Me.pnlMailHeader.BackColor = System.Drawing.Color.White
        Me.pnlMailHeader.Controls.Add(Me.Label6)
        Me.pnlMailHeader.Controls.Add(Me.Label5)
        Me.pnlMailHeader.Controls.Add(Me.Label4)
        Me.pnlMailHeader.Controls.Add(Me.txtMailEmpfänger)
        Me.pnlMailHeader.Controls.Add(Me.txtMailBetreff)
        Me.pnlMailHeader.Controls.Add(Me.txtMailDatum)
        Me.pnlMailHeader.Controls.Add(Me.txtMailAbsender)
        Me.pnlMailHeader.Controls.Add(Me.cmdWeiterleiten)
        Me.pnlMailHeader.Controls.Add(Me.cmdAntworten)
        Me.pnlMailHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMailHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlMailHeader.Name = "pnlMailHeader"
        Me.pnlMailHeader.Size = New System.Drawing.Size(718, 95)
        Me.pnlMailHeader.TabIndex = 43
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 92
        Me.Label6.Text = "Betreff:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 16)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "Empfangen am:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 16)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "Absender:"
        '
        'txtMailEmpfänger
        '
        Me.txtMailEmpfänger.BackColor = System.Drawing.Color.Maroon
        Me.txtMailEmpfänger.Location = New System.Drawing.Point(114, 69)
        Me.txtMailEmpfänger.Name = "txtMailEmpfänger"
        Me.txtMailEmpfänger.Size = New System.Drawing.Size(45, 23)
        Me.txtMailEmpfänger.TabIndex = 50
        Me.txtMailEmpfänger.Visible = False
        '
        'txtMailBetreff
        '
        Me.txtMailBetreff.Location = New System.Drawing.Point(145, 65)
        Me.txtMailBetreff.Name = "txtMailBetreff"
        Me.txtMailBetreff.Size = New System.Drawing.Size(409, 23)
        Me.txtMailBetreff.TabIndex = 49
        '
        'txtMailDatum
        '
        Me.txtMailDatum.Location = New System.Drawing.Point(145, 37)
        Me.txtMailDatum.Name = "txtMailDatum"
        Me.txtMailDatum.Size = New System.Drawing.Size(409, 23)
        Me.txtMailDatum.TabIndex = 48
        '
        'txtMailAbsender
        '
        Me.txtMailAbsender.Location = New System.Drawing.Point(145, 8)
        Me.txtMailAbsender.Name = "txtMailAbsender"
        Me.txtMailAbsender.Size = New System.Drawing.Size(409, 23)
        Me.txtMailAbsender.TabIndex = 47
        '
        'cmdWeiterleiten
        '
        Me.cmdWeiterleiten.Id = "c9438fe9-91bf-4f07-ae92-c6e989aef349"
        Me.cmdWeiterleiten.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdWeiterleiten.Location = New System.Drawing.Point(563, 50)
        Me.cmdWeiterleiten.Name = "cmdWeiterleiten"
        Me.cmdWeiterleiten.Size = New System.Drawing.Size(146, 38)
        Me.cmdWeiterleiten.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Email_Open_Out1)})
        Me.cmdWeiterleiten.TabIndex = 46
        Me.cmdWeiterleiten.Text = "      Weiterleiten"
        '
        'cmdAntworten
        '
        Me.cmdAntworten.Id = "da49f72a-1782-49a6-9606-6b8fe6f7378c"
        Me.cmdAntworten.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAntworten.Location = New System.Drawing.Point(563, 7)
        Me.cmdAntworten.Name = "cmdAntworten"
        Me.cmdAntworten.Size = New System.Drawing.Size(146, 38)
        Me.cmdAntworten.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Email_Open_In)})
        Me.cmdAntworten.TabIndex = 45
        Me.cmdAntworten.Text = "      Antworten"
        '
        'ucViewer
        '
        Me.ucViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucViewer.Location = New System.Drawing.Point(365, 0)
        Me.ucViewer.Name = "ucViewer"
        Me.ucViewer.Size = New System.Drawing.Size(169, 714)
        Me.ucViewer.TabIndex = 31
        Me.ucViewer.Visible = False
        '
        'frmArchiv
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1692, 714)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlEMail)
        Me.Controls.Add(Me.ucViewer)
        Me.Controls.Add(Me.UcViewerNeu1)
        Me.Controls.Add(Me.vcx)
        Me.Controls.Add(Me.NavigationBar)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmArchiv"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Archiv"
        CType(Me.NavigationBarGroupItemsContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavigationBarGroupItemsContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.PanelEntpacken.ResumeLayout(False)
        CType(Me.vcx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEMail.ResumeLayout(False)
        Me.pnlMailHeader.ResumeLayout(False)
        Me.pnlMailHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents navBarArchiv As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainer1 As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents navBarPrivat As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainer2 As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents navBarÜbersicht As Elegant.Ui.NavigationBarGroup 'Übersicht
    Friend WithEvents NavigationBar As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroup1 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucPatientenkontakt As SeldeLin.ucPatientenkontakt
    Friend WithEvents NavigationBarGroup2 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents ucArchiv As SeldeLin.ucArchiv
    Friend WithEvents Dateiliste As System.Windows.Forms.ListView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents NavigationBarGroup3 As Elegant.Ui.NavigationBarGroup
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelEntpacken As System.Windows.Forms.Panel
    Friend WithEvents vcx As AxVIDEOCAPXLib.AxVideoCapX
    Friend WithEvents pnlEMail As System.Windows.Forms.Panel
    Friend WithEvents pnlMailHeader As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMailEmpfänger As System.Windows.Forms.TextBox
    Friend WithEvents txtMailBetreff As System.Windows.Forms.TextBox
    Friend WithEvents txtMailDatum As System.Windows.Forms.TextBox
    Friend WithEvents txtMailAbsender As System.Windows.Forms.TextBox
    Friend WithEvents cmdWeiterleiten As Elegant.Ui.Button
    Friend WithEvents cmdAntworten As Elegant.Ui.Button
    Friend WithEvents pnlAttachments As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ucMailViewer As SeldeLin.ucMailViewer
    Friend WithEvents UcViewerNeu1 As SeldeLin.ucViewerNeu
    Friend WithEvents ucViewer As SeldeLin.ucViewer

End Class
