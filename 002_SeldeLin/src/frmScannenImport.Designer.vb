<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScannenImport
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
        Me.btnFavorit1 = New Elegant.Ui.Button()
        Me.btnFavorit2 = New Elegant.Ui.Button()
        Me.btnFavorit3 = New Elegant.Ui.Button()
        Me.txtVerzeichnis = New System.Windows.Forms.TextBox()
        Me.btnVerzeichnis = New Elegant.Ui.Button()
        Me.lstDateien = New System.Windows.Forms.ListBox()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.btnImportieren = New Elegant.Ui.Button()
        Me.btnAbbrechen = New Elegant.Ui.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderText1 = "Dokument importieren"
        Me.UcPnlHeader1.HeaderText2 = "Lädt Dokumente (PDF, TIFF oder Bilder) aus einem Verzeichnis in das Scan-Modul"
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(569, 80)
        Me.UcPnlHeader1.TabIndex = 10
        '
        'btnFavorit1
        '
        Me.btnFavorit1.Id = "0d2b4f6a-8c1e-4a39-b5d7-2e4a6c8e0f1c"
        Me.btnFavorit1.Location = New System.Drawing.Point(16, 94)
        Me.btnFavorit1.Name = "btnFavorit1"
        Me.btnFavorit1.Size = New System.Drawing.Size(170, 27)
        Me.btnFavorit1.TabIndex = 0
        Me.btnFavorit1.Text = "Favorit 1"
        '
        'btnFavorit2
        '
        Me.btnFavorit2.Id = "5f7a9c1e-3b2d-4c40-86e8-3f5b7d9f1a2d"
        Me.btnFavorit2.Location = New System.Drawing.Point(197, 94)
        Me.btnFavorit2.Name = "btnFavorit2"
        Me.btnFavorit2.Size = New System.Drawing.Size(170, 27)
        Me.btnFavorit2.TabIndex = 1
        Me.btnFavorit2.Text = "Favorit 2"
        '
        'btnFavorit3
        '
        Me.btnFavorit3.Id = "a1c3e5f7-9d0b-4d51-97f9-4a6c8e0a2b3e"
        Me.btnFavorit3.Location = New System.Drawing.Point(378, 94)
        Me.btnFavorit3.Name = "btnFavorit3"
        Me.btnFavorit3.Size = New System.Drawing.Size(173, 27)
        Me.btnFavorit3.TabIndex = 2
        Me.btnFavorit3.Text = "Favorit 3"
        '
        'txtVerzeichnis
        '
        Me.txtVerzeichnis.Location = New System.Drawing.Point(16, 127)
        Me.txtVerzeichnis.Name = "txtVerzeichnis"
        Me.txtVerzeichnis.ReadOnly = True
        Me.txtVerzeichnis.Size = New System.Drawing.Size(436, 23)
        Me.txtVerzeichnis.TabIndex = 3
        '
        'btnVerzeichnis
        '
        Me.btnVerzeichnis.Id = "e5a7c9e1-1f2b-4e62-a80a-5b7d9f1b3c4f"
        Me.btnVerzeichnis.Location = New System.Drawing.Point(458, 127)
        Me.btnVerzeichnis.Name = "btnVerzeichnis"
        Me.btnVerzeichnis.Size = New System.Drawing.Size(93, 27)
        Me.btnVerzeichnis.TabIndex = 4
        Me.btnVerzeichnis.Text = "Verzeichnis"
        '
        'lstDateien
        '
        Me.lstDateien.FormattingEnabled = True
        Me.lstDateien.ItemHeight = 16
        Me.lstDateien.Location = New System.Drawing.Point(16, 158)
        Me.lstDateien.Name = "lstDateien"
        Me.lstDateien.Size = New System.Drawing.Size(535, 212)
        Me.lstDateien.TabIndex = 5
        '
        'lblHinweis
        '
        Me.lblHinweis.ForeColor = System.Drawing.Color.DimGray
        Me.lblHinweis.Location = New System.Drawing.Point(16, 382)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(337, 36)
        Me.lblHinweis.TabIndex = 6
        '
        'btnImportieren
        '
        Me.btnImportieren.Id = "2b4d6f8a-0c1e-4f73-b91b-6c8e0a2c4d5a"
        Me.btnImportieren.Location = New System.Drawing.Point(359, 382)
        Me.btnImportieren.Name = "btnImportieren"
        Me.btnImportieren.Size = New System.Drawing.Size(93, 27)
        Me.btnImportieren.TabIndex = 7
        Me.btnImportieren.Text = "Importieren"
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Id = "6d8f0a2c-4e3f-4084-8a2c-7d9f1b3d5e6b"
        Me.btnAbbrechen.Location = New System.Drawing.Point(458, 382)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(93, 27)
        Me.btnAbbrechen.TabIndex = 8
        Me.btnAbbrechen.Text = "Abbrechen"
        '
        'frmScannenImport
        '
        Me.AcceptButton = Me.btnImportieren
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(569, 430)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnImportieren)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.lstDateien)
        Me.Controls.Add(Me.btnVerzeichnis)
        Me.Controls.Add(Me.txtVerzeichnis)
        Me.Controls.Add(Me.btnFavorit3)
        Me.Controls.Add(Me.btnFavorit2)
        Me.Controls.Add(Me.btnFavorit1)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScannenImport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcPnlHeader1 As SeldeLin.ucPnlHeader
    Friend WithEvents btnFavorit1 As Elegant.Ui.Button
    Friend WithEvents btnFavorit2 As Elegant.Ui.Button
    Friend WithEvents btnFavorit3 As Elegant.Ui.Button
    Friend WithEvents txtVerzeichnis As System.Windows.Forms.TextBox
    Friend WithEvents btnVerzeichnis As Elegant.Ui.Button
    Friend WithEvents lstDateien As System.Windows.Forms.ListBox
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents btnImportieren As Elegant.Ui.Button
    Friend WithEvents btnAbbrechen As Elegant.Ui.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
