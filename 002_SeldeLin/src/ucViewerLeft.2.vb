' Manages a control that shows pages in a grid of nine viewers (Viewer1 to Viewer9), with
' navigation, grid and video bars along the bottom edge. Most methods apply the same step to all
' nine viewers, such as the zoom mode, burning annotations or clearing. The first page number
' (ViewerEins) and the edited flag (Bearbeitet) are shared state. Load, resize and DoLoad redraw
' the grid through SetRaster with the layout kept in LetztesRaster. Load and resize do nothing
' while a video or archive is loading.
Imports System.Drawing.Drawing2D
Imports GdPicture12
Imports System.Data.SqlClient
Imports ComponentPro.Cryptography
Imports ComponentPro.X509
Imports ComponentPro

Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    ' Das aktuelle Bild-Raster


    Public Function GetStateBearbeitet() As Boolean
        ' DoRotate sets this flag to True and ClearViewer sets it back to False.
        GetStateBearbeitet = Bearbeitet
    End Function

    Public Sub SetStateBearbeitet(ByVal Value As Boolean)
        Bearbeitet = Value
    End Sub


    ''' <summary>
    ''' Only stores the flag; no other method here reads it.
    ''' </summary>
    Sub SetVideoVorhanden(ByVal Wert As Boolean)
        VideoVorhanden = Wert
    End Sub
#Region "Anmerkungen"

    ' Die Funkton fügt die Anmerkungen dem Dokument als feste Layerteile hinzu
    Public Sub DoAnnBurn()

        ' Burning is skipped entirely while the form "frmImage" is open.
        If GUI.IsFormLoaded("frmImage") Then
            Exit Sub
        End If

        ' An exception from one viewer stops the viewers after it, and the empty Catch discards
        ' the exception.
        Try
            ' Viewers without annotations are skipped, and every burn passes False.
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

    End Sub
#End Region

    ''' <summary>
    ''' Resets the first page to 1 before redrawing, so the grid starts at the beginning.
    ''' </summary>
    Public Sub DoLoad()

        SetSeiteEins(1)
        SetRaster(LetztesRaster, "")

    End Sub


    ''' <summary>
    ''' All nine viewers always get the same zoom mode.
    ''' </summary>
    Public Sub SetViewerZoomMode(ByVal MyMode As ViewerZoomMode)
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
    ''' <summary>
    ''' Stores the page number shown in the first grid cell, which GetSeiteEins returns.
    ''' </summary>
    Public Function SetSeiteEins(ByVal MySeitenzahl As Integer) As Boolean
        ' Die Funktion setzt die Zahl für die erste Seite des Rasters

        ViewerEins = MySeitenzahl

    End Function
    Public Function GetSeiteEins(Optional ByVal Egal As String = "1") As Integer
        ' Die Funktion gibt die Zahl der ersten Seite des Rasters zurück
        GetSeiteEins = ViewerEins
    End Function

    Private Sub ucRaster2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any failing step is skipped and the handler goes on with the next line.
        On Error Resume Next

        ' No layout is done while a video or archive is loading.
        If VideoIsLoading = True Then
            Exit Sub
        End If

        If ArchivIsLoading = True Then
            Exit Sub
        End If

        ' The viewer panel is moved to the top left corner and the page reset to 1 before the grid
        ' is built.
        FlowPanel.Left = 0
        FlowPanel.Top = 0
        ViewerEins = 1
        SetRaster(LetztesRaster, "")

    End Sub

    Private Sub ucRaster2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next

        ' Wenn der Archiv-Viewer / Video gerade geladen wird, dann Exit Sub
        If VideoIsLoading = True Then
            Exit Sub
        End If
        If ArchivIsLoading = True Then
            Exit Sub
        End If

        ' The style is applied again on each resize, before the layout.
        GUI.LoadUserControlStyle(Me)

        DoResize()

    End Sub


    ''' <summary>
    ''' Lays out the control from its current size. For example, with a 800x600 control and a 300x40
    ''' navBar, navBar goes to Top 560 and Left 250, and the raster bar is right-aligned, extending
    ''' 3 pixels past the edge.
    ''' </summary>
    Public Sub DoResize()

        On Error Resume Next

        navBar.Top = Me.Height - navBar.Height
        navBar.Left = (Me.Width - navBar.Width) / 2

        rasterBar.Top = navBar.Top
        rasterBar.Left = Me.Width - rasterBar.Width + 3

        pnlVideo.Top = navBar.Top
        pnlVideo.Left = 5

        VideoBar.Top = navBar.Top
        VideoBar.Left = pnlVideo.Width + 20

        ' Viewer-Bereich
        FlowPanel.Width = Me.Width
        ' With the same numbers, FlowPanel gets 600 - 40 + 2 = 562, overlapping the bars by 2
        ' pixels.
        FlowPanel.Height = Me.Height - navBar.Height + 2

        ' Video-Bereich
        vcx.Left = 0
        vcx.Top = 0
        ' The video area is 10 pixels smaller than FlowPanel in each direction.
        vcx.Width = FlowPanel.Width - 10
        vcx.Height = FlowPanel.Height - 10

        ' The grid is redrawn with the new sizes after each layout.
        SetRaster(LetztesRaster, "")

    End Sub

    ''' <summary>
    ''' Only Viewer1 is rotated by 90 degrees.
    ''' </summary>
    Public Sub DoRotate()
        Bearbeitet = True
        Viewer1.Rotate(RotateFlipType.Rotate90FlipNone)
    End Sub
    Public Sub ClearViewer()

        Dim x As Integer
        Dim y As Integer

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

        ' The count is read once, then index 0 is removed that many times. Each deletion shortens
        ' the list, so after the loop no annotations remain.
        y = Viewer1.GetAnnotationCount

        For x = 1 To y
            Viewer1.DeleteAnnotation(0)
        Next

        y = Viewer2.GetAnnotationCount

        For x = 1 To y
            Viewer2.DeleteAnnotation(0)
        Next

        y = Viewer3.GetAnnotationCount

        For x = 1 To y
            Viewer3.DeleteAnnotation(0)
        Next

        y = Viewer4.GetAnnotationCount

        For x = 1 To y
            Viewer4.DeleteAnnotation(0)
        Next

        y = Viewer5.GetAnnotationCount

        For x = 1 To y
            Viewer5.DeleteAnnotation(0)
        Next

        y = Viewer6.GetAnnotationCount

        For x = 1 To y
            Viewer6.DeleteAnnotation(0)
        Next

        y = Viewer7.GetAnnotationCount

        For x = 1 To y
            Viewer7.DeleteAnnotation(0)
        Next

        y = Viewer8.GetAnnotationCount

        For x = 1 To y
            Viewer8.DeleteAnnotation(0)
        Next

        y = Viewer9.GetAnnotationCount

        For x = 1 To y
            Viewer9.DeleteAnnotation(0)
        Next

        ' The edited flag is reset, and the label shows that nothing is loaded.
        Bearbeitet = False
        Label4.Text = "Kein Inhalt"
    End Sub

End Class
