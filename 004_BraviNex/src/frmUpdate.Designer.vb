<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdate))
        Me.LbBraviNex = New System.Windows.Forms.Label()
        Me.lbInformationsText = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.zip = New AxACTIVEZIPLib.AxActiveZip()
        Me.ServiceController1 = New System.ServiceProcess.ServiceController()
        CType(Me.zip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LbBraviNex
        '
        Me.LbBraviNex.AutoSize = True
        Me.LbBraviNex.BackColor = System.Drawing.Color.Transparent
        Me.LbBraviNex.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbBraviNex.Location = New System.Drawing.Point(19, 15)
        Me.LbBraviNex.Name = "LbBraviNex"
        Me.LbBraviNex.Size = New System.Drawing.Size(160, 18)
        Me.LbBraviNex.TabIndex = 0
        Me.LbBraviNex.Text = "SeldeLin - Update"
        '
        'lbInformationsText
        '
        Me.lbInformationsText.AutoSize = True
        Me.lbInformationsText.BackColor = System.Drawing.Color.Transparent
        Me.lbInformationsText.Location = New System.Drawing.Point(18, 44)
        Me.lbInformationsText.Name = "lbInformationsText"
        Me.lbInformationsText.Size = New System.Drawing.Size(358, 16)
        Me.lbInformationsText.TabIndex = 1
        Me.lbInformationsText.Text = "Bitte warten Sie, bis das Update eingespielt wurde..."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(21, 83)
        Me.ProgressBar1.Maximum = 8
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(444, 18)
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Value = 1
        '
        'zip
        '
        Me.zip.Enabled = True
        Me.zip.Location = New System.Drawing.Point(382, 12)
        Me.zip.Name = "zip"
        Me.zip.OcxState = CType(resources.GetObject("zip.OcxState"), System.Windows.Forms.AxHost.State)
        Me.zip.Size = New System.Drawing.Size(32, 32)
        Me.zip.TabIndex = 3
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(489, 122)
        Me.ControlBox = False
        Me.Controls.Add(Me.zip)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lbInformationsText)
        Me.Controls.Add(Me.LbBraviNex)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmUpdate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        CType(Me.zip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LbBraviNex As System.Windows.Forms.Label
    Friend WithEvents lbInformationsText As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents zip As AxACTIVEZIPLib.AxActiveZip
    Friend WithEvents ServiceController1 As System.ServiceProcess.ServiceController
End Class
