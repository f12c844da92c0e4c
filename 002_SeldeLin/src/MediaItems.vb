' Describes entries of a disc burn list through IMediaItem, where each entry supplies an icon, its
' space on disc and a display name via ToString. FileItem and DirectoryItem both measure size with
' the shared MediaItemGröße helpers. They round every file up to whole 2048-byte sectors, and both
' constructors check that the path exists.
Imports System.IO

Namespace MediaItems

    ''' <summary>
    ''' Ein Eintrag der Brennliste (frmCDBrennen): Symbol, Platzbedarf auf dem Datenträger und
    ''' angezeigter Name (ToString).
    ''' </summary>
    Public Interface IMediaItem
        ReadOnly Property FileIconImage As Image
        ReadOnly Property SizeOnDisc As Long
    End Interface

    Friend Module MediaItemGröße
        ''' <summary>Sektorgröße von CD und DVD; jede Datei belegt ganze Sektoren.</summary>
        Public Const SektorGröße As Long = 2048

        Public Function AufSektorenGerundet(ByVal Bytes As Long) As Long
            ' Rounds up to the next multiple of SektorGröße: 1 byte gives 2048, 2048 stays 2048,
            ' 2049 gives 4096, and 0 stays 0.
            Return ((Bytes + SektorGröße - 1) \ SektorGröße) * SektorGröße
        End Function

        Public Function SymbolVon(ByVal Pfad As String) As Image
            Try
                ' Any failure while extracting the associated icon yields Nothing, so a FileItem
                ' can still be created without an icon.
                Return Icon.ExtractAssociatedIcon(Pfad).ToBitmap()
            Catch
                Return Nothing
            End Try
        End Function
    End Module

    Public Class FileItem
        Implements IMediaItem

        Private ReadOnly _path As String
        Private ReadOnly _icon As Image

        Public Sub New(ByVal path As String)
            If Not File.Exists(path) Then Throw New FileNotFoundException("Die Datei wurde nicht gefunden.", path)
            _path = path
            _icon = SymbolVon(path)
        End Sub

        Public ReadOnly Property FileIconImage As Image Implements IMediaItem.FileIconImage
            Get
                Return _icon
            End Get
        End Property

        Public ReadOnly Property SizeOnDisc As Long Implements IMediaItem.SizeOnDisc
            Get
                ' The size is read anew on each access, so a file changed after the item was added
                ' is measured at its current length.
                Return AufSektorenGerundet(New FileInfo(_path).Length)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Path.GetFileName(_path)
        End Function
    End Class

    Public Class DirectoryItem
        Implements IMediaItem

        Private ReadOnly _path As String

        Public Sub New(ByVal path As String)
            If Not Directory.Exists(path) Then Throw New DirectoryNotFoundException("Das Verzeichnis " & path & " wurde nicht gefunden.")
            _path = path
        End Sub

        Public ReadOnly Property FileIconImage As Image Implements IMediaItem.FileIconImage
            Get
                Return SystemIcons.WinLogo.ToBitmap()
            End Get
        End Property

        Public ReadOnly Property SizeOnDisc As Long Implements IMediaItem.SizeOnDisc
            Get
                Dim Summe As Long = 0
                ' Walks all subdirectories and rounds each file on its own, so three 100-byte
                ' files count as 6144 bytes, not 2048; empty folders add nothing.
                For Each Datei As String In Directory.GetFiles(_path, "*", SearchOption.AllDirectories)
                    Summe += AufSektorenGerundet(New FileInfo(Datei).Length)
                Next
                Return Summe
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' Shows only the last folder name, not the full path.
            Return New DirectoryInfo(_path).Name
        End Function
    End Class

End Namespace
