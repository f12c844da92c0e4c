Imports System.ComponentModel

Partial Class MDIform
    Inherits System.Windows.Forms.Form

    Friend WithEvents formFrameSkinner As Elegant.Ui.FormFrameSkinner
    Friend WithEvents GDTWatcher As System.IO.FileSystemWatcher
    Friend WithEvents RtpInternet As Elegant.Ui.RibbonTabPage
    Friend WithEvents RtpStart As Elegant.Ui.RibbonTabPage
    Friend WithEvents tmrEnd As System.Windows.Forms.Timer
    Friend WithEvents RibbonGroup30 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup35 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup31 As Elegant.Ui.RibbonGroup
    Friend WithEvents tmrConstantCheck As System.Windows.Forms.Timer
    Friend WithEvents bkConstantChecks As BackgroundWorker
    Friend WithEvents NotifyMessage As NotifyIcon
    Friend WithEvents NotifyFax As NotifyIcon
    Friend WithEvents NotifyMail As NotifyIcon
    Friend WithEvents ApplicationMenu1 As Elegant.Ui.ApplicationMenu
    Friend WithEvents cmdEnd As Elegant.Ui.Button
    Friend WithEvents Separator1 As Elegant.Ui.Separator
    Friend WithEvents cmdUserChange As Elegant.Ui.Button
    Friend WithEvents cmdLizenzShow As Elegant.Ui.Button
    Friend WithEvents cmdConfigShow As Elegant.Ui.Button
    Friend WithEvents Separator3 As Elegant.Ui.Separator
    Friend WithEvents cmdArchilinoImport As Elegant.Ui.Button
    Friend WithEvents cmdFernwartungShow As Elegant.Ui.Button
    Friend WithEvents Separator2 As Elegant.Ui.Separator
    Friend WithEvents DropDown1 As Elegant.Ui.DropDown
    Friend WithEvents ApplicationMenuRightPanePopupMenu1 As Elegant.Ui.ApplicationMenuRightPanePopupMenu
    Friend WithEvents btnStyleOffice07Blue As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice07Black As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice07Silver As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice10TP As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice10Blue As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice10Black As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice10Silver As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice13Azure As Elegant.Ui.Button
    Friend WithEvents btnStyleOffice13Red As Elegant.Ui.Button
    Friend WithEvents Label5 As Elegant.Ui.Label
    Friend WithEvents Label4 As Elegant.Ui.Label
    Friend WithEvents RibbonGroup32 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup33 As Elegant.Ui.RibbonGroup
    Friend WithEvents tmrPDFtoEPrinter As System.Windows.Forms.Timer
End Class
