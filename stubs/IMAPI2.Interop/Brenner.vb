' Stand-in for the IMAPI2 disc burning interop (IMAPI2.Interop) as the CD burning form uses it:
' one recorder holding a rewritable CD, blank at first. The disc is the folder named by the
' environment variable SELDELIN_BRENNER_ORDNER (else SeldeLin-CD in the temporary folder):
' writing copies the image's files into it, erasing empties it.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Namespace IMAPI2.Interop

    ''' <summary>The one drive and its disc.</summary>
    Friend Module Laufwerk

        Public Const RecorderId As String = "SeldeLin-Brenner"
        Public Const SektorGroesse As Long = 2048
        ''' <summary>Sectors of a blank 80-minute CD.</summary>
        Public Const SektorenGesamt As Integer = 359844

        Public Function Disc() As String
            Dim ordner As String = Environment.GetEnvironmentVariable("SELDELIN_BRENNER_ORDNER")
            If String.IsNullOrEmpty(ordner) Then ordner = Path.Combine(Path.GetTempPath(), "SeldeLin-CD")
            Directory.CreateDirectory(ordner)
            Return ordner
        End Function

        Public Function Leer() As Boolean
            Return Not Directory.EnumerateFileSystemEntries(Disc()).Any()
        End Function

        Public Function Sektoren(ByVal bytes As Long) As Integer
            Return CInt((bytes + SektorGroesse - 1) \ SektorGroesse)
        End Function

        Public Function BelegteSektoren() As Integer
            Return Directory.GetFiles(Disc(), "*", SearchOption.AllDirectories).Sum(Function(f) Sektoren(New FileInfo(f).Length))
        End Function

        Public Sub Pruefen(ByVal recorder As IDiscRecorder2)
            If recorder Is Nothing OrElse recorder.ActiveDiscRecorder <> RecorderId Then
                Throw New COMException("Der Brenner ist nicht initialisiert.")
            End If
        End Sub

        ''' <summary>Windows path separators become those of this system.</summary>
        Public Function Lokal(ByVal pfad As String) As String
            Return pfad.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

    End Module

    Public Interface MsftDiscMaster2
        Inherits IEnumerable
        ReadOnly Property IsSupportedEnvironment As Boolean
    End Interface

    ''' <summary>Lists the recorders: the one stand-in drive.</summary>
    Public Class MsftDiscMaster2Class
        Implements MsftDiscMaster2

        Public ReadOnly Property IsSupportedEnvironment As Boolean Implements MsftDiscMaster2.IsSupportedEnvironment
            Get
                Return True
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New String() {RecorderId}.GetEnumerator()
        End Function

    End Class

    Public Interface IDiscRecorder2
        ReadOnly Property ActiveDiscRecorder As String
        ReadOnly Property ProductId As String
        ReadOnly Property VolumePathNames As Object()
        ReadOnly Property SupportedProfiles As Object()
        Sub InitializeDiscRecorder(ByVal recorderUniqueId As String)
        Sub EjectMedia()
    End Interface

    Public Interface MsftDiscRecorder2
        Inherits IDiscRecorder2
    End Interface

    Public Class MsftDiscRecorder2Class
        Implements MsftDiscRecorder2

        Private id As String

        Public Sub InitializeDiscRecorder(ByVal recorderUniqueId As String) Implements IDiscRecorder2.InitializeDiscRecorder
            If recorderUniqueId <> RecorderId Then Throw New COMException("Kein Brenner mit der Kennung " & recorderUniqueId & ".")
            id = recorderUniqueId
        End Sub

        Public ReadOnly Property ActiveDiscRecorder As String Implements IDiscRecorder2.ActiveDiscRecorder
            Get
                Return id
            End Get
        End Property

        Public ReadOnly Property ProductId As String Implements IDiscRecorder2.ProductId
            Get
                Return "SeldeLin CD-RW"
            End Get
        End Property

        Public ReadOnly Property VolumePathNames As Object() Implements IDiscRecorder2.VolumePathNames
            Get
                Return New Object() {Disc()}
            End Get
        End Property

        Public ReadOnly Property SupportedProfiles As Object() Implements IDiscRecorder2.SupportedProfiles
            Get
                Return New Object() {CInt(IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_CD_RECORDABLE), CInt(IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_CD_REWRITABLE)}
            End Get
        End Property

        ''' <summary>The disc stays in its folder; opening the tray has nothing more to do here.</summary>
        Public Sub EjectMedia() Implements IDiscRecorder2.EjectMedia
        End Sub

    End Class

End Namespace
