<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChat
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.btnLöschen = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optAnzeigeComputer = New System.Windows.Forms.RadioButton()
        Me.optAnzeigeUser = New System.Windows.Forms.RadioButton()
        Me.lstEmpfänger = New System.Windows.Forms.CheckedListBox()
        Me.txtNachricht = New System.Windows.Forms.TextBox()
        Me.chkAnzeigen = New System.Windows.Forms.CheckBox()
        Me.btnSenden = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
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
        Me.Panel2.Size = New System.Drawing.Size(634, 90)
        Me.Panel2.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(16, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(600, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nachrichten an andere SeldeLin-Benutzer oder Computer der Praxis senden und empfangene Nachrichten lesen."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gold
        Me.Label3.Location = New System.Drawing.Point(16, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Nachrichten"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 100)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(610, 400)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Grid)
        Me.TabPage1.Controls.Add(Me.btnLöschen)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(602, 371)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Empfangene Nachrichten"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.Location = New System.Drawing.Point(6, 6)
        Me.Grid.MultiSelect = False
        Me.Grid.Name = "Grid"
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(590, 315)
        Me.Grid.TabIndex = 0
        '
        'btnLöschen
        '
        Me.btnLöschen.Location = New System.Drawing.Point(453, 327)
        Me.btnLöschen.Name = "btnLöschen"
        Me.btnLöschen.Size = New System.Drawing.Size(143, 36)
        Me.btnLöschen.TabIndex = 1
        Me.btnLöschen.Text = "Löschen"
        Me.btnLöschen.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.lstEmpfänger)
        Me.TabPage2.Controls.Add(Me.txtNachricht)
        Me.TabPage2.Controls.Add(Me.chkAnzeigen)
        Me.TabPage2.Controls.Add(Me.btnSenden)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(602, 371)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Neue Nachricht"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optAnzeigeComputer)
        Me.GroupBox1.Controls.Add(Me.optAnzeigeUser)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Empfänger auswählen"
        '
        'optAnzeigeComputer
        '
        Me.optAnzeigeComputer.AutoSize = True
        Me.optAnzeigeComputer.Location = New System.Drawing.Point(6, 50)
        Me.optAnzeigeComputer.Name = "optAnzeigeComputer"
        Me.optAnzeigeComputer.Size = New System.Drawing.Size(200, 20)
        Me.optAnzeigeComputer.TabIndex = 1
        Me.optAnzeigeComputer.Text = "Anzeige der Computernamen"
        Me.optAnzeigeComputer.UseVisualStyleBackColor = True
        '
        'optAnzeigeUser
        '
        Me.optAnzeigeUser.AutoSize = True
        Me.optAnzeigeUser.Checked = True
        Me.optAnzeigeUser.Location = New System.Drawing.Point(6, 24)
        Me.optAnzeigeUser.Name = "optAnzeigeUser"
        Me.optAnzeigeUser.Size = New System.Drawing.Size(200, 20)
        Me.optAnzeigeUser.TabIndex = 0
        Me.optAnzeigeUser.TabStop = True
        Me.optAnzeigeUser.Text = "Anzeige der SeldeLin-Benutzer"
        Me.optAnzeigeUser.UseVisualStyleBackColor = True
        '
        'lstEmpfänger
        '
        Me.lstEmpfänger.CheckOnClick = True
        Me.lstEmpfänger.FormattingEnabled = True
        Me.lstEmpfänger.Location = New System.Drawing.Point(6, 92)
        Me.lstEmpfänger.Name = "lstEmpfänger"
        Me.lstEmpfänger.Size = New System.Drawing.Size(220, 220)
        Me.lstEmpfänger.TabIndex = 1
        '
        'txtNachricht
        '
        Me.txtNachricht.Location = New System.Drawing.Point(232, 12)
        Me.txtNachricht.Multiline = True
        Me.txtNachricht.Name = "txtNachricht"
        Me.txtNachricht.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNachricht.Size = New System.Drawing.Size(364, 300)
        Me.txtNachricht.TabIndex = 2
        '
        'chkAnzeigen
        '
        Me.chkAnzeigen.AutoSize = True
        Me.chkAnzeigen.Checked = True
        Me.chkAnzeigen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAnzeigen.Location = New System.Drawing.Point(6, 335)
        Me.chkAnzeigen.Name = "chkAnzeigen"
        Me.chkAnzeigen.Size = New System.Drawing.Size(300, 20)
        Me.chkAnzeigen.TabIndex = 3
        Me.chkAnzeigen.Text = "Beim Empfänger sofort als Fenster anzeigen"
        Me.chkAnzeigen.UseVisualStyleBackColor = True
        '
        'btnSenden
        '
        Me.btnSenden.Location = New System.Drawing.Point(453, 327)
        Me.btnSenden.Name = "btnSenden"
        Me.btnSenden.Size = New System.Drawing.Size(143, 36)
        Me.btnSenden.TabIndex = 4
        Me.btnSenden.Text = "Senden"
        Me.btnSenden.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(479, 508)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(143, 36)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Beenden"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmChat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(634, 556)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChat"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SeldeLin - Nachrichten"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents btnLöschen As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optAnzeigeComputer As System.Windows.Forms.RadioButton
    Friend WithEvents optAnzeigeUser As System.Windows.Forms.RadioButton
    Friend WithEvents lstEmpfänger As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtNachricht As System.Windows.Forms.TextBox
    Friend WithEvents chkAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents btnSenden As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
