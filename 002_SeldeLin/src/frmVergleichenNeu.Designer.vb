<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVergleichenNeu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.UcPnlHeader1 = New SeldeLin.ucPnlHeader()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.UcViewerNeuRechts = New SeldeLin.ucViewerNeu()
        Me.UcViewerNeuLinks = New SeldeLin.ucViewerNeu()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderImage = My.Resources.Resources.Fit_to_Width
        Me.UcPnlHeader1.HeaderText1 = "Objekte vergleichen"
        Me.UcPnlHeader1.HeaderText2 = "Mit diesem Dialog können Sie gezielt zwei Objekte miteinander vergleichen."
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(1591, 80)
        Me.UcPnlHeader1.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 80)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UcViewerNeuLinks)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UcViewerNeuRechts)
        Me.SplitContainer1.Size = New System.Drawing.Size(1591, 799)
        Me.SplitContainer1.SplitterDistance = 750
        Me.SplitContainer1.TabIndex = 2
        '
        'UcViewerNeuRechts
        '
        Me.UcViewerNeuRechts._copyGdpIdVorschau = 0
        Me.UcViewerNeuRechts._gdpIDVorschau = 0
        Me.UcViewerNeuRechts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcViewerNeuRechts.Dokument = Nothing
        Me.UcViewerNeuRechts.Enabled = False
        Me.UcViewerNeuRechts.Location = New System.Drawing.Point(0, 0)
        Me.UcViewerNeuRechts.Name = "UcViewerNeuRechts"
        Me.UcViewerNeuRechts.Size = New System.Drawing.Size(837, 799)
        Me.UcViewerNeuRechts.TabIndex = 0
        '
        'UcViewerNeuLinks
        '
        Me.UcViewerNeuLinks._copyGdpIdVorschau = 0
        Me.UcViewerNeuLinks._gdpIDVorschau = 0
        Me.UcViewerNeuLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcViewerNeuLinks.Dokument = Nothing
        Me.UcViewerNeuLinks.Enabled = False
        Me.UcViewerNeuLinks.Location = New System.Drawing.Point(0, 0)
        Me.UcViewerNeuLinks.Name = "UcViewerNeuLinks"
        Me.UcViewerNeuLinks.Size = New System.Drawing.Size(750, 799)
        Me.UcViewerNeuLinks.TabIndex = 0
        '
        'frmVergleichenNeu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1591, 879)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Name = "frmVergleichenNeu"
        Me.Text = "frmVergleichenNeu"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcPnlHeader1 As SeldeLin.ucPnlHeader
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UcViewerNeuLinks As SeldeLin.ucViewerNeu
    Friend WithEvents UcViewerNeuRechts As SeldeLin.ucViewerNeu
End Class
