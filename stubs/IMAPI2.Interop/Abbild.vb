' Stand-in for the IMAPI2 disc burning interop (IMAPI2.Interop): the file system image that is
' put together from folders and written to the disc folder (see Brenner.vb).
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Namespace IMAPI2.Interop

    Public Class MsftFileSystemImage

        Private ReadOnly dateien As New List(Of KeyValuePair(Of String, String))
        Private importiert As Integer

        Public Event Update(ByVal sender As Object, ByVal currentFile As String, ByVal copiedSectors As Integer, ByVal totalSectors As Integer)

        Public Property FileSystemsToCreate As FsiFileSystems = FsiFileSystems.FsiFileSystemISO9660 Or FsiFileSystems.FsiFileSystemJoliet
        Public Property VolumeName As String = ""
        Public Property MultisessionInterfaces As Object()
        Public ReadOnly Property Root As FsiDirectoryItem

        Public Sub New()
            Root = New FsiDirectoryItem(Me)
        End Sub

        ''' <summary>
        ''' This stub only checks the recorder. IMAPI2 also sets the image's defaults from the media
        ''' in that recorder.
        ''' </summary>
        Public Sub ChooseImageDefaults(ByVal recorder As IDiscRecorder2)
            Pruefen(recorder)
        End Sub

        ''' <summary>
        ''' The body is empty in this stub, so FileSystemsToCreate keeps its default. In IMAPI2 this
        ''' call sets the image's file systems and capacity for the given media type.
        ''' </summary>
        Public Sub ChooseImageDefaultsForMediaType(ByVal mediaType As IMAPI_MEDIA_PHYSICAL_TYPE)
        End Sub

        ''' <summary>Takes over the sessions already on the disc, so that the new files are added to them.</summary>
        Public Sub ImportFileSystem()
            If MultisessionInterfaces Is Nothing Then Throw New COMException("Es ist keine frühere Sitzung angegeben.")
            importiert = BelegteSektoren()
        End Sub

        Public ReadOnly Property FreeMediaBlocks As Integer
            Get
                Return SektorenGesamt - importiert - dateien.Sum(Function(d) Sektoren(New FileInfo(d.Key).Length))
            End Get
        End Property

        Friend Sub Hinzufuegen(ByVal quelle As String, ByVal ziel As String)
            dateien.Add(New KeyValuePair(Of String, String)(quelle, ziel))
        End Sub

        Friend Sub Melden(ByVal datei As String, ByVal kopiert As Integer, ByVal gesamt As Integer)
            RaiseEvent Update(Me, datei, kopiert, gesamt)
        End Sub

        Public Function CreateResultImage() As FileSystemImageResult
            If FreeMediaBlocks < 0 Then Throw New COMException("Die Dateien passen nicht auf den Datenträger.")
            Return New FileSystemImageResult(New Abbild(dateien.ToList()))
        End Function

    End Class

    Public Class FsiDirectoryItem

        Private ReadOnly bild As MsftFileSystemImage

        Friend Sub New(ByVal image As MsftFileSystemImage)
            bild = image
        End Sub

        ''' <summary>Adds a folder's files; with includeBaseDirectory the folder itself comes to the disc root.</summary>
        Public Sub AddTree(ByVal sourceDirectory As String, ByVal includeBaseDirectory As Boolean)
            Dim quelle As String = Lokal(sourceDirectory).TrimEnd(Path.DirectorySeparatorChar)
            If Not Directory.Exists(quelle) Then Throw New COMException("Das Verzeichnis " & sourceDirectory & " wurde nicht gefunden.")
            Dim basis As String = If(includeBaseDirectory, Path.GetFileName(quelle), "")
            Dim liste As String() = Directory.GetFiles(quelle, "*", SearchOption.AllDirectories)
            Dim gesamt As Integer = liste.Sum(Function(f) Sektoren(New FileInfo(f).Length))
            Dim kopiert As Integer = 0
            For Each datei As String In liste
                bild.Hinzufuegen(datei, Path.Combine(basis, datei.Substring(quelle.Length + 1)))
                kopiert += Sektoren(New FileInfo(datei).Length)
                bild.Melden(datei, kopiert, gesamt)
            Next
        End Sub

    End Class

    Public Class FileSystemImageResult

        Public ReadOnly Property ImageStream As IStream

        Friend Sub New(ByVal abbild As IStream)
            ImageStream = abbild
        End Sub

    End Class

    ''' <summary>The image handed from the file system image to the writer: the files and where they go on the disc.</summary>
    Friend Class Abbild
        Implements IStream

        Public ReadOnly Dateien As List(Of KeyValuePair(Of String, String))

        Public Sub New(ByVal liste As List(Of KeyValuePair(Of String, String)))
            Dateien = liste
        End Sub

        Public ReadOnly Property SektorenGesamt As Integer
            Get
                Return Dateien.Sum(Function(d) Sektoren(New FileInfo(d.Key).Length))
            End Get
        End Property

        Public Sub Stat(ByRef pstatstg As ComTypes.STATSTG, ByVal grfStatFlag As Integer) Implements IStream.Stat
            pstatstg = New ComTypes.STATSTG With {.type = 2, .cbSize = SektorenGesamt * SektorGroesse}
        End Sub

        ''' <summary>
        ''' In IMAPI2 the result image stream holds the image's bytes. This one only carries the
        ''' file list for MsftDiscFormat2Data.Write: Read, Write, Seek, SetSize and CopyTo throw,
        ''' and Commit, Revert and the lock calls do nothing.
        ''' </summary>
        Public Sub Read(ByVal pv() As Byte, ByVal cb As Integer, ByVal pcbRead As IntPtr) Implements IStream.Read
            Throw New NotSupportedException()
        End Sub

        Public Sub Write(ByVal pv() As Byte, ByVal cb As Integer, ByVal pcbWritten As IntPtr) Implements IStream.Write
            Throw New NotSupportedException()
        End Sub

        Public Sub Seek(ByVal dlibMove As Long, ByVal dwOrigin As Integer, ByVal plibNewPosition As IntPtr) Implements IStream.Seek
            Throw New NotSupportedException()
        End Sub

        Public Sub SetSize(ByVal libNewSize As Long) Implements IStream.SetSize
            Throw New NotSupportedException()
        End Sub

        Public Sub CopyTo(ByVal pstm As IStream, ByVal cb As Long, ByVal pcbRead As IntPtr, ByVal pcbWritten As IntPtr) Implements IStream.CopyTo
            Throw New NotSupportedException()
        End Sub

        Public Sub Commit(ByVal grfCommitFlags As Integer) Implements IStream.Commit
        End Sub

        Public Sub Revert() Implements IStream.Revert
        End Sub

        Public Sub LockRegion(ByVal libOffset As Long, ByVal cb As Long, ByVal dwLockType As Integer) Implements IStream.LockRegion
        End Sub

        Public Sub UnlockRegion(ByVal libOffset As Long, ByVal cb As Long, ByVal dwLockType As Integer) Implements IStream.UnlockRegion
        End Sub

        Public Sub Clone(ByRef ppstm As IStream) Implements IStream.Clone
            ppstm = New Abbild(Dateien)
        End Sub

    End Class

End Namespace
