Partial Class MDIform
    Inherits System.Windows.Forms.Form
    Implements System.ComponentModel.INotifyPropertyChanged

    Friend WithEvents RibbonGroup34 As Elegant.Ui.RibbonGroup
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents RibbonGroup24 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup36 As Elegant.Ui.RibbonGroup
    Friend WithEvents bkWorkerMail As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrSendenUndEmpfangen As System.Windows.Forms.Timer
    Friend WithEvents Button7 As Elegant.Ui.Button
    Friend WithEvents bkWorkerDatabaseUpdates As System.ComponentModel.BackgroundWorker
    Friend WithEvents BtnArchivVerschieben As MDIFormButton
    Friend WithEvents BtnArchivLöschen As MDIFormButton
    Friend WithEvents BtnArchivZurück As MDIFormButton
    Friend WithEvents BtnArchivDokumentation As MDIFormButton
    Friend WithEvents BtnArchivAusgabe As MDIFormButton
    Friend WithEvents BtnArchivVergleichen As MDIFormButton
    Friend WithEvents BtnScannenScannen As MDIFormButton
    Friend WithEvents BtnScannenStapelScannen As MDIFormButton
    Friend WithEvents BtnScannenEinfügen As MDIFormButton
    Friend WithEvents BtnScannenImportieren As MDIFormButton
    Friend WithEvents BtnScannenZurück As MDIFormButton
    Friend WithEvents BtnScannenArchivieren As MDIFormButton
    Friend WithEvents BtnScannenLöschen As MDIFormButton
    Friend WithEvents BtnScannenOcrErkennung As MDIFormButton
    Friend WithEvents BtnVideoSonoVerbinden As MDIFormButton
    Friend WithEvents BtnVideoSonoTrennen As MDIFormButton
    Friend WithEvents BtnVideoSonoBildErzeugen As MDIFormButton
    Friend WithEvents BtnVideoSonoZurück As MDIFormButton
    Friend WithEvents BtnVideoSonoArchivieren As MDIFormButton
    Friend WithEvents BtnVideoSonoVideoStartStop As MDIFormButton
    Friend WithEvents BtnVideoSonoVollbild As MDIFormButton
    Friend WithEvents BtnFaxDrucken As MDIFormButton
    Friend WithEvents BtnFaxWeiterleiten As MDIFormButton
    Friend WithEvents BtnFaxLöschen As MDIFormButton
    Friend WithEvents BtnFaxScanToFax As MDIFormButton
    Friend WithEvents BtnFaxZurück As MDIFormButton
    Friend WithEvents BtnFaxArchivieren As MDIFormButton
    Friend WithEvents BtnFaxListeAktualisieren As MDIFormButton
    Friend WithEvents BtnFaxErneutVersenden As MDIFormButton
    Friend WithEvents BtnFaxListeLöschen As MDIFormButton
    Friend WithEvents BtnScreenShotScreenshotErzeugen As MDIFormButton
    Friend WithEvents BtnScreenShotZurück As MDIFormButton
End Class
