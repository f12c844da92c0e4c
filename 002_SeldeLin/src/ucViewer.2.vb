' Hosts a grid of nine GdPicture viewers with a navigation bar, a raster bar and a video panel,
' and gives the outer form calls to clear, rotate, zoom and burn annotations into the shown pages.
' Layout flows from Load and Resize through DoResize into SetRaster with the last used raster.
' Both events return early while a video or archive is loading. The edited flag Bearbeitet is set
' by DoRotate, cleared by ClearViewer and read or written through the state getter and setter.
Imports GdPicture12

Imports NLog
Imports System.ComponentModel

Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

    Private RechteMaustastegedrückt As Boolean = False

    Dim logger As Logger = LogManager.GetCurrentClassLogger()


    ''' <summary>
    ''' Declared with upper bound 9, so it holds ten entries, indexes 0 to 9.
    ''' </summary>
    Dim AngezeigteSeite(9) As Integer

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        Dim MyLM As New GdPicture12.LicenseManager
        ' The licence keys are registered before InitializeComponent so the viewers are licensed
        ' when the designer code creates them.
        MyLM.RegisterKEY("YOUR-GDPICTURE-LICENSE-KEY")
        MyLM.RegisterKEY("YOUR-SECOND-GDPICTURE-LICENSE-KEY")
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Public Function GetStateBearbeitet() As Boolean
        GetStateBearbeitet = Bearbeitet
    End Function

    Public Sub SetStateBearbeitet(ByVal Value As Boolean)
        Bearbeitet = Value
    End Sub

    Public Sub SetVideoVorhanden(ByVal Wert As Boolean)
        VideoVorhanden = Wert
    End Sub

    Public Sub DoAnnBurn()
        ' Burning is skipped while frmImage is open. Each viewer that holds annotations has them
        ' written into its page image. An exception stops the remaining viewers and is swallowed.
        If Not GUI.IsFormLoaded("frmImage") Then
            Try

                If Viewer1.GetAnnotationCount <> 0 Then Viewer1.BurnAnnotationsToPage(False)
                If Viewer2.GetAnnotationCount <> 0 Then Viewer2.BurnAnnotationsToPage(False)
                If Viewer3.GetAnnotationCount <> 0 Then Viewer3.BurnAnnotationsToPage(False)
                If Viewer4.GetAnnotationCount <> 0 Then Viewer4.BurnAnnotationsToPage(False)
                If Viewer5.GetAnnotationCount <> 0 Then Viewer5.BurnAnnotationsToPage(False)
                If Viewer6.GetAnnotationCount <> 0 Then Viewer6.BurnAnnotationsToPage(False)
                If Viewer7.GetAnnotationCount <> 0 Then Viewer7.BurnAnnotationsToPage(False)
                If Viewer8.GetAnnotationCount <> 0 Then Viewer8.BurnAnnotationsToPage(False)
                If Viewer9.GetAnnotationCount <> 0 Then Viewer9.BurnAnnotationsToPage(False)
            Catch ex As Exception

            End Try
        End If


    End Sub


    Public Sub DoLoad()
        ' Resets the first shown page to 1 before the grid is rebuilt with the last raster.
        SetSeiteEins(1)
        SetRaster(LetztesRaster, "")
    End Sub
    Public Sub SetViewerZoomMode(ByVal MyMode As ViewerZoomMode)

        ' One zoom mode goes to all nine viewers so the grid stays uniform.
        Viewer1.ZoomMode = MyMode
        Viewer2.ZoomMode = MyMode
        Viewer3.ZoomMode = MyMode
        Viewer4.ZoomMode = MyMode
        Viewer5.ZoomMode = MyMode
        Viewer6.ZoomMode = MyMode
        Viewer7.ZoomMode = MyMode
        Viewer8.ZoomMode = MyMode
        Viewer9.ZoomMode = MyMode


    End Sub
    Public Function SetSeiteEins(ByVal MySeitenzahl As Integer) As Boolean
        ViewerEins = MySeitenzahl

    End Function

    Public Function GetSeiteEins() As Integer
        GetSeiteEins = ViewerEins
    End Function

    Private Sub ucRaster2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Dim MyLM As New GdPicture12.LicenseManager
        MyLM.RegisterKEY("YOUR-GDPICTURE-LICENSE-KEY")
        MyLM.RegisterKEY("YOUR-SECOND-GDPICTURE-LICENSE-KEY")

        On Error Resume Next
        ' Layout is left alone while a video or archive is loading. Otherwise the panel is moved
        ' to the origin and the grid restarts at page 1.
        If VideoIsLoading = True Then
            Exit Sub
        End If

        If ArchivIsLoading = True Then
            Exit Sub
        End If
        FlowPanel.Left = 0
        FlowPanel.Top = 0
        ViewerEins = 1
        SetRaster(LetztesRaster, "")


    End Sub

    Private Sub ucRaster2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


        ' Errors are ignored line by line, and nothing is restyled or resized while loading.
        On Error Resume Next
        If VideoIsLoading = True Then
            Exit Sub
        End If

        If ArchivIsLoading = True Then
            Exit Sub
        End If
        GUI.LoadUserControlStyle(Me)

        DoResize()


    End Sub

    Public Sub DoResize()

        ' A failing placement is skipped and the rest still run. The nav bar sits at the bottom,
        ' centred: for an 800 wide control and a 300 wide bar, Left is 250.
        On Error Resume Next
        navBar.Top = Me.Height - navBar.Height
        navBar.Left = (Me.Width - navBar.Width) / 2

        rasterBar.Top = navBar.Top
        ' The raster bar is right aligned and pushed 3 pixels past the right edge.
        rasterBar.Left = Me.Width - (rasterBar.Width) + 3

        pnlVideo.Top = navBar.Top
        pnlVideo.Left = 5

        VideoBar.Top = navBar.Top
        VideoBar.Left = pnlVideo.Width + 20

        FlowPanel.Width = Me.Width
        ' The flow panel overlaps the nav bar by 2 pixels, and vcx is kept 10 pixels smaller in
        ' width and height.
        FlowPanel.Height = Me.Height - navBar.Height + 2


        vcx.Left = 0
        vcx.Top = 0
        vcx.Width = FlowPanel.Width - 10
        vcx.Height = FlowPanel.Height - 10

        SetRaster(LetztesRaster, "")
    End Sub


    Public Sub DoRotate()
        Bearbeitet = True

        ' Only Viewer1 is turned, 90 degrees clockwise.
        Viewer1.Rotate(Drawing.RotateFlipType.Rotate90FlipNone)

    End Sub

    Public Sub ClearViewer()
        Dim i As Integer
        ControlName = ""

        Viewer1.Clear()
        Viewer2.Clear()
        Viewer3.Clear()
        Viewer4.Clear()
        Viewer5.Clear()
        Viewer6.Clear()
        Viewer7.Clear()
        Viewer8.Clear()
        Viewer9.Clear()


        ' The count is read once when the loop starts and index 0 is deleted on each pass, so
        ' every annotation goes. With no annotations the body never runs.
        For i = 1 To Viewer1.GetAnnotationCount
            Viewer1.DeleteAnnotation(0)
        Next
        For i = 1 To Viewer2.GetAnnotationCount
            Viewer2.DeleteAnnotation(0)

        Next
        For i = 1 To Viewer3.GetAnnotationCount
            Viewer3.DeleteAnnotation(0)
        Next
        For i = 1 To Viewer4.GetAnnotationCount
            Viewer4.DeleteAnnotation(0)
        Next
        For i = 1 To Viewer5.GetAnnotationCount
            Viewer5.DeleteAnnotation(0)
        Next
        For i = 1 To Viewer6.GetAnnotationCount
            Viewer6.DeleteAnnotation(0)

        Next
        For i = 1 To Viewer7.GetAnnotationCount
            Viewer7.DeleteAnnotation(0)
        Next
        For i = 1 To Viewer8.GetAnnotationCount
            Viewer8.DeleteAnnotation(0)

        Next
        For i = 1 To Viewer9.GetAnnotationCount
            Viewer9.DeleteAnnotation(0)
        Next
        Bearbeitet = False
        Label4.Text = "Kein Inhalt"
    End Sub

End Class
