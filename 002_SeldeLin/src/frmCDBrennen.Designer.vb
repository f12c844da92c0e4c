<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDBrennen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDBrennen))
        Me.listBoxFiles = New System.Windows.Forms.ListBox()
        Me.statusProgressBar = New System.Windows.Forms.ProgressBar()
        Me.labelStatusText = New System.Windows.Forms.Label()
        Me.progressBarCapacity = New System.Windows.Forms.ProgressBar()
        Me.formatProgressBar = New System.Windows.Forms.ProgressBar()
        Me.labelFormatStatusText = New System.Windows.Forms.Label()
        Me.supportedMediaLabel = New System.Windows.Forms.Label()
        Me.devicesComboBox = New System.Windows.Forms.ComboBox()
        Me.backgroundBurnWorker = New System.ComponentModel.BackgroundWorker()
        Me.backgroundFormatWorker = New System.ComponentModel.BackgroundWorker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labelMediaType = New System.Windows.Forms.Label()
        Me.chkLöschen = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'listBoxFiles
        '
        Me.listBoxFiles.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.listBoxFiles.FormattingEnabled = True
        Me.listBoxFiles.ItemHeight = 24
        Me.listBoxFiles.Location = New System.Drawing.Point(689, 12)
        Me.listBoxFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.listBoxFiles.Name = "listBoxFiles"
        Me.listBoxFiles.Size = New System.Drawing.Size(81, 52)
        Me.listBoxFiles.TabIndex = 0
        Me.listBoxFiles.Visible = False
        '
        'statusProgressBar
        '
        Me.statusProgressBar.Location = New System.Drawing.Point(18, 320)
        Me.statusProgressBar.Margin = New System.Windows.Forms.Padding(4)
        Me.statusProgressBar.Name = "statusProgressBar"
        Me.statusProgressBar.Size = New System.Drawing.Size(342, 20)
        Me.statusProgressBar.TabIndex = 8
        '
        'labelStatusText
        '
        Me.labelStatusText.Location = New System.Drawing.Point(139, 300)
        Me.labelStatusText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelStatusText.Name = "labelStatusText"
        Me.labelStatusText.Size = New System.Drawing.Size(221, 16)
        Me.labelStatusText.TabIndex = 7
        Me.labelStatusText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'progressBarCapacity
        '
        Me.progressBarCapacity.Location = New System.Drawing.Point(224, 200)
        Me.progressBarCapacity.Margin = New System.Windows.Forms.Padding(4)
        Me.progressBarCapacity.Name = "progressBarCapacity"
        Me.progressBarCapacity.Size = New System.Drawing.Size(138, 15)
        Me.progressBarCapacity.Step = 1
        Me.progressBarCapacity.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progressBarCapacity.TabIndex = 8
        Me.progressBarCapacity.Visible = False
        '
        'formatProgressBar
        '
        Me.formatProgressBar.Location = New System.Drawing.Point(20, 260)
        Me.formatProgressBar.Margin = New System.Windows.Forms.Padding(4)
        Me.formatProgressBar.Name = "formatProgressBar"
        Me.formatProgressBar.Size = New System.Drawing.Size(342, 20)
        Me.formatProgressBar.TabIndex = 13
        '
        'labelFormatStatusText
        '
        Me.labelFormatStatusText.Location = New System.Drawing.Point(141, 240)
        Me.labelFormatStatusText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelFormatStatusText.Name = "labelFormatStatusText"
        Me.labelFormatStatusText.Size = New System.Drawing.Size(221, 16)
        Me.labelFormatStatusText.TabIndex = 11
        Me.labelFormatStatusText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'supportedMediaLabel
        '
        Me.supportedMediaLabel.Location = New System.Drawing.Point(492, 12)
        Me.supportedMediaLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.supportedMediaLabel.Name = "supportedMediaLabel"
        Me.supportedMediaLabel.Size = New System.Drawing.Size(349, 70)
        Me.supportedMediaLabel.TabIndex = 14
        '
        'devicesComboBox
        '
        Me.devicesComboBox.FormattingEnabled = True
        Me.devicesComboBox.Location = New System.Drawing.Point(154, 32)
        Me.devicesComboBox.Margin = New System.Windows.Forms.Padding(4)
        Me.devicesComboBox.Name = "devicesComboBox"
        Me.devicesComboBox.Size = New System.Drawing.Size(208, 24)
        Me.devicesComboBox.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gold
        Me.Label4.Location = New System.Drawing.Point(100, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(146, 18)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "CD/DVD Brennen"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.CD_Yellow
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 62)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Location = New System.Drawing.Point(100, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(594, 34)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Dieser Assistent brennt die zuvor ausgewählten Dateien auf eine CD oder DVD"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.listBoxFiles)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(916, 90)
        Me.Panel2.TabIndex = 16
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ListBox1)
        Me.GroupBox4.Location = New System.Drawing.Point(17, 122)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(467, 363)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Zuvor ausgewählte Daten:"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(17, 32)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(429, 308)
        Me.ListBox1.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.statusProgressBar)
        Me.GroupBox5.Controls.Add(Me.labelStatusText)
        Me.GroupBox5.Controls.Add(Me.progressBarCapacity)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.labelMediaType)
        Me.GroupBox5.Controls.Add(Me.formatProgressBar)
        Me.GroupBox5.Controls.Add(Me.chkLöschen)
        Me.GroupBox5.Controls.Add(Me.labelFormatStatusText)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.devicesComboBox)
        Me.GroupBox5.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox5.Location = New System.Drawing.Point(513, 122)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(379, 363)
        Me.GroupBox5.TabIndex = 20
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "CD / DVD Brennen"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 300)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 16)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Status Brennen:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Status Löschen:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 199)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Freier Platz auf dem Medium:"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Vom Laufwerk unterstützte Medien:"
        Me.Label1.Visible = False
        '
        'labelMediaType
        '
        Me.labelMediaType.Location = New System.Drawing.Point(16, 132)
        Me.labelMediaType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelMediaType.Name = "labelMediaType"
        Me.labelMediaType.Size = New System.Drawing.Size(344, 56)
        Me.labelMediaType.TabIndex = 16
        Me.labelMediaType.Visible = False
        '
        'chkLöschen
        '
        Me.chkLöschen.AutoSize = True
        Me.chkLöschen.Location = New System.Drawing.Point(154, 63)
        Me.chkLöschen.Name = "chkLöschen"
        Me.chkLöschen.Size = New System.Drawing.Size(205, 20)
        Me.chkLöschen.TabIndex = 15
        Me.chkLöschen.Text = "Vor dem Schreiben löschen"
        Me.chkLöschen.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "CD/DVD-Laufwerk:"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 19)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(373, 341)
        Me.ShapeContainer1.TabIndex = 18
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 17
        Me.LineShape2.X2 = 357
        Me.LineShape2.Y1 = 205
        Me.LineShape2.Y2 = 205
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.Visible = False
        Me.LineShape1.X1 = 16
        Me.LineShape1.X2 = 356
        Me.LineShape1.Y1 = 75
        Me.LineShape1.Y2 = 75
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.CDBurn
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(17, 518)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(262, 39)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "     CD / DVD Brennen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.Logout
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(749, 518)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(143, 47)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "     Beenden"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmCDBrennen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(916, 574)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.supportedMediaLabel)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCDBrennen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents statusProgressBar As System.Windows.Forms.ProgressBar
    Private WithEvents labelStatusText As System.Windows.Forms.Label
    Private WithEvents progressBarCapacity As System.Windows.Forms.ProgressBar
    Private WithEvents listBoxFiles As System.Windows.Forms.ListBox
    Private WithEvents formatProgressBar As System.Windows.Forms.ProgressBar
    Private WithEvents labelFormatStatusText As System.Windows.Forms.Label
    Private WithEvents supportedMediaLabel As System.Windows.Forms.Label
    Private WithEvents devicesComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents backgroundBurnWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents backgroundFormatWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkLöschen As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents labelMediaType As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Private WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape

End Class
