<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailAdressbuch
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lstEmpfänger = New System.Windows.Forms.ListBox()
        Me.txtSuche = New System.Windows.Forms.TextBox()
        Me.lbSucheImAdressbuch = New System.Windows.Forms.Label()
        Me.LblEmpfängerliste = New System.Windows.Forms.Label()
        Me.DgEmailAdressen = New System.Windows.Forms.DataGridView()
        Me.BtnEmailListeHinzufügen = New System.Windows.Forms.Button()
        Me.BtnEmailAusListeEntfernen = New System.Windows.Forms.Button()
        Me.BtnUbernehmen = New System.Windows.Forms.Button()
        Me.BtnELAdressbuchLaden = New System.Windows.Forms.Button()
        Me.BtnAbbrechen = New System.Windows.Forms.Button()
        Me.LbMandant = New System.Windows.Forms.Label()
        Me.CbMandant = New System.Windows.Forms.ComboBox()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgEmailAdressen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(100, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(652, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Hier können Sie E-Mail Adressen aus dem EL und dem SeldeLin einsehen."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(100, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "E-Mail Adressbuch"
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
        Me.Panel2.Size = New System.Drawing.Size(917, 90)
        Me.Panel2.TabIndex = 8
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Email_Contacts
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 62)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'lstEmpfänger
        '
        Me.lstEmpfänger.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEmpfänger.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstEmpfänger.FormattingEnabled = True
        Me.lstEmpfänger.Location = New System.Drawing.Point(16, 400)
        Me.lstEmpfänger.Name = "lstEmpfänger"
        Me.lstEmpfänger.Size = New System.Drawing.Size(358, 132)
        Me.lstEmpfänger.TabIndex = 26
        Me.lstEmpfänger.TabStop = False
        '
        'txtSuche
        '
        Me.txtSuche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSuche.Location = New System.Drawing.Point(174, 105)
        Me.txtSuche.Name = "txtSuche"
        Me.txtSuche.Size = New System.Drawing.Size(730, 20)
        Me.txtSuche.TabIndex = 22
        '
        'lbSucheImAdressbuch
        '
        Me.lbSucheImAdressbuch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSucheImAdressbuch.AutoSize = True
        Me.lbSucheImAdressbuch.BackColor = System.Drawing.SystemColors.Window
        Me.lbSucheImAdressbuch.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lbSucheImAdressbuch.Location = New System.Drawing.Point(13, 108)
        Me.lbSucheImAdressbuch.Name = "lbSucheImAdressbuch"
        Me.lbSucheImAdressbuch.Size = New System.Drawing.Size(155, 16)
        Me.lbSucheImAdressbuch.TabIndex = 25
        Me.lbSucheImAdressbuch.Text = "Suche im Adressbuch:"
        '
        'LblEmpfängerliste
        '
        Me.LblEmpfängerliste.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblEmpfängerliste.AutoSize = True
        Me.LblEmpfängerliste.BackColor = System.Drawing.SystemColors.Window
        Me.LblEmpfängerliste.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LblEmpfängerliste.Location = New System.Drawing.Point(13, 374)
        Me.LblEmpfängerliste.Name = "LblEmpfängerliste"
        Me.LblEmpfängerliste.Size = New System.Drawing.Size(110, 16)
        Me.LblEmpfängerliste.TabIndex = 24
        Me.LblEmpfängerliste.Text = "Empfängerliste:"
        '
        'DgEmailAdressen
        '
        Me.DgEmailAdressen.AllowUserToAddRows = False
        Me.DgEmailAdressen.AllowUserToDeleteRows = False
        Me.DgEmailAdressen.AllowUserToOrderColumns = True
        Me.DgEmailAdressen.AllowUserToResizeColumns = False
        Me.DgEmailAdressen.AllowUserToResizeRows = False
        Me.DgEmailAdressen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgEmailAdressen.BackgroundColor = System.Drawing.Color.White
        Me.DgEmailAdressen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgEmailAdressen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgEmailAdressen.Location = New System.Drawing.Point(14, 135)
        Me.DgEmailAdressen.Margin = New System.Windows.Forms.Padding(4)
        Me.DgEmailAdressen.MultiSelect = False
        Me.DgEmailAdressen.Name = "DgEmailAdressen"
        Me.DgEmailAdressen.ReadOnly = True
        Me.DgEmailAdressen.RowHeadersVisible = False
        Me.DgEmailAdressen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgEmailAdressen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgEmailAdressen.Size = New System.Drawing.Size(890, 235)
        Me.DgEmailAdressen.TabIndex = 23
        '
        'BtnEmailListeHinzufügen
        '
        Me.BtnEmailListeHinzufügen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEmailListeHinzufügen.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnEmailListeHinzufügen.Location = New System.Drawing.Point(380, 431)
        Me.BtnEmailListeHinzufügen.Name = "BtnEmailListeHinzufügen"
        Me.BtnEmailListeHinzufügen.Size = New System.Drawing.Size(239, 25)
        Me.BtnEmailListeHinzufügen.TabIndex = 27
        Me.BtnEmailListeHinzufügen.Text = "Hinzufügen"
        Me.BtnEmailListeHinzufügen.UseVisualStyleBackColor = True
        '
        'BtnEmailAusListeEntfernen
        '
        Me.BtnEmailAusListeEntfernen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEmailAusListeEntfernen.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnEmailAusListeEntfernen.Location = New System.Drawing.Point(380, 462)
        Me.BtnEmailAusListeEntfernen.Name = "BtnEmailAusListeEntfernen"
        Me.BtnEmailAusListeEntfernen.Size = New System.Drawing.Size(239, 25)
        Me.BtnEmailAusListeEntfernen.TabIndex = 28
        Me.BtnEmailAusListeEntfernen.Text = "Entfernen"
        Me.BtnEmailAusListeEntfernen.UseVisualStyleBackColor = True
        '
        'BtnUbernehmen
        '
        Me.BtnUbernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnUbernehmen.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnUbernehmen.Location = New System.Drawing.Point(380, 507)
        Me.BtnUbernehmen.Name = "BtnUbernehmen"
        Me.BtnUbernehmen.Size = New System.Drawing.Size(239, 25)
        Me.BtnUbernehmen.TabIndex = 29
        Me.BtnUbernehmen.Text = "Übernehmen"
        Me.BtnUbernehmen.UseVisualStyleBackColor = True
        '
        'BtnELAdressbuchLaden
        '
        Me.BtnELAdressbuchLaden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnELAdressbuchLaden.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnELAdressbuchLaden.Location = New System.Drawing.Point(380, 400)
        Me.BtnELAdressbuchLaden.Name = "BtnELAdressbuchLaden"
        Me.BtnELAdressbuchLaden.Size = New System.Drawing.Size(239, 25)
        Me.BtnELAdressbuchLaden.TabIndex = 30
        Me.BtnELAdressbuchLaden.Text = "EL Adressbuch laden"
        Me.BtnELAdressbuchLaden.UseVisualStyleBackColor = True
        '
        'BtnAbbrechen
        '
        Me.BtnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAbbrechen.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnAbbrechen.Location = New System.Drawing.Point(653, 507)
        Me.BtnAbbrechen.Name = "BtnAbbrechen"
        Me.BtnAbbrechen.Size = New System.Drawing.Size(239, 25)
        Me.BtnAbbrechen.TabIndex = 31
        Me.BtnAbbrechen.Text = "Abbrechen"
        Me.BtnAbbrechen.UseVisualStyleBackColor = True
        '
        'LbMandant
        '
        Me.LbMandant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbMandant.AutoSize = True
        Me.LbMandant.BackColor = System.Drawing.Color.Transparent
        Me.LbMandant.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbMandant.Location = New System.Drawing.Point(635, 399)
        Me.LbMandant.Name = "LbMandant"
        Me.LbMandant.Size = New System.Drawing.Size(65, 16)
        Me.LbMandant.TabIndex = 32
        Me.LbMandant.Text = "Mandant"
        '
        'CbMandant
        '
        Me.CbMandant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbMandant.FormattingEnabled = True
        Me.CbMandant.Items.AddRange(New Object() {"A", "B", "C", "D"})
        Me.CbMandant.Location = New System.Drawing.Point(706, 399)
        Me.CbMandant.Name = "CbMandant"
        Me.CbMandant.Size = New System.Drawing.Size(70, 21)
        Me.CbMandant.TabIndex = 33
        '
        'frmEmailAdressbuch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(917, 544)
        Me.Controls.Add(Me.CbMandant)
        Me.Controls.Add(Me.LbMandant)
        Me.Controls.Add(Me.BtnAbbrechen)
        Me.Controls.Add(Me.BtnELAdressbuchLaden)
        Me.Controls.Add(Me.BtnUbernehmen)
        Me.Controls.Add(Me.BtnEmailAusListeEntfernen)
        Me.Controls.Add(Me.BtnEmailListeHinzufügen)
        Me.Controls.Add(Me.lstEmpfänger)
        Me.Controls.Add(Me.txtSuche)
        Me.Controls.Add(Me.lbSucheImAdressbuch)
        Me.Controls.Add(Me.LblEmpfängerliste)
        Me.Controls.Add(Me.DgEmailAdressen)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "frmEmailAdressbuch"
        Me.Text = "frmEmailAdressbuch"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgEmailAdressen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lstEmpfänger As System.Windows.Forms.ListBox
    Friend WithEvents txtSuche As System.Windows.Forms.TextBox
    Friend WithEvents lbSucheImAdressbuch As System.Windows.Forms.Label
    Friend WithEvents LblEmpfängerliste As System.Windows.Forms.Label
    Friend WithEvents DgEmailAdressen As System.Windows.Forms.DataGridView
    Friend WithEvents BtnEmailListeHinzufügen As System.Windows.Forms.Button
    Friend WithEvents BtnEmailAusListeEntfernen As System.Windows.Forms.Button
    Friend WithEvents BtnUbernehmen As System.Windows.Forms.Button
    Friend WithEvents BtnELAdressbuchLaden As System.Windows.Forms.Button
    Friend WithEvents BtnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents LbMandant As System.Windows.Forms.Label
    Friend WithEvents CbMandant As System.Windows.Forms.ComboBox
End Class
