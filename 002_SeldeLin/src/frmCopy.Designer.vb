<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopy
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
        Me.pnlLeiste = New System.Windows.Forms.Panel()
        Me.btnKopieren = New Elegant.Ui.Button()
        Me.btnAbbrechen = New Elegant.Ui.Button()
        Me.pnlLeiste.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeiste
        '
        Me.pnlLeiste.BackColor = System.Drawing.Color.DimGray
        Me.pnlLeiste.Controls.Add(Me.btnKopieren)
        Me.pnlLeiste.Controls.Add(Me.btnAbbrechen)
        Me.pnlLeiste.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLeiste.Location = New System.Drawing.Point(0, 261)
        Me.pnlLeiste.Name = "pnlLeiste"
        Me.pnlLeiste.Size = New System.Drawing.Size(400, 39)
        Me.pnlLeiste.TabIndex = 0
        '
        'btnKopieren
        '
        Me.btnKopieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKopieren.BackColor = System.Drawing.SystemColors.Control
        Me.btnKopieren.Id = "8f0b2d4e-6a5c-4195-9b3d-8e0a2c4e6f7c"
        Me.btnKopieren.Location = New System.Drawing.Point(196, 8)
        Me.btnKopieren.Name = "btnKopieren"
        Me.btnKopieren.Size = New System.Drawing.Size(93, 27)
        Me.btnKopieren.TabIndex = 0
        Me.btnKopieren.Text = "Kopieren"
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Id = "c2e4a6b8-0d7f-42a6-8c4e-9f1b3d5f7a8d"
        Me.btnAbbrechen.Location = New System.Drawing.Point(295, 8)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(93, 27)
        Me.btnAbbrechen.TabIndex = 1
        Me.btnAbbrechen.Text = "Abbrechen"
        '
        'frmCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Magenta
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.pnlLeiste)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(240, 120)
        Me.Name = "frmCopy"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin - Bereich kopieren"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.pnlLeiste.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeiste As System.Windows.Forms.Panel
    Friend WithEvents btnKopieren As Elegant.Ui.Button
    Friend WithEvents btnAbbrechen As Elegant.Ui.Button
End Class
