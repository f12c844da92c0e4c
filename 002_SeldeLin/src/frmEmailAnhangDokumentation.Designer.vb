<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailAnhangDokumentation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailAnhangDokumentation))
        Me.txtDatum = New System.Windows.Forms.DateTimePicker()
        Me.cboPostfach = New System.Windows.Forms.CheckedListBox()
        Me.txtNotiz = New System.Windows.Forms.TextBox()
        Me.LbBeschreibung = New System.Windows.Forms.Label()
        Me.LbDatum = New System.Windows.Forms.Label()
        Me.LbPostfach = New System.Windows.Forms.Label()
        Me.LbNotizen = New System.Windows.Forms.Label()
        Me.BtnArchivieren = New System.Windows.Forms.Button()
        Me.BtnBeenden = New System.Windows.Forms.Button()
        Me.cboStichwort = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'txtDatum
        '
        Me.txtDatum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatum.CalendarForeColor = System.Drawing.Color.DimGray
        Me.txtDatum.CalendarTitleForeColor = System.Drawing.Color.DimGray
        Me.txtDatum.CustomFormat = ""
        Me.txtDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatum.Location = New System.Drawing.Point(131, 42)
        Me.txtDatum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(227, 20)
        Me.txtDatum.TabIndex = 50
        Me.txtDatum.Value = New Date(2012, 11, 4, 11, 44, 5, 0)
        Me.txtDatum.Visible = False
        '
        'cboPostfach
        '
        Me.cboPostfach.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPostfach.CheckOnClick = True
        Me.cboPostfach.ForeColor = System.Drawing.Color.DimGray
        Me.cboPostfach.FormattingEnabled = True
        Me.cboPostfach.Location = New System.Drawing.Point(131, 69)
        Me.cboPostfach.Name = "cboPostfach"
        Me.cboPostfach.Size = New System.Drawing.Size(227, 49)
        Me.cboPostfach.TabIndex = 51
        Me.cboPostfach.Visible = False
        '
        'txtNotiz
        '
        Me.txtNotiz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotiz.ForeColor = System.Drawing.Color.DimGray
        Me.txtNotiz.Location = New System.Drawing.Point(131, 125)
        Me.txtNotiz.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotiz.Multiline = True
        Me.txtNotiz.Name = "txtNotiz"
        Me.txtNotiz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotiz.Size = New System.Drawing.Size(227, 53)
        Me.txtNotiz.TabIndex = 52
        '
        'LbBeschreibung
        '
        Me.LbBeschreibung.AutoSize = True
        Me.LbBeschreibung.BackColor = System.Drawing.Color.Transparent
        Me.LbBeschreibung.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbBeschreibung.Location = New System.Drawing.Point(12, 14)
        Me.LbBeschreibung.Name = "LbBeschreibung"
        Me.LbBeschreibung.Size = New System.Drawing.Size(95, 16)
        Me.LbBeschreibung.TabIndex = 53
        Me.LbBeschreibung.Text = "Beschreibung"
        '
        'LbDatum
        '
        Me.LbDatum.AutoSize = True
        Me.LbDatum.BackColor = System.Drawing.Color.Transparent
        Me.LbDatum.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDatum.Location = New System.Drawing.Point(12, 42)
        Me.LbDatum.Name = "LbDatum"
        Me.LbDatum.Size = New System.Drawing.Size(50, 16)
        Me.LbDatum.TabIndex = 54
        Me.LbDatum.Text = "Datum"
        Me.LbDatum.Visible = False
        '
        'LbPostfach
        '
        Me.LbPostfach.AutoSize = True
        Me.LbPostfach.BackColor = System.Drawing.Color.Transparent
        Me.LbPostfach.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbPostfach.Location = New System.Drawing.Point(12, 65)
        Me.LbPostfach.Name = "LbPostfach"
        Me.LbPostfach.Size = New System.Drawing.Size(66, 16)
        Me.LbPostfach.TabIndex = 55
        Me.LbPostfach.Text = "Postfach"
        Me.LbPostfach.Visible = False
        '
        'LbNotizen
        '
        Me.LbNotizen.AutoSize = True
        Me.LbNotizen.BackColor = System.Drawing.Color.Transparent
        Me.LbNotizen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbNotizen.Location = New System.Drawing.Point(12, 122)
        Me.LbNotizen.Name = "LbNotizen"
        Me.LbNotizen.Size = New System.Drawing.Size(57, 16)
        Me.LbNotizen.TabIndex = 56
        Me.LbNotizen.Text = "Notizen"
        '
        'BtnArchivieren
        '
        Me.BtnArchivieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnArchivieren.BackColor = System.Drawing.Color.Transparent
        Me.BtnArchivieren.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnArchivieren.Location = New System.Drawing.Point(12, 228)
        Me.BtnArchivieren.Name = "BtnArchivieren"
        Me.BtnArchivieren.Size = New System.Drawing.Size(124, 33)
        Me.BtnArchivieren.TabIndex = 57
        Me.BtnArchivieren.Text = "Archivieren"
        Me.BtnArchivieren.UseVisualStyleBackColor = False
        '
        'BtnBeenden
        '
        Me.BtnBeenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnBeenden.BackColor = System.Drawing.Color.Transparent
        Me.BtnBeenden.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBeenden.Location = New System.Drawing.Point(234, 228)
        Me.BtnBeenden.Name = "BtnBeenden"
        Me.BtnBeenden.Size = New System.Drawing.Size(124, 33)
        Me.BtnBeenden.TabIndex = 58
        Me.BtnBeenden.Text = "Beenden"
        Me.BtnBeenden.UseVisualStyleBackColor = False
        '
        'cboStichwort
        '
        Me.cboStichwort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStichwort.ForeColor = System.Drawing.Color.DimGray
        Me.cboStichwort.FormattingEnabled = True
        Me.cboStichwort.Location = New System.Drawing.Point(131, 9)
        Me.cboStichwort.Margin = New System.Windows.Forms.Padding(4)
        Me.cboStichwort.Name = "cboStichwort"
        Me.cboStichwort.Size = New System.Drawing.Size(227, 21)
        Me.cboStichwort.Sorted = True
        Me.cboStichwort.TabIndex = 59
        '
        'frmEmailAnhangDokumentation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_rechts_gelb_neu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(371, 273)
        Me.Controls.Add(Me.cboStichwort)
        Me.Controls.Add(Me.BtnBeenden)
        Me.Controls.Add(Me.BtnArchivieren)
        Me.Controls.Add(Me.LbNotizen)
        Me.Controls.Add(Me.LbPostfach)
        Me.Controls.Add(Me.LbDatum)
        Me.Controls.Add(Me.LbBeschreibung)
        Me.Controls.Add(Me.txtNotiz)
        Me.Controls.Add(Me.cboPostfach)
        Me.Controls.Add(Me.txtDatum)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEmailAnhangDokumentation"
        Me.Text = "frmEmailAnhangDokumentation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboPostfach As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtNotiz As System.Windows.Forms.TextBox
    Friend WithEvents LbBeschreibung As System.Windows.Forms.Label
    Friend WithEvents LbDatum As System.Windows.Forms.Label
    Friend WithEvents LbPostfach As System.Windows.Forms.Label
    Friend WithEvents LbNotizen As System.Windows.Forms.Label
    Friend WithEvents BtnArchivieren As System.Windows.Forms.Button
    Friend WithEvents BtnBeenden As System.Windows.Forms.Button
    Friend WithEvents cboStichwort As System.Windows.Forms.ComboBox
End Class
