<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPatientenkontakt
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
        Me.Tab = New Elegant.Ui.TabControl
        Me.TabPage1 = New Elegant.Ui.TabPage
        Me.lblPLZOrt = New Elegant.Ui.Label
        Me.lblStrasse = New Elegant.Ui.Label
        Me.lblName = New Elegant.Ui.Label
        Me.lblKdNr = New Elegant.Ui.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtMandant = New System.Windows.Forms.TextBox
        Me.txtGeburtsdatum = New System.Windows.Forms.TextBox
        Me.txtOrt = New System.Windows.Forms.TextBox
        Me.txtPLZ = New System.Windows.Forms.TextBox
        Me.txtKdNr = New System.Windows.Forms.TextBox
        Me.txtStrasse = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.TabPage2 = New Elegant.Ui.TabPage
        Me.Label5 = New Elegant.Ui.Label
        Me.Label1 = New Elegant.Ui.Label
        Me.Label4 = New Elegant.Ui.Label
        Me.btnEditArchiv = New System.Windows.Forms.Button
        Me.btnEditKategorie = New System.Windows.Forms.Button
        Me.btnDeleteKategorie = New System.Windows.Forms.Button
        Me.btnDeleteArchiv = New System.Windows.Forms.Button
        Me.btnAddKategorie = New System.Windows.Forms.Button
        Me.btnAddArchiv = New System.Windows.Forms.Button
        Me.cboPrivatRechte = New System.Windows.Forms.ComboBox
        Me.cboPrivatKategorie = New System.Windows.Forms.ComboBox
        Me.cboPrivatArchiv = New System.Windows.Forms.ComboBox
        CType(Me.Tab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab
        '
        Me.Tab.Location = New System.Drawing.Point(8, 10)
        Me.Tab.Name = "Tab"
        Me.Tab.SelectedTabPage = Me.TabPage2
        Me.Tab.Size = New System.Drawing.Size(334, 170)
        Me.Tab.TabIndex = 74
        Me.Tab.TabPages.AddRange(New Elegant.Ui.TabPage() {Me.TabPage1, Me.TabPage2})
        Me.Tab.Text = "TabControl2"
        '
        'TabPage1
        '
        Me.TabPage1.ActiveControl = Nothing
        Me.TabPage1.Controls.Add(Me.lblPLZOrt)
        Me.TabPage1.Controls.Add(Me.lblStrasse)
        Me.TabPage1.Controls.Add(Me.lblName)
        Me.TabPage1.Controls.Add(Me.lblKdNr)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.txtMandant)
        Me.TabPage1.Controls.Add(Me.txtGeburtsdatum)
        Me.TabPage1.Controls.Add(Me.txtOrt)
        Me.TabPage1.Controls.Add(Me.txtPLZ)
        Me.TabPage1.Controls.Add(Me.txtKdNr)
        Me.TabPage1.Controls.Add(Me.txtStrasse)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.KeyTip = Nothing
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(332, 138)
        Me.TabPage1.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.UserGroupHome2)})
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zum Kontakt "
        '
        'lblPLZOrt
        '
        Me.lblPLZOrt.Location = New System.Drawing.Point(15, 105)
        Me.lblPLZOrt.Name = "lblPLZOrt"
        Me.lblPLZOrt.Size = New System.Drawing.Size(85, 16)
        Me.lblPLZOrt.TabIndex = 77
        Me.lblPLZOrt.Text = "PLZ und Ort:"
        '
        'lblStrasse
        '
        Me.lblStrasse.Location = New System.Drawing.Point(15, 74)
        Me.lblStrasse.Name = "lblStrasse"
        Me.lblStrasse.Size = New System.Drawing.Size(83, 16)
        Me.lblStrasse.TabIndex = 76
        Me.lblStrasse.Text = "Straße:"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(14, 43)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(83, 16)
        Me.lblName.TabIndex = 75
        Me.lblName.Text = "Name/Firma:"
        '
        'lblKdNr
        '
        Me.lblKdNr.Location = New System.Drawing.Point(14, 13)
        Me.lblKdNr.Name = "lblKdNr"
        Me.lblKdNr.Size = New System.Drawing.Size(81, 16)
        Me.lblKdNr.TabIndex = 74
        Me.lblKdNr.Text = "Kontakt Nr.:"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button3.Image = My.Resources.Resources.SymbolSearch1
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.Location = New System.Drawing.Point(299, 7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(18, 24)
        Me.Button3.TabIndex = 73
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.UseVisualStyleBackColor = False
        '
        'txtMandant
        '
        Me.txtMandant.BackColor = System.Drawing.Color.White
        Me.txtMandant.ForeColor = System.Drawing.Color.DimGray
        Me.txtMandant.Location = New System.Drawing.Point(181, 10)
        Me.txtMandant.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMandant.Name = "txtMandant"
        Me.txtMandant.ReadOnly = True
        Me.txtMandant.Size = New System.Drawing.Size(18, 23)
        Me.txtMandant.TabIndex = 72
        Me.txtMandant.Text = "A"
        '
        'txtGeburtsdatum
        '
        Me.txtGeburtsdatum.BackColor = System.Drawing.Color.White
        Me.txtGeburtsdatum.ForeColor = System.Drawing.Color.DimGray
        Me.txtGeburtsdatum.Location = New System.Drawing.Point(211, 9)
        Me.txtGeburtsdatum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGeburtsdatum.Name = "txtGeburtsdatum"
        Me.txtGeburtsdatum.ReadOnly = True
        Me.txtGeburtsdatum.Size = New System.Drawing.Size(82, 23)
        Me.txtGeburtsdatum.TabIndex = 67
        Me.txtGeburtsdatum.Text = "09.07.1978"
        '
        'txtOrt
        '
        Me.txtOrt.BackColor = System.Drawing.Color.White
        Me.txtOrt.ForeColor = System.Drawing.Color.DimGray
        Me.txtOrt.Location = New System.Drawing.Point(168, 102)
        Me.txtOrt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.ReadOnly = True
        Me.txtOrt.Size = New System.Drawing.Size(149, 23)
        Me.txtOrt.TabIndex = 65
        '
        'txtPLZ
        '
        Me.txtPLZ.BackColor = System.Drawing.Color.White
        Me.txtPLZ.ForeColor = System.Drawing.Color.DimGray
        Me.txtPLZ.Location = New System.Drawing.Point(109, 102)
        Me.txtPLZ.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPLZ.Name = "txtPLZ"
        Me.txtPLZ.ReadOnly = True
        Me.txtPLZ.Size = New System.Drawing.Size(52, 23)
        Me.txtPLZ.TabIndex = 66
        '
        'txtKdNr
        '
        Me.txtKdNr.BackColor = System.Drawing.Color.White
        Me.txtKdNr.ForeColor = System.Drawing.Color.DimGray
        Me.txtKdNr.Location = New System.Drawing.Point(109, 9)
        Me.txtKdNr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtKdNr.Name = "txtKdNr"
        Me.txtKdNr.ReadOnly = True
        Me.txtKdNr.Size = New System.Drawing.Size(64, 23)
        Me.txtKdNr.TabIndex = 70
        Me.txtKdNr.Text = "123456"
        '
        'txtStrasse
        '
        Me.txtStrasse.BackColor = System.Drawing.Color.White
        Me.txtStrasse.ForeColor = System.Drawing.Color.DimGray
        Me.txtStrasse.Location = New System.Drawing.Point(109, 71)
        Me.txtStrasse.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.ReadOnly = True
        Me.txtStrasse.Size = New System.Drawing.Size(208, 23)
        Me.txtStrasse.TabIndex = 62
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.ForeColor = System.Drawing.Color.DimGray
        Me.txtName.Location = New System.Drawing.Point(109, 40)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(208, 23)
        Me.txtName.TabIndex = 58
        '
        'TabPage2
        '
        Me.TabPage2.ActiveControl = Nothing
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.btnEditArchiv)
        Me.TabPage2.Controls.Add(Me.btnEditKategorie)
        Me.TabPage2.Controls.Add(Me.btnDeleteKategorie)
        Me.TabPage2.Controls.Add(Me.btnDeleteArchiv)
        Me.TabPage2.Controls.Add(Me.btnAddKategorie)
        Me.TabPage2.Controls.Add(Me.btnAddArchiv)
        Me.TabPage2.Controls.Add(Me.cboPrivatRechte)
        Me.TabPage2.Controls.Add(Me.cboPrivatKategorie)
        Me.TabPage2.Controls.Add(Me.cboPrivatArchiv)
        Me.TabPage2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.KeyTip = Nothing
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(332, 138)
        Me.TabPage2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Home)})
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "In das Privatarchiv "
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(14, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 16)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "Rechte:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 16)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Kategorie:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 19)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Archiv:"
        '
        'btnEditArchiv
        '
        Me.btnEditArchiv.Image = My.Resources.Resources.ConfigurationTools
        Me.btnEditArchiv.Location = New System.Drawing.Point(269, 9)
        Me.btnEditArchiv.Name = "btnEditArchiv"
        Me.btnEditArchiv.Size = New System.Drawing.Size(24, 24)
        Me.btnEditArchiv.TabIndex = 86
        Me.btnEditArchiv.UseVisualStyleBackColor = True
        '
        'btnEditKategorie
        '
        Me.btnEditKategorie.Image = My.Resources.Resources.ConfigurationTools
        Me.btnEditKategorie.Location = New System.Drawing.Point(269, 43)
        Me.btnEditKategorie.Name = "btnEditKategorie"
        Me.btnEditKategorie.Size = New System.Drawing.Size(24, 24)
        Me.btnEditKategorie.TabIndex = 85
        Me.btnEditKategorie.UseVisualStyleBackColor = True
        '
        'btnDeleteKategorie
        '
        Me.btnDeleteKategorie.Image = My.Resources.Resources.Delete
        Me.btnDeleteKategorie.Location = New System.Drawing.Point(294, 43)
        Me.btnDeleteKategorie.Name = "btnDeleteKategorie"
        Me.btnDeleteKategorie.Size = New System.Drawing.Size(24, 24)
        Me.btnDeleteKategorie.TabIndex = 84
        Me.btnDeleteKategorie.UseVisualStyleBackColor = True
        '
        'btnDeleteArchiv
        '
        Me.btnDeleteArchiv.Image = My.Resources.Resources.Delete
        Me.btnDeleteArchiv.Location = New System.Drawing.Point(294, 9)
        Me.btnDeleteArchiv.Name = "btnDeleteArchiv"
        Me.btnDeleteArchiv.Size = New System.Drawing.Size(24, 24)
        Me.btnDeleteArchiv.TabIndex = 83
        Me.btnDeleteArchiv.UseVisualStyleBackColor = True
        '
        'btnAddKategorie
        '
        Me.btnAddKategorie.Image = My.Resources.Resources.Add1
        Me.btnAddKategorie.Location = New System.Drawing.Point(244, 43)
        Me.btnAddKategorie.Name = "btnAddKategorie"
        Me.btnAddKategorie.Size = New System.Drawing.Size(24, 24)
        Me.btnAddKategorie.TabIndex = 82
        Me.btnAddKategorie.UseVisualStyleBackColor = True
        '
        'btnAddArchiv
        '
        Me.btnAddArchiv.Image = My.Resources.Resources.Add1
        Me.btnAddArchiv.Location = New System.Drawing.Point(244, 9)
        Me.btnAddArchiv.Name = "btnAddArchiv"
        Me.btnAddArchiv.Size = New System.Drawing.Size(24, 24)
        Me.btnAddArchiv.TabIndex = 81
        Me.btnAddArchiv.UseVisualStyleBackColor = True
        '
        'cboPrivatRechte
        '
        Me.cboPrivatRechte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivatRechte.FormattingEnabled = True
        Me.cboPrivatRechte.Items.AddRange(New Object() {"Standard", "Vollzugriff"})
        Me.cboPrivatRechte.Location = New System.Drawing.Point(92, 78)
        Me.cboPrivatRechte.Name = "cboPrivatRechte"
        Me.cboPrivatRechte.Size = New System.Drawing.Size(225, 24)
        Me.cboPrivatRechte.TabIndex = 79
        '
        'cboPrivatKategorie
        '
        Me.cboPrivatKategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivatKategorie.FormattingEnabled = True
        Me.cboPrivatKategorie.Location = New System.Drawing.Point(92, 43)
        Me.cboPrivatKategorie.Name = "cboPrivatKategorie"
        Me.cboPrivatKategorie.Size = New System.Drawing.Size(146, 24)
        Me.cboPrivatKategorie.Sorted = True
        Me.cboPrivatKategorie.TabIndex = 76
        '
        'cboPrivatArchiv
        '
        Me.cboPrivatArchiv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrivatArchiv.FormattingEnabled = True
        Me.cboPrivatArchiv.Location = New System.Drawing.Point(92, 9)
        Me.cboPrivatArchiv.Name = "cboPrivatArchiv"
        Me.cboPrivatArchiv.Size = New System.Drawing.Size(146, 24)
        Me.cboPrivatArchiv.Sorted = True
        Me.cboPrivatArchiv.TabIndex = 75
        '
        'ucPatientenkontakt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Tab)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucPatientenkontakt"
        Me.Size = New System.Drawing.Size(354, 188)
        CType(Me.Tab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtKdNr As System.Windows.Forms.TextBox
    Friend WithEvents txtGeburtsdatum As System.Windows.Forms.TextBox
    Friend WithEvents txtPLZ As System.Windows.Forms.TextBox
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents txtStrasse As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Tab As Elegant.Ui.TabControl
    Friend WithEvents TabPage1 As Elegant.Ui.TabPage
    Friend WithEvents TabPage2 As Elegant.Ui.TabPage
    Friend WithEvents cboPrivatRechte As System.Windows.Forms.ComboBox
    Friend WithEvents cboPrivatKategorie As System.Windows.Forms.ComboBox
    Friend WithEvents cboPrivatArchiv As System.Windows.Forms.ComboBox
    Friend WithEvents txtMandant As System.Windows.Forms.TextBox
    Friend WithEvents btnAddArchiv As System.Windows.Forms.Button
    Friend WithEvents btnDeleteKategorie As System.Windows.Forms.Button
    Friend WithEvents btnDeleteArchiv As System.Windows.Forms.Button
    Friend WithEvents btnAddKategorie As System.Windows.Forms.Button
    Friend WithEvents btnEditArchiv As System.Windows.Forms.Button
    Friend WithEvents btnEditKategorie As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label5 As Elegant.Ui.Label
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents Label4 As Elegant.Ui.Label
    Friend WithEvents lblPLZOrt As Elegant.Ui.Label
    Friend WithEvents lblStrasse As Elegant.Ui.Label
    Friend WithEvents lblName As Elegant.Ui.Label
    Friend WithEvents lblKdNr As Elegant.Ui.Label

End Class
