<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeMailSuche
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
        Me.ucPnlHeader = New SeldeLin.ucPnlHeader()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtVolltextsuche = New System.Windows.Forms.TextBox()
        Me.txtSucheAbsender = New System.Windows.Forms.TextBox()
        Me.txtSucheEmpfänger = New System.Windows.Forms.TextBox()
        Me.txtSucheBetreffNachricht = New System.Windows.Forms.TextBox()
        Me.cmdSuchen = New Elegant.Ui.Button()
        Me.SuspendLayout()
        '
        'ucPnlHeader
        '
        Me.ucPnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.ucPnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucPnlHeader.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPnlHeader.HeaderImage = My.Resources.Resources.Email_Closed_All_Search
        Me.ucPnlHeader.HeaderText1 = "eMail suchen"
        Me.ucPnlHeader.HeaderText2 = "Dieser Assistent unterstützt Sie bei der Suche nach eMails..."
        Me.ucPnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucPnlHeader.Name = "ucPnlHeader"
        Me.ucPnlHeader.Size = New System.Drawing.Size(634, 80)
        Me.ucPnlHeader.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 201)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Benutzerdefinierte Suche"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(13, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Volltextsuche:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(13, 228)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(158, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Suche nach Absender:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(13, 258)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(166, 16)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Suche nach Empfänger:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(13, 289)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(244, 16)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Suche nach Betreff oder Nachricht:"
        '
        'txtVolltextsuche
        '
        Me.txtVolltextsuche.Location = New System.Drawing.Point(16, 137)
        Me.txtVolltextsuche.Name = "txtVolltextsuche"
        Me.txtVolltextsuche.Size = New System.Drawing.Size(606, 23)
        Me.txtVolltextsuche.TabIndex = 25
        '
        'txtSucheAbsender
        '
        Me.txtSucheAbsender.Location = New System.Drawing.Point(268, 225)
        Me.txtSucheAbsender.Name = "txtSucheAbsender"
        Me.txtSucheAbsender.Size = New System.Drawing.Size(354, 23)
        Me.txtSucheAbsender.TabIndex = 26
        '
        'txtSucheEmpfänger
        '
        Me.txtSucheEmpfänger.Location = New System.Drawing.Point(268, 255)
        Me.txtSucheEmpfänger.Name = "txtSucheEmpfänger"
        Me.txtSucheEmpfänger.Size = New System.Drawing.Size(354, 23)
        Me.txtSucheEmpfänger.TabIndex = 27
        '
        'txtSucheBetreffNachricht
        '
        Me.txtSucheBetreffNachricht.Location = New System.Drawing.Point(268, 286)
        Me.txtSucheBetreffNachricht.Name = "txtSucheBetreffNachricht"
        Me.txtSucheBetreffNachricht.Size = New System.Drawing.Size(354, 23)
        Me.txtSucheBetreffNachricht.TabIndex = 28
        '
        'cmdSuchen
        '
        Me.cmdSuchen.Id = "5f115407-00c8-4ea4-97a6-36bed23ef51d"
        Me.cmdSuchen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSuchen.Location = New System.Drawing.Point(16, 340)
        Me.cmdSuchen.Name = "cmdSuchen"
        Me.cmdSuchen.Size = New System.Drawing.Size(606, 41)
        Me.cmdSuchen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.SymbolSearch)})
        Me.cmdSuchen.TabIndex = 56
        Me.cmdSuchen.Text = "     Suche starten"
        '
        'frmeMailSuche
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(634, 396)
        Me.Controls.Add(Me.cmdSuchen)
        Me.Controls.Add(Me.txtSucheBetreffNachricht)
        Me.Controls.Add(Me.txtSucheEmpfänger)
        Me.Controls.Add(Me.txtSucheAbsender)
        Me.Controls.Add(Me.txtVolltextsuche)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ucPnlHeader)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmeMailSuche"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MyAppName"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents ucPnlHeader As SeldeLin.ucPnlHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtVolltextsuche As System.Windows.Forms.TextBox
    Friend WithEvents txtSucheAbsender As System.Windows.Forms.TextBox
    Friend WithEvents txtSucheEmpfänger As System.Windows.Forms.TextBox
    Friend WithEvents txtSucheBetreffNachricht As System.Windows.Forms.TextBox
    Friend WithEvents cmdSuchen As Elegant.Ui.Button
End Class
