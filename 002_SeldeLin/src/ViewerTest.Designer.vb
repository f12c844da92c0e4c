<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewerTest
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
        Me.UcThumbnailViewer1 = New ucThumbnailViewer()
        Me.SuspendLayout()
        '
        'UcThumbnailViewer1
        '
        Me.UcThumbnailViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcThumbnailViewer1.Location = New System.Drawing.Point(0, 0)
        Me.UcThumbnailViewer1.Name = "UcThumbnailViewer1"
        Me.UcThumbnailViewer1.Size = New System.Drawing.Size(980, 488)
        Me.UcThumbnailViewer1.TabIndex = 0
        '
        'ViewerTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 488)
        Me.Controls.Add(Me.UcThumbnailViewer1)
        Me.Name = "ViewerTest"
        Me.Text = "ViewerTest"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcThumbnailViewer1 As ucThumbnailViewer
End Class
