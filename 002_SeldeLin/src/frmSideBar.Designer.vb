<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSideBar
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ucPatientenkontakt = New SeldeLin.ucPatientenkontakt()
        Me.ucArchiv = New SeldeLin.ucArchiv()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'ucPatientenkontakt
        '
        Me.ucPatientenkontakt.BackColor = System.Drawing.Color.Transparent
        Me.ucPatientenkontakt.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucPatientenkontakt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPatientenkontakt.Location = New System.Drawing.Point(0, 0)
        Me.ucPatientenkontakt.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPatientenkontakt.Name = "ucPatientenkontakt"
        Me.ucPatientenkontakt.Size = New System.Drawing.Size(363, 180)
        Me.ucPatientenkontakt.TabIndex = 0
        '
        'ucArchiv
        '
        Me.ucArchiv.BackColor = System.Drawing.Color.Transparent
        Me.ucArchiv.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucArchiv.Location = New System.Drawing.Point(0, 186)
        Me.ucArchiv.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.ucArchiv.Name = "ucArchiv"
        Me.ucArchiv.Size = New System.Drawing.Size(363, 350)
        Me.ucArchiv.TabIndex = 1
        '
        'frmSideBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(363, 700)
        Me.Controls.Add(Me.ucArchiv)
        Me.Controls.Add(Me.ucPatientenkontakt)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmSideBar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SeldeLin"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ucPatientenkontakt As SeldeLin.ucPatientenkontakt
    Friend WithEvents ucArchiv As SeldeLin.ucArchiv
End Class
