' Start screen form that builds its designer controls and keeps a per-class NLog logger.
Imports NLog

Public Class frmStartScreen

    Private logger As Logger = LogManager.GetCurrentClassLogger()

#Region "Konstruktoren"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

End Class
