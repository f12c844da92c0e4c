<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBenutzerkontoLöschen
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
        Me.LbInformationsText = New System.Windows.Forms.Label()
        Me.LbBenutzerkonto = New System.Windows.Forms.Label()
        Me.LbInformation2 = New System.Windows.Forms.Label()
        Me.LbKennwort = New System.Windows.Forms.Label()
        Me.TbPasswort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnJa = New System.Windows.Forms.Button()
        Me.BtnNein = New System.Windows.Forms.Button()
        Me.UcPnlHeader1 = New SeldeLin.ucPnlHeader()
        Me.SuspendLayout()
        '
        'LbInformationsText
        '
        Me.LbInformationsText.AutoSize = True
        Me.LbInformationsText.BackColor = System.Drawing.Color.Transparent
        Me.LbInformationsText.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbInformationsText.Location = New System.Drawing.Point(26, 97)
        Me.LbInformationsText.Name = "LbInformationsText"
        Me.LbInformationsText.Size = New System.Drawing.Size(292, 16)
        Me.LbInformationsText.TabIndex = 13
        Me.LbInformationsText.Text = "Sind Sie sicher das Sie das Benutzerkonto:"
        '
        'LbBenutzerkonto
        '
        Me.LbBenutzerkonto.AutoSize = True
        Me.LbBenutzerkonto.BackColor = System.Drawing.Color.Transparent
        Me.LbBenutzerkonto.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbBenutzerkonto.Location = New System.Drawing.Point(324, 99)
        Me.LbBenutzerkonto.Name = "LbBenutzerkonto"
        Me.LbBenutzerkonto.Size = New System.Drawing.Size(0, 16)
        Me.LbBenutzerkonto.TabIndex = 14
        '
        'LbInformation2
        '
        Me.LbInformation2.AutoSize = True
        Me.LbInformation2.BackColor = System.Drawing.Color.Transparent
        Me.LbInformation2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbInformation2.Location = New System.Drawing.Point(26, 126)
        Me.LbInformation2.Name = "LbInformation2"
        Me.LbInformation2.Size = New System.Drawing.Size(513, 16)
        Me.LbInformation2.TabIndex = 15
        Me.LbInformation2.Text = "wirklich unwiederruflich löschen wollen? Bitte geben Sie zur Authentifikation "
        '
        'LbKennwort
        '
        Me.LbKennwort.AutoSize = True
        Me.LbKennwort.BackColor = System.Drawing.Color.Transparent
        Me.LbKennwort.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbKennwort.Location = New System.Drawing.Point(26, 205)
        Me.LbKennwort.Name = "LbKennwort"
        Me.LbKennwort.Size = New System.Drawing.Size(70, 16)
        Me.LbKennwort.TabIndex = 16
        Me.LbKennwort.Text = "Kennwort"
        '
        'TbPasswort
        '
        Me.TbPasswort.Location = New System.Drawing.Point(102, 201)
        Me.TbPasswort.Name = "TbPasswort"
        Me.TbPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbPasswort.Size = New System.Drawing.Size(118, 20)
        Me.TbPasswort.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(26, 156)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(262, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "des Vorgans ihr Benutzerkennwort ein."
        '
        'BtnJa
        '
        Me.BtnJa.BackColor = System.Drawing.Color.White
        Me.BtnJa.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnJa.Location = New System.Drawing.Point(327, 201)
        Me.BtnJa.Name = "BtnJa"
        Me.BtnJa.Size = New System.Drawing.Size(118, 25)
        Me.BtnJa.TabIndex = 19
        Me.BtnJa.Text = "Ja"
        Me.BtnJa.UseVisualStyleBackColor = False
        '
        'BtnNein
        '
        Me.BtnNein.BackColor = System.Drawing.Color.White
        Me.BtnNein.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnNein.Location = New System.Drawing.Point(466, 201)
        Me.BtnNein.Name = "BtnNein"
        Me.BtnNein.Size = New System.Drawing.Size(118, 25)
        Me.BtnNein.TabIndex = 20
        Me.BtnNein.Text = "Nein"
        Me.BtnNein.UseVisualStyleBackColor = False
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderImage = My.Resources.Resources.Einstellungen
        Me.UcPnlHeader1.HeaderText1 = "Benutzerkonto löschen!"
        Me.UcPnlHeader1.HeaderText2 = "Um Das Benutzerkonto zu löschen geben Sie bitte das Benutzerkennwort zur Authenti" &
    "fikation ein."
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(596, 80)
        Me.UcPnlHeader1.TabIndex = 12
        '
        'frmBenutzerkontoLöschen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(596, 237)
        Me.Controls.Add(Me.BtnNein)
        Me.Controls.Add(Me.BtnJa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TbPasswort)
        Me.Controls.Add(Me.LbKennwort)
        Me.Controls.Add(Me.LbInformation2)
        Me.Controls.Add(Me.LbBenutzerkonto)
        Me.Controls.Add(Me.LbInformationsText)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Name = "frmBenutzerkontoLöschen"
        Me.Text = "frmBenutzerkontoLöschen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UcPnlHeader1 As ucPnlHeader
    Friend WithEvents LbInformationsText As Label
    Friend WithEvents LbBenutzerkonto As Label
    Friend WithEvents LbInformation2 As Label
    Friend WithEvents LbKennwort As Label
    Friend WithEvents TbPasswort As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BtnJa As Button
    Friend WithEvents BtnNein As Button
End Class
