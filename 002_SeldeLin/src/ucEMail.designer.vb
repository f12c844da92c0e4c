<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucEMail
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
        Me.bkImapDownload = New System.ComponentModel.BackgroundWorker()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.bkPOP3Download = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'TreeView
        '
        Me.TreeView.AllowDrop = True
        Me.TreeView.HideSelection = False
        Me.TreeView.Location = New System.Drawing.Point(3, 3)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.Size = New System.Drawing.Size(340, 255)
        Me.TreeView.TabIndex = 1
        '
        'ucEMail
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.TreeView)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucEMail"
        Me.Size = New System.Drawing.Size(354, 265)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents bkImapDownload As System.ComponentModel.BackgroundWorker
    Friend WithEvents bkPOP3Download As System.ComponentModel.BackgroundWorker
End Class
