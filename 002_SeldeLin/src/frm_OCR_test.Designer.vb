<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_OCR_test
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
        Me.txtDatei = New System.Windows.Forms.TextBox()
        Me.btnDatei = New Elegant.Ui.Button()
        Me.btnErkennen = New Elegant.Ui.Button()
        Me.txtErgebnis = New System.Windows.Forms.TextBox()
        Me.btnSchließen = New Elegant.Ui.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderText1 = "OCR-Test"
        Me.UcPnlHeader1.HeaderText2 = "Wertet die erste Seite einer Datei mit den Regeln der OCR-Dokumentenerkennung aus"
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(600, 80)
        Me.UcPnlHeader1.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Datei"
        '
        'txtDatei
        '
        Me.txtDatei.Location = New System.Drawing.Point(80, 98)
        Me.txtDatei.Name = "txtDatei"
        Me.txtDatei.Size = New System.Drawing.Size(404, 23)
        Me.txtDatei.TabIndex = 1
        '
        'btnDatei
        '
        Me.btnDatei.Id = "6c2f8e1a-4b7d-4c39-a5e0-1d3b9f7a2c54"
        Me.btnDatei.Location = New System.Drawing.Point(490, 98)
        Me.btnDatei.Name = "btnDatei"
        Me.btnDatei.Size = New System.Drawing.Size(93, 27)
        Me.btnDatei.TabIndex = 2
        Me.btnDatei.Text = "Auswählen"
        '
        'btnErkennen
        '
        Me.btnErkennen.Id = "d1e3a5c7-9b2f-4e48-8c61-2a4c6e8b0d65"
        Me.btnErkennen.Location = New System.Drawing.Point(490, 130)
        Me.btnErkennen.Name = "btnErkennen"
        Me.btnErkennen.Size = New System.Drawing.Size(93, 27)
        Me.btnErkennen.TabIndex = 3
        Me.btnErkennen.Text = "Erkennen"
        '
        'txtErgebnis
        '
        Me.txtErgebnis.Location = New System.Drawing.Point(16, 162)
        Me.txtErgebnis.Multiline = True
        Me.txtErgebnis.Name = "txtErgebnis"
        Me.txtErgebnis.ReadOnly = True
        Me.txtErgebnis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErgebnis.Size = New System.Drawing.Size(567, 180)
        Me.txtErgebnis.TabIndex = 4
        '
        'btnSchließen
        '
        Me.btnSchließen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSchließen.Id = "7a9c1e3b-5d2f-4f50-b972-3b5d7f9c1e76"
        Me.btnSchließen.Location = New System.Drawing.Point(490, 352)
        Me.btnSchließen.Name = "btnSchließen"
        Me.btnSchließen.Size = New System.Drawing.Size(93, 27)
        Me.btnSchließen.TabIndex = 5
        Me.btnSchließen.Text = "Schließen"
        '
        'frm_OCR_test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnSchließen
        Me.ClientSize = New System.Drawing.Size(600, 388)
        Me.Controls.Add(Me.btnSchließen)
        Me.Controls.Add(Me.txtErgebnis)
        Me.Controls.Add(Me.btnErkennen)
        Me.Controls.Add(Me.btnDatei)
        Me.Controls.Add(Me.txtDatei)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_OCR_test"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcPnlHeader1 As SeldeLin.ucPnlHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDatei As System.Windows.Forms.TextBox
    Friend WithEvents btnDatei As Elegant.Ui.Button
    Friend WithEvents btnErkennen As Elegant.Ui.Button
    Friend WithEvents txtErgebnis As System.Windows.Forms.TextBox
    Friend WithEvents btnSchließen As Elegant.Ui.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
