''' <summary>
''' DDE-Verbindung zum Praxissystem (Anwendung "el", Thema "dde"), über die SeldeLin nach dem
''' Schreiben der GDT-Datei das Einlesen anstößt.
''' </summary>
Module modDDE
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    ''' <summary>Meldet das Ende einer DDE-Verbindung ins Protokoll.</summary>
    Public Sub OnDisconnected(ByVal sender As Object, ByVal e As NDde.Client.DdeDisconnectedEventArgs)
        logger.Info("DDE-Verbindung zum Praxissystem beendet.")
    End Sub
End Module
