' Manages a right-hand viewer control with nine GdPicture viewers (Viewer1 to Viewer9), a flow
' panel, a video control and navigation, raster and video bars. The Load and Resize handlers
' return early while a video or archive is loading. Otherwise they lay out the bars and panels and
' re-apply the last raster through SetRaster. The flag Bearbeitet is shared state: DoRotate sets
' it and ClearViewer resets it. ViewerEins holds the page number of the first viewer and is read
' and written through SetSeiteEins and GetSeiteEins.
Imports System.Drawing.Imaging
Imports GdPicture12

Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

    ' Letzter Raster

    ' Seitenzahl des ersten Viewers im raster / oder einfacher Viewer

    ' Zeigt an ob Viewer neu geladen werden muss

    ' Zeigt an ob Video vorhanden ist

    ' Name des Controls (für spätere prüfmethode)

    ' Status Bearbeitet
    Public Function GetStateBearbeitet() As Boolean
        Return Bearbeitet
    End Function

    ' Status Bearbeitet
    Public Sub SetStateBearbeitet(ByVal Value As Boolean)
        Bearbeitet = Value
    End Sub

    ' Video vorhanden setzen
    Public Sub SetVideoVorhanden(ByVal Wert As Boolean)
        VideoVorhanden = Wert
    End Sub
    ''' <summary>
    ''' Does nothing while the form frmImage is loaded. Otherwise it burns the annotations of each
    ''' viewer that has any into its page. An exception from one viewer skips all later viewers
    ''' without notice.
    ''' </summary>
    Public Sub DoAnnBurn()

        If GUI.IsFormLoaded("frmImage") = False Then

            Try
                If Viewer1.GetAnnotationCount <> 0 Then
                    Viewer1.BurnAnnotationsToPage(False)
                End If
                If Viewer2.GetAnnotationCount <> 0 Then
                    Viewer2.BurnAnnotationsToPage(False)
                End If
                If Viewer3.GetAnnotationCount <> 0 Then
                    Viewer3.BurnAnnotationsToPage(False)
                End If
                If Viewer4.GetAnnotationCount <> 0 Then
                    Viewer4.BurnAnnotationsToPage(False)
                End If
                If Viewer5.GetAnnotationCount <> 0 Then
                    Viewer5.BurnAnnotationsToPage(False)
                End If
                If Viewer6.GetAnnotationCount <> 0 Then
                    Viewer6.BurnAnnotationsToPage(False)
                End If
                If Viewer7.GetAnnotationCount <> 0 Then
                    Viewer7.BurnAnnotationsToPage(False)
                End If
                If Viewer8.GetAnnotationCount <> 0 Then
                    Viewer8.BurnAnnotationsToPage(False)
                End If
                If Viewer9.GetAnnotationCount <> 0 Then
                    Viewer9.BurnAnnotationsToPage(False)
                End If
            Catch

            End Try
        End If
    End Sub

    ' Lädt Viewer in Row
    Public Sub DoLoad()
        ' Lade Raster
        SetSeiteEins(1)
        ' The first page is reset to 1 before the last raster is re-applied, so the rebuilt grid
        ' starts at page one.
        SetRaster(LetztesRaster, "")
    End Sub

    ' Setzt Zoom Modus
    Public Sub SetViewerZoomMode(ByVal MyMode As GdPicture12.ViewerZoomMode)

        ' The same mode goes to all nine viewers, so the zoom behaviour matches across the grid.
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

    ' Setzt seite eins im Raster
    Public Function SetSeiteEins(ByVal MySeitenzahl As Integer) As Boolean
        ' Only stores the page number shown in the first viewer of the raster or in the single
        ' viewer.
        ViewerEins = MySeitenzahl
    End Function

    ' Setzt seite eins im Raster
    Public Function GetSeiteEins(Optional ByVal Egal As String = "1") As Integer
        ' The parameter Egal is ignored, and the stored number is returned unchanged.
        Return ViewerEins
    End Function

    Private Sub ucRaster2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing line is skipped and execution continues with the next one.
        On Error Resume Next

        ' Prüfen ob Video oder Archiv bereits geladen wird
        If VideoIsLoading = True Then Exit Sub
        ' While a video or archive is loading, the panel position and raster are not set here.
        If ArchivIsLoading = True Then Exit Sub

        FlowPanel.Left = 0
        FlowPanel.Top = 0
        ViewerEins = 1

        ' Lade Raster
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub ucRaster2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Prüfen ob Video oder Archiv bereits geladen wird
        If VideoIsLoading = True Then Exit Sub
        If ArchivIsLoading = True Then Exit Sub

        ' The style is applied before the layout is recomputed.
        GUI.LoadUserControlStyle(Me)
        DoResize()

    End Sub

    Public Sub DoResize()

        On Error Resume Next

        navBar.Top = Me.Height - navBar.Height
        ' Centres navBar horizontally. For example, a width of 800 with navBar at 200 gives Left =
        ' 300.
        navBar.Left = (Me.Width - navBar.Width) / 2

        rasterBar.Top = navBar.Top
        ' Right-aligns rasterBar so that it reaches 3 pixels past the right edge.
        rasterBar.Left = Me.Width - rasterBar.Width + 3

        pnlVideo.Top = navBar.Top
        pnlVideo.Left = 5

        VideoBar.Top = navBar.Top
        ' VideoBar starts 20 pixels after the width of pnlVideo. Because pnlVideo sits at Left 5,
        ' this leaves a 15 pixel gap.
        VideoBar.Left = pnlVideo.Width + 20

        FlowPanel.Width = Me.Width
        ' FlowPanel fills the area above navBar and overlaps it by 2 pixels. For example, a height
        ' of 600 with navBar at 40 gives 562.
        FlowPanel.Height = Me.Height - navBar.Height + 2

        ' Videoviewer
        vcx.Left = 0
        vcx.Top = 0
        ' The video control is inset by 10 pixels from the right and bottom of FlowPanel.
        vcx.Width = FlowPanel.Width - 10
        vcx.Height = FlowPanel.Height - 10


        ' Lade Raster
        SetRaster(LetztesRaster, "")

    End Sub

    'rotate the current page 
    Public Sub DoRotate()

        ' Bool setzen
        Bearbeitet = True

        ' Only Viewer1 is rotated, 90 degrees clockwise without flipping.
        Viewer1.Rotate(RotateFlipType.Rotate90FlipNone)

    End Sub
    Public Sub ClearViewer()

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

        Dim i As Integer

        ' The upper bound is read once when the loop starts, and each pass deletes index 0. For
        ' example, a count of 3 gives three deletions at index 0 and removes every annotation.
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

        ' Bool Setzen
        Bearbeitet = False


        ' Shows "Kein Inhalt" so the label reports that the viewers are empty.
        Label4.Text = "Kein Inhalt"
    End Sub

End Class
