<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAusgabeNeu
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
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.optDisplayed = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdVerlassen = New Elegant.Ui.Button()
        Me.cmdBrennen = New Elegant.Ui.Button()
        Me.cmdFaxen = New Elegant.Ui.Button()
        Me.cmdSpeichern = New Elegant.Ui.Button()
        Me.cmdMailen = New Elegant.Ui.Button()
        Me.cmdDrucken = New Elegant.Ui.Button()
        Me.ucPnlHeader = New SeldeLin.ucPnlHeader()
        Me.SuspendLayout()
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.BackColor = System.Drawing.Color.Transparent
        Me.optAll.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAll.Location = New System.Drawing.Point(28, 168)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(386, 20)
        Me.optAll.TabIndex = 21
        Me.optAll.Text = "Alle in der Archiv-Liste angehakten Objekte ausgeben."
        Me.optAll.UseVisualStyleBackColor = False
        '
        'optDisplayed
        '
        Me.optDisplayed.AutoSize = True
        Me.optDisplayed.BackColor = System.Drawing.Color.Transparent
        Me.optDisplayed.Checked = True
        Me.optDisplayed.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDisplayed.Location = New System.Drawing.Point(28, 142)
        Me.optDisplayed.Name = "optDisplayed"
        Me.optDisplayed.Size = New System.Drawing.Size(339, 20)
        Me.optDisplayed.TabIndex = 20
        Me.optDisplayed.TabStop = True
        Me.optDisplayed.Text = "Nur das im Archiv angezeigte Objekt ausgeben."
        Me.optDisplayed.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 230)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(301, 16)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Wohin sollen die Daten ausgegeben werden?"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(427, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Bitte wählen Sie aus, welche Daten ausgegeben werden sollen."
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'cmdVerlassen
        '
        Me.cmdVerlassen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerlassen.Id = "fdb25f94-2a16-4e4f-94d4-058efa10cc4b"
        Me.cmdVerlassen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdVerlassen.Location = New System.Drawing.Point(662, 255)
        Me.cmdVerlassen.Name = "cmdVerlassen"
        Me.cmdVerlassen.Size = New System.Drawing.Size(115, 97)
        Me.cmdVerlassen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.cmdVerlassen.TabIndex = 17
        Me.cmdVerlassen.Text = "Verlassen"
        Me.cmdVerlassen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdBrennen
        '
        Me.cmdBrennen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrennen.Id = "a1b6f1f1-cbbf-4de6-b644-042f9a794b45"
        Me.cmdBrennen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBrennen.Location = New System.Drawing.Point(530, 255)
        Me.cmdBrennen.Name = "cmdBrennen"
        Me.cmdBrennen.Size = New System.Drawing.Size(115, 97)
        Me.cmdBrennen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Brennen)})
        Me.cmdBrennen.TabIndex = 16
        Me.cmdBrennen.Text = "CD/DVD Brennen"
        Me.cmdBrennen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdFaxen
        '
        Me.cmdFaxen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFaxen.Id = "8206c9d6-b810-48c0-8653-df340c900428"
        Me.cmdFaxen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFaxen.Location = New System.Drawing.Point(400, 255)
        Me.cmdFaxen.Name = "cmdFaxen"
        Me.cmdFaxen.Size = New System.Drawing.Size(115, 97)
        Me.cmdFaxen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Fax)})
        Me.cmdFaxen.TabIndex = 15
        Me.cmdFaxen.Text = "Faxen"
        Me.cmdFaxen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpeichern.Id = "70249062-4013-409e-a302-f154de65737e"
        Me.cmdSpeichern.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSpeichern.Location = New System.Drawing.Point(270, 255)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(115, 97)
        Me.cmdSpeichern.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verzeichnis)})
        Me.cmdSpeichern.TabIndex = 14
        Me.cmdSpeichern.Text = "Speichern"
        Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdMailen
        '
        Me.cmdMailen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMailen.Id = "38c3cce6-090c-4eb5-bc2d-5b38990bf2fe"
        Me.cmdMailen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdMailen.Location = New System.Drawing.Point(140, 255)
        Me.cmdMailen.Name = "cmdMailen"
        Me.cmdMailen.Size = New System.Drawing.Size(115, 97)
        Me.cmdMailen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.eMail)})
        Me.cmdMailen.TabIndex = 13
        Me.cmdMailen.Text = "Mailen"
        Me.cmdMailen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDrucken.Id = "4f163fe0-58d3-453a-a61a-08db14b05768"
        Me.cmdDrucken.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDrucken.Location = New System.Drawing.Point(9, 255)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(115, 97)
        Me.cmdDrucken.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Drucken)})
        Me.cmdDrucken.TabIndex = 12
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ucPnlHeader
        '
        Me.ucPnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.ucPnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucPnlHeader.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPnlHeader.HeaderImage = My.Resources.Resources.Redo
        Me.ucPnlHeader.HeaderText1 = "Ausgabe aus dem Archiv"
        Me.ucPnlHeader.HeaderText2 = "Mit diesem Assistenten können Sie Daten aus dem Archiv ausgeben."
        Me.ucPnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.ucPnlHeader.Name = "ucPnlHeader"
        Me.ucPnlHeader.Size = New System.Drawing.Size(784, 80)
        Me.ucPnlHeader.TabIndex = 11
        '
        'frmAusgabeNeu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(784, 361)
        Me.Controls.Add(Me.optAll)
        Me.Controls.Add(Me.optDisplayed)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdVerlassen)
        Me.Controls.Add(Me.cmdBrennen)
        Me.Controls.Add(Me.cmdFaxen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.cmdMailen)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.ucPnlHeader)
        Me.Name = "frmAusgabeNeu"
        Me.Text = "SeldeLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optDisplayed As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdVerlassen As Elegant.Ui.Button
    Friend WithEvents cmdBrennen As Elegant.Ui.Button
    Friend WithEvents cmdFaxen As Elegant.Ui.Button
    Friend WithEvents cmdSpeichern As Elegant.Ui.Button
    Friend WithEvents cmdMailen As Elegant.Ui.Button
    Friend WithEvents cmdDrucken As Elegant.Ui.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ucPnlHeader As SeldeLin.ucPnlHeader
End Class
