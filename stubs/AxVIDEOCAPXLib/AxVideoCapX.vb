' Stand-in for the video capture control AxVIDEOCAPXLib.AxVideoCapX (a device). It lists one
' camera. Its pictures are the image files in the folder named by the environment variable
' SELDELIN_KAMERA_ORDNER, shown in turn, or else a test picture with the time. It shows them as
' preview (also over the whole screen, until a click or a key), hands out still images, records
' them into the capture file (a sequence of JPEG frames, not a real video format) and plays such a
' file back.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO

Namespace AxVIDEOCAPXLib

    Public Class AxVideoCapX
        Inherits Control
        Implements ISupportInitialize

        Private Const Kennung As String = "SLVID1"

        Private Shared ReadOnly profile As (Name As String, Breite As Integer, Hoehe As Integer, BilderProSekunde As Integer)() = {
            ("Niedrige Qualität (320x240, 5 Bilder/s)", 320, 240, 5),
            ("Mittlere Qualität (640x480, 10 Bilder/s)", 640, 480, 10),
            ("Hohe Qualität (1280x720, 15 Bilder/s)", 1280, 720, 15)}

        Private WithEvents takt As New Timer()
        Private bild As Bitmap
        Private bildNummer As Integer
        Private verbunden As Boolean
        Private aufnahme As BinaryWriter
        Private pausiert As Boolean
        Private film As List(Of Byte())
        Private filmAbstand As Integer
        Private filmPosition As Integer
        Private spielt As Boolean
        Private vollbild As Form

        ''' <summary>Kept for the designer; the stand-in has no ActiveX state.</summary>
        Public Property OcxState As AxHost.State
        Public Property VideoDevice As Integer
        Public Property ProfileIndex As Integer = 1
        Public Property CapFilename As String = ""
        Public Property Preview As Boolean

        Public Property PreviewFullScreen As Boolean
            Get
                Return vollbild IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value = (vollbild IsNot Nothing) Then Return
                If value Then
                    vollbild = New Form With {.FormBorderStyle = FormBorderStyle.None, .BackColor = Color.Black, .ShowInTaskbar = False,
                        .TopMost = True, .StartPosition = FormStartPosition.Manual, .Bounds = Screen.FromControl(Me).Bounds}
                    AddHandler vollbild.Paint, Sub(s, e) Zeichnen(e.Graphics, vollbild.ClientSize)
                    AddHandler vollbild.Click, Sub() PreviewFullScreen = False
                    AddHandler vollbild.KeyDown, Sub() PreviewFullScreen = False
                    vollbild.Show()
                Else
                    Dim fenster As Form = vollbild
                    vollbild = Nothing
                    fenster.Close()
                End If
            End Set
        End Property

        Public Sub New()
            takt.Interval = 1000 \ profile(ProfileIndex).BilderProSekunde
        End Sub

        Public Function GetVideoDeviceCount() As Integer
            ' This stub always reports exactly one device, whatever hardware is attached. The real
            ' capture control counts the video capture devices installed on the machine, which can
            ' be none or several.
            Return 1
        End Function

        Public Function GetVideoDeviceName(ByVal index As Integer) As String
            ' Only index 0 is accepted here. The name comes from the environment variable rather
            ' than from a device driver, unlike the real control, which returns the installed
            ' device's own name.
            If index <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
            Dim ordner As String = Environment.GetEnvironmentVariable("SELDELIN_KAMERA_ORDNER")
            Return If(String.IsNullOrEmpty(ordner), "SeldeLin Testbild", "SeldeLin Kamera (" & ordner & ")")
        End Function

        Public Function GetProfileCount() As Integer
            Return profile.Length
        End Function

        Public Function GetProfileName(ByVal index As Integer) As String
            Return profile(index).Name
        End Function

        Public Property Connected As Boolean
            Get
                Return verbunden
            End Get
            Set(ByVal value As Boolean)
                ' Connecting fails for every device number except 0. Connecting to 0 needs no
                ' hardware and cannot fail for a missing camera, whereas the real control opens
                ' the chosen capture device.
                If value AndAlso VideoDevice <> 0 Then Throw New InvalidOperationException("Kein Videogerät mit der Nummer " & VideoDevice & ".")
                If Not value Then StopCapture()
                verbunden = value
                If value Then NaechstesBild()
                takt.Interval = 1000 \ profile(ProfileIndex).BilderProSekunde
                takt.Enabled = verbunden OrElse spielt
                Invalidate()
            End Set
        End Property

        ''' <summary>The current picture of the camera.</summary>
        Public Function GrabFrame() As Image
            If Not verbunden Then Throw New InvalidOperationException("Das Videogerät ist nicht verbunden.")
            Return New Bitmap(bild)
        End Function

        Public Sub CopyFrame()
            Using aktuell As Image = AngezeigtesBild()
                Clipboard.SetImage(aktuell)
            End Using
        End Sub

        Public Sub SaveFrameJPG(ByVal fileName As String, ByVal quality As Integer)
            Using aktuell As Image = AngezeigtesBild()
                File.WriteAllBytes(Lokal(fileName), Jpeg(aktuell, quality))
            End Using
        End Sub

        Public Sub StartCapture()
            If Not verbunden Then Throw New InvalidOperationException("Das Videogerät ist nicht verbunden.")
            StopCapture()
            File.Delete(Lokal(CapFilename))
            Aufnehmen()
        End Sub

        ''' <summary>Goes on recording: after a pause, or into the end of an existing capture file.</summary>
        Public Sub ResumeCapture()
            If aufnahme Is Nothing Then Aufnehmen()
            pausiert = False
        End Sub

        Public Sub PauseCapture()
            pausiert = True
        End Sub

        Public Sub StopCapture()
            If aufnahme IsNot Nothing Then
                aufnahme.Close()
                aufnahme = Nothing
            End If
            pausiert = False
        End Sub

        Public Function IsCapturing() As Boolean
            Return aufnahme IsNot Nothing
        End Function

        Public Sub PlayerOpen(ByVal fileName As String)
            PlayerClose()
            Using leser As New BinaryReader(File.OpenRead(Lokal(fileName)))
                If leser.ReadString() <> Kennung Then Throw New InvalidDataException(fileName & " ist keine Aufnahme dieses Geräts.")
                filmAbstand = leser.ReadInt32()
                film = New List(Of Byte())
                While leser.BaseStream.Position < leser.BaseStream.Length
                    film.Add(leser.ReadBytes(leser.ReadInt32()))
                End While
            End Using
            filmPosition = 0
            Invalidate()
        End Sub

        Public Function PlayerGetLenMS() As Integer
            Return If(film Is Nothing, 0, film.Count * filmAbstand)
        End Function

        Public Function PlayerGetPos() As Integer
            Return filmPosition * filmAbstand
        End Function

        Public Sub PlayerSetPos(ByVal ms As Integer)
            If film Is Nothing OrElse film.Count = 0 Then Return
            filmPosition = Math.Max(0, Math.Min(film.Count - 1, ms \ filmAbstand))
            Invalidate()
        End Sub

        Public Sub PlayerStart()
            If film Is Nothing Then Return
            spielt = True
            takt.Interval = filmAbstand
            takt.Enabled = True
        End Sub

        Public Sub PlayerStop()
            spielt = False
            filmPosition = 0
            takt.Enabled = verbunden
            Invalidate()
        End Sub

        Public Sub PlayerClose()
            spielt = False
            film = Nothing
            takt.Enabled = verbunden
            Invalidate()
        End Sub

        Private Sub Aufnehmen()
            Dim neu As Boolean = Not File.Exists(Lokal(CapFilename))
            aufnahme = New BinaryWriter(New FileStream(Lokal(CapFilename), FileMode.Append))
            If neu Then
                aufnahme.Write(Kennung)
                aufnahme.Write(1000 \ profile(ProfileIndex).BilderProSekunde)
            End If
            pausiert = False
            BildAufnehmen()
        End Sub

        Private Sub BildAufnehmen()
            If aufnahme Is Nothing OrElse pausiert OrElse bild Is Nothing Then Return
            Dim daten As Byte() = Jpeg(bild, 75)
            aufnahme.Write(daten.Length)
            aufnahme.Write(daten)
            aufnahme.Flush()
        End Sub

        Private Sub takt_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles takt.Tick
            If spielt Then
                If filmPosition < film.Count - 1 Then filmPosition += 1 Else spielt = False
            ElseIf verbunden Then
                NaechstesBild()
                BildAufnehmen()
            End If
            Invalidate()
            If vollbild IsNot Nothing Then vollbild.Invalidate()
        End Sub

        ''' <summary>The camera's next picture in the size of the chosen profile.</summary>
        Private Sub NaechstesBild()
            Dim p = profile(ProfileIndex)
            Dim neu As New Bitmap(p.Breite, p.Hoehe)
            Using g As Graphics = Graphics.FromImage(neu)
                Dim ordner As String = Environment.GetEnvironmentVariable("SELDELIN_KAMERA_ORDNER")
                Dim dateien As String() = If(String.IsNullOrEmpty(ordner) OrElse Not Directory.Exists(ordner), New String() {},
                    Directory.GetFiles(ordner).Where(Function(f) {".jpg", ".jpeg", ".png", ".bmp", ".gif", ".tif", ".tiff"}.Contains(Path.GetExtension(f).ToLowerInvariant())).OrderBy(Function(f) f).ToArray())
                If dateien.Length > 0 Then
                    Using quelle As Image = Image.FromFile(dateien(bildNummer Mod dateien.Length))
                        g.DrawImage(quelle, 0, 0, p.Breite, p.Hoehe)
                    End Using
                Else
                    Dim farben As Color() = {Color.White, Color.Yellow, Color.Cyan, Color.Lime, Color.Magenta, Color.Red, Color.Blue}
                    For i As Integer = 0 To farben.Length - 1
                        Using pinsel As New SolidBrush(farben(i))
                            g.FillRectangle(pinsel, i * p.Breite \ farben.Length, 0, p.Breite \ farben.Length + 1, p.Hoehe)
                        End Using
                    Next
                    Using schrift As New Font(FontFamily.GenericSansSerif, p.Hoehe \ 12)
                        g.DrawString(Date.Now.ToString("HH:mm:ss.f"), schrift, Brushes.Black, 10, 10)
                    End Using
                End If
            End Using
            bildNummer += 1
            If bild IsNot Nothing Then bild.Dispose()
            bild = neu
        End Sub

        ''' <summary>The picture shown: the film's while one is open, else the camera's.</summary>
        Private Function AngezeigtesBild() As Image
            If film IsNot Nothing AndAlso film.Count > 0 Then
                Using ms As New MemoryStream(film(filmPosition))
                    Return New Bitmap(ms)
                End Using
            End If
            Return GrabFrame()
        End Function

        Private Shared Function Jpeg(ByVal quelle As Image, ByVal qualitaet As Integer) As Byte()
            Dim codec As ImageCodecInfo = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
            Using parameter As New EncoderParameters(1), ms As New MemoryStream()
                parameter.Param(0) = New EncoderParameter(Encoder.Quality, CLng(qualitaet))
                quelle.Save(ms, codec, parameter)
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>Windows path separators become those of this system.</summary>
        Private Shared Function Lokal(ByVal pfad As String) As String
            Return pfad.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Zeichnen(e.Graphics, Size)
        End Sub

        ''' <summary>The film's or the preview's picture, centred in the given area.</summary>
        Private Sub Zeichnen(ByVal g As Graphics, ByVal flaeche As Size)
            If (film Is Nothing OrElse film.Count = 0) AndAlso Not (verbunden AndAlso (Preview OrElse PreviewFullScreen)) Then Return
            Using aktuell As Image = AngezeigtesBild()
                Dim massstab As Single = Math.Min(CSng(flaeche.Width) / aktuell.Width, CSng(flaeche.Height) / aktuell.Height)
                Dim w As Integer = CInt(aktuell.Width * massstab), h As Integer = CInt(aktuell.Height * massstab)
                g.DrawImage(aktuell, (flaeche.Width - w) \ 2, (flaeche.Height - h) \ 2, w, h)
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                PreviewFullScreen = False
                StopCapture()
                takt.Dispose()
                If bild IsNot Nothing Then bild.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
