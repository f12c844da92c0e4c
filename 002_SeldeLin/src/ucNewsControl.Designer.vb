<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucNewsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblVersion = New Elegant.Ui.Label()
        Me.lblProduktbereich = New Elegant.Ui.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblBetreff = New Elegant.Ui.Label()
        Me.txtUpdateText = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(71, 65)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(117, 16)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "Gültig ab Version:"
        '
        'lblProduktbereich
        '
        Me.lblProduktbereich.Location = New System.Drawing.Point(71, 43)
        Me.lblProduktbereich.Name = "lblProduktbereich"
        Me.lblProduktbereich.Size = New System.Drawing.Size(117, 16)
        Me.lblProduktbereich.TabIndex = 2
        Me.lblProduktbereich.Text = "Produktbereich:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Symbol_Information_21
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(17, 43)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(38, 38)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'lblBetreff
        '
        Me.lblBetreff.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBetreff.Location = New System.Drawing.Point(17, 16)
        Me.lblBetreff.Name = "lblBetreff"
        Me.lblBetreff.Size = New System.Drawing.Size(50, 16)
        Me.lblBetreff.TabIndex = 0
        Me.lblBetreff.Text = "Betreff"
        '
        'txtUpdateText
        '
        Me.txtUpdateText.BackColor = System.Drawing.Color.White
        Me.txtUpdateText.Location = New System.Drawing.Point(17, 100)
        Me.txtUpdateText.Multiline = True
        Me.txtUpdateText.Name = "txtUpdateText"
        Me.txtUpdateText.ReadOnly = True
        Me.txtUpdateText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUpdateText.Size = New System.Drawing.Size(579, 76)
        Me.txtUpdateText.TabIndex = 7
        '
        'ucNewsControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.txtUpdateText)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblProduktbereich)
        Me.Controls.Add(Me.lblBetreff)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucNewsControl"
        Me.Size = New System.Drawing.Size(616, 232)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVersion As Elegant.Ui.Label
    Friend WithEvents lblProduktbereich As Elegant.Ui.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBetreff As Elegant.Ui.Label
    Friend WithEvents txtUpdateText As System.Windows.Forms.TextBox
End Class
