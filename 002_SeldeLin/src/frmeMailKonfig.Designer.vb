<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeMailKonfig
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

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cboMailUserSelect As ComboBox
    Friend WithEvents lstMailKonten As DataGridView
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cboSMTPSec1 As ComboBox
    Friend WithEvents cboPOPSec1 As ComboBox
    Friend WithEvents txtMailPOP3Port As TextBox
    Friend WithEvents txtMailAbsenderMail As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txtEMailAbsender As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtMailSMTPPort As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents txtMailPasswort As TextBox
    Friend WithEvents txtMailUsername As TextBox
    Friend WithEvents txtMailSMTPServer As TextBox
    Friend WithEvents txtMailPOP3Server As TextBox
    Friend WithEvents cboMailType As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ButtonBar1 As NorvoZo.ButtonBar
    Friend WithEvents txtSignatur As NorvoZo.TextControl
    Friend WithEvents chkDefaultPosteingang As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtMailDeleteDays As TextBox
    Friend WithEvents chkMailDeleteDays As RadioButton
    Friend WithEvents chkMailDeleteNo As RadioButton
    Friend WithEvents chkMailDeleteSofort As RadioButton
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents cmdInsertPicture As ToolStripButton
    Friend WithEvents ucPnlHeader As ucPnlHeader
    Friend WithEvents cmdMailDelete As Elegant.Ui.Button
    Friend WithEvents cmdMailEdit As Elegant.Ui.Button
    Friend WithEvents cmdMailNew As Elegant.Ui.Button
    Friend WithEvents Button4 As Elegant.Ui.Button
    Friend WithEvents Button2 As Elegant.Ui.Button
    Friend WithEvents chkPublicFolder As CheckBox
    Friend WithEvents txtKontobezeichnung As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Elegant.Ui.Button
    Friend WithEvents Button3 As Elegant.Ui.Button
    Friend WithEvents ColorPicker As Elegant.Ui.DropDownColorPicker
    Friend WithEvents MoreColorsButton1 As Elegant.Ui.MoreColorsButton
End Class
