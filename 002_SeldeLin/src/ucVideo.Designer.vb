<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVideo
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDevice1 = New System.Windows.Forms.RadioButton()
        Me.optDevice2 = New System.Windows.Forms.RadioButton()
        Me.optDevice3 = New System.Windows.Forms.RadioButton()
        Me.lblTreiber = New System.Windows.Forms.Label()
        Me.cboTreiber = New System.Windows.Forms.ComboBox()
        Me.lblVideoqualität = New System.Windows.Forms.Label()
        Me.cboVideoqualität = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDevice1)
        Me.GroupBox1.Controls.Add(Me.optDevice2)
        Me.GroupBox1.Controls.Add(Me.optDevice3)
        Me.GroupBox1.ForeColor = System.Drawing.Color.DimGray
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 110)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Gerät"
        '
        'optDevice1
        '
        Me.optDevice1.AutoSize = True
        Me.optDevice1.Checked = True
        Me.optDevice1.Location = New System.Drawing.Point(12, 25)
        Me.optDevice1.Name = "optDevice1"
        Me.optDevice1.Size = New System.Drawing.Size(80, 20)
        Me.optDevice1.TabIndex = 0
        Me.optDevice1.TabStop = True
        Me.optDevice1.Text = "Gerät 1"
        Me.optDevice1.UseVisualStyleBackColor = True
        '
        'optDevice2
        '
        Me.optDevice2.AutoSize = True
        Me.optDevice2.Location = New System.Drawing.Point(12, 52)
        Me.optDevice2.Name = "optDevice2"
        Me.optDevice2.Size = New System.Drawing.Size(80, 20)
        Me.optDevice2.TabIndex = 1
        Me.optDevice2.Text = "Gerät 2"
        Me.optDevice2.UseVisualStyleBackColor = True
        '
        'optDevice3
        '
        Me.optDevice3.AutoSize = True
        Me.optDevice3.Location = New System.Drawing.Point(12, 79)
        Me.optDevice3.Name = "optDevice3"
        Me.optDevice3.Size = New System.Drawing.Size(80, 20)
        Me.optDevice3.TabIndex = 2
        Me.optDevice3.Text = "Gerät 3"
        Me.optDevice3.UseVisualStyleBackColor = True
        '
        'lblTreiber
        '
        Me.lblTreiber.AutoSize = True
        Me.lblTreiber.ForeColor = System.Drawing.Color.DimGray
        Me.lblTreiber.Location = New System.Drawing.Point(8, 130)
        Me.lblTreiber.Name = "lblTreiber"
        Me.lblTreiber.Size = New System.Drawing.Size(56, 16)
        Me.lblTreiber.TabIndex = 1
        Me.lblTreiber.Text = "Treiber"
        '
        'cboTreiber
        '
        Me.cboTreiber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTreiber.FormattingEnabled = True
        Me.cboTreiber.Location = New System.Drawing.Point(8, 150)
        Me.cboTreiber.Name = "cboTreiber"
        Me.cboTreiber.Size = New System.Drawing.Size(330, 24)
        Me.cboTreiber.TabIndex = 2
        '
        'lblVideoqualität
        '
        Me.lblVideoqualität.AutoSize = True
        Me.lblVideoqualität.ForeColor = System.Drawing.Color.DimGray
        Me.lblVideoqualität.Location = New System.Drawing.Point(8, 186)
        Me.lblVideoqualität.Name = "lblVideoqualität"
        Me.lblVideoqualität.Size = New System.Drawing.Size(100, 16)
        Me.lblVideoqualität.TabIndex = 3
        Me.lblVideoqualität.Text = "Videoqualität"
        '
        'cboVideoqualität
        '
        Me.cboVideoqualität.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVideoqualität.FormattingEnabled = True
        Me.cboVideoqualität.Location = New System.Drawing.Point(8, 206)
        Me.cboVideoqualität.Name = "cboVideoqualität"
        Me.cboVideoqualität.Size = New System.Drawing.Size(330, 24)
        Me.cboVideoqualität.TabIndex = 4
        '
        'ucVideo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboVideoqualität)
        Me.Controls.Add(Me.lblVideoqualität)
        Me.Controls.Add(Me.cboTreiber)
        Me.Controls.Add(Me.lblTreiber)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucVideo"
        Me.Size = New System.Drawing.Size(347, 450)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDevice1 As System.Windows.Forms.RadioButton
    Friend WithEvents optDevice2 As System.Windows.Forms.RadioButton
    Friend WithEvents optDevice3 As System.Windows.Forms.RadioButton
    Friend WithEvents lblTreiber As System.Windows.Forms.Label
    Friend WithEvents cboTreiber As System.Windows.Forms.ComboBox
    Friend WithEvents lblVideoqualität As System.Windows.Forms.Label
    Friend WithEvents cboVideoqualität As System.Windows.Forms.ComboBox

End Class
