<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditNewKontakt
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optAnzeigeComputer = New System.Windows.Forms.RadioButton()
        Me.optAnzeigeUser = New System.Windows.Forms.RadioButton()
        Me.Button1 = New Elegant.Ui.Button()
        Me.Button2 = New Elegant.Ui.Button()
        Me.txtFirma = New Elegant.Ui.TextBox()
        Me.txtSonstiges = New Elegant.Ui.TextBox()
        Me.Label1 = New Elegant.Ui.Label()
        Me.txtVorname = New Elegant.Ui.TextBox()
        Me.txteMail = New Elegant.Ui.TextBox()
        Me.Label10 = New Elegant.Ui.Label()
        Me.Label4 = New Elegant.Ui.Label()
        Me.Label9 = New Elegant.Ui.Label()
        Me.txtFax = New Elegant.Ui.TextBox()
        Me.txtName = New Elegant.Ui.TextBox()
        Me.Label5 = New Elegant.Ui.Label()
        Me.Label8 = New Elegant.Ui.Label()
        Me.txtTelefon2 = New Elegant.Ui.TextBox()
        Me.txtStrasse = New Elegant.Ui.TextBox()
        Me.Label6 = New Elegant.Ui.Label()
        Me.Label7 = New Elegant.Ui.Label()
        Me.txtTelefon1 = New Elegant.Ui.TextBox()
        Me.txtPLZ = New Elegant.Ui.TextBox()
        Me.Label11 = New Elegant.Ui.Label()
        Me.Label12 = New Elegant.Ui.Label()
        Me.txtOrt = New Elegant.Ui.TextBox()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(100, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(385, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Erstellen oder eitieren Sie Ihren Kontakt mit SeldeLin"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(481, 90)
        Me.Panel2.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(100, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(270, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Kontakt erstellen oder editieren"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Contact_Card
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 62)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optAnzeigeComputer)
        Me.GroupBox1.Controls.Add(Me.optAnzeigeUser)
        Me.GroupBox1.Location = New System.Drawing.Point(620, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(94, 93)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Empfänger auswählen"
        Me.GroupBox1.Visible = False
        '
        'optAnzeigeComputer
        '
        Me.optAnzeigeComputer.AutoSize = True
        Me.optAnzeigeComputer.Location = New System.Drawing.Point(6, 58)
        Me.optAnzeigeComputer.Name = "optAnzeigeComputer"
        Me.optAnzeigeComputer.Size = New System.Drawing.Size(214, 20)
        Me.optAnzeigeComputer.TabIndex = 1
        Me.optAnzeigeComputer.TabStop = True
        Me.optAnzeigeComputer.Text = "Anzeige der Computernamen"
        Me.optAnzeigeComputer.UseVisualStyleBackColor = True
        '
        'optAnzeigeUser
        '
        Me.optAnzeigeUser.AutoSize = True
        Me.optAnzeigeUser.Checked = True
        Me.optAnzeigeUser.Location = New System.Drawing.Point(6, 26)
        Me.optAnzeigeUser.Name = "optAnzeigeUser"
        Me.optAnzeigeUser.Size = New System.Drawing.Size(234, 20)
        Me.optAnzeigeUser.TabIndex = 0
        Me.optAnzeigeUser.TabStop = True
        Me.optAnzeigeUser.Text = "Anzeige der SeldeLin-Benutzer"
        Me.optAnzeigeUser.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Id = "30e10b47-9c2d-4147-9b26-8625e8513098"
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(113, 498)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 41)
        Me.Button1.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Save_2)})
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "     Speichern"
        '
        'Button2
        '
        Me.Button2.Id = "281c573f-57a9-4547-86a7-c01cfb75974d"
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(327, 498)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(132, 41)
        Me.Button2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Logout1)})
        Me.Button2.TabIndex = 24
        Me.Button2.Text = "     Beenden"
        '
        'txtFirma
        '
        Me.txtFirma.Id = "890689e7-98ad-43f6-9368-2868ac1dcdb3"
        Me.txtFirma.Location = New System.Drawing.Point(113, 120)
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.Size = New System.Drawing.Size(346, 22)
        Me.txtFirma.TabIndex = 34
        Me.txtFirma.TextEditorWidth = 342
        '
        'txtSonstiges
        '
        Me.txtSonstiges.Id = "9c8763ec-e798-4a0f-8947-e18edbc8bfaa"
        Me.txtSonstiges.Location = New System.Drawing.Point(113, 372)
        Me.txtSonstiges.Multiline = True
        Me.txtSonstiges.Name = "txtSonstiges"
        Me.txtSonstiges.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSonstiges.Size = New System.Drawing.Size(346, 94)
        Me.txtSonstiges.TabIndex = 45
        Me.txtSonstiges.TextEditorWidth = 344
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Firma/Titel:"
        '
        'txtVorname
        '
        Me.txtVorname.Id = "3e1af748-9829-412c-9dea-7e9efa9a7a1c"
        Me.txtVorname.Location = New System.Drawing.Point(113, 148)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(346, 22)
        Me.txtVorname.TabIndex = 35
        Me.txtVorname.TextEditorWidth = 342
        '
        'txteMail
        '
        Me.txteMail.Id = "989b05f9-57bc-4369-9776-8a78f1b4a86c"
        Me.txteMail.Location = New System.Drawing.Point(113, 344)
        Me.txteMail.Name = "txteMail"
        Me.txteMail.Size = New System.Drawing.Size(346, 22)
        Me.txteMail.TabIndex = 44
        Me.txteMail.TextEditorWidth = 342
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 181)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Name:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 16)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Vorname:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 375)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 16)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Sonstiges:"
        '
        'txtFax
        '
        Me.txtFax.Id = "26bf3bee-4122-4999-bd6e-1066a8947508"
        Me.txtFax.Location = New System.Drawing.Point(113, 316)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(346, 22)
        Me.txtFax.TabIndex = 43
        Me.txtFax.TextEditorWidth = 342
        '
        'txtName
        '
        Me.txtName.Id = "765a4d9c-8a1a-477d-83f3-af69564f3e47"
        Me.txtName.Location = New System.Drawing.Point(113, 176)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(346, 22)
        Me.txtName.TabIndex = 37
        Me.txtName.TextEditorWidth = 342
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 209)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Strasse:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 347)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 16)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "eMail:"
        '
        'txtTelefon2
        '
        Me.txtTelefon2.Id = "661ce7d3-6ab5-4344-9c22-fab0ff403b8a"
        Me.txtTelefon2.Location = New System.Drawing.Point(113, 288)
        Me.txtTelefon2.Name = "txtTelefon2"
        Me.txtTelefon2.Size = New System.Drawing.Size(346, 22)
        Me.txtTelefon2.TabIndex = 42
        Me.txtTelefon2.TextEditorWidth = 342
        '
        'txtStrasse
        '
        Me.txtStrasse.Id = "8f0e5973-30c7-4b1a-affb-bba0a275e73e"
        Me.txtStrasse.Location = New System.Drawing.Point(113, 204)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(346, 22)
        Me.txtStrasse.TabIndex = 38
        Me.txtStrasse.TextEditorWidth = 342
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 237)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "PLZ, Ort:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 319)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Fax:"
        '
        'txtTelefon1
        '
        Me.txtTelefon1.Id = "5666aee1-2bf0-439e-ab36-1dad2801a618"
        Me.txtTelefon1.Location = New System.Drawing.Point(113, 260)
        Me.txtTelefon1.Name = "txtTelefon1"
        Me.txtTelefon1.Size = New System.Drawing.Size(346, 22)
        Me.txtTelefon1.TabIndex = 41
        Me.txtTelefon1.TextEditorWidth = 342
        '
        'txtPLZ
        '
        Me.txtPLZ.Id = "9b3cdccc-e548-4847-b401-2ac555de0f94"
        Me.txtPLZ.Location = New System.Drawing.Point(113, 232)
        Me.txtPLZ.Name = "txtPLZ"
        Me.txtPLZ.Size = New System.Drawing.Size(52, 22)
        Me.txtPLZ.TabIndex = 39
        Me.txtPLZ.TextEditorWidth = 48
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 263)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 16)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Telefon1:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 291)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 16)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "Telefon2:"
        '
        'txtOrt
        '
        Me.txtOrt.Id = "d5f8c2ad-664c-4790-aef1-eef82decf42e"
        Me.txtOrt.Location = New System.Drawing.Point(167, 232)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(292, 22)
        Me.txtOrt.TabIndex = 40
        Me.txtOrt.TextEditorWidth = 288
        '
        'frmEditNewKontakt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(481, 557)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtFirma)
        Me.Controls.Add(Me.txtSonstiges)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVorname)
        Me.Controls.Add(Me.txteMail)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTelefon2)
        Me.Controls.Add(Me.txtStrasse)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtTelefon1)
        Me.Controls.Add(Me.txtPLZ)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtOrt)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmEditNewKontakt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optAnzeigeComputer As System.Windows.Forms.RadioButton
    Friend WithEvents optAnzeigeUser As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As Elegant.Ui.Button
    Friend WithEvents Button2 As Elegant.Ui.Button
    Friend WithEvents txtFirma As Elegant.Ui.TextBox
    Friend WithEvents txtSonstiges As Elegant.Ui.TextBox
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents txtVorname As Elegant.Ui.TextBox
    Friend WithEvents txteMail As Elegant.Ui.TextBox
    Friend WithEvents Label10 As Elegant.Ui.Label
    Friend WithEvents Label4 As Elegant.Ui.Label
    Friend WithEvents Label9 As Elegant.Ui.Label
    Friend WithEvents txtFax As Elegant.Ui.TextBox
    Friend WithEvents txtName As Elegant.Ui.TextBox
    Friend WithEvents Label5 As Elegant.Ui.Label
    Friend WithEvents Label8 As Elegant.Ui.Label
    Friend WithEvents txtTelefon2 As Elegant.Ui.TextBox
    Friend WithEvents txtStrasse As Elegant.Ui.TextBox
    Friend WithEvents Label6 As Elegant.Ui.Label
    Friend WithEvents Label7 As Elegant.Ui.Label
    Friend WithEvents txtTelefon1 As Elegant.Ui.TextBox
    Friend WithEvents txtPLZ As Elegant.Ui.TextBox
    Friend WithEvents Label11 As Elegant.Ui.Label
    Friend WithEvents Label12 As Elegant.Ui.Label
    Friend WithEvents txtOrt As Elegant.Ui.TextBox
End Class
