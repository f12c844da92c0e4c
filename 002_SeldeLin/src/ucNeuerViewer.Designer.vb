<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucNeuerViewer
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.pSnapInButtons = New System.Windows.Forms.Panel()
        Me.btnSnapInAnnotations = New System.Windows.Forms.Button()
        Me.btnSnapInSearch = New System.Windows.Forms.Button()
        Me.btnSnapInBookmarks = New System.Windows.Forms.Button()
        Me.btnSnapInThumbnails = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tcRightPanel = New System.Windows.Forms.TabControl()
        Me.Thumbnails = New System.Windows.Forms.TabPage()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.Verzeichnis = New System.Windows.Forms.TabPage()
        Me.Lb_Thumbnails = New System.Windows.Forms.Label()
        Me.ThumbnailEx1 = New GdPicture12.ThumbnailEx()
        Me.Suche = New System.Windows.Forms.TabPage()
        Me.Annotation = New System.Windows.Forms.TabPage()
        Me.pSnapInButtons.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tcRightPanel.SuspendLayout()
        Me.Thumbnails.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 597)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(827, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'pSnapInButtons
        '
        Me.pSnapInButtons.AutoSize = True
        Me.pSnapInButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pSnapInButtons.Controls.Add(Me.btnSnapInAnnotations)
        Me.pSnapInButtons.Controls.Add(Me.btnSnapInSearch)
        Me.pSnapInButtons.Controls.Add(Me.btnSnapInBookmarks)
        Me.pSnapInButtons.Controls.Add(Me.btnSnapInThumbnails)
        Me.pSnapInButtons.Location = New System.Drawing.Point(795, 3)
        Me.pSnapInButtons.Name = "pSnapInButtons"
        Me.pSnapInButtons.Size = New System.Drawing.Size(32, 591)
        Me.pSnapInButtons.TabIndex = 4
        '
        'btnSnapInAnnotations
        '
        Me.btnSnapInAnnotations.BackColor = System.Drawing.Color.Transparent
        Me.btnSnapInAnnotations.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.btnSnapInAnnotations.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSnapInAnnotations.Image = My.Resources.Resources.Symbol_Edit2
        Me.btnSnapInAnnotations.Location = New System.Drawing.Point(0, 96)
        Me.btnSnapInAnnotations.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSnapInAnnotations.Name = "btnSnapInAnnotations"
        Me.btnSnapInAnnotations.Size = New System.Drawing.Size(32, 32)
        Me.btnSnapInAnnotations.TabIndex = 5
        Me.btnSnapInAnnotations.UseVisualStyleBackColor = False
        '
        'btnSnapInSearch
        '
        Me.btnSnapInSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnSnapInSearch.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.btnSnapInSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSnapInSearch.Image = My.Resources.Resources.Transaction_Search
        Me.btnSnapInSearch.Location = New System.Drawing.Point(0, 64)
        Me.btnSnapInSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSnapInSearch.Name = "btnSnapInSearch"
        Me.btnSnapInSearch.Size = New System.Drawing.Size(32, 32)
        Me.btnSnapInSearch.TabIndex = 5
        Me.btnSnapInSearch.UseVisualStyleBackColor = False
        '
        'btnSnapInBookmarks
        '
        Me.btnSnapInBookmarks.BackColor = System.Drawing.Color.Transparent
        Me.btnSnapInBookmarks.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.btnSnapInBookmarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSnapInBookmarks.Image = My.Resources.Resources.Numbering
        Me.btnSnapInBookmarks.Location = New System.Drawing.Point(0, 32)
        Me.btnSnapInBookmarks.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSnapInBookmarks.Name = "btnSnapInBookmarks"
        Me.btnSnapInBookmarks.Size = New System.Drawing.Size(32, 32)
        Me.btnSnapInBookmarks.TabIndex = 5
        Me.btnSnapInBookmarks.UseVisualStyleBackColor = False
        '
        'btnSnapInThumbnails
        '
        Me.btnSnapInThumbnails.BackColor = System.Drawing.Color.Transparent
        Me.btnSnapInThumbnails.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnSnapInThumbnails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSnapInThumbnails.Image = My.Resources.Resources.Rename
        Me.btnSnapInThumbnails.Location = New System.Drawing.Point(0, 0)
        Me.btnSnapInThumbnails.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSnapInThumbnails.Name = "btnSnapInThumbnails"
        Me.btnSnapInThumbnails.Size = New System.Drawing.Size(32, 32)
        Me.btnSnapInThumbnails.TabIndex = 5
        Me.btnSnapInThumbnails.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tcRightPanel)
        Me.Panel1.Controls.Add(Me.Lb_Thumbnails)
        Me.Panel1.Location = New System.Drawing.Point(522, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(270, 588)
        Me.Panel1.TabIndex = 5
        '
        'tcRightPanel
        '
        Me.tcRightPanel.Controls.Add(Me.Thumbnails)
        Me.tcRightPanel.Controls.Add(Me.Verzeichnis)
        Me.tcRightPanel.Controls.Add(Me.Suche)
        Me.tcRightPanel.Controls.Add(Me.Annotation)
        Me.tcRightPanel.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcRightPanel.Location = New System.Drawing.Point(3, 29)
        Me.tcRightPanel.Name = "tcRightPanel"
        Me.tcRightPanel.SelectedIndex = 0
        Me.tcRightPanel.Size = New System.Drawing.Size(300, 553)
        Me.tcRightPanel.TabIndex = 1
        '
        'Thumbnails
        '
        Me.Thumbnails.Controls.Add(Me.ToolStripContainer1)
        Me.Thumbnails.Location = New System.Drawing.Point(4, 21)
        Me.Thumbnails.Name = "Thumbnails"
        Me.Thumbnails.Padding = New System.Windows.Forms.Padding(3)
        Me.Thumbnails.Size = New System.Drawing.Size(292, 528)
        Me.Thumbnails.TabIndex = 0
        Me.Thumbnails.Text = "Thumbnails"
        Me.Thumbnails.UseVisualStyleBackColor = True
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ThumbnailEx1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(257, 514)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(3, 10)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(257, 514)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'Verzeichnis
        '
        Me.Verzeichnis.Location = New System.Drawing.Point(4, 21)
        Me.Verzeichnis.Name = "Verzeichnis"
        Me.Verzeichnis.Padding = New System.Windows.Forms.Padding(3)
        Me.Verzeichnis.Size = New System.Drawing.Size(292, 528)
        Me.Verzeichnis.TabIndex = 1
        Me.Verzeichnis.Text = "Inhaltsverzeichnis"
        Me.Verzeichnis.UseVisualStyleBackColor = True
        '
        'Lb_Thumbnails
        '
        Me.Lb_Thumbnails.AutoSize = True
        Me.Lb_Thumbnails.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Thumbnails.Location = New System.Drawing.Point(81, 3)
        Me.Lb_Thumbnails.Name = "Lb_Thumbnails"
        Me.Lb_Thumbnails.Size = New System.Drawing.Size(108, 18)
        Me.Lb_Thumbnails.TabIndex = 0
        Me.Lb_Thumbnails.Text = "Thumbnails"
        '
        'ThumbnailEx1
        '
        Me.ThumbnailEx1.AllowDropFiles = False
        Me.ThumbnailEx1.AllowMoveItems = False
        Me.ThumbnailEx1.BackColor = System.Drawing.SystemColors.Control
        Me.ThumbnailEx1.CheckBoxes = False
        Me.ThumbnailEx1.CheckBoxesMarginLeft = 0
        Me.ThumbnailEx1.CheckBoxesMarginTop = 0
        Me.ThumbnailEx1.DefaultItemTextPrefixe = "Page "
        Me.ThumbnailEx1.DisplayAnnotations = True
        Me.ThumbnailEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailEx1.HorizontalTextAlignment = CType(1, GdPicture12.TextAlignment)
        Me.ThumbnailEx1.HotTracking = False
        Me.ThumbnailEx1.Location = New System.Drawing.Point(0, 0)
        Me.ThumbnailEx1.LockGdViewerEvents = False
        Me.ThumbnailEx1.MultiSelect = False
        Me.ThumbnailEx1.Name = "ThumbnailEx1"
        Me.ThumbnailEx1.OwnDrop = False
        Me.ThumbnailEx1.PauseThumbsLoading = False
        Me.ThumbnailEx1.PdfIncreaseTextContrast = False
        Me.ThumbnailEx1.PdfRasterizerEngine = CType(65535, GdPicture12.PdfRasterizerEngine)
        Me.ThumbnailEx1.PreloadAllItems = True
        Me.ThumbnailEx1.RotateExif = True
        Me.ThumbnailEx1.SelectedThumbnailBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ThumbnailEx1.ShowText = True
        Me.ThumbnailEx1.Size = New System.Drawing.Size(257, 514)
        Me.ThumbnailEx1.TabIndex = 1
        Me.ThumbnailEx1.TextMarginLeft = 0
        Me.ThumbnailEx1.TextMarginTop = 0
        Me.ThumbnailEx1.ThumbnailAlignment = CType(2, GdPicture12.ThumbnailAlignment)
        Me.ThumbnailEx1.ThumbnailBackColor = System.Drawing.Color.Gray
        Me.ThumbnailEx1.ThumbnailBorder = True
        Me.ThumbnailEx1.ThumbnailForeColor = System.Drawing.Color.Black
        Me.ThumbnailEx1.ThumbnailSize = New System.Drawing.Size(256, 256)
        Me.ThumbnailEx1.ThumbnailSpacing = New System.Drawing.Size(0, 0)
        Me.ThumbnailEx1.VerticalTextAlignment = CType(1, GdPicture12.TextAlignment)
        '
        'Suche
        '
        Me.Suche.Location = New System.Drawing.Point(4, 21)
        Me.Suche.Name = "Suche"
        Me.Suche.Padding = New System.Windows.Forms.Padding(3)
        Me.Suche.Size = New System.Drawing.Size(292, 528)
        Me.Suche.TabIndex = 2
        Me.Suche.Text = "Suche"
        Me.Suche.UseVisualStyleBackColor = True
        '
        'Annotation
        '
        Me.Annotation.Location = New System.Drawing.Point(4, 21)
        Me.Annotation.Name = "Annotation"
        Me.Annotation.Padding = New System.Windows.Forms.Padding(3)
        Me.Annotation.Size = New System.Drawing.Size(292, 528)
        Me.Annotation.TabIndex = 3
        Me.Annotation.Text = "Annotation"
        Me.Annotation.UseVisualStyleBackColor = True
        '
        'ucNeuerViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pSnapInButtons)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "ucNeuerViewer"
        Me.Size = New System.Drawing.Size(827, 622)
        Me.pSnapInButtons.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tcRightPanel.ResumeLayout(False)
        Me.Thumbnails.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents pSnapInButtons As System.Windows.Forms.Panel
    Friend WithEvents btnSnapInAnnotations As System.Windows.Forms.Button
    Friend WithEvents btnSnapInSearch As System.Windows.Forms.Button
    Friend WithEvents btnSnapInBookmarks As System.Windows.Forms.Button
    Friend WithEvents btnSnapInThumbnails As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lb_Thumbnails As System.Windows.Forms.Label
    Friend WithEvents tcRightPanel As System.Windows.Forms.TabControl
    Friend WithEvents Thumbnails As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents Verzeichnis As System.Windows.Forms.TabPage
    Friend WithEvents ThumbnailEx1 As GdPicture12.ThumbnailEx
    Friend WithEvents Suche As System.Windows.Forms.TabPage
    Friend WithEvents Annotation As System.Windows.Forms.TabPage

End Class
