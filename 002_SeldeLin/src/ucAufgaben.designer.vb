<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAufgaben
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
        Me.Label2 = New Elegant.Ui.Label()
        Me.Label1 = New Elegant.Ui.Label()
        Me.StatusBar1 = New Elegant.Ui.StatusBar()
        Me.StatusBarNotificationsArea1 = New Elegant.Ui.StatusBarNotificationsArea()
        Me.StatusBarPane2 = New Elegant.Ui.StatusBarPane()
        Me.btnAdd = New Elegant.Ui.Button()
        Me.StatusBarControlsArea1 = New Elegant.Ui.StatusBarControlsArea()
        Me.StatusBarPane1 = New Elegant.Ui.StatusBarPane()
        Me.Panel1 = New Elegant.Ui.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New Elegant.Ui.Panel()
        Me.lstAufgaben = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Calendar1 = New Elegant.Ui.Calendar()
        Me.tmLoadData = New System.Windows.Forms.Timer(Me.components)
        Me.StatusBar1.SuspendLayout()
        Me.StatusBarNotificationsArea1.SuspendLayout()
        Me.StatusBarPane2.SuspendLayout()
        Me.StatusBarControlsArea1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Calendar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(77, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(221, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Das muss noch erledigt werden..."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(77, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Aufgaben - Liste"
        '
        'StatusBar1
        '
        Me.StatusBar1.Controls.Add(Me.StatusBarNotificationsArea1)
        Me.StatusBar1.Controls.Add(Me.StatusBarControlsArea1)
        Me.StatusBar1.ControlsArea = Me.StatusBarControlsArea1
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar1.IntegrateWithForm = False
        Me.StatusBar1.Location = New System.Drawing.Point(0, 551)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.NotificationsArea = Me.StatusBarNotificationsArea1
        Me.StatusBar1.Size = New System.Drawing.Size(365, 30)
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
        Me.StatusBarNotificationsArea1.Size = New System.Drawing.Size(293, 30)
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
        'btnAdd
        '
        Me.btnAdd.AutoSize = True
        Me.btnAdd.Id = "24f580a4-2e9e-4dbf-810d-b510ca64569a"
        Me.btnAdd.Location = New System.Drawing.Point(3, 2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(30, 27)
        Me.btnAdd.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Add)})
        Me.btnAdd.TabIndex = 0
        '
        'StatusBarControlsArea1
        '
        Me.StatusBarControlsArea1.Controls.Add(Me.StatusBarPane1)
        Me.StatusBarControlsArea1.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatusBarControlsArea1.Location = New System.Drawing.Point(293, 0)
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
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(365, 67)
        Me.Panel1.TabIndex = 6
        Me.Panel1.Text = "Panel1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.Clipboard
        Me.PictureBox1.Location = New System.Drawing.Point(6, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 60)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lstAufgaben)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 67)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(365, 484)
        Me.Panel2.TabIndex = 44
        Me.Panel2.Text = "Panel2"
        '
        'lstAufgaben
        '
        Me.lstAufgaben.AutoScroll = True
        Me.lstAufgaben.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAufgaben.Location = New System.Drawing.Point(0, 192)
        Me.lstAufgaben.Name = "lstAufgaben"
        Me.lstAufgaben.Size = New System.Drawing.Size(365, 292)
        Me.lstAufgaben.TabIndex = 46
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Calendar1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(365, 192)
        Me.Panel3.TabIndex = 45
        '
        'Calendar1
        '
        Me.Calendar1.BackColor = System.Drawing.Color.White
        Me.Calendar1.CalendarDimensions = New System.Drawing.Size(2, 1)
        Me.Calendar1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Calendar1.Location = New System.Drawing.Point(-1, 0)
        Me.Calendar1.MonthHeaderBackColor = System.Drawing.Color.DarkGray
        Me.Calendar1.MonthSelectionPopupSelectedTextColor = System.Drawing.Color.White
        Me.Calendar1.Name = "Calendar1"
        Me.Calendar1.NoneButtonVisible = False
        Me.Calendar1.SelectedDate = Nothing
        Me.Calendar1.Size = New System.Drawing.Size(366, 192)
        Me.Calendar1.TabIndex = 44
        Me.Calendar1.Text = "Calendar1"
        Me.Calendar1.TodayButtonCustomText = "Heute"
        Me.Calendar1.TodayButtonVisible = False
        Me.Calendar1.UseVisualThemeForBackground = False
        '
        'tmLoadData
        '
        Me.tmLoadData.Interval = 1000
        '
        'ucAufgaben
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucAufgaben"
        Me.Size = New System.Drawing.Size(365, 581)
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
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.Calendar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAdd As Elegant.Ui.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As Elegant.Ui.Label
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents StatusBar1 As Elegant.Ui.StatusBar
    Friend WithEvents StatusBarNotificationsArea1 As Elegant.Ui.StatusBarNotificationsArea
    Friend WithEvents StatusBarPane2 As Elegant.Ui.StatusBarPane
    Friend WithEvents StatusBarControlsArea1 As Elegant.Ui.StatusBarControlsArea
    Friend WithEvents StatusBarPane1 As Elegant.Ui.StatusBarPane
    Friend WithEvents Panel1 As Elegant.Ui.Panel
    Friend WithEvents Panel2 As Elegant.Ui.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Calendar1 As Elegant.Ui.Calendar
    Friend WithEvents tmLoadData As Timer
    Friend WithEvents lstAufgaben As FlowLayoutPanel
End Class
