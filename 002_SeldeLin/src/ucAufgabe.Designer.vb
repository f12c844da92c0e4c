<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAufgabe
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTitel = New System.Windows.Forms.Panel()
        Me.lblEnde = New Elegant.Ui.Label()
        Me.lblBegin = New Elegant.Ui.Label()
        Me.lblTitel = New Elegant.Ui.Label()
        Me.picPrio = New System.Windows.Forms.PictureBox()
        Me.pnlEnde = New System.Windows.Forms.Panel()
        Me.btnEdit = New Elegant.Ui.Button()
        Me.btnDelete = New Elegant.Ui.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.line1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.txtAufgabe = New System.Windows.Forms.TextBox()
        Me.pnlTitel.SuspendLayout()
        CType(Me.picPrio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEnde.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitel
        '
        Me.pnlTitel.BackColor = System.Drawing.Color.Transparent
        Me.pnlTitel.Controls.Add(Me.lblEnde)
        Me.pnlTitel.Controls.Add(Me.lblBegin)
        Me.pnlTitel.Controls.Add(Me.lblTitel)
        Me.pnlTitel.Controls.Add(Me.picPrio)
        Me.pnlTitel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitel.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitel.Name = "pnlTitel"
        Me.pnlTitel.Size = New System.Drawing.Size(377, 70)
        Me.pnlTitel.TabIndex = 3
        '
        'lblEnde
        '
        Me.lblEnde.Location = New System.Drawing.Point(73, 47)
        Me.lblEnde.Name = "lblEnde"
        Me.lblEnde.Size = New System.Drawing.Size(42, 16)
        Me.lblEnde.TabIndex = 8
        Me.lblEnde.Text = "Ende:"
        '
        'lblBegin
        '
        Me.lblBegin.Location = New System.Drawing.Point(73, 28)
        Me.lblBegin.Name = "lblBegin"
        Me.lblBegin.Size = New System.Drawing.Size(49, 16)
        Me.lblBegin.TabIndex = 7
        Me.lblBegin.Text = "Beginn:"
        '
        'lblTitel
        '
        Me.lblTitel.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.Location = New System.Drawing.Point(73, 6)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(42, 16)
        Me.lblTitel.TabIndex = 6
        Me.lblTitel.Text = "titel"
        '
        'picPrio
        '
        Me.picPrio.BackgroundImage = Global.SeldeLin.My.Resources.Resources.Symbol_Warning_2
        Me.picPrio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picPrio.Location = New System.Drawing.Point(6, 6)
        Me.picPrio.Name = "picPrio"
        Me.picPrio.Size = New System.Drawing.Size(58, 57)
        Me.picPrio.TabIndex = 5
        Me.picPrio.TabStop = False
        '
        'pnlEnde
        '
        Me.pnlEnde.Controls.Add(Me.btnEdit)
        Me.pnlEnde.Controls.Add(Me.btnDelete)
        Me.pnlEnde.Controls.Add(Me.ShapeContainer1)
        Me.pnlEnde.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEnde.Location = New System.Drawing.Point(0, 184)
        Me.pnlEnde.Name = "pnlEnde"
        Me.pnlEnde.Size = New System.Drawing.Size(377, 54)
        Me.pnlEnde.TabIndex = 6
        '
        'btnEdit
        '
        Me.btnEdit.Id = "ea06e247-a7e9-4e1f-a41a-ec73c8bbc517"
        Me.btnEdit.Location = New System.Drawing.Point(9, 9)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(30, 30)
        Me.btnEdit.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", Global.SeldeLin.My.Resources.Resources.Prompt)})
        Me.btnEdit.TabIndex = 23
        '
        'btnDelete
        '
        Me.btnDelete.Id = "41aa1181-7e6e-4115-a763-157c597e2c1a"
        Me.btnDelete.Location = New System.Drawing.Point(41, 9)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(30, 30)
        Me.btnDelete.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", Global.SeldeLin.My.Resources.Resources.Recycle_Bin1)})
        Me.btnDelete.TabIndex = 24
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.line1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(377, 54)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'line1
        '
        Me.line1.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.line1.Name = "line1"
        Me.line1.X1 = -6
        Me.line1.X2 = 365
        Me.line1.Y1 = 48
        Me.line1.Y2 = 48
        '
        'txtAufgabe
        '
        Me.txtAufgabe.BackColor = System.Drawing.Color.PaleVioletRed
        Me.txtAufgabe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAufgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAufgabe.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtAufgabe.Location = New System.Drawing.Point(0, 70)
        Me.txtAufgabe.Multiline = True
        Me.txtAufgabe.Name = "txtAufgabe"
        Me.txtAufgabe.Size = New System.Drawing.Size(377, 114)
        Me.txtAufgabe.TabIndex = 7
        '
        'ucAufgabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.txtAufgabe)
        Me.Controls.Add(Me.pnlEnde)
        Me.Controls.Add(Me.pnlTitel)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucAufgabe"
        Me.Size = New System.Drawing.Size(377, 238)
        Me.pnlTitel.ResumeLayout(False)
        Me.pnlTitel.PerformLayout()
        CType(Me.picPrio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEnde.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlTitel As System.Windows.Forms.Panel
    Friend WithEvents picPrio As System.Windows.Forms.PictureBox
    Friend WithEvents pnlEnde As System.Windows.Forms.Panel
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents line1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents txtAufgabe As System.Windows.Forms.TextBox
    Friend WithEvents lblEnde As Elegant.Ui.Label
    Friend WithEvents lblBegin As Elegant.Ui.Label
    Friend WithEvents lblTitel As Elegant.Ui.Label
    Friend WithEvents btnEdit As Elegant.Ui.Button
    Friend WithEvents btnDelete As Elegant.Ui.Button

End Class
