<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainScreen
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
        Me.SplitContainer1 = New Elegant.Ui.SplitContainer()
        Me.ucAufgaben = New SeldeLin.ucAufgaben()
        Me.ucKontakte = New SeldeLin.ucKontakte()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Id = "e772a01a-f66d-413f-a134-14e9cd727d7e"
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ucAufgaben)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ucKontakte)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(1072, 634)
        Me.SplitContainer1.SplitterDistance = 365
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 2
        '
        'ucAufgaben
        '
        Me.ucAufgaben.BackColor = System.Drawing.Color.Transparent
        Me.ucAufgaben.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucAufgaben.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucAufgaben.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucAufgaben.Location = New System.Drawing.Point(0, 0)
        Me.ucAufgaben.Margin = New System.Windows.Forms.Padding(4)
        Me.ucAufgaben.Name = "ucAufgaben"
        Me.ucAufgaben.Size = New System.Drawing.Size(365, 634)
        Me.ucAufgaben.TabIndex = 0
        '
        'ucKontakte
        '
        Me.ucKontakte.BackColor = System.Drawing.Color.Transparent
        Me.ucKontakte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucKontakte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucKontakte.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucKontakte.Location = New System.Drawing.Point(0, 0)
        Me.ucKontakte.Margin = New System.Windows.Forms.Padding(4)
        Me.ucKontakte.Name = "ucKontakte"
        Me.ucKontakte.Size = New System.Drawing.Size(706, 634)
        Me.ucKontakte.TabIndex = 0
        '
        'frmMainScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1072, 634)
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMainScreen"
        Me.Text = "Form2"
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        Me.SplitContainer1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents SplitContainer1 As Elegant.Ui.SplitContainer
    Friend WithEvents ucAufgaben As SeldeLin.ucAufgaben
    Friend WithEvents ucKontakte As SeldeLin.ucKontakte
End Class
