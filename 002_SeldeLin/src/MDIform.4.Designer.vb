Partial Class MDIform
    Inherits System.Windows.Forms.Form
    Implements System.ComponentModel.INotifyPropertyChanged

    Friend WithEvents BtnScreenShotArchivieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoZurück As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoArchivieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoFreierButton1 As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoFreierButton2 As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoFreierButton3 As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoMarkieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoDemarkieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoDicom As SeldeLin.MDIFormButton
    Friend WithEvents BtnFotoLöschen As SeldeLin.MDIFormButton
    Friend WithEvents BtnDateienMarkieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnDateienDemarkieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnDateienZurück As SeldeLin.MDIFormButton
    Friend WithEvents BtnDateienArchivieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnDateienFreierButton1 As SeldeLin.MDIFormButton
    Friend WithEvents BtnDateienFreierButton2 As SeldeLin.MDIFormButton
    Friend WithEvents BtnDateienFreierButton3 As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolTextSchreiben As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolPfeilSetzen As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolZurück As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolArchivieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolZeichnen As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolVorlageImportieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolSpiegeln As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolXSetzen As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolAuswahl As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailZurück As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailNeueEmail As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailArchivieren As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailAntworten As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailWeiterleiten As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailSendenUndEmpfangen As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailLöschen As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailSuchen As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailDrucken As SeldeLin.MDIFormButton
    Friend WithEvents BtnEmailBereinigen As SeldeLin.MDIFormButton
    Friend WithEvents BtnStartZurück As SeldeLin.MDIFormButton
    Friend WithEvents BtnStartEmail As SeldeLin.MDIFormButton
    Friend WithEvents BtnStartNeueNachricht As SeldeLin.MDIFormButton
    Friend WithEvents BtnStartSeldeLinNews As SeldeLin.MDIFormButton
    Friend WithEvents BtnInternetZurück As SeldeLin.MDIFormButton
    Friend WithEvents BtnInternetBrowserStarten As SeldeLin.MDIFormButton
    Friend WithEvents BtnImageToolBereinigen As SeldeLin.MDIFormButton
    Friend WithEvents BtnArchivSignatur As SeldeLin.MDIFormButton

End Class
