<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPnlHeader
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblAssistentHeader2 = New System.Windows.Forms.Label()
        Me.lblAssistentHeader1 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.line = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAssistentHeader2
        '
        Me.lblAssistentHeader2.BackColor = System.Drawing.Color.Transparent
        Me.lblAssistentHeader2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblAssistentHeader2.Location = New System.Drawing.Point(100, 39)
        Me.lblAssistentHeader2.Name = "lblAssistentHeader2"
        Me.lblAssistentHeader2.Size = New System.Drawing.Size(447, 35)
        Me.lblAssistentHeader2.TabIndex = 5
        Me.lblAssistentHeader2.Text = "Beschreibung des Assistenten"
        '
        'lblAssistentHeader1
        '
        Me.lblAssistentHeader1.AutoSize = True
        Me.lblAssistentHeader1.BackColor = System.Drawing.Color.Transparent
        Me.lblAssistentHeader1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssistentHeader1.ForeColor = System.Drawing.Color.Gold
        Me.lblAssistentHeader1.Location = New System.Drawing.Point(100, 12)
        Me.lblAssistentHeader1.Name = "lblAssistentHeader1"
        Me.lblAssistentHeader1.Size = New System.Drawing.Size(108, 18)
        Me.lblAssistentHeader1.TabIndex = 4
        Me.lblAssistentHeader1.Text = "Header Text"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.line})
        Me.ShapeContainer1.Size = New System.Drawing.Size(599, 80)
        Me.ShapeContainer1.TabIndex = 6
        Me.ShapeContainer1.TabStop = False
        '
        'line
        '
        Me.line.BorderColor = System.Drawing.Color.LightGray
        Me.line.Name = "line"
        Me.line.X1 = 0
        Me.line.X2 = 509
        Me.line.Y1 = 79
        Me.line.Y2 = 79
        '
        'imgIcon
        '
        Me.imgIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.imgIcon.Location = New System.Drawing.Point(16, 12)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(62, 62)
        Me.imgIcon.TabIndex = 3
        Me.imgIcon.TabStop = False
        '
        'ucPnlHeader
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lblAssistentHeader2)
        Me.Controls.Add(Me.lblAssistentHeader1)
        Me.Controls.Add(Me.imgIcon)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ucPnlHeader"
        Me.Size = New System.Drawing.Size(599, 80)
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAssistentHeader2 As System.Windows.Forms.Label
    Friend WithEvents lblAssistentHeader1 As System.Windows.Forms.Label
    Friend WithEvents imgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents line As Microsoft.VisualBasic.PowerPacks.LineShape

End Class
