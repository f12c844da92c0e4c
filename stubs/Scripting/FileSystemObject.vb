' Stand-in for the Scripting Runtime's FileSystemObject as the file list uses it (a folder's files
' with name, size, creation date and type), over System.IO.
Imports System.IO

Namespace Scripting

    Public Class FileSystemObject

        Public Function GetFolder(ByVal FolderSpec As String) As Folder
            Return New Folder(New DirectoryInfo(FolderSpec))
        End Function

    End Class

    Public Class Folder

        Private ReadOnly ordner As DirectoryInfo

        Friend Sub New(ByVal info As DirectoryInfo)
            ordner = info
        End Sub

        Public ReadOnly Property Files As IEnumerable(Of File)
            Get
                Return ordner.GetFiles().Select(Function(f) New File(f)).ToList()
            End Get
        End Property

    End Class

    Public Class File

        Private ReadOnly datei As FileInfo

        Friend Sub New(ByVal info As FileInfo)
            datei = info
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return datei.Name
            End Get
        End Property

        Public ReadOnly Property Size As Long
            Get
                Return datei.Length
            End Get
        End Property

        Public ReadOnly Property DateCreated As Date
            Get
                Return datei.CreationTime
            End Get
        End Property

        ''' <summary>The file type by its extension, e.g. "PDF-Datei".</summary>
        Public ReadOnly Property Type As String
            Get
                Dim endung As String = datei.Extension
                Return If(endung = "", "Datei", endung.Substring(1).ToUpperInvariant() & "-Datei")
            End Get
        End Property

    End Class

End Namespace
