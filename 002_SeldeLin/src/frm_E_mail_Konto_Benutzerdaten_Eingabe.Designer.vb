<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_E_mail_Konto_Benutzerdaten_Eingabe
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
        Me.components = New System.ComponentModel.Container()
        Me.UcPnlHeader1 = New SeldeLin.ucPnlHeader()
        Me.LbBenutzername = New System.Windows.Forms.Label()
        Me.LbPasswort = New System.Windows.Forms.Label()
        Me.LbPasswort_bestätigen = New System.Windows.Forms.Label()
        Me.TbBenutzername = New System.Windows.Forms.TextBox()
        Me.TBPasswort = New System.Windows.Forms.TextBox()
        Me.TbPasswortBestätigen = New System.Windows.Forms.TextBox()
        Me.CbVollzugriff = New System.Windows.Forms.CheckBox()
        Me.CbInPostfachlisteAnzeigen = New System.Windows.Forms.CheckBox()
        Me.BtnSpeichern = New Elegant.Ui.Button()
        Me.BtnAbbrechen = New Elegant.Ui.Button()
        Me.ToolTip_Vollzugriff = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip_Postfachliste = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderImage = My.Resources.Resources.Einstellungen
        Me.UcPnlHeader1.HeaderText1 = "Konfiguration für einen neuen Benutzer"
        Me.UcPnlHeader1.HeaderText2 = "Einstellungen der Rechte für das Benutzerkonto"
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(605, 80)
        Me.UcPnlHeader1.TabIndex = 11
        '
        'LbBenutzername
        '
        Me.LbBenutzername.AutoSize = True
        Me.LbBenutzername.Location = New System.Drawing.Point(54, 104)
        Me.LbBenutzername.Name = "LbBenutzername"
        Me.LbBenutzername.Size = New System.Drawing.Size(101, 16)
        Me.LbBenutzername.TabIndex = 12
        Me.LbBenutzername.Text = "Benutzername"
        '
        'LbPasswort
        '
        Me.LbPasswort.AutoSize = True
        Me.LbPasswort.Location = New System.Drawing.Point(87, 144)
        Me.LbPasswort.Name = "LbPasswort"
        Me.LbPasswort.Size = New System.Drawing.Size(68, 16)
        Me.LbPasswort.TabIndex = 13
        Me.LbPasswort.Text = "Passwort"
        '
        'LbPasswort_bestätigen
        '
        Me.LbPasswort_bestätigen.AutoSize = True
        Me.LbPasswort_bestätigen.BackColor = System.Drawing.Color.Transparent
        Me.LbPasswort_bestätigen.Location = New System.Drawing.Point(12, 184)
        Me.LbPasswort_bestätigen.Name = "LbPasswort_bestätigen"
        Me.LbPasswort_bestätigen.Size = New System.Drawing.Size(143, 16)
        Me.LbPasswort_bestätigen.TabIndex = 14
        Me.LbPasswort_bestätigen.Text = "Passwort bestätigen"
        '
        'TbBenutzername
        '
        Me.TbBenutzername.Location = New System.Drawing.Point(173, 101)
        Me.TbBenutzername.Name = "TbBenutzername"
        Me.TbBenutzername.Size = New System.Drawing.Size(149, 23)
        Me.TbBenutzername.TabIndex = 17
        '
        'TBPasswort
        '
        Me.TBPasswort.Location = New System.Drawing.Point(173, 141)
        Me.TBPasswort.Name = "TBPasswort"
        Me.TBPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TBPasswort.Size = New System.Drawing.Size(149, 23)
        Me.TBPasswort.TabIndex = 18
        '
        'TbPasswortBestätigen
        '
        Me.TbPasswortBestätigen.Location = New System.Drawing.Point(173, 181)
        Me.TbPasswortBestätigen.Name = "TbPasswortBestätigen"
        Me.TbPasswortBestätigen.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbPasswortBestätigen.Size = New System.Drawing.Size(149, 23)
        Me.TbPasswortBestätigen.TabIndex = 19
        '
        'CbVollzugriff
        '
        Me.CbVollzugriff.AutoSize = True
        Me.CbVollzugriff.Location = New System.Drawing.Point(363, 103)
        Me.CbVollzugriff.Name = "CbVollzugriff"
        Me.CbVollzugriff.Size = New System.Drawing.Size(90, 20)
        Me.CbVollzugriff.TabIndex = 20
        Me.CbVollzugriff.Text = "Vollzugriff"
        Me.ToolTip_Vollzugriff.SetToolTip(Me.CbVollzugriff, "Eigenschaft für den Benutzer, ob Vollzugriff auf alle Bereiche im SeldeLin gewäh" &
        "rt werden soll.")
        Me.CbVollzugriff.UseVisualStyleBackColor = True
        '
        'CbInPostfachlisteAnzeigen
        '
        Me.CbInPostfachlisteAnzeigen.AutoSize = True
        Me.CbInPostfachlisteAnzeigen.BackColor = System.Drawing.Color.Transparent
        Me.CbInPostfachlisteAnzeigen.Location = New System.Drawing.Point(363, 143)
        Me.CbInPostfachlisteAnzeigen.Name = "CbInPostfachlisteAnzeigen"
        Me.CbInPostfachlisteAnzeigen.Size = New System.Drawing.Size(193, 20)
        Me.CbInPostfachlisteAnzeigen.TabIndex = 21
        Me.CbInPostfachlisteAnzeigen.Text = "In Postfachliste anzeigen"
        Me.ToolTip_Postfachliste.SetToolTip(Me.CbInPostfachlisteAnzeigen, "Eigenschaft für den Benutzer, ob das Benutzerkonto in der Postfachliste angezeigt" &
        " werden soll.")
        Me.CbInPostfachlisteAnzeigen.UseVisualStyleBackColor = False
        '
        'BtnSpeichern
        '
        Me.BtnSpeichern.Id = "3f3ecb41-7fcd-4e73-b759-9c25a50d860d"
        Me.BtnSpeichern.Location = New System.Drawing.Point(363, 181)
        Me.BtnSpeichern.Name = "BtnSpeichern"
        Me.BtnSpeichern.Size = New System.Drawing.Size(100, 23)
        Me.BtnSpeichern.TabIndex = 22
        Me.BtnSpeichern.Text = "Speichern"
        '
        'BtnAbbrechen
        '
        Me.BtnAbbrechen.Id = "45d82879-574a-4c33-892c-779b65f24ae6"
        Me.BtnAbbrechen.Location = New System.Drawing.Point(496, 181)
        Me.BtnAbbrechen.Name = "BtnAbbrechen"
        Me.BtnAbbrechen.Size = New System.Drawing.Size(100, 23)
        Me.BtnAbbrechen.TabIndex = 23
        Me.BtnAbbrechen.Text = "Abbrechen"
        '
        'frm_E_mail_Konto_Benutzerdaten_Eingabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(605, 218)
        Me.Controls.Add(Me.BtnAbbrechen)
        Me.Controls.Add(Me.BtnSpeichern)
        Me.Controls.Add(Me.CbInPostfachlisteAnzeigen)
        Me.Controls.Add(Me.CbVollzugriff)
        Me.Controls.Add(Me.TbPasswortBestätigen)
        Me.Controls.Add(Me.TBPasswort)
        Me.Controls.Add(Me.TbBenutzername)
        Me.Controls.Add(Me.LbPasswort_bestätigen)
        Me.Controls.Add(Me.LbPasswort)
        Me.Controls.Add(Me.LbBenutzername)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_E_mail_Konto_Benutzerdaten_Eingabe"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UcPnlHeader1 As SeldeLin.ucPnlHeader
    Friend WithEvents LbBenutzername As System.Windows.Forms.Label
    Friend WithEvents LbPasswort As System.Windows.Forms.Label
    Friend WithEvents LbPasswort_bestätigen As System.Windows.Forms.Label
    Friend WithEvents TbBenutzername As System.Windows.Forms.TextBox
    Friend WithEvents TBPasswort As System.Windows.Forms.TextBox
    Friend WithEvents TbPasswortBestätigen As System.Windows.Forms.TextBox
    Friend WithEvents CbVollzugriff As System.Windows.Forms.CheckBox
    Friend WithEvents CbInPostfachlisteAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents BtnSpeichern As Elegant.Ui.Button
    Friend WithEvents BtnAbbrechen As Elegant.Ui.Button
    Public WithEvents ToolTip_Vollzugriff As ToolTip
    Friend WithEvents ToolTip_Postfachliste As System.Windows.Forms.ToolTip
End Class
