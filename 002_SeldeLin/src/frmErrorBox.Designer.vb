<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmError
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFehler = New System.Windows.Forms.TextBox()
        Me.txtException = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtTelefonnummer = New System.Windows.Forms.TextBox()
        Me.txteMail = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Tb_Beschreibung = New System.Windows.Forms.TextBox()
        Me.Lb_Beschreibung2 = New System.Windows.Forms.Label()
        Me.Lb_Beschreibung1 = New System.Windows.Forms.Label()
        Me.txtTest = New NorvoZo.TextControl()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.Resources.Symbol_Error
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(75, 76)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(113, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Fehler"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(114, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(464, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Das hätte nicht passieren dürfen! Bitte entschuldigen Sie den Fehler."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(114, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Fehler:"
        '
        'txtFehler
        '
        Me.txtFehler.Location = New System.Drawing.Point(117, 108)
        Me.txtFehler.Multiline = True
        Me.txtFehler.Name = "txtFehler"
        Me.txtFehler.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFehler.Size = New System.Drawing.Size(502, 79)
        Me.txtFehler.TabIndex = 4
        '
        'txtException
        '
        Me.txtException.Location = New System.Drawing.Point(117, 219)
        Me.txtException.Multiline = True
        Me.txtException.Name = "txtException"
        Me.txtException.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtException.Size = New System.Drawing.Size(502, 79)
        Me.txtException.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(114, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Inner Exeption:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(114, 448)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Ihr Name:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(419, 569)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(199, 38)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Beenden"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(114, 477)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Ihre Telefonnummer:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(114, 506)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Ihre eMail-Adresse:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(293, 445)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(325, 23)
        Me.txtName.TabIndex = 14
        '
        'txtTelefonnummer
        '
        Me.txtTelefonnummer.Location = New System.Drawing.Point(294, 474)
        Me.txtTelefonnummer.Name = "txtTelefonnummer"
        Me.txtTelefonnummer.Size = New System.Drawing.Size(325, 23)
        Me.txtTelefonnummer.TabIndex = 15
        '
        'txteMail
        '
        Me.txteMail.Location = New System.Drawing.Point(294, 503)
        Me.txteMail.Name = "txteMail"
        Me.txteMail.Size = New System.Drawing.Size(325, 23)
        Me.txteMail.TabIndex = 16
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(117, 569)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(296, 38)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "Fehler dem Support melden"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Tb_Beschreibung
        '
        Me.Tb_Beschreibung.Location = New System.Drawing.Point(117, 350)
        Me.Tb_Beschreibung.Multiline = True
        Me.Tb_Beschreibung.Name = "Tb_Beschreibung"
        Me.Tb_Beschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Tb_Beschreibung.Size = New System.Drawing.Size(502, 79)
        Me.Tb_Beschreibung.TabIndex = 20
        '
        'Lb_Beschreibung2
        '
        Me.Lb_Beschreibung2.AutoSize = True
        Me.Lb_Beschreibung2.BackColor = System.Drawing.Color.White
        Me.Lb_Beschreibung2.Location = New System.Drawing.Point(114, 331)
        Me.Lb_Beschreibung2.Name = "Lb_Beschreibung2"
        Me.Lb_Beschreibung2.Size = New System.Drawing.Size(122, 16)
        Me.Lb_Beschreibung2.TabIndex = 19
        Me.Lb_Beschreibung2.Text = "ausgelöst wurde:"
        '
        'Lb_Beschreibung1
        '
        Me.Lb_Beschreibung1.AutoSize = True
        Me.Lb_Beschreibung1.BackColor = System.Drawing.Color.Transparent
        Me.Lb_Beschreibung1.Location = New System.Drawing.Point(114, 315)
        Me.Lb_Beschreibung1.Name = "Lb_Beschreibung1"
        Me.Lb_Beschreibung1.Size = New System.Drawing.Size(453, 16)
        Me.Lb_Beschreibung1.TabIndex = 21
        Me.Lb_Beschreibung1.Text = "Bitte beschreiben Sie kurz den Vorgang bzw. wodurch dieser Fehler"
        '
        'txtTest
        '
        Me.txtTest.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.txtTest.ForeColor = System.Drawing.Color.DimGray
        Me.txtTest.Location = New System.Drawing.Point(32, 175)
        Me.txtTest.Name = "txtTest"
        Me.txtTest.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTest.Size = New System.Drawing.Size(55, 51)
        Me.txtTest.TabIndex = 22
        Me.txtTest.ViewMode = CType(1024, NorvoZo.ViewMode)
        '
        'frmError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(642, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtTest)
        Me.Controls.Add(Me.Lb_Beschreibung1)
        Me.Controls.Add(Me.Tb_Beschreibung)
        Me.Controls.Add(Me.Lb_Beschreibung2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txteMail)
        Me.Controls.Add(Me.txtTelefonnummer)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtException)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFehler)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmError"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFehler As TextBox
    Friend WithEvents txtException As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents txtTelefonnummer As TextBox
    Friend WithEvents txteMail As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Tb_Beschreibung As TextBox
    Friend WithEvents Lb_Beschreibung2 As Label
    Friend WithEvents Lb_Beschreibung1 As Label
    Friend WithEvents txtTest As NorvoZo.TextControl

End Class
