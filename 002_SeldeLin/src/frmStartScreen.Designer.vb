<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartScreen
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
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.pic4 = New System.Windows.Forms.PictureBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.pic3 = New System.Windows.Forms.PictureBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.pic2 = New System.Windows.Forms.PictureBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.pic1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmrStart = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Controls.Add(Me.lbl4)
        Me.Panel1.Controls.Add(Me.pic4)
        Me.Panel1.Controls.Add(Me.lbl3)
        Me.Panel1.Controls.Add(Me.pic3)
        Me.Panel1.Controls.Add(Me.lbl2)
        Me.Panel1.Controls.Add(Me.pic2)
        Me.Panel1.Controls.Add(Me.lbl1)
        Me.Panel1.Controls.Add(Me.pic1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(515, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(248, 310)
        Me.Panel1.TabIndex = 1
        '
        'lbl4
        '
        Me.lbl4.BackColor = System.Drawing.Color.Transparent
        Me.lbl4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl4.Location = New System.Drawing.Point(68, 235)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(168, 54)
        Me.lbl4.TabIndex = 7
        Me.lbl4.Text = "Startsequenz wird abgeschlossen"
        Me.lbl4.Visible = False
        '
        'pic4
        '
        Me.pic4.Image = My.Resources.Resources.Symbol_Check1
        Me.pic4.Location = New System.Drawing.Point(14, 235)
        Me.pic4.Name = "pic4"
        Me.pic4.Size = New System.Drawing.Size(48, 54)
        Me.pic4.TabIndex = 6
        Me.pic4.TabStop = False
        Me.pic4.Visible = False
        '
        'lbl3
        '
        Me.lbl3.BackColor = System.Drawing.Color.Transparent
        Me.lbl3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl3.Location = New System.Drawing.Point(68, 162)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(168, 51)
        Me.lbl3.TabIndex = 5
        Me.lbl3.Text = "Persönliche Einstellungen werden geladen"
        Me.lbl3.Visible = False
        '
        'pic3
        '
        Me.pic3.Image = My.Resources.Resources.Symbol_Check1
        Me.pic3.Location = New System.Drawing.Point(14, 162)
        Me.pic3.Name = "pic3"
        Me.pic3.Size = New System.Drawing.Size(48, 51)
        Me.pic3.TabIndex = 4
        Me.pic3.TabStop = False
        Me.pic3.Visible = False
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl2.Location = New System.Drawing.Point(68, 88)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(168, 51)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Text = "Datenbankverbindung wird hergestellt"
        Me.lbl2.Visible = False
        '
        'pic2
        '
        Me.pic2.Image = My.Resources.Resources.Symbol_Check1
        Me.pic2.Location = New System.Drawing.Point(14, 88)
        Me.pic2.Name = "pic2"
        Me.pic2.Size = New System.Drawing.Size(48, 51)
        Me.pic2.TabIndex = 2
        Me.pic2.TabStop = False
        Me.pic2.Visible = False
        '
        'lbl1
        '
        Me.lbl1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl1.Location = New System.Drawing.Point(68, 13)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(168, 51)
        Me.lbl1.TabIndex = 1
        Me.lbl1.Text = "Kernkomponenten werden geladen"
        '
        'pic1
        '
        Me.pic1.Image = My.Resources.Resources.Symbol_Check1
        Me.pic1.Location = New System.Drawing.Point(14, 13)
        Me.pic1.Name = "pic1"
        Me.pic1.Size = New System.Drawing.Size(48, 51)
        Me.pic1.TabIndex = 0
        Me.pic1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 273)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(459, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Beispielfirma GmbH - Musterweg 1 - 12345 Musterstadt"
        Me.Label1.Visible = False
        '
        'tmrStart
        '
        Me.tmrStart.Enabled = True
        Me.tmrStart.Interval = 500
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = My.Resources.Resources.dorbenia_logo_seldelin
        Me.PictureBox1.Location = New System.Drawing.Point(13, 13)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(487, 228)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'frmStartScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(763, 310)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmStartScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents pic4 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmrStart As System.Windows.Forms.Timer
End Class
