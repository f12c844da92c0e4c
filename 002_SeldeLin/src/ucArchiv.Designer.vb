<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucArchiv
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucArchiv))
        Me.txtSchnellsuche = New System.Windows.Forms.TextBox()
        Me.cboArchiv = New System.Windows.Forms.ComboBox()
        Me.Label1 = New Elegant.Ui.Label()
        Me.Label2 = New Elegant.Ui.Label()
        Me.lv = New System.Windows.Forms.ListView()
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'txtSchnellsuche
        '
        Me.txtSchnellsuche.BackColor = System.Drawing.Color.White
        Me.txtSchnellsuche.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSchnellsuche.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchnellsuche.ForeColor = System.Drawing.Color.DimGray
        Me.txtSchnellsuche.Location = New System.Drawing.Point(97, 7)
        Me.txtSchnellsuche.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.txtSchnellsuche.Name = "txtSchnellsuche"
        Me.txtSchnellsuche.Size = New System.Drawing.Size(244, 23)
        Me.txtSchnellsuche.TabIndex = 43
        '
        'cboArchiv
        '
        Me.cboArchiv.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboArchiv.ForeColor = System.Drawing.Color.DimGray
        Me.cboArchiv.FormattingEnabled = True
        Me.cboArchiv.Location = New System.Drawing.Point(97, 42)
        Me.cboArchiv.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.cboArchiv.Name = "cboArchiv"
        Me.cboArchiv.Size = New System.Drawing.Size(244, 24)
        Me.cboArchiv.TabIndex = 42
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 16)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Suche:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 16)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Archiv:"
        '
        'lv
        '
        Me.lv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lv.CheckBoxes = True
        Me.lv.FullRowSelect = True
        Me.lv.GridLines = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(10, 98)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(330, 330)
        Me.lv.TabIndex = 47
        Me.lv.UseCompatibleStateImageBehavior = False
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "D")
        Me.ImgList.Images.SetKeyName(1, "B")
        Me.ImgList.Images.SetKeyName(2, "I")
        Me.ImgList.Images.SetKeyName(3, "P")
        Me.ImgList.Images.SetKeyName(4, "P")
        Me.ImgList.Images.SetKeyName(5, "E")
        Me.ImgList.Images.SetKeyName(6, "F")
        '
        'ucArchiv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSchnellsuche)
        Me.Controls.Add(Me.cboArchiv)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucArchiv"
        Me.Size = New System.Drawing.Size(354, 431)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSchnellsuche As System.Windows.Forms.TextBox
    Friend WithEvents cboArchiv As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As Elegant.Ui.Label
    Friend WithEvents Label2 As Elegant.Ui.Label
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents ImgList As System.Windows.Forms.ImageList
End Class
