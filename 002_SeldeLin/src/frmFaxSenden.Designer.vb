<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaxSenden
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
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cmdSenden = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.DgEmailAdressen = New System.Windows.Forms.DataGridView()
        Me.LblEmpfängerliste = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSuche = New System.Windows.Forms.TextBox()
        Me.lstEmpfänger = New System.Windows.Forms.ListBox()
        Me.btnElAdressenLaden = New System.Windows.Forms.Button()
        Me.LbMandant = New System.Windows.Forms.Label()
        Me.CbMandant = New System.Windows.Forms.ComboBox()
        Me.BtnLöschen = New System.Windows.Forms.Button()
        Me.BtnFaxNrAusListeHinzufügen = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.DgEmailAdressen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(453, 518)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(232, 23)
        Me.TextBox1.TabIndex = 3
        '
        'cmdSenden
        '
        Me.cmdSenden.Image = My.Resources.Resources.Symbol_Check_21
        Me.cmdSenden.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSenden.Location = New System.Drawing.Point(16, 560)
        Me.cmdSenden.Name = "cmdSenden"
        Me.cmdSenden.Size = New System.Drawing.Size(358, 42)
        Me.cmdSenden.TabIndex = 5
        Me.cmdSenden.Text = "     Fax Senden"
        Me.cmdSenden.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(100, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Fax senden"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Fax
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
        Me.Label2.Size = New System.Drawing.Size(414, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Dieser Assistent unterstützt Sie beim Versenden der Faxe..."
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
        Me.Panel2.Size = New System.Drawing.Size(819, 90)
        Me.Panel2.TabIndex = 9
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAbbrechen.Image = My.Resources.Resources.Logout
        Me.cmdAbbrechen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAbbrechen.Location = New System.Drawing.Point(453, 560)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(354, 42)
        Me.cmdAbbrechen.TabIndex = 6
        Me.cmdAbbrechen.Text = "     Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'DgEmailAdressen
        '
        Me.DgEmailAdressen.AllowUserToAddRows = False
        Me.DgEmailAdressen.AllowUserToDeleteRows = False
        Me.DgEmailAdressen.AllowUserToOrderColumns = True
        Me.DgEmailAdressen.AllowUserToResizeColumns = False
        Me.DgEmailAdressen.AllowUserToResizeRows = False
        Me.DgEmailAdressen.BackgroundColor = System.Drawing.Color.White
        Me.DgEmailAdressen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgEmailAdressen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgEmailAdressen.Location = New System.Drawing.Point(16, 138)
        Me.DgEmailAdressen.Margin = New System.Windows.Forms.Padding(4)
        Me.DgEmailAdressen.MultiSelect = False
        Me.DgEmailAdressen.Name = "DgEmailAdressen"
        Me.DgEmailAdressen.ReadOnly = True
        Me.DgEmailAdressen.RowHeadersVisible = False
        Me.DgEmailAdressen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgEmailAdressen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgEmailAdressen.Size = New System.Drawing.Size(791, 235)
        Me.DgEmailAdressen.TabIndex = 2
        '
        'LblEmpfängerliste
        '
        Me.LblEmpfängerliste.AutoSize = True
        Me.LblEmpfängerliste.Location = New System.Drawing.Point(13, 403)
        Me.LblEmpfängerliste.Name = "LblEmpfängerliste"
        Me.LblEmpfängerliste.Size = New System.Drawing.Size(110, 16)
        Me.LblEmpfängerliste.TabIndex = 15
        Me.LblEmpfängerliste.Text = "Empfängerliste:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(450, 494)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(225, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Fax-Nummer manuell hinzufügen:"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(690, 518)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 24)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Hinzufügen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(155, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Suche im Adressbuch:"
        '
        'txtSuche
        '
        Me.txtSuche.Location = New System.Drawing.Point(176, 108)
        Me.txtSuche.Name = "txtSuche"
        Me.txtSuche.Size = New System.Drawing.Size(630, 23)
        Me.txtSuche.TabIndex = 1
        '
        'lstEmpfänger
        '
        Me.lstEmpfänger.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstEmpfänger.FormattingEnabled = True
        Me.lstEmpfänger.ItemHeight = 16
        Me.lstEmpfänger.Location = New System.Drawing.Point(16, 427)
        Me.lstEmpfänger.Name = "lstEmpfänger"
        Me.lstEmpfänger.Size = New System.Drawing.Size(358, 114)
        Me.lstEmpfänger.TabIndex = 21
        Me.lstEmpfänger.TabStop = False
        '
        'btnElAdressenLaden
        '
        Me.btnElAdressenLaden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnElAdressenLaden.Location = New System.Drawing.Point(453, 468)
        Me.btnElAdressenLaden.Name = "btnElAdressenLaden"
        Me.btnElAdressenLaden.Size = New System.Drawing.Size(232, 25)
        Me.btnElAdressenLaden.TabIndex = 22
        Me.btnElAdressenLaden.Text = "EL Adressbuch laden"
        Me.btnElAdressenLaden.UseVisualStyleBackColor = True
        '
        'LbMandant
        '
        Me.LbMandant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbMandant.AutoSize = True
        Me.LbMandant.BackColor = System.Drawing.Color.Transparent
        Me.LbMandant.Location = New System.Drawing.Point(700, 475)
        Me.LbMandant.Name = "LbMandant"
        Me.LbMandant.Size = New System.Drawing.Size(71, 16)
        Me.LbMandant.TabIndex = 23
        Me.LbMandant.Text = "Mandant:"
        '
        'CbMandant
        '
        Me.CbMandant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbMandant.FormattingEnabled = True
        Me.CbMandant.Items.AddRange(New Object() {"A", "B", "C", "D"})
        Me.CbMandant.Location = New System.Drawing.Point(771, 472)
        Me.CbMandant.Name = "CbMandant"
        Me.CbMandant.Size = New System.Drawing.Size(35, 24)
        Me.CbMandant.TabIndex = 24
        '
        'BtnLöschen
        '
        Me.BtnLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnLöschen.Location = New System.Drawing.Point(453, 440)
        Me.BtnLöschen.Name = "BtnLöschen"
        Me.BtnLöschen.Size = New System.Drawing.Size(232, 25)
        Me.BtnLöschen.TabIndex = 25
        Me.BtnLöschen.Text = "Eintrag Löschen"
        Me.BtnLöschen.UseVisualStyleBackColor = True
        '
        'BtnFaxNrAusListeHinzufügen
        '
        Me.BtnFaxNrAusListeHinzufügen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFaxNrAusListeHinzufügen.Location = New System.Drawing.Point(453, 411)
        Me.BtnFaxNrAusListeHinzufügen.Name = "BtnFaxNrAusListeHinzufügen"
        Me.BtnFaxNrAusListeHinzufügen.Size = New System.Drawing.Size(232, 25)
        Me.BtnFaxNrAusListeHinzufügen.TabIndex = 25
        Me.BtnFaxNrAusListeHinzufügen.Text = "Hinzufügen"
        Me.BtnFaxNrAusListeHinzufügen.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(691, 449)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 16)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "(Empfängerliste)"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(691, 420)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "(Adressbuch)"
        '
        'frmFaxSenden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(819, 614)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.BtnFaxNrAusListeHinzufügen)
        Me.Controls.Add(Me.BtnLöschen)
        Me.Controls.Add(Me.CbMandant)
        Me.Controls.Add(Me.LbMandant)
        Me.Controls.Add(Me.btnElAdressenLaden)
        Me.Controls.Add(Me.lstEmpfänger)
        Me.Controls.Add(Me.txtSuche)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblEmpfängerliste)
        Me.Controls.Add(Me.DgEmailAdressen)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdSenden)
        Me.Controls.Add(Me.TextBox1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmFaxSenden"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DgEmailAdressen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdSenden As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents DgEmailAdressen As System.Windows.Forms.DataGridView
    Friend WithEvents LblEmpfängerliste As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSuche As System.Windows.Forms.TextBox
    Friend WithEvents lstEmpfänger As System.Windows.Forms.ListBox
    Friend WithEvents btnElAdressenLaden As System.Windows.Forms.Button
    Friend WithEvents LbMandant As System.Windows.Forms.Label
    Friend WithEvents CbMandant As System.Windows.Forms.ComboBox
    Friend WithEvents BtnLöschen As System.Windows.Forms.Button
    Friend WithEvents BtnFaxNrAusListeHinzufügen As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
