<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucScannerKonfig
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
        Me.Button49 = New System.Windows.Forms.Button()
        Me.txtScannerFolderWatch = New System.Windows.Forms.TextBox()
        Me.cboKonfigScannerDriver = New System.Windows.Forms.ComboBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label2 = New Elegant.Ui.Label()
        Me.Label3 = New Elegant.Ui.Label()
        Me.chkImportStapelScan = New Elegant.Ui.CheckBox()
        Me.bt_Aktualisieren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(129, 111)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(212, 29)
        Me.Button49.TabIndex = 12
        Me.Button49.Text = "Verzeichnis ändern"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'txtScannerFolderWatch
        '
        Me.txtScannerFolderWatch.Location = New System.Drawing.Point(129, 82)
        Me.txtScannerFolderWatch.Name = "txtScannerFolderWatch"
        Me.txtScannerFolderWatch.Size = New System.Drawing.Size(212, 23)
        Me.txtScannerFolderWatch.TabIndex = 11
        '
        'cboKonfigScannerDriver
        '
        Me.cboKonfigScannerDriver.FormattingEnabled = True
        Me.cboKonfigScannerDriver.Location = New System.Drawing.Point(130, 8)
        Me.cboKonfigScannerDriver.Name = "cboKonfigScannerDriver"
        Me.cboKonfigScannerDriver.Size = New System.Drawing.Size(211, 24)
        Me.cboKonfigScannerDriver.TabIndex = 9
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(355, 196)
        Me.ShapeContainer1.TabIndex = 14
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 10
        Me.LineShape1.X2 = 340
        Me.LineShape1.Y1 = 44
        Me.LineShape1.Y2 = 44
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Scanner-Treiber:"
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.Location = New System.Drawing.Point(13, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 41)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Verzeichnis überwachen:"
        '
        'chkImportStapelScan
        '
        Me.chkImportStapelScan.Id = "c3cd7136-2826-4c14-a8b8-568468d0eda8"
        Me.chkImportStapelScan.Location = New System.Drawing.Point(129, 143)
        Me.chkImportStapelScan.Name = "chkImportStapelScan"
        Me.chkImportStapelScan.Size = New System.Drawing.Size(181, 24)
        Me.chkImportStapelScan.TabIndex = 21
        Me.chkImportStapelScan.Text = "Import über Stapelscan"
        '
        'bt_Aktualisieren
        '
        Me.bt_Aktualisieren.Location = New System.Drawing.Point(129, 38)
        Me.bt_Aktualisieren.Name = "bt_Aktualisieren"
        Me.bt_Aktualisieren.Size = New System.Drawing.Size(212, 29)
        Me.bt_Aktualisieren.TabIndex = 22
        Me.bt_Aktualisieren.Text = "Treiber aktualisieren"
        Me.bt_Aktualisieren.UseVisualStyleBackColor = True
        '
        'ucScannerKonfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.bt_Aktualisieren)
        Me.Controls.Add(Me.chkImportStapelScan)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button49)
        Me.Controls.Add(Me.txtScannerFolderWatch)
        Me.Controls.Add(Me.cboKonfigScannerDriver)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucScannerKonfig"
        Me.Size = New System.Drawing.Size(355, 196)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents txtScannerFolderWatch As System.Windows.Forms.TextBox
    Friend WithEvents cboKonfigScannerDriver As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As Elegant.Ui.Label
    Friend WithEvents Label3 As Elegant.Ui.Label
    Friend WithEvents chkImportStapelScan As Elegant.Ui.CheckBox
    Friend WithEvents bt_Aktualisieren As System.Windows.Forms.Button
    Private WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
End Class
