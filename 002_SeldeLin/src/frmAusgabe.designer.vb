<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAusgabe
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
        Me.cmdDrucken = New Elegant.Ui.Button
        Me.cmdMailen = New Elegant.Ui.Button
        Me.cmdSpeichern = New Elegant.Ui.Button
        Me.cmdFaxen = New Elegant.Ui.Button
        Me.cmdBrennen = New Elegant.Ui.Button
        Me.cmdVerlassen = New Elegant.Ui.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.optDisplayed = New System.Windows.Forms.RadioButton
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.ucPnlHeader = New SeldeLin.ucPnlHeader
        Me.SuspendLayout()
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Id = "c2b921bf-60f6-4bef-9035-24d700f73ad6"
        Me.cmdDrucken.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDrucken.Location = New System.Drawing.Point(9, 248)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(115, 97)
        Me.cmdDrucken.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Drucken)})
        Me.cmdDrucken.TabIndex = 1
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdMailen
        '
        Me.cmdMailen.Id = "f126c66f-bbbb-4421-af1d-6115fd787c8f"
        Me.cmdMailen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdMailen.Location = New System.Drawing.Point(140, 248)
        Me.cmdMailen.Name = "cmdMailen"
        Me.cmdMailen.Size = New System.Drawing.Size(115, 97)
        Me.cmdMailen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.eMail)})
        Me.cmdMailen.TabIndex = 2
        Me.cmdMailen.Text = "Mailen"
        Me.cmdMailen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.Id = "15560ad3-e2ec-4a3c-b1b9-f69290028d0d"
        Me.cmdSpeichern.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSpeichern.Location = New System.Drawing.Point(270, 248)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(115, 97)
        Me.cmdSpeichern.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verzeichnis)})
        Me.cmdSpeichern.TabIndex = 3
        Me.cmdSpeichern.Text = "Speichern"
        Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdFaxen
        '
        Me.cmdFaxen.Id = "bc98e4c2-0ec7-4900-a40c-2553391ec017"
        Me.cmdFaxen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFaxen.Location = New System.Drawing.Point(400, 248)
        Me.cmdFaxen.Name = "cmdFaxen"
        Me.cmdFaxen.Size = New System.Drawing.Size(115, 97)
        Me.cmdFaxen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Fax)})
        Me.cmdFaxen.TabIndex = 4
        Me.cmdFaxen.Text = "Faxen"
        Me.cmdFaxen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdBrennen
        '
        Me.cmdBrennen.Enabled = False
        Me.cmdBrennen.Id = "665bc2ce-b7b4-423d-8a3d-11c5386bc2a7"
        Me.cmdBrennen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBrennen.Location = New System.Drawing.Point(530, 248)
        Me.cmdBrennen.Name = "cmdBrennen"
        Me.cmdBrennen.Size = New System.Drawing.Size(115, 97)
        Me.cmdBrennen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Brennen)})
        Me.cmdBrennen.TabIndex = 5
        Me.cmdBrennen.Text = "CD/DVD Brennen"
        Me.cmdBrennen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdVerlassen
        '
        Me.cmdVerlassen.Id = "a83d921b-ae7e-4440-87da-0855a21855be"
        Me.cmdVerlassen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdVerlassen.Location = New System.Drawing.Point(662, 248)
        Me.cmdVerlassen.Name = "cmdVerlassen"
        Me.cmdVerlassen.Size = New System.Drawing.Size(115, 97)
        Me.cmdVerlassen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", My.Resources.Resources.Verlassen)})
        Me.cmdVerlassen.TabIndex = 6
        Me.cmdVerlassen.Text = "Verlassen"
        Me.cmdVerlassen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(6, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(427, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Bitte wählen Sie aus, welche Daten ausgegeben werden sollen."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(6, 223)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(301, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Wohin sollen die Daten ausgegeben werden?"
        '
        'optDisplayed
        '
        Me.optDisplayed.AutoSize = True
        Me.optDisplayed.BackColor = System.Drawing.Color.Transparent
        Me.optDisplayed.Checked = True
        Me.optDisplayed.Location = New System.Drawing.Point(28, 135)
        Me.optDisplayed.Name = "optDisplayed"
        Me.optDisplayed.Size = New System.Drawing.Size(339, 20)
        Me.optDisplayed.TabIndex = 9
        Me.optDisplayed.TabStop = True
        Me.optDisplayed.Text = "Nur das im Archiv angezeigte Objekt ausgeben."
        Me.optDisplayed.UseVisualStyleBackColor = False
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.BackColor = System.Drawing.Color.Transparent
        Me.optAll.Location = New System.Drawing.Point(28, 161)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(386, 20)
        Me.optAll.TabIndex = 10
        Me.optAll.Text = "Alle in der Archiv-Liste angehakten Objekte ausgeben."
        Me.optAll.UseVisualStyleBackColor = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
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
        Me.ucPnlHeader.Size = New System.Drawing.Size(786, 80)
        Me.ucPnlHeader.TabIndex = 0
        '
        'frmAusgabe
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(786, 361)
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
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAusgabe"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ucPnlHeader As SeldeLin.ucPnlHeader
    Friend WithEvents cmdDrucken As Elegant.Ui.Button
    Friend WithEvents cmdMailen As Elegant.Ui.Button
    Friend WithEvents cmdSpeichern As Elegant.Ui.Button
    Friend WithEvents cmdFaxen As Elegant.Ui.Button
    Friend WithEvents cmdBrennen As Elegant.Ui.Button
    Friend WithEvents cmdVerlassen As Elegant.Ui.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optDisplayed As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
End Class
