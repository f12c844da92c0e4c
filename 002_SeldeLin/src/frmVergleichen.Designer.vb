<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVergleichen
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.UcPnlHeader1 = New SeldeLin.ucPnlHeader()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ViewerLeft = New SeldeLin.ucViewerLeft()
        Me.ViewerRight = New SeldeLin.ucViewerRight()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderImage = Global.SeldeLin.My.Resources.Resources.Fit_to_Width
        Me.UcPnlHeader1.HeaderText1 = "Objekte vergleichen"
        Me.UcPnlHeader1.HeaderText2 = "Mit diesem Dialog können Sie gezielt zwei Objekte miteinander vergleichen."
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(698, 80)
        Me.UcPnlHeader1.TabIndex = 0
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 80)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.ViewerLeft)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.ViewerRight)
        Me.SplitContainer.Size = New System.Drawing.Size(698, 356)
        Me.SplitContainer.SplitterDistance = 326
        Me.SplitContainer.TabIndex = 1
        '
        'ViewerLeft
        '
        Me.ViewerLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewerLeft.Location = New System.Drawing.Point(0, 0)
        Me.ViewerLeft.Name = "ViewerLeft"
        Me.ViewerLeft.Size = New System.Drawing.Size(326, 356)
        Me.ViewerLeft.TabIndex = 0
        '
        'ViewerRight
        '
        Me.ViewerRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewerRight.Location = New System.Drawing.Point(0, 0)
        Me.ViewerRight.Name = "ViewerRight"
        Me.ViewerRight.Size = New System.Drawing.Size(368, 356)
        Me.ViewerRight.TabIndex = 0
        '
        'frmVergleichen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(698, 436)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmVergleichen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "SeldeLin"
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UcPnlHeader1 As ucPnlHeader
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents ViewerLeft As ucViewerLeft
    Friend WithEvents ViewerRight As ucViewerRight
End Class
