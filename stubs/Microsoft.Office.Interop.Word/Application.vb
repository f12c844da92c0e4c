' Stand-in for the host program Word as the viewers drive it ("send to Word"): the running
' Word with its open document, into which a picture is inserted at the selection.
' Word counts as running while the environment variable SELDELIN_WORD_DOKUMENT names the folder
' that stands for its open document; an inserted picture is copied into that folder
' (Bild1.jpg, Bild2.jpg, ...) and its size is kept in Bilder.txt beside it.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Core

    Public Enum MsoTriState As Integer
        msoTrue = -1
    End Enum

End Namespace

Namespace Microsoft.Office.Interop.Word

    <ProgId("Word.Application")>
    Public Class Application

        Private Shared laufend As Application

        ''' <summary>The Word that runs with its document folder, or Nothing when none runs.</summary>
        Friend Shared Function Laufende() As Application
            Dim ordner As String = Environment.GetEnvironmentVariable("SELDELIN_WORD_DOKUMENT")
            If String.IsNullOrEmpty(ordner) Then Return Nothing
            If laufend Is Nothing OrElse laufend.Dokument <> ordner Then laufend = New Application(ordner)
            Return laufend
        End Function

        Friend ReadOnly Property Dokument As String

        Public Sub New()
            Me.New(Environment.GetEnvironmentVariable("SELDELIN_WORD_DOKUMENT"))
        End Sub

        Private Sub New(ByVal ordner As String)
            Dokument = ordner
            Selection = New Selection(Me)
        End Sub

        Public ReadOnly Property Selection As Selection

    End Class

    Public Class Selection

        Public ReadOnly Property InlineShapes As InlineShapes

        Friend Sub New(ByVal word As Application)
            InlineShapes = New InlineShapes(word)
        End Sub

    End Class

    Public Class InlineShapes

        Private ReadOnly word As Application

        Friend Sub New(ByVal app As Application)
            word = app
        End Sub

        ''' <summary>Puts a copy of the picture into the document (the link and range arguments change nothing here).</summary>
        Public Function AddPicture(ByVal FileName As String, Optional ByVal LinkToFile As Object = Nothing, Optional ByVal SaveWithDocument As Object = Nothing, Optional ByVal Range As Object = Nothing) As InlineShape
            If String.IsNullOrEmpty(word.Dokument) Then Throw New COMException("Es ist kein Dokument geöffnet.")
            Directory.CreateDirectory(word.Dokument)
            Dim nummer As Integer = Directory.GetFiles(word.Dokument, "Bild*" & Path.GetExtension(FileName)).Length + 1
            Dim ziel As String = Path.Combine(word.Dokument, "Bild" & nummer & Path.GetExtension(FileName))
            File.Copy(FileName, ziel)
            ' The picture's size in points, at 96 dpi where the file gives no resolution.
            Using bild As Drawing.Image = Drawing.Image.FromFile(ziel)
                Dim dpiX As Single = If(bild.HorizontalResolution > 0, bild.HorizontalResolution, 96.0F)
                Dim dpiY As Single = If(bild.VerticalResolution > 0, bild.VerticalResolution, 96.0F)
                Return New InlineShape(ziel, bild.Width * 72.0F / dpiX, bild.Height * 72.0F / dpiY)
            End Using
        End Function

    End Class

    ''' <summary>A picture in the document; its size in points is written to Bilder.txt.</summary>
    Public Class InlineShape

        Private ReadOnly datei As String
        Private breite As Single
        Private hoehe As Single

        Friend Sub New(ByVal bild As String, ByVal w As Single, ByVal h As Single)
            datei = bild
            breite = w
            hoehe = h
            Speichern()
        End Sub

        Public Property LockAspectRatio As Microsoft.Office.Core.MsoTriState

        Public Property Width As Single
            Get
                Return breite
            End Get
            Set(ByVal value As Single)
                If LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso breite > 0 Then hoehe = hoehe * value / breite
                breite = value
                Speichern()
            End Set
        End Property

        Public Property Height As Single
            Get
                Return hoehe
            End Get
            Set(ByVal value As Single)
                If LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso hoehe > 0 Then breite = breite * value / hoehe
                hoehe = value
                Speichern()
            End Set
        End Property

        Private Sub Speichern()
            Dim liste As String = Path.Combine(Path.GetDirectoryName(datei), "Bilder.txt")
            Dim name As String = Path.GetFileName(datei)
            Dim zeilen As New List(Of String)
            If File.Exists(liste) Then zeilen.AddRange(File.ReadAllLines(liste).Where(Function(z) Not z.StartsWith(name & vbTab)))
            zeilen.Add(name & vbTab & breite.ToString("0.#", Globalization.CultureInfo.InvariantCulture) & " x " & hoehe.ToString("0.#", Globalization.CultureInfo.InvariantCulture) & " pt")
            File.WriteAllLines(liste, zeilen)
        End Sub

    End Class

End Namespace
