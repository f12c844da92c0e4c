<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucMailViewer
    Inherits System.Windows.Forms.UserControl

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
        Me.txtMessage = New NorvoZo.TextControl()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.UcViewerNeu1 = New SeldeLin.ucViewerNeu()
        Me.ucViewer = New SeldeLin.ucViewerLocal()
        Me.SuspendLayout()
        '
        'txtMessage
        '
        Me.txtMessage.BackColor = System.Drawing.Color.White
        Me.txtMessage.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtMessage.Location = New System.Drawing.Point(62, 13)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(286, 222)
        Me.txtMessage.TabIndex = 1
        Me.txtMessage.Text = "TextControl1"
        '
        'WebBrowser
        '
        Me.WebBrowser.Location = New System.Drawing.Point(16, 191)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(216, 122)
        Me.WebBrowser.TabIndex = 2
        '
        'UcViewerNeu1
        '
        Me.UcViewerNeu1.BackColor = System.Drawing.Color.Gray
        Me.UcViewerNeu1.Location = New System.Drawing.Point(62, 241)
        Me.UcViewerNeu1.Name = "UcViewerNeu1"
        Me.UcViewerNeu1.Size = New System.Drawing.Size(313, 193)
        Me.UcViewerNeu1.TabIndex = 4
        '
        'ucViewer
        '
        Me.ucViewer.BackColor = System.Drawing.Color.Gray
        Me.ucViewer.Location = New System.Drawing.Point(62, 241)
        Me.ucViewer.Name = "ucViewer"
        Me.ucViewer.Size = New System.Drawing.Size(313, 193)
        Me.ucViewer.TabIndex = 3
        Me.ucViewer.Visible = False
        '
        'ucMailViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcViewerNeu1)
        Me.Controls.Add(Me.ucViewer)
        Me.Controls.Add(Me.WebBrowser)
        Me.Controls.Add(Me.txtMessage)
        Me.Name = "ucMailViewer"
        Me.Size = New System.Drawing.Size(429, 407)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMessage As NorvoZo.TextControl
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents ucViewer As ucViewerLocal
    Friend WithEvents UcViewerNeu1 As ucViewerNeu

End Class
