<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPraxisStempel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPraxisStempel))
        Me.Tb_PraxisStempel = New System.Windows.Forms.TextBox()
        Me.BtUebernehmen = New System.Windows.Forms.Button()
        Me.BtAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Tb_PraxisStempel
        '
        Me.Tb_PraxisStempel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tb_PraxisStempel.Location = New System.Drawing.Point(12, 12)
        Me.Tb_PraxisStempel.Multiline = True
        Me.Tb_PraxisStempel.Name = "Tb_PraxisStempel"
        Me.Tb_PraxisStempel.Size = New System.Drawing.Size(337, 134)
        Me.Tb_PraxisStempel.TabIndex = 0
        '
        'BtUebernehmen
        '
        Me.BtUebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtUebernehmen.Location = New System.Drawing.Point(12, 152)
        Me.BtUebernehmen.Name = "BtUebernehmen"
        Me.BtUebernehmen.Size = New System.Drawing.Size(105, 30)
        Me.BtUebernehmen.TabIndex = 1
        Me.BtUebernehmen.Text = "Übernehmen"
        Me.BtUebernehmen.UseVisualStyleBackColor = True
        '
        'BtAbbrechen
        '
        Me.BtAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtAbbrechen.Location = New System.Drawing.Point(244, 152)
        Me.BtAbbrechen.Name = "BtAbbrechen"
        Me.BtAbbrechen.Size = New System.Drawing.Size(105, 30)
        Me.BtAbbrechen.TabIndex = 2
        Me.BtAbbrechen.Text = "Abbrechen"
        Me.BtAbbrechen.UseVisualStyleBackColor = True
        '
        'frmPraxisStempel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(361, 190)
        Me.Controls.Add(Me.BtAbbrechen)
        Me.Controls.Add(Me.BtUebernehmen)
        Me.Controls.Add(Me.Tb_PraxisStempel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPraxisStempel"
        Me.Text = "SeldeLin - PraxisStempel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Tb_PraxisStempel As System.Windows.Forms.TextBox
    Friend WithEvents BtUebernehmen As System.Windows.Forms.Button
    Friend WithEvents BtAbbrechen As System.Windows.Forms.Button
End Class
