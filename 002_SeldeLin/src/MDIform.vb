' Declares part of the main MDI parent window: status bar panes, labels, a progress bar and ribbon
' buttons, plus private fields that hold progress-bar, version and print-setting state next to the
' PropertyChanged event. It also declares a COM printer object and the user32 hotkey functions
' with their modifier flags.
Imports System.ComponentModel
Imports NLog

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDIform
    Inherits System.Windows.Forms.Form
    Implements INotifyPropertyChanged

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach to these controls through Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents StatusBar1 As Elegant.Ui.StatusBar
    Public WithEvents StatusBarNotificationsArea1 As Elegant.Ui.StatusBarNotificationsArea
    Public WithEvents StatusBarPane2 As Elegant.Ui.StatusBarPane
    Public WithEvents StatusBarControlsArea1 As Elegant.Ui.StatusBarControlsArea
    Public WithEvents StatusBarPane1 As Elegant.Ui.StatusBarPane
    Public WithEvents pb1 As System.Windows.Forms.ProgressBar
    Public WithEvents lblCurrentUsername As Elegant.Ui.Label
    Public WithEvents txtVersion As Elegant.Ui.Label
    Public WithEvents Label3 As Elegant.Ui.Label
    Public WithEvents lblVideo As Elegant.Ui.Label
    Public WithEvents lblBilder As Elegant.Ui.Label
    Public WithEvents Label8 As Elegant.Ui.Label
    Public WithEvents lblBilder1 As Elegant.Ui.Label
    Public WithEvents cmdBenutzerWechsel As Elegant.Ui.Button
    Public WithEvents RibbonGroup37 As Elegant.Ui.RibbonGroup
    Public WithEvents Status As Elegant.Ui.Label
    Public WithEvents cmd_Backup As Elegant.Ui.Button
    Friend WithEvents RgScannerManager As Elegant.Ui.RibbonGroup
    Friend WithEvents BtnScannerManager As MDIFormButton

#Region "Elekta VR_Play"
    Private bkSaveToDatabase As Boolean

    Private bkSaveToDatabasePrivat As Boolean
#End Region

#Region "ePrinter"

    ''' <summary>
    ''' WithEvents allows Handles clauses on the COM printer's events.
    ''' </summary>
    Public WithEvents RGB_ePrinter As RXCCOMLib.Printer

    Private RGB_DevMode As RXCCOMLib.IDevMode

    'Deklaration


#End Region

    ''' <summary>
    ''' Modifier flags for the fsModifier argument of RegisterHotKey; combine them with Or, so
    ''' MOD_ALT Or MOD_CONTROL gives &amp;H3 for Ctrl+Alt.
    ''' </summary>
    Const MOD_ALT As Integer = &H1
    Const MOD_CONTROL As Integer = &H2

#Region "Properties"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A WinForms ProgressBar throws if Value leaves Minimum..Maximum, so _pb1value must not exceed
    ''' _pb1max once both reach pb1.
    ''' </summary>
    Private _pb1value As Integer
    Private _pb1visible As Boolean
    Private _pb1max As Integer
    Private _pb1lable As String
    Private _pb1lablevisible As Boolean

    Private _version As String

    ''' <summary>
    ''' In Marquee style the bar ignores its Value.
    ''' </summary>
    Private _pb1progressbarstyle As ProgressBarStyle

#End Region

    Private m_ChildFormNumber As Integer

    ''' <summary>
    ''' Returns zero on failure, for example when another window already holds the key combination;
    ''' WM_HOTKEY messages carrying id then go to hWnd.
    ''' </summary>
    Private Declare Function RegisterHotKey Lib "user32" _
      (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifier As Integer, _
    ByVal vk As Integer) As Integer
    ''' <summary>
    ''' Must be called with the same hWnd and id as the registration; declared as Sub, so any
    ''' failure goes unnoticed.
    ''' </summary>
    Private Declare Sub UnregisterHotKey Lib "user32" (ByVal hWnd As IntPtr, _
                                                       ByVal id As Integer)

End Class
