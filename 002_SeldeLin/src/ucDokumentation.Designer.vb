<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDokumentation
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
        Me.cboStichwort = New System.Windows.Forms.ComboBox()
        Me.txtDatum = New System.Windows.Forms.DateTimePicker()
        Me.txtNotiz = New System.Windows.Forms.TextBox()
        Me.cboPostfach = New System.Windows.Forms.CheckedListBox()
        Me.lblStichwort = New Elegant.Ui.Label()
        Me.lblDatum = New Elegant.Ui.Label()
        Me.lblPostfach = New Elegant.Ui.Label()
        Me.lblNotiz = New Elegant.Ui.Label()
        Me.SuspendLayout()
        '
        'cboStichwort
        '
        Me.cboStichwort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboStichwort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStichwort.ForeColor = System.Drawing.Color.DimGray
        Me.cboStichwort.FormattingEnabled = True
        Me.cboStichwort.Location = New System.Drawing.Point(120, 8)
        Me.cboStichwort.Margin = New System.Windows.Forms.Padding(4)
        Me.cboStichwort.Name = "cboStichwort"
        Me.cboStichwort.Size = New System.Drawing.Size(222, 24)
        Me.cboStichwort.Sorted = True
        Me.cboStichwort.TabIndex = 42
        '
        'txtDatum
        '
        Me.txtDatum.CalendarForeColor = System.Drawing.Color.DimGray
        Me.txtDatum.CalendarTitleForeColor = System.Drawing.Color.DimGray
        Me.txtDatum.CustomFormat = ""
        Me.txtDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatum.Location = New System.Drawing.Point(120, 40)
        Me.txtDatum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(222, 23)
        Me.txtDatum.TabIndex = 41
        Me.txtDatum.Value = New Date(2012, 11, 4, 11, 44, 5, 0)
        '
        'txtNotiz
        '
        Me.txtNotiz.ForeColor = System.Drawing.Color.DimGray
        Me.txtNotiz.Location = New System.Drawing.Point(120, 135)
        Me.txtNotiz.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotiz.Multiline = True
        Me.txtNotiz.Name = "txtNotiz"
        Me.txtNotiz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotiz.Size = New System.Drawing.Size(222, 67)
        Me.txtNotiz.TabIndex = 37
        '
        'cboPostfach
        '
        Me.cboPostfach.CheckOnClick = True
        Me.cboPostfach.ForeColor = System.Drawing.Color.DimGray
        Me.cboPostfach.FormattingEnabled = True
        Me.cboPostfach.Location = New System.Drawing.Point(120, 70)
        Me.cboPostfach.Name = "cboPostfach"
        Me.cboPostfach.Size = New System.Drawing.Size(222, 58)
        Me.cboPostfach.TabIndex = 43
        '
        'lblStichwort
        '
        Me.lblStichwort.Location = New System.Drawing.Point(7, 11)
        Me.lblStichwort.Name = "lblStichwort"
        Me.lblStichwort.Size = New System.Drawing.Size(88, 16)
        Me.lblStichwort.TabIndex = 44
        Me.lblStichwort.Text = "Beschriftung:"
        '
        'lblDatum
        '
        Me.lblDatum.Location = New System.Drawing.Point(7, 45)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(88, 16)
        Me.lblDatum.TabIndex = 45
        Me.lblDatum.Text = "Datum:"
        '
        'lblPostfach
        '
        Me.lblPostfach.Location = New System.Drawing.Point(7, 70)
        Me.lblPostfach.Name = "lblPostfach"
        Me.lblPostfach.Size = New System.Drawing.Size(88, 16)
        Me.lblPostfach.TabIndex = 46
        Me.lblPostfach.Text = "Postfach:"
        '
        'lblNotiz
        '
        Me.lblNotiz.Location = New System.Drawing.Point(7, 135)
        Me.lblNotiz.Name = "lblNotiz"
        Me.lblNotiz.Size = New System.Drawing.Size(88, 16)
        Me.lblNotiz.TabIndex = 47
        Me.lblNotiz.Text = "Notizen:"
        '
        'ucDokumentation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lblNotiz)
        Me.Controls.Add(Me.lblPostfach)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblStichwort)
        Me.Controls.Add(Me.cboPostfach)
        Me.Controls.Add(Me.cboStichwort)
        Me.Controls.Add(Me.txtDatum)
        Me.Controls.Add(Me.txtNotiz)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ucDokumentation"
        Me.Size = New System.Drawing.Size(355, 212)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboStichwort As System.Windows.Forms.ComboBox
    Friend WithEvents txtDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNotiz As System.Windows.Forms.TextBox
    Friend WithEvents cboPostfach As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblStichwort As Elegant.Ui.Label
    Friend WithEvents lblDatum As Elegant.Ui.Label
    Friend WithEvents lblPostfach As Elegant.Ui.Label
    Friend WithEvents lblNotiz As Elegant.Ui.Label
End Class
