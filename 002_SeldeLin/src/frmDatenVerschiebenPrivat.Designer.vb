<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatenVerschiebenPrivat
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnEditArchiv = New System.Windows.Forms.Button()
        Me.btnEditKategorie = New System.Windows.Forms.Button()
        Me.btnDeleteKategorie = New System.Windows.Forms.Button()
        Me.btnDeleteArchiv = New System.Windows.Forms.Button()
        Me.btnAddKategorie = New System.Windows.Forms.Button()
        Me.btnAddArchiv = New System.Windows.Forms.Button()
        Me.cboPrivatRechte = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboPrivatKategorie = New System.Windows.Forms.ComboBox()
        Me.cboPrivatArchiv = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(100, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Daten verschieben"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Rename1
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 62)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(100, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(288, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Bitte geben Sie ein neues Archiv an..."
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(367, 90)
        Me.Panel2.TabIndex = 9
        '
        'btnEditArchiv
        '
        Me.btnEditArchiv.Image = My.Resources.Resources.ConfigurationTools
        Me.btnEditArchiv.Location = New System.Drawing.Point(312, 113)
        Me.btnEditArchiv.Name = "btnEditArchiv"
        Me.btnEditArchiv.Size = New System.Drawing.Size(24, 24)
        Me.btnEditArchiv.TabIndex = 98
        Me.btnEditArchiv.UseVisualStyleBackColor = True
        '
        'btnEditKategorie
        '
        Me.btnEditKategorie.Image = My.Resources.Resources.ConfigurationTools
        Me.btnEditKategorie.Location = New System.Drawing.Point(312, 147)
        Me.btnEditKategorie.Name = "btnEditKategorie"
        Me.btnEditKategorie.Size = New System.Drawing.Size(24, 24)
        Me.btnEditKategorie.TabIndex = 97
        Me.btnEditKategorie.UseVisualStyleBackColor = True
        '
        'btnDeleteKategorie
        '
        Me.btnDeleteKategorie.Image = My.Resources.Resources.Delete
        Me.btnDeleteKategorie.Location = New System.Drawing.Point(337, 147)
        Me.btnDeleteKategorie.Name = "btnDeleteKategorie"
        Me.btnDeleteKategorie.Size = New System.Drawing.Size(24, 24)
        Me.btnDeleteKategorie.TabIndex = 96
        Me.btnDeleteKategorie.UseVisualStyleBackColor = True
        '
        'btnDeleteArchiv
        '
        Me.btnDeleteArchiv.Image = My.Resources.Resources.Delete
        Me.btnDeleteArchiv.Location = New System.Drawing.Point(337, 113)
        Me.btnDeleteArchiv.Name = "btnDeleteArchiv"
        Me.btnDeleteArchiv.Size = New System.Drawing.Size(24, 24)
        Me.btnDeleteArchiv.TabIndex = 95
        Me.btnDeleteArchiv.UseVisualStyleBackColor = True
        '
        'btnAddKategorie
        '
        Me.btnAddKategorie.Image = My.Resources.Resources.Add1
        Me.btnAddKategorie.Location = New System.Drawing.Point(287, 147)
        Me.btnAddKategorie.Name = "btnAddKategorie"
        Me.btnAddKategorie.Size = New System.Drawing.Size(24, 24)
        Me.btnAddKategorie.TabIndex = 94
        Me.btnAddKategorie.UseVisualStyleBackColor = True
        '
        'btnAddArchiv
        '
        Me.btnAddArchiv.Image = My.Resources.Resources.Add1
        Me.btnAddArchiv.Location = New System.Drawing.Point(287, 113)
        Me.btnAddArchiv.Name = "btnAddArchiv"
        Me.btnAddArchiv.Size = New System.Drawing.Size(24, 24)
        Me.btnAddArchiv.TabIndex = 93
        Me.btnAddArchiv.UseVisualStyleBackColor = True
        '
        'cboPrivatRechte
        '
        Me.cboPrivatRechte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivatRechte.FormattingEnabled = True
        Me.cboPrivatRechte.Items.AddRange(New Object() {"Standard", "Vollzugriff"})
        Me.cboPrivatRechte.Location = New System.Drawing.Point(103, 182)
        Me.cboPrivatRechte.Name = "cboPrivatRechte"
        Me.cboPrivatRechte.Size = New System.Drawing.Size(178, 24)
        Me.cboPrivatRechte.TabIndex = 92
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(12, 185)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Rechte:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(13, 150)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "Kategorie:"
        '
        'cboPrivatKategorie
        '
        Me.cboPrivatKategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivatKategorie.FormattingEnabled = True
        Me.cboPrivatKategorie.Location = New System.Drawing.Point(103, 147)
        Me.cboPrivatKategorie.Name = "cboPrivatKategorie"
        Me.cboPrivatKategorie.Size = New System.Drawing.Size(178, 24)
        Me.cboPrivatKategorie.TabIndex = 89
        '
        'cboPrivatArchiv
        '
        Me.cboPrivatArchiv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivatArchiv.FormattingEnabled = True
        Me.cboPrivatArchiv.Location = New System.Drawing.Point(103, 113)
        Me.cboPrivatArchiv.Name = "cboPrivatArchiv"
        Me.cboPrivatArchiv.Size = New System.Drawing.Size(178, 24)
        Me.cboPrivatArchiv.TabIndex = 88
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(13, 116)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 16)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "Archiv:"
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.Rename
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(30, 20)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(163, 44)
        Me.Button2.TabIndex = 100
        Me.Button2.Text = "       Neu zuordnen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.Logout
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(232, 20)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(143, 44)
        Me.btnCancel.TabIndex = 99
        Me.btnCancel.Text = "     Beenden"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New System.Drawing.Point(-14, 234)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 94)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        '
        'frmDatenVerschiebenPrivat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(367, 310)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnEditArchiv)
        Me.Controls.Add(Me.btnEditKategorie)
        Me.Controls.Add(Me.btnDeleteKategorie)
        Me.Controls.Add(Me.btnDeleteArchiv)
        Me.Controls.Add(Me.btnAddKategorie)
        Me.Controls.Add(Me.btnAddArchiv)
        Me.Controls.Add(Me.cboPrivatRechte)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboPrivatKategorie)
        Me.Controls.Add(Me.cboPrivatArchiv)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDatenVerschiebenPrivat"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnEditArchiv As System.Windows.Forms.Button
    Friend WithEvents btnEditKategorie As System.Windows.Forms.Button
    Friend WithEvents btnDeleteKategorie As System.Windows.Forms.Button
    Friend WithEvents btnDeleteArchiv As System.Windows.Forms.Button
    Friend WithEvents btnAddKategorie As System.Windows.Forms.Button
    Friend WithEvents btnAddArchiv As System.Windows.Forms.Button
    Friend WithEvents cboPrivatRechte As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboPrivatKategorie As System.Windows.Forms.ComboBox
    Friend WithEvents cboPrivatArchiv As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
