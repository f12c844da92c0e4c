' Holds the state and layout of a nine-viewer page grid for local images (Viewer1 to Viewer9) and
' hands its work to those viewers and to GdPicture imaging. Image handles live in LocalImageID,
' filled one slot at a time through SetImageID and freed together by ClearViewerImageRAM.
' ViewerEins and LetztesRaster feed SetRaster, which Load, DoLoad and DoResize all call after
' changing the layout. While ArchivIsLoading is True, the load and resize handlers return early
' and leave the layout untouched.
Partial Public Class ucViewerLocal
    Inherits System.Windows.Forms.UserControl

    Public Sub SetVideoVorhanden(ByVal Wert As Boolean)

        VideoVorhanden = Wert

    End Sub

    ''' <summary>
    ''' Index is not checked here, so a value outside the array's bounds throws.
    ''' </summary>
    Public Sub SetImageID(ByVal Index As Integer, ByVal Wert As Integer)

        LocalImageID(Index) = Wert

    End Sub

    Public Function getImageID() As Integer()

        Return LocalImageID

    End Function

    ''' <summary>
    ''' Walks slots 0 through 199 and releases only the non-zero handles, treating 0 as an empty
    ''' slot, then zeroes each released slot so a second call skips it.
    ''' </summary>
    Public Sub ClearViewerImageRAM()

        Dim Counter As Integer

        Counter = 0
        Do
            If LocalImageID(Counter) <> 0 Then
                oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(Counter))
                LocalImageID(Counter) = 0
            End If
            Counter = Counter + 1
        Loop Until Counter > 199

        If LocalImageIDTemp <> 0 Then
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageIDTemp)
        End If

    End Sub

    ''' <summary>
    ''' The burn is attempted only on viewers that report annotations. A single Try covers all nine,
    ''' so the first exception is swallowed and the viewers after it are not burned.
    ''' </summary>
    Public Sub DoAnnBurn()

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
            ' Wurscht
        End Try

    End Sub

    Public Sub DoLoad()

        SetSeiteEins(1)
        SetRaster(LetztesRaster, "")

    End Sub

    Public Sub SetViewerZoomMode(ByVal MyMode As GdPicture12.ViewerZoomMode)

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
    ''' Only stores the value; nothing here refreshes the viewers, so callers such as DoLoad follow
    ''' it with SetRaster.
    ''' </summary>
    Public Function SetSeiteEins(ByVal MySeitenzahl As Integer) As Boolean

        ViewerEins = MySeitenzahl

    End Function

    Public Function GetSeiteEins(Optional ByVal Egal As String = "1") As Integer

        GetSeiteEins = ViewerEins

    End Function

    Private Sub ucRaster2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With Resume Next, a failing step is skipped and the next one still runs.
        On Error Resume Next

        If ArchivIsLoading = True Then
            Return
        End If

        FlowPanel.Left = 0
        FlowPanel.Top = 0
        ViewerEins = 1
        SetRaster(LetztesRaster, "")

    End Sub

    Private Sub ucRaster2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next

        If ArchivIsLoading = True Then
            Return
        End If

        ' Keeps the label readable on a white background; any other color leaves its ForeColor as
        ' it was.
        If Me.BackColor = Color.White Then
            Label4.ForeColor = Color.DimGray
        End If

        DoResize()

    End Sub

    Public Sub DoResize()
        On Error Resume Next

        If ArchivIsLoading = True Then
            Return
        End If

        navBar.Top = Me.Height - navBar.Height
        ' CInt rounds halves to even, so a width of 801 with a 300-wide bar gives 250.5 and then
        ' Left = 250.
        navBar.Left = CInt((Me.Width - navBar.Width) / 2)
        rasterBar.Top = navBar.Top
        rasterBar.Left = Me.Width - rasterBar.Width + 3
        FlowPanel.Width = Me.Width
        ' The panel is 2 pixels taller than the space above navBar, so it reaches slightly under
        ' the bar.
        FlowPanel.Height = Me.Height - navBar.Height + 2
        SetRaster(LetztesRaster, "")

    End Sub

    ''' <summary>
    ''' Only Viewer1 is rotated, by 90 degrees, and the change is flagged in Bearbeitet.
    ''' </summary>
    Public Sub DoRotate()

        Bearbeitet = True
        Viewer1.Rotate(RotateFlipType.Rotate90FlipNone)

    End Sub

    Public Sub ClearViewer()

        Dim Counter As Integer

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

        ' The upper bound is read once when the loop starts, so a count of 3 deletes the first
        ' annotation three times.
        For Counter = 1 To Viewer1.GetAnnotationCount
            Viewer1.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer2.GetAnnotationCount
            Viewer2.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer3.GetAnnotationCount
            Viewer3.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer4.GetAnnotationCount
            Viewer4.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer5.GetAnnotationCount
            Viewer5.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer6.GetAnnotationCount
            Viewer6.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer7.GetAnnotationCount
            Viewer7.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer8.GetAnnotationCount
            Viewer8.DeleteAnnotation(0)
        Next

        For Counter = 1 To Viewer9.GetAnnotationCount
            Viewer9.DeleteAnnotation(0)
        Next

        Label4.Text = "Kein Inhalt"

    End Sub

End Class
