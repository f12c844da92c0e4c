<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeldeLinNews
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnVerlassen = New Elegant.Ui.Button
        Me.lstNews = New System.Windows.Forms.FlowLayoutPanel
        Me.tmrLoadData = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New Elegant.Ui.Button
        Me.bkWorker = New System.ComponentModel.BackgroundWorker
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(100, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(485, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Hier finden Sie alle Neuerungen seit der letzten Version von SeldeLin"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(100, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "SeldeLin - News"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Announcements
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 62)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(661, 90)
        Me.Panel2.TabIndex = 11
        '
        'btnVerlassen
        '
        Me.btnVerlassen.Id = "16085ae6-1775-4d36-bf19-3a209c63694c"
        Me.btnVerlassen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVerlassen.Location = New System.Drawing.Point(517, 464)
        Me.btnVerlassen.Name = "btnVerlassen"
        Me.btnVerlassen.Size = New System.Drawing.Size(132, 41)
        Me.btnVerlassen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Logout1)})
        Me.btnVerlassen.TabIndex = 25
        Me.btnVerlassen.Text = "     Beenden"
        '
        'lstNews
        '
        Me.lstNews.AutoScroll = True
        Me.lstNews.BackColor = System.Drawing.Color.Transparent
        Me.lstNews.Location = New System.Drawing.Point(16, 97)
        Me.lstNews.Margin = New System.Windows.Forms.Padding(0)
        Me.lstNews.Name = "lstNews"
        Me.lstNews.Size = New System.Drawing.Size(633, 353)
        Me.lstNews.TabIndex = 26
        '
        'tmrLoadData
        '
        Me.tmrLoadData.Interval = 1000
        '
        'Button1
        '
        Me.Button1.Id = "d2c4202b-7c96-42ed-bca7-452d107478f4"
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(16, 464)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(258, 41)
        Me.Button1.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Symbol_Refresh_21)})
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "     Alle Einträge anzeigen"
        '
        'frmSeldeLinNews
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(661, 520)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lstNews)
        Me.Controls.Add(Me.btnVerlassen)
        Me.Controls.Add(Me.Panel2)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSeldeLinNews"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnVerlassen As Elegant.Ui.Button
    Friend WithEvents lstNews As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tmrLoadData As System.Windows.Forms.Timer
    Friend WithEvents Button1 As Elegant.Ui.Button
    Friend WithEvents bkWorker As System.ComponentModel.BackgroundWorker
End Class
