<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOCRExport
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
        Me.txtOCR = New NorvoZo.TextControl()
        Me.ButtonBar2 = New NorvoZo.ButtonBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOCR
        '
        Me.txtOCR.BackgroundStyle = NorvoZo.BackgroundStyle.Dimmed
        Me.txtOCR.ButtonBar = Me.ButtonBar2
        Me.txtOCR.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtOCR.Location = New System.Drawing.Point(16, 145)
        Me.txtOCR.Name = "txtOCR"
        Me.txtOCR.Size = New System.Drawing.Size(722, 259)
        Me.txtOCR.TabIndex = 20
        Me.txtOCR.ViewMode = NorvoZo.ViewMode.PageView
        '
        'ButtonBar2
        '
        Me.ButtonBar2.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonBar2.Location = New System.Drawing.Point(16, 111)
        Me.ButtonBar2.Name = "ButtonBar2"
        Me.ButtonBar2.Size = New System.Drawing.Size(721, 28)
        Me.ButtonBar2.TabIndex = 22
        Me.ButtonBar2.Text = "ButtonBar2"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(100, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(604, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Unten aufgeführt sehen Sie das Ergebnis der Texterkennung. Sie können den Text be" & _
    "arbeiten, vollständig markieren und mit der rechten Maustaste kopieren."
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Transaction_Search1
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 62)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(100, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Ergebnis der Texterkennung"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(750, 90)
        Me.Panel2.TabIndex = 23
        '
        'frmOCRExport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(750, 420)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ButtonBar2)
        Me.Controls.Add(Me.txtOCR)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOCRExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtOCR As NorvoZo.TextControl
    Friend WithEvents ButtonBar2 As NorvoZo.ButtonBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
