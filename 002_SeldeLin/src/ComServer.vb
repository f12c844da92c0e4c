Imports System.Runtime.InteropServices

''' <summary>
''' Automatisierungs-Schnittstelle von SeldeLin für andere Programme (z. B. das Praxissystem):
''' über sie wird ein eArztbrief (.eml) ins Archiv eines Patienten übernommen. Init meldet die
''' Klasse beim Programmstart für COM-Clients an, Shutdown beim Beenden wieder ab; wo es kein COM
''' gibt, bleibt es beim Protokolleintrag.
''' </summary>
<ComVisible(True), ProgId("SeldeLin.ComServer"), ClassInterface(ClassInterfaceType.AutoDispatch)>
Public Class ComServer
    Private Shared ReadOnly logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()
    Private Shared ReadOnly Anmeldung As New RegistrationServices()
    Private Cookie As Integer

    Public Shared ReadOnly Property Instance As New ComServer

    Public Sub Init()
        Try
            Cookie = Anmeldung.RegisterTypeForComClients(GetType(ComServer), RegistrationClassContext.LocalServer, RegistrationConnectionType.MultipleUse)
        Catch ex As Exception
            logger.Warn(ex, "ComServer konnte nicht für COM-Clients angemeldet werden.")
        End Try
    End Sub

    Public Sub Shutdown()
        If Cookie = 0 Then Exit Sub
        Try
            Anmeldung.UnregisterTypeForComClients(Cookie)
        Catch ex As Exception
            logger.Warn(ex, "ComServer konnte nicht abgemeldet werden.")
        End Try
        Cookie = 0
    End Sub

    ''' <summary>Archiviert den eArztbrief unter Dateipfad zum Patienten patnr.</summary>
    Public Function SaveEarztBriefToDatabase(ByVal patnr As String, ByVal Dateipfad As String, ByVal Beschreibung As String, ByVal Notiz As String, Optional ByVal Privatarchiv As Boolean = False) As Boolean
        Return EArztBrief.SaveEarztBriefToDatabase(patnr, Dateipfad, Beschreibung, Notiz, Privatarchiv)
    End Function
End Class
