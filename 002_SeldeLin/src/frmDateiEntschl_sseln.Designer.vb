<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDateiEntschlüsseln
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDateiEntschlüsseln))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TbFile = New System.Windows.Forms.TextBox()
        Me.TbFolder = New System.Windows.Forms.TextBox()
        Me.BtnChooseData = New System.Windows.Forms.Button()
        Me.BtnChooseFolder = New System.Windows.Forms.Button()
        Me.Btndecrypte = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CbEmail = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'TbFile
        '
        Me.TbFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TbFile.Location = New System.Drawing.Point(10, 27)
        Me.TbFile.Name = "TbFile"
        Me.TbFile.Size = New System.Drawing.Size(237, 20)
        Me.TbFile.TabIndex = 0
        '
        'TbFolder
        '
        Me.TbFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TbFolder.Location = New System.Drawing.Point(10, 67)
        Me.TbFolder.Name = "TbFolder"
        Me.TbFolder.Size = New System.Drawing.Size(237, 20)
        Me.TbFolder.TabIndex = 1
        '
        'BtnChooseData
        '
        Me.BtnChooseData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnChooseData.Location = New System.Drawing.Point(275, 27)
        Me.BtnChooseData.Name = "BtnChooseData"
        Me.BtnChooseData.Size = New System.Drawing.Size(119, 20)
        Me.BtnChooseData.TabIndex = 2
        Me.BtnChooseData.Text = "Button1"
        Me.BtnChooseData.UseVisualStyleBackColor = True
        '
        'BtnChooseFolder
        '
        Me.BtnChooseFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnChooseFolder.Location = New System.Drawing.Point(275, 66)
        Me.BtnChooseFolder.Name = "BtnChooseFolder"
        Me.BtnChooseFolder.Size = New System.Drawing.Size(119, 20)
        Me.BtnChooseFolder.TabIndex = 4
        Me.BtnChooseFolder.Text = "Button3"
        Me.BtnChooseFolder.UseVisualStyleBackColor = True
        '
        'Btndecrypte
        '
        Me.Btndecrypte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btndecrypte.Location = New System.Drawing.Point(275, 110)
        Me.Btndecrypte.Name = "Btndecrypte"
        Me.Btndecrypte.Size = New System.Drawing.Size(119, 20)
        Me.Btndecrypte.TabIndex = 5
        Me.Btndecrypte.Text = "Button2"
        Me.Btndecrypte.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CbEmail
        '
        Me.CbEmail.AutoSize = True
        Me.CbEmail.Location = New System.Drawing.Point(33, 114)
        Me.CbEmail.Name = "CbEmail"
        Me.CbEmail.Size = New System.Drawing.Size(81, 17)
        Me.CbEmail.TabIndex = 6
        Me.CbEmail.Text = "CheckBox1"
        Me.CbEmail.UseVisualStyleBackColor = True
        '
        'frmDateiEntschlüsseln
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(436, 142)
        Me.Controls.Add(Me.CbEmail)
        Me.Controls.Add(Me.Btndecrypte)
        Me.Controls.Add(Me.BtnChooseFolder)
        Me.Controls.Add(Me.BtnChooseData)
        Me.Controls.Add(Me.TbFolder)
        Me.Controls.Add(Me.TbFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDateiEntschlüsseln"
        Me.Text = "frmDatenbankEintragEntschlüsseln"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TbFile As System.Windows.Forms.TextBox
    Friend WithEvents TbFolder As System.Windows.Forms.TextBox
    Friend WithEvents BtnChooseData As System.Windows.Forms.Button
    Friend WithEvents BtnChooseFolder As System.Windows.Forms.Button
    Friend WithEvents Btndecrypte As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CbEmail As System.Windows.Forms.CheckBox
End Class
