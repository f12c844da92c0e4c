' Stand-in for the DDE client NDde.Client.DdeClient with which the program tells the practice
' system to fetch a GDT file. Linux has no DDE: the practice system's side is a folder named by
' the environment variable SELDELIN_DDE_ORDNER; a command executed there is appended to the file
' <service>_<topic>.txt in it. Without that folder no DDE server answers, and Connect fails as
' the real client does when the practice system is not running.
Imports System.IO

Namespace NDde.Client

    Public Class DdeDisconnectedEventArgs
        Inherits EventArgs
    End Class

    Public Class DdeClient
        Implements IDisposable

        Private ReadOnly dienst As String
        Private ReadOnly thema As String
        Private gespraech As String

        Public Event Disconnected As EventHandler(Of DdeDisconnectedEventArgs)

        Public Sub New(ByVal service As String, ByVal topic As String)
            dienst = service
            thema = topic
        End Sub

        Public Sub Connect()
            Dim ordner As String = Environment.GetEnvironmentVariable("SELDELIN_DDE_ORDNER")
            If String.IsNullOrEmpty(ordner) OrElse Not Directory.Exists(ordner) Then
                Throw New InvalidOperationException("Der Client konnte keine Verbindung zu " & dienst & "|" & thema & " herstellen.")
            End If
            gespraech = Path.Combine(ordner, dienst & "_" & thema & ".txt")
        End Sub

        Public Sub Execute(ByVal command As String, ByVal timeout As Integer)
            If gespraech Is Nothing Then Throw New InvalidOperationException("Der Client ist nicht verbunden.")
            File.AppendAllText(gespraech, command & Environment.NewLine)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If gespraech IsNot Nothing Then
                gespraech = Nothing
                RaiseEvent Disconnected(Me, New DdeDisconnectedEventArgs())
            End If
        End Sub

    End Class

End Namespace
