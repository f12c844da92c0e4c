' Holds the designer-generated part of the fax server form. It declares the mail, timer,
' fax-option and protocol controls as WithEvents fields, so handler methods can bind to their
' events. It also declares form-level state for fax sending, image and PDF handling, MySQL access
' and logging. The constructor builds the controls, and Dispose releases the component container
' before the base form.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Threading
Imports GdPicture9
Imports CAPI.Constants
Imports NLog
Imports ComponentPro.Mail
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFaxServer
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtMailUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtMailSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents txtMailPOP3Server As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstLogMail As System.Windows.Forms.ListBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents tmrMail As System.Windows.Forms.Timer
    Friend WithEvents chkMailEmpfange As System.Windows.Forms.CheckBox
    Friend WithEvents chkMailSende As System.Windows.Forms.CheckBox
    Friend WithEvents tmrClearRam As System.Windows.Forms.Timer
    Friend WithEvents cbFritzfax As CheckBox
    Friend WithEvents ToolTip_cbFritzfax As ToolTip
    Friend WithEvents LbProtokoll As Label
    Friend WithEvents CbFaxToMailProtokoll As ComboBox

    Private ZielRufnummer As String
    Private Amtvorwahl As String
    Private AnnahmeRufnummerFaxEmfang As String
    Private Versuche As Integer
    Private FaxID As Integer

    Private nImageID As Integer

    ''' <summary>
    ''' Both objects are created by field initializers, so they exist before InitializeComponent
    ''' runs, and each form instance gets its own pair.
    ''' </summary>
    Private oGdPictureImaging As New GdPictureImaging()
    Private oGDPicturePdf As New GdPicturePDF()
    Private TempVerzeichnis As String

    Private myData As MySqlDataReader
    Private MyConn As New MySqlConnection
    Private SQLConn As New MySqlConnection
    Private MySQLConnectString As String
    ''' <summary>
    ''' Starts as "Z" for every new form.
    ''' </summary>
    Private dbMandant As String = "Z"

    Private FaxIsWorking As Boolean
    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 51 entries, 0 through 50.
    ''' </summary>
    Private MSN(50) As String
    Private SendTempFileNr As Integer = 0
    Private SendTempFile As String
    Private SafeSendFaxID As Integer

    ''' <summary>
    ''' GetCurrentClassLogger names the logger after this class, so NLog rules can filter this
    ''' form's output by class name.
    ''' </summary>
    Dim logger As Logger = LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' The Alias binds to the ANSI export, so the String arguments are marshalled as ANSI text.
    ''' </summary>
    Private Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Long, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Long) As Long

    ''' <summary>
    ''' InitializeComponent must run first, or every WithEvents control field stays Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if components.Dispose
        ' throws. When disposing is False, the call comes from finalization, so the component
        ' container is left alone.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
