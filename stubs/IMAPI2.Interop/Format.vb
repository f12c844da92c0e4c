' Stand-in for the IMAPI2 disc burning interop (IMAPI2.Interop): writing an image to the disc
' folder and erasing it (see Brenner.vb).
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Namespace IMAPI2.Interop

    Public Interface IDiscFormat2Data
        Property ClientName As String
        Function IsRecorderSupported(ByVal recorder As IDiscRecorder2) As Boolean
        Sub CancelWrite()
    End Interface

    Public Interface IBurnVerification
        Property BurnVerificationLevel As IMAPI_BURN_VERIFICATION_LEVEL
    End Interface

    ''' <summary>The state of a write, handed to the Update handlers.</summary>
    Public Class IDiscFormat2DataEventArgs
        Public Property CurrentAction As IMAPI_FORMAT2_DATA_WRITE_ACTION
        Public Property ElapsedTime As Integer
        Public Property RemainingTime As Integer
        Public Property TotalTime As Integer
        Public Property StartLba As Integer
        Public Property SectorCount As Integer
        Public Property LastReadLba As Integer
        Public Property LastWrittenLba As Integer
        Public Property TotalSystemBuffer As Integer
        Public Property UsedSystemBuffer As Integer
        Public Property FreeSystemBuffer As Integer
    End Class

    Public Class MsftDiscFormat2Data
        Implements IDiscFormat2Data, IBurnVerification

        Private abgebrochen As Boolean

        Public Event Update(ByVal sender As Object, ByVal progress As Object)

        Public Property Recorder As IDiscRecorder2
        Public Property ClientName As String = "" Implements IDiscFormat2Data.ClientName
        ''' <summary>
        ''' This stub ignores ForceMediaToBeClosed, so later sessions can still add to the disc
        ''' folder. IMAPI2 closes the media after a write when this is set.
        ''' </summary>
        Public Property ForceMediaToBeClosed As Boolean
        Public Property BurnVerificationLevel As IMAPI_BURN_VERIFICATION_LEVEL Implements IBurnVerification.BurnVerificationLevel

        Public Function IsRecorderSupported(ByVal recorder As IDiscRecorder2) As Boolean Implements IDiscFormat2Data.IsRecorderSupported
            Return recorder IsNot Nothing AndAlso recorder.ActiveDiscRecorder = RecorderId
        End Function

        Public Function IsCurrentMediaSupported(ByVal recorder As IDiscRecorder2) As Boolean
            Return IsRecorderSupported(recorder)
        End Function

        Public ReadOnly Property CurrentPhysicalMediaType As IMAPI_MEDIA_PHYSICAL_TYPE
            Get
                Return IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDRW
            End Get
        End Property

        Public ReadOnly Property MediaHeuristicallyBlank As Boolean
            Get
                Return Leer()
            End Get
        End Property

        ''' <summary>The earlier session on a disc that is not blank.</summary>
        Public ReadOnly Property MultisessionInterfaces As Object()
            Get
                If Leer() Then Throw New COMException("Der Datenträger ist leer.")
                Return New Object() {Disc()}
            End Get
        End Property

        Public Sub CancelWrite() Implements IDiscFormat2Data.CancelWrite
            abgebrochen = True
        End Sub

        ''' <summary>Copies the image's files onto the disc, reporting each step through Update.</summary>
        Public Sub Write(ByVal data As IStream)
            Pruefen(Recorder)
            Dim bild As Abbild = CType(data, Abbild)
            abgebrochen = False
            Dim uhr As Stopwatch = Stopwatch.StartNew()
            Dim stand As New IDiscFormat2DataEventArgs With {.SectorCount = bild.SektorenGesamt}
            Melden(stand, IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_VALIDATING_MEDIA, uhr)
            Melden(stand, IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_INITIALIZING_HARDWARE, uhr)
            Dim disc As String = Laufwerk.Disc()
            For Each datei In bild.Dateien
                Dim ziel As String = Path.Combine(disc, datei.Value)
                Directory.CreateDirectory(Path.GetDirectoryName(ziel))
                File.Copy(datei.Key, ziel, True)
                stand.LastWrittenLba += Sektoren(New FileInfo(datei.Key).Length)
                Melden(stand, IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_WRITING_DATA, uhr)
            Next
            Melden(stand, IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_FINALIZATION, uhr)
            Melden(stand, IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_COMPLETED, uhr)
        End Sub

        ''' <summary>Raises Update; a write cancelled from a handler ends with an error, as on a real drive.</summary>
        Private Sub Melden(ByVal stand As IDiscFormat2DataEventArgs, ByVal aktion As IMAPI_FORMAT2_DATA_WRITE_ACTION, ByVal uhr As Stopwatch)
            stand.CurrentAction = aktion
            stand.ElapsedTime = CInt(uhr.Elapsed.TotalSeconds)
            ' This stub sets TotalTime to the elapsed time and leaves RemainingTime at 0. IMAPI2
            ' reports estimates of the remaining and total time.
            stand.TotalTime = stand.ElapsedTime
            stand.LastReadLba = stand.LastWrittenLba
            RaiseEvent Update(Me, stand)
            If abgebrochen Then Throw New COMException("Der Schreibvorgang wurde abgebrochen.")
        End Sub

    End Class

    Public Class MsftDiscFormat2Erase

        Public Event Update(ByVal sender As Object, ByVal elapsedSeconds As Integer, ByVal estimatedTotalSeconds As Integer)

        Public Property Recorder As IDiscRecorder2
        Public Property ClientName As String = ""
        Public Property FullErase As Boolean

        Public ReadOnly Property MediaHeuristicallyBlank As Boolean
            Get
                Return Leer()
            End Get
        End Property

        ''' <summary>Empties the disc.</summary>
        Public Sub EraseMedia()
            Pruefen(Recorder)
            Dim disc As String = Laufwerk.Disc()
            Dim eintraege As String() = Directory.GetFileSystemEntries(disc)
            Dim uhr As Stopwatch = Stopwatch.StartNew()
            For i As Integer = 0 To eintraege.Length - 1
                If Directory.Exists(eintraege(i)) Then Directory.Delete(eintraege(i), True) Else File.Delete(eintraege(i))
                ' This stub passes the count of deleted top-level entries and the total entry
                ' count. IMAPI2 passes elapsed and estimated total seconds.
                RaiseEvent Update(Me, i + 1, eintraege.Length)
            Next
        End Sub

    End Class

End Namespace
