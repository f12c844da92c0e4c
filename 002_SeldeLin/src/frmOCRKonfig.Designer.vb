<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOCRKonfig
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
        Me.UcPnlHeader1 = New SeldeLin.ucPnlHeader()
        Me.lstRegeln = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtErkennung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPatient = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtGebDat = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDatum = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtBeschriftung = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNotiz = New System.Windows.Forms.TextBox()
        Me.lblPostfach = New System.Windows.Forms.Label()
        Me.cboPostfach = New System.Windows.Forms.CheckedListBox()
        Me.lblBereich = New System.Windows.Forms.Label()
        Me.btnNeu = New Elegant.Ui.Button()
        Me.btnSpeichern = New Elegant.Ui.Button()
        Me.btnLöschen = New Elegant.Ui.Button()
        Me.btnSchließen = New Elegant.Ui.Button()
        Me.SuspendLayout()
        '
        'UcPnlHeader1
        '
        Me.UcPnlHeader1.BackColor = System.Drawing.Color.DimGray
        Me.UcPnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcPnlHeader1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcPnlHeader1.HeaderText1 = "OCR-Dokumentenerkennung"
        Me.UcPnlHeader1.HeaderText2 = "Regeln, nach denen eingescannte Briefe erkannt und dokumentiert werden"
        Me.UcPnlHeader1.Location = New System.Drawing.Point(0, 0)
        Me.UcPnlHeader1.Name = "UcPnlHeader1"
        Me.UcPnlHeader1.Size = New System.Drawing.Size(770, 80)
        Me.UcPnlHeader1.TabIndex = 30
        '
        'lstRegeln
        '
        Me.lstRegeln.FormattingEnabled = True
        Me.lstRegeln.ItemHeight = 16
        Me.lstRegeln.Location = New System.Drawing.Point(16, 98)
        Me.lstRegeln.Name = "lstRegeln"
        Me.lstRegeln.Size = New System.Drawing.Size(220, 388)
        Me.lstRegeln.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(252, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Titel"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(450, 98)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(300, 23)
        Me.txtTitel.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(252, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(180, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Erkennungstext"
        '
        'txtErkennung
        '
        Me.txtErkennung.Location = New System.Drawing.Point(450, 128)
        Me.txtErkennung.Name = "txtErkennung"
        Me.txtErkennung.Size = New System.Drawing.Size(300, 23)
        Me.txtErkennung.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(252, 161)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 16)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Patient (Bereich)"
        '
        'txtPatient
        '
        Me.txtPatient.Location = New System.Drawing.Point(450, 158)
        Me.txtPatient.Name = "txtPatient"
        Me.txtPatient.Size = New System.Drawing.Size(300, 23)
        Me.txtPatient.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(252, 191)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(180, 16)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Geburtsdatum (Bereich)"
        '
        'txtGebDat
        '
        Me.txtGebDat.Location = New System.Drawing.Point(450, 188)
        Me.txtGebDat.Name = "txtGebDat"
        Me.txtGebDat.Size = New System.Drawing.Size(300, 23)
        Me.txtGebDat.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(252, 221)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(180, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Briefdatum"
        '
        'txtDatum
        '
        Me.txtDatum.Location = New System.Drawing.Point(450, 218)
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(300, 23)
        Me.txtDatum.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(252, 251)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Beschriftung"
        '
        'txtBeschriftung
        '
        Me.txtBeschriftung.Location = New System.Drawing.Point(450, 248)
        Me.txtBeschriftung.Name = "txtBeschriftung"
        Me.txtBeschriftung.Size = New System.Drawing.Size(300, 23)
        Me.txtBeschriftung.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(252, 281)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(180, 16)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Notiz"
        '
        'txtNotiz
        '
        Me.txtNotiz.Location = New System.Drawing.Point(450, 278)
        Me.txtNotiz.Name = "txtNotiz"
        Me.txtNotiz.Size = New System.Drawing.Size(300, 23)
        Me.txtNotiz.TabIndex = 7
        '
        'lblPostfach
        '
        Me.lblPostfach.AutoSize = True
        Me.lblPostfach.Location = New System.Drawing.Point(252, 311)
        Me.lblPostfach.Name = "lblPostfach"
        Me.lblPostfach.Size = New System.Drawing.Size(180, 16)
        Me.lblPostfach.TabIndex = 28
        Me.lblPostfach.Text = "Postfächer"
        '
        'cboPostfach
        '
        Me.cboPostfach.CheckOnClick = True
        Me.cboPostfach.FormattingEnabled = True
        Me.cboPostfach.Location = New System.Drawing.Point(450, 308)
        Me.cboPostfach.Name = "cboPostfach"
        Me.cboPostfach.Size = New System.Drawing.Size(300, 94)
        Me.cboPostfach.TabIndex = 8
        '
        'lblBereich
        '
        Me.lblBereich.ForeColor = System.Drawing.Color.DimGray
        Me.lblBereich.Location = New System.Drawing.Point(252, 408)
        Me.lblBereich.Name = "lblBereich"
        Me.lblBereich.Size = New System.Drawing.Size(498, 36)
        Me.lblBereich.TabIndex = 29
        Me.lblBereich.Text = "Bereich auf der ersten Seite in Bildpunkten: ox:links:oben:breite:höhe:xo. Briefdatum, Beschriftung und Notiz dürfen auch feste Werte sein."
        '
        'btnNeu
        '
        Me.btnNeu.Id = "5b1e7c9a-2d3f-4a68-8e01-7f4c2b9d3e10"
        Me.btnNeu.Location = New System.Drawing.Point(16, 500)
        Me.btnNeu.Name = "btnNeu"
        Me.btnNeu.Size = New System.Drawing.Size(107, 27)
        Me.btnNeu.TabIndex = 9
        Me.btnNeu.Text = "Neu"
        '
        'btnLöschen
        '
        Me.btnLöschen.Id = "c4a2e8f1-6b3d-4d70-9f12-3e5a7c1b8d21"
        Me.btnLöschen.Location = New System.Drawing.Point(129, 500)
        Me.btnLöschen.Name = "btnLöschen"
        Me.btnLöschen.Size = New System.Drawing.Size(107, 27)
        Me.btnLöschen.TabIndex = 10
        Me.btnLöschen.Text = "Löschen"
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Id = "9e3b5d7f-1a2c-4e84-b023-6d8f0a2c4e32"
        Me.btnSpeichern.Location = New System.Drawing.Point(558, 500)
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.Size = New System.Drawing.Size(93, 27)
        Me.btnSpeichern.TabIndex = 11
        Me.btnSpeichern.Text = "Speichern"
        '
        'btnSchließen
        '
        Me.btnSchließen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSchließen.Id = "2f7d9b1c-3e4a-4f96-a134-8b0c2d4f6a43"
        Me.btnSchließen.Location = New System.Drawing.Point(657, 500)
        Me.btnSchließen.Name = "btnSchließen"
        Me.btnSchließen.Size = New System.Drawing.Size(93, 27)
        Me.btnSchließen.TabIndex = 12
        Me.btnSchließen.Text = "Schließen"
        '
        'frmOCRKonfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnSchließen
        Me.ClientSize = New System.Drawing.Size(770, 537)
        Me.Controls.Add(Me.btnSchließen)
        Me.Controls.Add(Me.btnSpeichern)
        Me.Controls.Add(Me.btnLöschen)
        Me.Controls.Add(Me.btnNeu)
        Me.Controls.Add(Me.lblBereich)
        Me.Controls.Add(Me.cboPostfach)
        Me.Controls.Add(Me.lblPostfach)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTitel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtErkennung)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPatient)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtGebDat)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDatum)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtBeschriftung)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtNotiz)
        Me.Controls.Add(Me.lstRegeln)
        Me.Controls.Add(Me.UcPnlHeader1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOCRKonfig"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcPnlHeader1 As SeldeLin.ucPnlHeader
    Friend WithEvents lstRegeln As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtErkennung As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPatient As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGebDat As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDatum As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtBeschriftung As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNotiz As System.Windows.Forms.TextBox
    Friend WithEvents lblPostfach As System.Windows.Forms.Label
    Friend WithEvents cboPostfach As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblBereich As System.Windows.Forms.Label
    Friend WithEvents btnNeu As Elegant.Ui.Button
    Friend WithEvents btnSpeichern As Elegant.Ui.Button
    Friend WithEvents btnLöschen As Elegant.Ui.Button
    Friend WithEvents btnSchließen As Elegant.Ui.Button
End Class
