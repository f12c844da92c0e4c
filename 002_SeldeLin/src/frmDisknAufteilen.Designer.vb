<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisknAufteilen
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisknAufteilen))
        Me.DiskVolumeGrid = New System.Windows.Forms.DataGridView()
        Me.LbBeschreibung = New System.Windows.Forms.Label()
        Me.TbLogFile = New System.Windows.Forms.TextBox()
        Me.LbBeschreibung2 = New System.Windows.Forms.Label()
        Me.Fortschritt = New System.Windows.Forms.ProgressBar()
        Me.BtnStart = New System.Windows.Forms.Button()
        Me.BtnStop = New System.Windows.Forms.Button()
        Me.BtnBeenden = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BgwAufteilen = New System.ComponentModel.BackgroundWorker()
        Me.BgwOptimiereTabelle = New System.ComponentModel.BackgroundWorker()
        Me.UcPnlHeader = New SeldeLin.ucPnlHeader()
        CType(Me.DiskVolumeGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DiskVolumeGrid
        '
        Me.DiskVolumeGrid.AllowUserToAddRows = False
        Me.DiskVolumeGrid.AllowUserToDeleteRows = False
        Me.DiskVolumeGrid.AllowUserToResizeColumns = False
        Me.DiskVolumeGrid.AllowUserToResizeRows = False
        Me.DiskVolumeGrid.BackgroundColor = System.Drawing.Color.White
        Me.DiskVolumeGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiskVolumeGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DiskVolumeGrid.Location = New System.Drawing.Point(12, 147)
        Me.DiskVolumeGrid.Name = "DiskVolumeGrid"
        Me.DiskVolumeGrid.ReadOnly = True
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DiskVolumeGrid.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DiskVolumeGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DiskVolumeGrid.Size = New System.Drawing.Size(453, 272)
        Me.DiskVolumeGrid.TabIndex = 3
        '
        'LbBeschreibung
        '
        Me.LbBeschreibung.AutoSize = True
        Me.LbBeschreibung.BackColor = System.Drawing.Color.Transparent
        Me.LbBeschreibung.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbBeschreibung.Location = New System.Drawing.Point(12, 112)
        Me.LbBeschreibung.Name = "LbBeschreibung"
        Me.LbBeschreibung.Size = New System.Drawing.Size(387, 16)
        Me.LbBeschreibung.TabIndex = 4
        Me.LbBeschreibung.Text = "Bitte wählen Sie eine Disk aus, die aufgeteilt werden soll,"
        '
        'TbLogFile
        '
        Me.TbLogFile.Location = New System.Drawing.Point(471, 128)
        Me.TbLogFile.Multiline = True
        Me.TbLogFile.Name = "TbLogFile"
        Me.TbLogFile.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TbLogFile.Size = New System.Drawing.Size(409, 341)
        Me.TbLogFile.TabIndex = 5
        '
        'LbBeschreibung2
        '
        Me.LbBeschreibung2.AutoSize = True
        Me.LbBeschreibung2.BackColor = System.Drawing.Color.Transparent
        Me.LbBeschreibung2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LbBeschreibung2.Location = New System.Drawing.Point(12, 128)
        Me.LbBeschreibung2.Name = "LbBeschreibung2"
        Me.LbBeschreibung2.Size = New System.Drawing.Size(288, 16)
        Me.LbBeschreibung2.TabIndex = 6
        Me.LbBeschreibung2.Text = "durch anklicken der entsprechenden Zeile."
        '
        'Fortschritt
        '
        Me.Fortschritt.Location = New System.Drawing.Point(12, 483)
        Me.Fortschritt.MarqueeAnimationSpeed = 10
        Me.Fortschritt.Name = "Fortschritt"
        Me.Fortschritt.Size = New System.Drawing.Size(868, 21)
        Me.Fortschritt.TabIndex = 8
        '
        'BtnStart
        '
        Me.BtnStart.BackColor = System.Drawing.Color.White
        Me.BtnStart.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnStart.Location = New System.Drawing.Point(12, 435)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(135, 34)
        Me.BtnStart.TabIndex = 9
        Me.BtnStart.Text = "Start"
        Me.BtnStart.UseVisualStyleBackColor = False
        '
        'BtnStop
        '
        Me.BtnStop.BackColor = System.Drawing.Color.White
        Me.BtnStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnStop.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnStop.Location = New System.Drawing.Point(166, 435)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(135, 34)
        Me.BtnStop.TabIndex = 10
        Me.BtnStop.Text = "Stop"
        Me.BtnStop.UseVisualStyleBackColor = False
        '
        'BtnBeenden
        '
        Me.BtnBeenden.BackColor = System.Drawing.Color.White
        Me.BtnBeenden.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.BtnBeenden.Location = New System.Drawing.Point(320, 435)
        Me.BtnBeenden.Name = "BtnBeenden"
        Me.BtnBeenden.Size = New System.Drawing.Size(135, 34)
        Me.BtnBeenden.TabIndex = 11
        Me.BtnBeenden.Text = "Beenden"
        Me.BtnBeenden.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(468, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "LogFile"
        '
        'BgwAufteilen
        '
        Me.BgwAufteilen.WorkerReportsProgress = True
        Me.BgwAufteilen.WorkerSupportsCancellation = True
        '
        'BgwOptimiereTabelle
        '
        Me.BgwOptimiereTabelle.WorkerSupportsCancellation = True
        '
        'UcPnlHeader
        '
        Me.UcPnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader.HeaderImage = My.Resources.Resources.Refresh3
        Me.UcPnlHeader.HeaderText1 = "Teilt den Inhalt einer Disk auf"
        Me.UcPnlHeader.HeaderText2 = resources.GetString("UcPnlHeader.HeaderText2")
        Me.UcPnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader.Name = "UcPnlHeader"
        Me.UcPnlHeader.Size = New System.Drawing.Size(892, 81)
        Me.UcPnlHeader.TabIndex = 2
        '
        'frmDisknAufteilen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(892, 516)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BtnBeenden)
        Me.Controls.Add(Me.BtnStop)
        Me.Controls.Add(Me.BtnStart)
        Me.Controls.Add(Me.Fortschritt)
        Me.Controls.Add(Me.LbBeschreibung2)
        Me.Controls.Add(Me.TbLogFile)
        Me.Controls.Add(Me.LbBeschreibung)
        Me.Controls.Add(Me.DiskVolumeGrid)
        Me.Controls.Add(Me.UcPnlHeader)
        Me.Name = "frmDisknAufteilen"
        Me.Text = "SeldeLin"
        CType(Me.DiskVolumeGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcPnlHeader As ucPnlHeader
    Friend WithEvents DiskVolumeGrid As System.Windows.Forms.DataGridView
    Friend WithEvents LbBeschreibung As System.Windows.Forms.Label
    Friend WithEvents TbLogFile As System.Windows.Forms.TextBox
    Friend WithEvents LbBeschreibung2 As System.Windows.Forms.Label
    Friend WithEvents Fortschritt As System.Windows.Forms.ProgressBar
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents BtnBeenden As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BgwAufteilen As System.ComponentModel.BackgroundWorker
    Friend WithEvents BgwOptimiereTabelle As System.ComponentModel.BackgroundWorker
End Class
