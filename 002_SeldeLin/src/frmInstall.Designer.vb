<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstall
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
        Me.UcPnlHeader1 = New SeldeLin.ucPnlHeader()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.btnTesten = New Elegant.Ui.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnFertig = New Elegant.Ui.Button()
        Me.btnAbbrechen = New Elegant.Ui.Button()
        Me.SuspendLayout()
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderText1 = "Installations-Assistent"
        Me.UcPnlHeader1.HeaderText2 = "Richtet SeldeLin auf diesem Computer ein"
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(569, 80)
        Me.UcPnlHeader1.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(535, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SeldeLin speichert alle Daten auf dem SQL-Server der Praxis. Geben Sie bitte an, auf welchem Computer er läuft."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(230, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Computername oder IP-Adresse"
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(260, 144)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(192, 23)
        Me.txtServer.TabIndex = 2
        '
        'btnTesten
        '
        Me.btnTesten.Id = "1c3e5a7b-9d0f-4e26-a815-9f1b3d5e7a09"
        Me.btnTesten.Location = New System.Drawing.Point(458, 144)
        Me.btnTesten.Name = "btnTesten"
        Me.btnTesten.Size = New System.Drawing.Size(93, 27)
        Me.btnTesten.TabIndex = 3
        Me.btnTesten.Text = "Prüfen"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(16, 178)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(535, 40)
        Me.lblStatus.TabIndex = 4
        '
        'btnFertig
        '
        Me.btnFertig.Id = "e2f4a6c8-0b1d-4f37-b926-0a2c4e6f8b1a"
        Me.btnFertig.Location = New System.Drawing.Point(359, 228)
        Me.btnFertig.Name = "btnFertig"
        Me.btnFertig.Size = New System.Drawing.Size(93, 27)
        Me.btnFertig.TabIndex = 5
        Me.btnFertig.Text = "Fertigstellen"
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Id = "3a5c7e9f-1b2d-4048-8a37-1b3d5f7a9c2b"
        Me.btnAbbrechen.Location = New System.Drawing.Point(458, 228)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(93, 27)
        Me.btnAbbrechen.TabIndex = 6
        Me.btnAbbrechen.Text = "Abbrechen"
        '
        'frmInstall
        '
        Me.AcceptButton = Me.btnFertig
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(569, 264)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnFertig)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnTesten)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstall"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcPnlHeader1 As SeldeLin.ucPnlHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents btnTesten As Elegant.Ui.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnFertig As Elegant.Ui.Button
    Friend WithEvents btnAbbrechen As Elegant.Ui.Button
End Class
