<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeMailSend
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboKonto = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboEmpfänger = New System.Windows.Forms.ComboBox()
        Me.btnAdressbuch = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboCC = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboBCC = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBetreff = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkPrioHoch = New System.Windows.Forms.RadioButton()
        Me.chkPrioNormal = New System.Windows.Forms.RadioButton()
        Me.chkPrioNiedrig = New System.Windows.Forms.RadioButton()
        Me.ButtonBar1 = New NorvoZo.ButtonBar()
        Me.txtMessage = New NorvoZo.TextControl()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lstAttachments = New System.Windows.Forms.ListBox()
        Me.btnAnhangHinzufügen = New System.Windows.Forms.Button()
        Me.btnAnhangEntfernen = New System.Windows.Forms.Button()
        Me.btnSenden = New System.Windows.Forms.Button()
        Me.btnEntwurf = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(784, 70)
        Me.Panel2.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(16, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(740, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Schreiben Sie Ihre Nachricht und fügen Sie bei Bedarf Anhänge hinzu."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(16, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "E-Mail senden"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Konto:"
        '
        'cboKonto
        '
        Me.cboKonto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKonto.FormattingEnabled = True
        Me.cboKonto.Location = New System.Drawing.Point(90, 82)
        Me.cboKonto.Name = "cboKonto"
        Me.cboKonto.Size = New System.Drawing.Size(480, 24)
        Me.cboKonto.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "An:"
        '
        'cboEmpfänger
        '
        Me.cboEmpfänger.FormattingEnabled = True
        Me.cboEmpfänger.Location = New System.Drawing.Point(90, 112)
        Me.cboEmpfänger.Name = "cboEmpfänger"
        Me.cboEmpfänger.Size = New System.Drawing.Size(440, 24)
        Me.cboEmpfänger.TabIndex = 1
        '
        'btnAdressbuch
        '
        Me.btnAdressbuch.Location = New System.Drawing.Point(536, 111)
        Me.btnAdressbuch.Name = "btnAdressbuch"
        Me.btnAdressbuch.Size = New System.Drawing.Size(34, 26)
        Me.btnAdressbuch.TabIndex = 2
        Me.btnAdressbuch.Text = "..."
        Me.btnAdressbuch.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 16)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Cc:"
        '
        'cboCC
        '
        Me.cboCC.FormattingEnabled = True
        Me.cboCC.Location = New System.Drawing.Point(90, 142)
        Me.cboCC.Name = "cboCC"
        Me.cboCC.Size = New System.Drawing.Size(480, 24)
        Me.cboCC.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 16)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Bcc:"
        '
        'cboBCC
        '
        Me.cboBCC.FormattingEnabled = True
        Me.cboBCC.Location = New System.Drawing.Point(90, 172)
        Me.cboBCC.Name = "cboBCC"
        Me.cboBCC.Size = New System.Drawing.Size(480, 24)
        Me.cboBCC.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 205)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 16)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Betreff:"
        '
        'txtBetreff
        '
        Me.txtBetreff.Location = New System.Drawing.Point(90, 202)
        Me.txtBetreff.Name = "txtBetreff"
        Me.txtBetreff.Size = New System.Drawing.Size(480, 23)
        Me.txtBetreff.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPrioHoch)
        Me.GroupBox1.Controls.Add(Me.chkPrioNormal)
        Me.GroupBox1.Controls.Add(Me.chkPrioNiedrig)
        Me.GroupBox1.Location = New System.Drawing.Point(590, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(180, 110)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Priorität"
        '
        'chkPrioHoch
        '
        Me.chkPrioHoch.AutoSize = True
        Me.chkPrioHoch.Location = New System.Drawing.Point(12, 24)
        Me.chkPrioHoch.Name = "chkPrioHoch"
        Me.chkPrioHoch.Size = New System.Drawing.Size(60, 20)
        Me.chkPrioHoch.TabIndex = 0
        Me.chkPrioHoch.Text = "Hoch"
        Me.chkPrioHoch.UseVisualStyleBackColor = True
        '
        'chkPrioNormal
        '
        Me.chkPrioNormal.AutoSize = True
        Me.chkPrioNormal.Checked = True
        Me.chkPrioNormal.Location = New System.Drawing.Point(12, 50)
        Me.chkPrioNormal.Name = "chkPrioNormal"
        Me.chkPrioNormal.Size = New System.Drawing.Size(70, 20)
        Me.chkPrioNormal.TabIndex = 1
        Me.chkPrioNormal.TabStop = True
        Me.chkPrioNormal.Text = "Normal"
        Me.chkPrioNormal.UseVisualStyleBackColor = True
        '
        'chkPrioNiedrig
        '
        Me.chkPrioNiedrig.AutoSize = True
        Me.chkPrioNiedrig.Location = New System.Drawing.Point(12, 76)
        Me.chkPrioNiedrig.Name = "chkPrioNiedrig"
        Me.chkPrioNiedrig.Size = New System.Drawing.Size(70, 20)
        Me.chkPrioNiedrig.TabIndex = 2
        Me.chkPrioNiedrig.Text = "Niedrig"
        Me.chkPrioNiedrig.UseVisualStyleBackColor = True
        '
        'ButtonBar1
        '
        Me.ButtonBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonBar1.Location = New System.Drawing.Point(16, 235)
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.Size = New System.Drawing.Size(554, 28)
        Me.ButtonBar1.TabIndex = 26
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'txtMessage
        '
        Me.txtMessage.ButtonBar = Me.ButtonBar1
        Me.txtMessage.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtMessage.Location = New System.Drawing.Point(16, 269)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(554, 330)
        Me.txtMessage.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(587, 205)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 16)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Anhänge:"
        '
        'lstAttachments
        '
        Me.lstAttachments.FormattingEnabled = True
        Me.lstAttachments.HorizontalScrollbar = True
        Me.lstAttachments.ItemHeight = 16
        Me.lstAttachments.Location = New System.Drawing.Point(590, 235)
        Me.lstAttachments.Name = "lstAttachments"
        Me.lstAttachments.Size = New System.Drawing.Size(180, 292)
        Me.lstAttachments.TabIndex = 8
        '
        'btnAnhangHinzufügen
        '
        Me.btnAnhangHinzufügen.Location = New System.Drawing.Point(590, 533)
        Me.btnAnhangHinzufügen.Name = "btnAnhangHinzufügen"
        Me.btnAnhangHinzufügen.Size = New System.Drawing.Size(87, 30)
        Me.btnAnhangHinzufügen.TabIndex = 9
        Me.btnAnhangHinzufügen.Text = "Hinzufügen"
        Me.btnAnhangHinzufügen.UseVisualStyleBackColor = True
        '
        'btnAnhangEntfernen
        '
        Me.btnAnhangEntfernen.Location = New System.Drawing.Point(683, 533)
        Me.btnAnhangEntfernen.Name = "btnAnhangEntfernen"
        Me.btnAnhangEntfernen.Size = New System.Drawing.Size(87, 30)
        Me.btnAnhangEntfernen.TabIndex = 10
        Me.btnAnhangEntfernen.Text = "Entfernen"
        Me.btnAnhangEntfernen.UseVisualStyleBackColor = True
        '
        'btnSenden
        '
        Me.btnSenden.Location = New System.Drawing.Point(16, 612)
        Me.btnSenden.Name = "btnSenden"
        Me.btnSenden.Size = New System.Drawing.Size(143, 40)
        Me.btnSenden.TabIndex = 11
        Me.btnSenden.Text = "Senden"
        Me.btnSenden.UseVisualStyleBackColor = True
        '
        'btnEntwurf
        '
        Me.btnEntwurf.Location = New System.Drawing.Point(169, 612)
        Me.btnEntwurf.Name = "btnEntwurf"
        Me.btnEntwurf.Size = New System.Drawing.Size(200, 40)
        Me.btnEntwurf.TabIndex = 12
        Me.btnEntwurf.Text = "Als Entwurf speichern"
        Me.btnEntwurf.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(627, 612)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(143, 40)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.Title = "Anhänge auswählen"
        '
        'frmeMailSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 664)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnEntwurf)
        Me.Controls.Add(Me.btnSenden)
        Me.Controls.Add(Me.btnAnhangEntfernen)
        Me.Controls.Add(Me.btnAnhangHinzufügen)
        Me.Controls.Add(Me.lstAttachments)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtBetreff)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboBCC)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboCC)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnAdressbuch)
        Me.Controls.Add(Me.cboEmpfänger)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboKonto)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmeMailSend"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin - E-Mail"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboKonto As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboEmpfänger As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdressbuch As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboCC As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboBCC As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBetreff As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrioHoch As System.Windows.Forms.RadioButton
    Friend WithEvents chkPrioNormal As System.Windows.Forms.RadioButton
    Friend WithEvents chkPrioNiedrig As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonBar1 As NorvoZo.ButtonBar
    Friend WithEvents txtMessage As NorvoZo.TextControl
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lstAttachments As System.Windows.Forms.ListBox
    Friend WithEvents btnAnhangHinzufügen As System.Windows.Forms.Button
    Friend WithEvents btnAnhangEntfernen As System.Windows.Forms.Button
    Friend WithEvents btnSenden As System.Windows.Forms.Button
    Friend WithEvents btnEntwurf As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
