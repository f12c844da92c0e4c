<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStapelScanNeu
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
        Me.LbBeschreibung = New System.Windows.Forms.Label()
        Me.PnlUeberschrift = New System.Windows.Forms.Panel()
        Me.LbUeberschrift = New System.Windows.Forms.Label()
        Me.PbBild = New System.Windows.Forms.PictureBox()
        Me.BtnBeenden = New System.Windows.Forms.Button()
        Me.BtnUebernehmen = New System.Windows.Forms.Button()
        Me.FlpVorschau = New System.Windows.Forms.FlowLayoutPanel()
        Me.PnlUeberschrift.SuspendLayout()
        CType(Me.PbBild, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LbBeschreibung
        '
        Me.LbBeschreibung.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LbBeschreibung.Location = New System.Drawing.Point(100, 39)
        Me.LbBeschreibung.Name = "LbBeschreibung"
        Me.LbBeschreibung.Size = New System.Drawing.Size(652, 34)
        Me.LbBeschreibung.TabIndex = 2
        Me.LbBeschreibung.Text = "Bitte markieren Sie unten in der Liste die Dokumente, welche zu einem Arztbrief zu" &
    "sammen gehören und klicken auf ''Ausgewählte Seiten übernehmen''"
        '
        'PnlUeberschrift
        '
        Me.PnlUeberschrift.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlUeberschrift.BackColor = System.Drawing.Color.DimGray
        Me.PnlUeberschrift.Controls.Add(Me.LbBeschreibung)
        Me.PnlUeberschrift.Controls.Add(Me.LbUeberschrift)
        Me.PnlUeberschrift.Controls.Add(Me.PbBild)
        Me.PnlUeberschrift.Location = New System.Drawing.Point(0, 0)
        Me.PnlUeberschrift.Margin = New System.Windows.Forms.Padding(4)
        Me.PnlUeberschrift.Name = "PnlUeberschrift"
        Me.PnlUeberschrift.Size = New System.Drawing.Size(1065, 90)
        Me.PnlUeberschrift.TabIndex = 7
        '
        'LbUeberschrift
        '
        Me.LbUeberschrift.AutoSize = True
        Me.LbUeberschrift.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbUeberschrift.ForeColor = System.Drawing.Color.Gold
        Me.LbUeberschrift.Location = New System.Drawing.Point(100, 12)
        Me.LbUeberschrift.Name = "LbUeberschrift"
        Me.LbUeberschrift.Size = New System.Drawing.Size(147, 18)
        Me.LbUeberschrift.TabIndex = 1
        Me.LbUeberschrift.Text = "Stapel - Scannen"
        '
        'PbBild
        '
        Me.PbBild.BackgroundImage = My.Resources.Resources.Copy
        Me.PbBild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PbBild.Location = New System.Drawing.Point(16, 12)
        Me.PbBild.Name = "PbBild"
        Me.PbBild.Size = New System.Drawing.Size(62, 62)
        Me.PbBild.TabIndex = 0
        Me.PbBild.TabStop = False
        '
        'BtnBeenden
        '
        Me.BtnBeenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnBeenden.Image = My.Resources.Resources.Logout
        Me.BtnBeenden.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBeenden.Location = New System.Drawing.Point(908, 589)
        Me.BtnBeenden.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnBeenden.Name = "BtnBeenden"
        Me.BtnBeenden.Size = New System.Drawing.Size(143, 47)
        Me.BtnBeenden.TabIndex = 9
        Me.BtnBeenden.Text = "     Beenden"
        Me.BtnBeenden.UseVisualStyleBackColor = True
        '
        'BtnUebernehmen
        '
        Me.BtnUebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnUebernehmen.Image = My.Resources.Resources.SymbolCheck21
        Me.BtnUebernehmen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnUebernehmen.Location = New System.Drawing.Point(13, 589)
        Me.BtnUebernehmen.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnUebernehmen.Name = "BtnUebernehmen"
        Me.BtnUebernehmen.Size = New System.Drawing.Size(308, 47)
        Me.BtnUebernehmen.TabIndex = 8
        Me.BtnUebernehmen.Text = "       Ausgewählte Seiten übernehmen"
        Me.BtnUebernehmen.UseVisualStyleBackColor = True
        '
        'FlpVorschau
        '
        Me.FlpVorschau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FlpVorschau.AutoScroll = True
        Me.FlpVorschau.BackColor = System.Drawing.Color.White
        Me.FlpVorschau.Location = New System.Drawing.Point(12, 108)
        Me.FlpVorschau.Name = "FlpVorschau"
        Me.FlpVorschau.Size = New System.Drawing.Size(1040, 470)
        Me.FlpVorschau.TabIndex = 10
        '
        'frmStapelScanNeu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1064, 649)
        Me.Controls.Add(Me.FlpVorschau)
        Me.Controls.Add(Me.PnlUeberschrift)
        Me.Controls.Add(Me.BtnBeenden)
        Me.Controls.Add(Me.BtnUebernehmen)
        Me.Name = "frmStapelScanNeu"
        Me.Text = "SeldeLin"
        Me.PnlUeberschrift.ResumeLayout(False)
        Me.PnlUeberschrift.PerformLayout()
        CType(Me.PbBild, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LbBeschreibung As Label
    Friend WithEvents PnlUeberschrift As Panel
    Friend WithEvents LbUeberschrift As Label
    Friend WithEvents PbBild As PictureBox
    Friend WithEvents BtnBeenden As Button
    Friend WithEvents BtnUebernehmen As Button
    Friend WithEvents FlpVorschau As FlowLayoutPanel
End Class
