<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucContactCard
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
        Me.Label1 = New Elegant.Ui.Label()
        Me.Label2 = New Elegant.Ui.Label()
        Me.Label3 = New Elegant.Ui.Label()
        Me.Label4 = New Elegant.Ui.Label()
        Me.Label5 = New Elegant.Ui.Label()
        Me.Label6 = New Elegant.Ui.Label()
        Me.Label7 = New Elegant.Ui.Label()
        Me.Label8 = New Elegant.Ui.Label()
        Me.Label9 = New Elegant.Ui.Label()
        Me.txtFirma = New Elegant.Ui.TextBox()
        Me.txtVorname = New Elegant.Ui.TextBox()
        Me.txtName = New Elegant.Ui.TextBox()
        Me.Label10 = New Elegant.Ui.Label()
        Me.txtStrasse = New Elegant.Ui.TextBox()
        Me.txtPLZ = New Elegant.Ui.TextBox()
        Me.txtOrt = New Elegant.Ui.TextBox()
        Me.txtTelefon1 = New Elegant.Ui.TextBox()
        Me.txtTelefon2 = New Elegant.Ui.TextBox()
        Me.txtFax = New Elegant.Ui.TextBox()
        Me.txteMail = New Elegant.Ui.TextBox()
        Me.txtSonstiges = New Elegant.Ui.TextBox()
        Me.btnEdit = New Elegant.Ui.Button()
        Me.btnDelete = New Elegant.Ui.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Firma/Titel:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Vorname:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Strasse:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "PLZ, Ort:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Telefon1:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 181)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Telefon2:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 209)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Fax:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(9, 237)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "eMail:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(9, 265)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Sonstiges:"
        '
        'txtFirma
        '
        Me.txtFirma.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtFirma.Id = "7f2c5eb3-68f5-482b-9237-145a773f4be9"
        Me.txtFirma.Location = New System.Drawing.Point(128, 9)
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.ReadOnly = True
        Me.txtFirma.Size = New System.Drawing.Size(187, 22)
        Me.txtFirma.TabIndex = 9
        Me.txtFirma.TextEditorWidth = 183
        '
        'txtVorname
        '
        Me.txtVorname.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtVorname.Id = "d2e0cff4-f60a-4ee9-8b35-71fa53eb7339"
        Me.txtVorname.Location = New System.Drawing.Point(128, 37)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.ReadOnly = True
        Me.txtVorname.Size = New System.Drawing.Size(187, 22)
        Me.txtVorname.TabIndex = 10
        Me.txtVorname.TextEditorWidth = 183
        '
        'txtName
        '
        Me.txtName.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtName.Id = "c0af5dee-a475-47e4-9f07-a383213c0427"
        Me.txtName.Location = New System.Drawing.Point(128, 65)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(187, 22)
        Me.txtName.TabIndex = 12
        Me.txtName.TextEditorWidth = 183
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(9, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(109, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Name:"
        '
        'txtStrasse
        '
        Me.txtStrasse.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtStrasse.Id = "2ffeaaf6-f7cf-4ea9-a321-f7d2d76101c9"
        Me.txtStrasse.Location = New System.Drawing.Point(128, 93)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.ReadOnly = True
        Me.txtStrasse.Size = New System.Drawing.Size(187, 22)
        Me.txtStrasse.TabIndex = 13
        Me.txtStrasse.TextEditorWidth = 183
        '
        'txtPLZ
        '
        Me.txtPLZ.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtPLZ.Id = "601f064e-319f-4b35-9499-e3fd7bf9b969"
        Me.txtPLZ.Location = New System.Drawing.Point(128, 121)
        Me.txtPLZ.Name = "txtPLZ"
        Me.txtPLZ.ReadOnly = True
        Me.txtPLZ.Size = New System.Drawing.Size(52, 22)
        Me.txtPLZ.TabIndex = 14
        Me.txtPLZ.TextEditorWidth = 48
        '
        'txtOrt
        '
        Me.txtOrt.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtOrt.Id = "6c85cb2c-e0e9-4267-912a-a4e17ea535ae"
        Me.txtOrt.Location = New System.Drawing.Point(182, 121)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.ReadOnly = True
        Me.txtOrt.Size = New System.Drawing.Size(133, 22)
        Me.txtOrt.TabIndex = 15
        Me.txtOrt.TextEditorWidth = 129
        '
        'txtTelefon1
        '
        Me.txtTelefon1.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtTelefon1.Id = "93a96af4-2318-437c-bfc2-c42d3658d9e3"
        Me.txtTelefon1.Location = New System.Drawing.Point(128, 149)
        Me.txtTelefon1.Name = "txtTelefon1"
        Me.txtTelefon1.ReadOnly = True
        Me.txtTelefon1.Size = New System.Drawing.Size(187, 22)
        Me.txtTelefon1.TabIndex = 16
        Me.txtTelefon1.TextEditorWidth = 183
        '
        'txtTelefon2
        '
        Me.txtTelefon2.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtTelefon2.Id = "b48f8c20-4a18-45a3-a5a2-446d76431a2e"
        Me.txtTelefon2.Location = New System.Drawing.Point(128, 177)
        Me.txtTelefon2.Name = "txtTelefon2"
        Me.txtTelefon2.ReadOnly = True
        Me.txtTelefon2.Size = New System.Drawing.Size(187, 22)
        Me.txtTelefon2.TabIndex = 17
        Me.txtTelefon2.TextEditorWidth = 183
        '
        'txtFax
        '
        Me.txtFax.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtFax.Id = "bd4a3c35-dc57-4616-8719-5bebad747ec1"
        Me.txtFax.Location = New System.Drawing.Point(128, 205)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ReadOnly = True
        Me.txtFax.Size = New System.Drawing.Size(187, 22)
        Me.txtFax.TabIndex = 18
        Me.txtFax.TextEditorWidth = 183
        '
        'txteMail
        '
        Me.txteMail.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txteMail.Id = "e72e4d1a-a8ca-4c72-ac0b-09cfc926ec3e"
        Me.txteMail.Location = New System.Drawing.Point(128, 233)
        Me.txteMail.Name = "txteMail"
        Me.txteMail.ReadOnly = True
        Me.txteMail.Size = New System.Drawing.Size(187, 22)
        Me.txteMail.TabIndex = 19
        Me.txteMail.TextEditorWidth = 183
        '
        'txtSonstiges
        '
        Me.txtSonstiges.BorderStyle = Elegant.Ui.TextBoxBorderStyle.None
        Me.txtSonstiges.Id = "1b05203f-b967-4908-b6c1-34a44fd09089"
        Me.txtSonstiges.Location = New System.Drawing.Point(128, 261)
        Me.txtSonstiges.Multiline = True
        Me.txtSonstiges.Name = "txtSonstiges"
        Me.txtSonstiges.ReadOnly = True
        Me.txtSonstiges.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSonstiges.Size = New System.Drawing.Size(187, 58)
        Me.txtSonstiges.TabIndex = 20
        Me.txtSonstiges.TextEditorWidth = 183
        '
        'btnEdit
        '
        Me.btnEdit.Id = "6ede2f4a-e533-499c-9283-6bf28580234e"
        Me.btnEdit.Location = New System.Drawing.Point(9, 289)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(30, 30)
        Me.btnEdit.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Prompt)})
        Me.btnEdit.TabIndex = 21
        '
        'btnDelete
        '
        Me.btnDelete.Id = "91a1c6bb-0b18-455a-828c-6226026054da"
        Me.btnDelete.Location = New System.Drawing.Point(41, 289)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(30, 30)
        Me.btnDelete.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Recycle_Bin1)})
        Me.btnDelete.TabIndex = 22
        '
        'ucContactCard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.txtFirma)
        Me.Controls.Add(Me.txtSonstiges)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVorname)
        Me.Controls.Add(Me.txteMail)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTelefon2)
        Me.Controls.Add(Me.txtStrasse)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtTelefon1)
        Me.Controls.Add(Me.txtPLZ)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtOrt)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucContactCard"
        Me.Size = New System.Drawing.Size(323, 327)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents Label2 As Elegant.Ui.Label
    Friend WithEvents Label3 As Elegant.Ui.Label
    Friend WithEvents Label4 As Elegant.Ui.Label
    Friend WithEvents Label5 As Elegant.Ui.Label
    Friend WithEvents Label6 As Elegant.Ui.Label
    Friend WithEvents Label7 As Elegant.Ui.Label
    Friend WithEvents Label8 As Elegant.Ui.Label
    Friend WithEvents Label9 As Elegant.Ui.Label
    Friend WithEvents txtFirma As Elegant.Ui.TextBox
    Friend WithEvents txtVorname As Elegant.Ui.TextBox
    Friend WithEvents txtName As Elegant.Ui.TextBox
    Friend WithEvents Label10 As Elegant.Ui.Label
    Friend WithEvents txtStrasse As Elegant.Ui.TextBox
    Friend WithEvents txtPLZ As Elegant.Ui.TextBox
    Friend WithEvents txtOrt As Elegant.Ui.TextBox
    Friend WithEvents txtTelefon1 As Elegant.Ui.TextBox
    Friend WithEvents txtTelefon2 As Elegant.Ui.TextBox
    Friend WithEvents txtFax As Elegant.Ui.TextBox
    Friend WithEvents txteMail As Elegant.Ui.TextBox
    Friend WithEvents txtSonstiges As Elegant.Ui.TextBox
    Friend WithEvents btnEdit As Elegant.Ui.Button
    Friend WithEvents btnDelete As Elegant.Ui.Button

End Class
