' Stand-in for the ActiveZip ActiveX control (AxACTIVEZIPLib.AxActiveZip) that the updater uses
' to unpack a service pack; the archive is read with System.IO.Compression.
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression

Namespace AxACTIVEZIPLib

    Public Class AxActiveZip
        Inherits Control
        Implements ISupportInitialize

        Private archiv As ZipArchive

        ''' <summary>Folder the entries are extracted to.</summary>
        Public Property BasePath As String = ""

        ''' <summary>True: an entry keeps its folders below BasePath; False: only its file name is used.</summary>
        Public Property PreservePaths As Boolean

        ''' <summary>Kept for the designer; the stand-in has no ActiveX state.</summary>
        Public Property OcxState As AxHost.State

        Public Sub OpenZip(ByVal archivDatei As String)
            Close()
            archiv = ZipFile.OpenRead(archivDatei.Replace("\"c, Path.DirectorySeparatorChar))
        End Sub

        Public ReadOnly Property FileCount As Integer
            Get
                Return If(archiv Is Nothing, 0, archiv.Entries.Count)
            End Get
        End Property

        ''' <summary>Name of entry i as stored in the archive.</summary>
        Public ReadOnly Property Filename(ByVal index As Integer) As String
            Get
                Return archiv.Entries(index).FullName
            End Get
        End Property

        Public Sub ExtractFile(ByVal name As String)
            Dim entry As ZipArchiveEntry = archiv.Entries.First(Function(x) x.FullName = name)
            Dim relativ As String = name.Replace("\"c, "/"c).Replace("/"c, Path.DirectorySeparatorChar)
            If Not PreservePaths Then relativ = Path.GetFileName(relativ)
            Dim ziel As String = Path.Combine(BasePath, relativ)
            If entry.Name = "" Then
                Directory.CreateDirectory(ziel)
                Return
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(ziel))
            entry.ExtractToFile(ziel, True)
        End Sub

        Public Sub Close()
            If archiv IsNot Nothing Then
                archiv.Dispose()
                archiv = Nothing
            End If
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
