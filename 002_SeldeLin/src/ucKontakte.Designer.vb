<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucKontakte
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
        Me.components = New System.ComponentModel.Container()
        Me.txtSuche = New Elegant.Ui.TextBox()
        Me.Label2 = New Elegant.Ui.Label()
        Me.Label1 = New Elegant.Ui.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnAdd = New Elegant.Ui.Button()
        Me.StatusBar1 = New Elegant.Ui.StatusBar()
        Me.StatusBarNotificationsArea1 = New Elegant.Ui.StatusBarNotificationsArea()
        Me.StatusBarPane2 = New Elegant.Ui.StatusBarPane()
        Me.StatusBarControlsArea1 = New Elegant.Ui.StatusBarControlsArea()
        Me.StatusBarPane1 = New Elegant.Ui.StatusBarPane()
        Me.Panel1 = New Elegant.Ui.Panel()
        Me.lstKontakte = New System.Windows.Forms.FlowLayoutPanel()
        Me.tmrLoadData = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusBar1.SuspendLayout()
        Me.StatusBarNotificationsArea1.SuspendLayout()
        Me.StatusBarPane2.SuspendLayout()
        Me.StatusBarControlsArea1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSuche
        '
        Me.txtSuche.Id = "cca85fa1-3e89-4a72-8c2e-3df9e951ba2f"
        Me.txtSuche.Location = New System.Drawing.Point(137, 32)
        Me.txtSuche.Name = "txtSuche"
        Me.txtSuche.Size = New System.Drawing.Size(161, 24)
        Me.txtSuche.TabIndex = 3
        Me.txtSuche.TextEditorWidth = 155
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(77, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Suchen:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(77, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Persönliche Kontakte"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.SeldeLin.My.Resources.Resources.Contact_Card
        Me.PictureBox1.Location = New System.Drawing.Point(6, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 60)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.AutoSize = True
        Me.btnAdd.Id = "db7a4b2a-1a24-42ca-8465-04f2fa393f63"
        Me.btnAdd.Location = New System.Drawing.Point(3, 2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(30, 27)
        Me.btnAdd.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", Global.SeldeLin.My.Resources.Resources.Add)})
        Me.btnAdd.TabIndex = 0
        '
        'StatusBar1
        '
        Me.StatusBar1.Controls.Add(Me.StatusBarNotificationsArea1)
        Me.StatusBar1.Controls.Add(Me.StatusBarControlsArea1)
        Me.StatusBar1.ControlsArea = Me.StatusBarControlsArea1
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar1.IntegrateWithForm = False
        Me.StatusBar1.Location = New System.Drawing.Point(0, 311)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.NotificationsArea = Me.StatusBarNotificationsArea1
        Me.StatusBar1.Size = New System.Drawing.Size(345, 30)
        Me.StatusBar1.TabIndex = 4
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarNotificationsArea1
        '
        Me.StatusBarNotificationsArea1.Controls.Add(Me.StatusBarPane2)
        Me.StatusBarNotificationsArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusBarNotificationsArea1.Location = New System.Drawing.Point(0, 0)
        Me.StatusBarNotificationsArea1.MaximumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarNotificationsArea1.MinimumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarNotificationsArea1.Name = "StatusBarNotificationsArea1"
        Me.StatusBarNotificationsArea1.Size = New System.Drawing.Size(273, 30)
        Me.StatusBarNotificationsArea1.TabIndex = 1
        '
        'StatusBarPane2
        '
        Me.StatusBarPane2.Controls.Add(Me.btnAdd)
        Me.StatusBarPane2.Location = New System.Drawing.Point(0, 0)
        Me.StatusBarPane2.MaximumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarPane2.MinimumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarPane2.Name = "StatusBarPane2"
        Me.StatusBarPane2.Size = New System.Drawing.Size(66, 30)
        Me.StatusBarPane2.TabIndex = 0
        '
        'StatusBarControlsArea1
        '
        Me.StatusBarControlsArea1.Controls.Add(Me.StatusBarPane1)
        Me.StatusBarControlsArea1.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatusBarControlsArea1.Location = New System.Drawing.Point(273, 0)
        Me.StatusBarControlsArea1.MaximumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarControlsArea1.MinimumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarControlsArea1.Name = "StatusBarControlsArea1"
        Me.StatusBarControlsArea1.Size = New System.Drawing.Size(72, 30)
        Me.StatusBarControlsArea1.TabIndex = 0
        '
        'StatusBarPane1
        '
        Me.StatusBarPane1.Location = New System.Drawing.Point(0, 0)
        Me.StatusBarPane1.MaximumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarPane1.MinimumSize = New System.Drawing.Size(0, 30)
        Me.StatusBarPane1.Name = "StatusBarPane1"
        Me.StatusBarPane1.Size = New System.Drawing.Size(20, 30)
        Me.StatusBarPane1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSuche)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(345, 67)
        Me.Panel1.TabIndex = 6
        Me.Panel1.Text = "Panel1"
        '
        'lstKontakte
        '
        Me.lstKontakte.AutoScroll = True
        Me.lstKontakte.BackColor = System.Drawing.Color.Transparent
        Me.lstKontakte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstKontakte.Location = New System.Drawing.Point(0, 67)
        Me.lstKontakte.Name = "lstKontakte"
        Me.lstKontakte.Size = New System.Drawing.Size(345, 244)
        Me.lstKontakte.TabIndex = 7
        '
        'tmrLoadData
        '
        Me.tmrLoadData.Interval = 1000
        '
        'ucKontakte
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lstKontakte)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucKontakte"
        Me.Size = New System.Drawing.Size(345, 341)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusBar1.ResumeLayout(False)
        Me.StatusBar1.PerformLayout()
        Me.StatusBarNotificationsArea1.ResumeLayout(False)
        Me.StatusBarNotificationsArea1.PerformLayout()
        Me.StatusBarPane2.ResumeLayout(False)
        Me.StatusBarPane2.PerformLayout()
        Me.StatusBarControlsArea1.ResumeLayout(False)
        Me.StatusBarControlsArea1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAdd As Elegant.Ui.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSuche As Elegant.Ui.TextBox
    Friend WithEvents Label2 As Elegant.Ui.Label
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents StatusBar1 As Elegant.Ui.StatusBar
    Friend WithEvents StatusBarNotificationsArea1 As Elegant.Ui.StatusBarNotificationsArea
    Friend WithEvents StatusBarPane2 As Elegant.Ui.StatusBarPane
    Friend WithEvents StatusBarControlsArea1 As Elegant.Ui.StatusBarControlsArea
    Friend WithEvents StatusBarPane1 As Elegant.Ui.StatusBarPane
    Friend WithEvents Panel1 As Elegant.Ui.Panel
    Friend WithEvents lstKontakte As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tmrLoadData As System.Windows.Forms.Timer

End Class
