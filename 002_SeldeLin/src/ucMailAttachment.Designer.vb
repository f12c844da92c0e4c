<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucMailAttachment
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
        Me.picFormat = New System.Windows.Forms.PictureBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.lblFileSize = New System.Windows.Forms.Label()
        CType(Me.picFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picFormat
        '
        Me.picFormat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFormat.Image = Global.SeldeLin.My.Resources.Resources.icon_pdf
        Me.picFormat.Location = New System.Drawing.Point(3, 3)
        Me.picFormat.Name = "picFormat"
        Me.picFormat.Size = New System.Drawing.Size(64, 64)
        Me.picFormat.TabIndex = 0
        Me.picFormat.TabStop = False
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(83, 12)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(50, 16)
        Me.lblFileName.TabIndex = 1
        Me.lblFileName.Text = "Label1"
        '
        'lblFileSize
        '
        Me.lblFileSize.AutoSize = True
        Me.lblFileSize.Location = New System.Drawing.Point(83, 39)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(50, 16)
        Me.lblFileSize.TabIndex = 2
        Me.lblFileSize.Text = "Label1"
        '
        'ucMailAttachment
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lblFileSize)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.picFormat)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ucMailAttachment"
        Me.Size = New System.Drawing.Size(297, 70)
        CType(Me.picFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picFormat As PictureBox
    Friend WithEvents lblFileName As Label
    Friend WithEvents lblFileSize As Label
End Class
