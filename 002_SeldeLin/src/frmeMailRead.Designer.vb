<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeMailRead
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmeMailRead))
        Me.ToolBar = New System.Windows.Forms.ToolStrip()
        Me.cmdBeenden = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdAntworten = New System.Windows.Forms.ToolStripButton()
        Me.cmdWeiterleiten = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDrucken = New System.Windows.Forms.ToolStripButton()
        Me.cmdLöschen = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtImapFolder = New System.Windows.Forms.TextBox()
        Me.txtMailIndex = New System.Windows.Forms.TextBox()
        Me.txtMailType = New System.Windows.Forms.TextBox()
        Me.lblBetreff = New System.Windows.Forms.Label()
        Me.txtBetreff = New System.Windows.Forms.TextBox()
        Me.lblMailInfos = New System.Windows.Forms.Label()
        Me.txtMailInfos = New System.Windows.Forms.TextBox()
        Me.lblCC = New System.Windows.Forms.Label()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.lblEmpfänger = New System.Windows.Forms.Label()
        Me.txtEmpfänger = New System.Windows.Forms.TextBox()
        Me.lblAbsender = New System.Windows.Forms.Label()
        Me.txtAbsender = New System.Windows.Forms.TextBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.pnlAttachments = New System.Windows.Forms.FlowLayoutPanel()
        Me.ucMailViewer = New SeldeLin.ucMailViewer()
        Me.txtUniqueID = New System.Windows.Forms.TextBox()
        Me.ToolBar.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar
        '
        Me.ToolBar.BackColor = System.Drawing.Color.DimGray
        Me.ToolBar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBar.ImageScalingSize = New System.Drawing.Size(64, 64)
        Me.ToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdBeenden, Me.ToolStripSeparator1, Me.cmdAntworten, Me.cmdWeiterleiten, Me.ToolStripSeparator2, Me.cmdDrucken, Me.cmdLöschen})
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.Size = New System.Drawing.Size(1007, 87)
        Me.ToolBar.TabIndex = 43
        Me.ToolBar.Text = "ToolStrip1"
        '
        'cmdBeenden
        '
        Me.cmdBeenden.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdBeenden.Image = My.Resources.Resources.Verlassen
        Me.cmdBeenden.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBeenden.Name = "cmdBeenden"
        Me.cmdBeenden.Size = New System.Drawing.Size(125, 84)
        Me.cmdBeenden.Text = "     Verlassen     "
        Me.cmdBeenden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 87)
        '
        'cmdAntworten
        '
        Me.cmdAntworten.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdAntworten.Image = My.Resources.Resources.eMailAntworten
        Me.cmdAntworten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAntworten.Name = "cmdAntworten"
        Me.cmdAntworten.Size = New System.Drawing.Size(131, 84)
        Me.cmdAntworten.Text = "     Antworten     "
        Me.cmdAntworten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdWeiterleiten
        '
        Me.cmdWeiterleiten.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdWeiterleiten.Image = My.Resources.Resources.eMailWeiterleiten
        Me.cmdWeiterleiten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdWeiterleiten.Name = "cmdWeiterleiten"
        Me.cmdWeiterleiten.Size = New System.Drawing.Size(141, 84)
        Me.cmdWeiterleiten.Text = "     Weiterleiten     "
        Me.cmdWeiterleiten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 87)
        '
        'cmdDrucken
        '
        Me.cmdDrucken.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdDrucken.Image = My.Resources.Resources.Drucken
        Me.cmdDrucken.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(115, 84)
        Me.cmdDrucken.Text = "     Drucken     "
        Me.cmdDrucken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdLöschen
        '
        Me.cmdLöschen.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdLöschen.Image = My.Resources.Resources.Löschen
        Me.cmdLöschen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdLöschen.Name = "cmdLöschen"
        Me.cmdLöschen.Size = New System.Drawing.Size(116, 84)
        Me.cmdLöschen.Text = "     Löschen     "
        Me.cmdLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.txtUniqueID)
        Me.Panel2.Controls.Add(Me.txtImapFolder)
        Me.Panel2.Controls.Add(Me.txtMailIndex)
        Me.Panel2.Controls.Add(Me.txtMailType)
        Me.Panel2.Controls.Add(Me.lblBetreff)
        Me.Panel2.Controls.Add(Me.txtBetreff)
        Me.Panel2.Controls.Add(Me.lblMailInfos)
        Me.Panel2.Controls.Add(Me.txtMailInfos)
        Me.Panel2.Controls.Add(Me.lblCC)
        Me.Panel2.Controls.Add(Me.txtCC)
        Me.Panel2.Controls.Add(Me.lblEmpfänger)
        Me.Panel2.Controls.Add(Me.txtEmpfänger)
        Me.Panel2.Controls.Add(Me.lblAbsender)
        Me.Panel2.Controls.Add(Me.txtAbsender)
        Me.Panel2.Controls.Add(Me.ShapeContainer1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 87)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1007, 168)
        Me.Panel2.TabIndex = 44
        '
        'txtImapFolder
        '
        Me.txtImapFolder.Location = New System.Drawing.Point(674, 74)
        Me.txtImapFolder.Name = "txtImapFolder"
        Me.txtImapFolder.Size = New System.Drawing.Size(100, 23)
        Me.txtImapFolder.TabIndex = 51
        Me.txtImapFolder.Visible = False
        '
        'txtMailIndex
        '
        Me.txtMailIndex.Location = New System.Drawing.Point(674, 45)
        Me.txtMailIndex.Name = "txtMailIndex"
        Me.txtMailIndex.Size = New System.Drawing.Size(100, 23)
        Me.txtMailIndex.TabIndex = 50
        Me.txtMailIndex.Visible = False
        '
        'txtMailType
        '
        Me.txtMailType.Location = New System.Drawing.Point(674, 16)
        Me.txtMailType.Name = "txtMailType"
        Me.txtMailType.Size = New System.Drawing.Size(100, 23)
        Me.txtMailType.TabIndex = 49
        Me.txtMailType.Visible = False
        '
        'lblBetreff
        '
        Me.lblBetreff.AutoSize = True
        Me.lblBetreff.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBetreff.Location = New System.Drawing.Point(12, 133)
        Me.lblBetreff.Name = "lblBetreff"
        Me.lblBetreff.Size = New System.Drawing.Size(59, 16)
        Me.lblBetreff.TabIndex = 46
        Me.lblBetreff.Text = "Betreff:"
        '
        'txtBetreff
        '
        Me.txtBetreff.Location = New System.Drawing.Point(77, 130)
        Me.txtBetreff.Name = "txtBetreff"
        Me.txtBetreff.Size = New System.Drawing.Size(500, 23)
        Me.txtBetreff.TabIndex = 47
        '
        'lblMailInfos
        '
        Me.lblMailInfos.AutoSize = True
        Me.lblMailInfos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblMailInfos.Location = New System.Drawing.Point(12, 104)
        Me.lblMailInfos.Name = "lblMailInfos"
        Me.lblMailInfos.Size = New System.Drawing.Size(47, 16)
        Me.lblMailInfos.TabIndex = 44
        Me.lblMailInfos.Text = "Infos:"
        '
        'txtMailInfos
        '
        Me.txtMailInfos.Location = New System.Drawing.Point(77, 101)
        Me.txtMailInfos.Name = "txtMailInfos"
        Me.txtMailInfos.Size = New System.Drawing.Size(500, 23)
        Me.txtMailInfos.TabIndex = 45
        '
        'lblCC
        '
        Me.lblCC.AutoSize = True
        Me.lblCC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCC.Location = New System.Drawing.Point(12, 75)
        Me.lblCC.Name = "lblCC"
        Me.lblCC.Size = New System.Drawing.Size(32, 16)
        Me.lblCC.TabIndex = 42
        Me.lblCC.Text = "CC:"
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(77, 72)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(500, 23)
        Me.txtCC.TabIndex = 43
        '
        'lblEmpfänger
        '
        Me.lblEmpfänger.AutoSize = True
        Me.lblEmpfänger.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblEmpfänger.Location = New System.Drawing.Point(12, 46)
        Me.lblEmpfänger.Name = "lblEmpfänger"
        Me.lblEmpfänger.Size = New System.Drawing.Size(31, 16)
        Me.lblEmpfänger.TabIndex = 40
        Me.lblEmpfänger.Text = "An:"
        '
        'txtEmpfänger
        '
        Me.txtEmpfänger.Location = New System.Drawing.Point(77, 43)
        Me.txtEmpfänger.Name = "txtEmpfänger"
        Me.txtEmpfänger.Size = New System.Drawing.Size(500, 23)
        Me.txtEmpfänger.TabIndex = 41
        '
        'lblAbsender
        '
        Me.lblAbsender.AutoSize = True
        Me.lblAbsender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAbsender.Location = New System.Drawing.Point(12, 17)
        Me.lblAbsender.Name = "lblAbsender"
        Me.lblAbsender.Size = New System.Drawing.Size(39, 16)
        Me.lblAbsender.TabIndex = 38
        Me.lblAbsender.Text = "Von:"
        '
        'txtAbsender
        '
        Me.txtAbsender.Location = New System.Drawing.Point(77, 14)
        Me.txtAbsender.Name = "txtAbsender"
        Me.txtAbsender.Size = New System.Drawing.Size(500, 23)
        Me.txtAbsender.TabIndex = 39
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1007, 168)
        Me.ShapeContainer1.TabIndex = 48
        Me.ShapeContainer1.TabStop = False
        '
        'Line1
        '
        Me.Line1.BorderColor = System.Drawing.Color.Gainsboro
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = -7
        Me.Line1.X2 = 424
        Me.Line1.Y1 = 164
        Me.Line1.Y2 = 164
        '
        'pnlAttachments
        '
        Me.pnlAttachments.AutoScroll = True
        Me.pnlAttachments.BackColor = System.Drawing.Color.White
        Me.pnlAttachments.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAttachments.Location = New System.Drawing.Point(0, 255)
        Me.pnlAttachments.Name = "pnlAttachments"
        Me.pnlAttachments.Size = New System.Drawing.Size(1007, 80)
        Me.pnlAttachments.TabIndex = 47
        '
        'ucMailViewer
        '
        Me.ucMailViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucMailViewer.Location = New System.Drawing.Point(0, 335)
        Me.ucMailViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ucMailViewer.Name = "ucMailViewer"
        Me.ucMailViewer.Size = New System.Drawing.Size(1007, 307)
        Me.ucMailViewer.TabIndex = 48
        '
        'txtUniqueID
        '
        Me.txtUniqueID.Location = New System.Drawing.Point(674, 101)
        Me.txtUniqueID.Name = "txtUniqueID"
        Me.txtUniqueID.Size = New System.Drawing.Size(100, 23)
        Me.txtUniqueID.TabIndex = 52
        Me.txtUniqueID.Visible = False
        '
        'frmeMailRead
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1007, 642)
        Me.Controls.Add(Me.ucMailViewer)
        Me.Controls.Add(Me.pnlAttachments)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ToolBar)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmeMailRead"
        Me.Text = "frmeMailRead"
        Me.ToolBar.ResumeLayout(False)
        Me.ToolBar.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdBeenden As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdAntworten As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdWeiterleiten As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdDrucken As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdLöschen As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblBetreff As System.Windows.Forms.Label
    Friend WithEvents txtBetreff As System.Windows.Forms.TextBox
    Friend WithEvents lblMailInfos As System.Windows.Forms.Label
    Friend WithEvents txtMailInfos As System.Windows.Forms.TextBox
    Friend WithEvents lblCC As System.Windows.Forms.Label
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents lblEmpfänger As System.Windows.Forms.Label
    Friend WithEvents txtEmpfänger As System.Windows.Forms.TextBox
    Friend WithEvents lblAbsender As System.Windows.Forms.Label
    Friend WithEvents txtAbsender As System.Windows.Forms.TextBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Line1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents pnlAttachments As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtImapFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtMailIndex As System.Windows.Forms.TextBox
    Friend WithEvents txtMailType As System.Windows.Forms.TextBox
    Friend WithEvents ucMailViewer As ucMailViewer
    Friend WithEvents txtUniqueID As System.Windows.Forms.TextBox
End Class
