' Manages the multi-page grid of this viewer control. The grid has up to nine GdPicture viewers,
' and the viewer numbered N shows page ViewerEins + N - 1. LetztesRaster holds how many viewers
' are in use, and Seitenanzahl bounds paging. The size labels change LetztesRaster, and the arrow
' picture boxes page by a whole grid. Double-clicking an empty viewer jumps to its page in single
' view. Context-menu items rotate or mirror the page behind the clicked viewer, either as an
' imaging image or as a PDF page. Every change ends in SetRaster, which redraws from the shared
' ViewerEins, LetztesRaster and the loaded documents.
Imports GdPicture12
Imports GdPicture12.Annotations

Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

#Region "Variablen"
#End Region

#Region "Funktionen"
    ''' <summary>
    ''' Highlights the grid-size labels as a bar: every label up to and including the active size
    ''' turns orange and the larger ones turn white. For LetztesRaster = 4, lblR1 to lblR4 are
    ''' orange and lblR6 and lblR9 are white. A value other than 1, 2, 3, 4, 6 or 9 matches no
    ''' branch and leaves the colours as they were.
    ''' </summary>
    Private Sub SetzeFarbeKästchen()
        If LetztesRaster = 1 Then
            lblR1.BackColor = Color.Orange
            lblR2.BackColor = Color.White
            lblR3.BackColor = Color.White
            lblR4.BackColor = Color.White
            lblR6.BackColor = Color.White
            lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 2 Then
            lblR1.BackColor = Color.Orange
            lblR2.BackColor = Color.Orange
            lblR3.BackColor = Color.White
            lblR4.BackColor = Color.White
            lblR6.BackColor = Color.White
            lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 3 Then
            lblR1.BackColor = Color.Orange
            lblR2.BackColor = Color.Orange
            lblR3.BackColor = Color.Orange
            lblR4.BackColor = Color.White
            lblR6.BackColor = Color.White
            lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 4 Then
            lblR1.BackColor = Color.Orange
            lblR2.BackColor = Color.Orange
            lblR3.BackColor = Color.Orange
            lblR4.BackColor = Color.Orange
            lblR6.BackColor = Color.White
            lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 6 Then
            lblR1.BackColor = Color.Orange
            lblR2.BackColor = Color.Orange
            lblR3.BackColor = Color.Orange
            lblR4.BackColor = Color.Orange
            lblR6.BackColor = Color.Orange
            lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 9 Then
            lblR1.BackColor = Color.Orange
            lblR2.BackColor = Color.Orange
            lblR3.BackColor = Color.Orange
            lblR4.BackColor = Color.Orange
            lblR6.BackColor = Color.Orange
            lblR9.BackColor = Color.Orange
        End If
    End Sub
#End Region

#Region "Ereignisse"
    ''' <summary>
    ''' Styles a newly drawn annotation as red text at size 12. The annotation is taken from the
    ''' viewer's current selection, not from the AnnotationIdx argument. Assigning it to an
    ''' AnnotationRuler variable throws when it is another annotation type, and the empty Catch
    ''' swallows that or any other failure, so non-ruler annotations keep their default look.
    ''' </summary>
    Private Sub Viewer1_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer1.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer1.GetAnnotationFromIdx(Viewer1.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on a viewer that holds annotations does nothing, so work with annotations
    ''' never changes the layout. Otherwise it switches to single view. Viewer1 already shows page
    ''' ViewerEins, so the start page stays as it is.
    ''' </summary>
    Private Sub Viewer1_DoubleClick(sender As Object, e As EventArgs) Handles Viewer1.DoubleClick
        If Viewer1.GetAnnotationCount > 0 Then
            'Nix
        Else
            ' The empty string passed to SetRaster is the same in every call in this file.
            SetRaster(1, "")
            ' Focus goes back to Viewer1, because the single view shows its page there.
            Viewer1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same styling as the Viewer1 handler: only ruler annotations are recoloured, and failures are
    ''' silently ignored.
    ''' </summary>
    Private Sub Viewer2_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer2.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer2.GetAnnotationFromIdx(Viewer2.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer2 shows page ViewerEins + 1, so double-clicking it makes that page the start page and
    ''' shows it alone in Viewer1.
    ''' </summary>
    Private Sub Viewer2_DoubleClick(sender As Object, e As EventArgs) Handles Viewer2.DoubleClick
        If Viewer2.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            ' Guards against viewers beyond the last page. With ViewerEins = 6 and Seitenanzahl =
            ' 6, page 7 does not exist, so the double-click is ignored.
            If ViewerEins + 1 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 1
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ruler styling for Viewer3, identical to the other viewers.
    ''' </summary>
    Private Sub Viewer3_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer3.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer3.GetAnnotationFromIdx(Viewer3.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer3 shows page ViewerEins + 2. This offset must stay one less than the viewer number, or
    ''' the jump lands on the wrong page.
    ''' </summary>
    Private Sub Viewer3_DoubleClick(sender As Object, e As EventArgs) Handles Viewer3.DoubleClick
        If Viewer3.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            ' Example: ViewerEins = 5, Seitenanzahl = 6. 5 + 2 = 7 exceeds 6, so nothing happens.
            ' With Seitenanzahl = 8 the start page becomes 7 in single view.
            If ViewerEins + 2 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 2
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ruler styling for Viewer4, identical to the other viewers.
    ''' </summary>
    Private Sub Viewer4_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer4.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer4.GetAnnotationFromIdx(Viewer4.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer4 shows page ViewerEins + 3, which becomes the new start page for the single view when
    ''' it exists.
    ''' </summary>
    Private Sub Viewer4_DoubleClick(sender As Object, e As EventArgs) Handles Viewer4.DoubleClick
        If Viewer4.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            If ViewerEins + 3 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 3
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ruler styling for Viewer5, identical to the other viewers.
    ''' </summary>
    Private Sub Viewer5_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer5.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer5.GetAnnotationFromIdx(Viewer5.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer5 shows page ViewerEins + 4. The jump only happens while that page number is at most
    ''' Seitenanzahl.
    ''' </summary>
    Private Sub Viewer5_DoubleClick(sender As Object, e As EventArgs) Handles Viewer5.DoubleClick
        If Viewer5.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            If ViewerEins + 4 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 4
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ruler styling for Viewer6, identical to the other viewers.
    ''' </summary>
    Private Sub Viewer6_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer6.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer6.GetAnnotationFromIdx(Viewer6.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer6 shows page ViewerEins + 5. It is reachable only in the six- and nine-page grids,
    ''' which are the only ones whose SetzeFarbeKästchen branch colours lblR6.
    ''' </summary>
    Private Sub Viewer6_DoubleClick(sender As Object, e As EventArgs) Handles Viewer6.DoubleClick
        If Viewer6.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            If ViewerEins + 5 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 5
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ruler styling for Viewer7, identical to the other viewers.
    ''' </summary>
    Private Sub Viewer7_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer7.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer7.GetAnnotationFromIdx(Viewer7.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer7 shows page ViewerEins + 6, which becomes the single-view page when it exists.
    ''' </summary>
    Private Sub Viewer7_DoubleClick(sender As Object, e As EventArgs) Handles Viewer7.DoubleClick
        If Viewer7.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            If ViewerEins + 6 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 6
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ruler styling for Viewer8, identical to the other viewers.
    ''' </summary>
    Private Sub Viewer8_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer8.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer8.GetAnnotationFromIdx(Viewer8.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer8 shows page ViewerEins + 7, which becomes the single-view page when it exists.
    ''' </summary>
    Private Sub Viewer8_DoubleClick(sender As Object, e As EventArgs) Handles Viewer8.DoubleClick
        If Viewer8.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            If ViewerEins + 7 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 7
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ruler styling for Viewer9, identical to the other viewers.
    ''' </summary>
    Private Sub Viewer9_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer9.AnnotationAddedByUser
        Try
            Dim ruler As AnnotationRuler = Viewer9.GetAnnotationFromIdx(Viewer9.GetSelectedAnnotationIdx())
            ruler.ForeColor = Color.Red
            ruler.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer9 shows page ViewerEins + 8, the last cell of the nine-page grid. It becomes the
    ''' single-view page when that page exists.
    ''' </summary>
    Private Sub Viewer9_DoubleClick(sender As Object, e As EventArgs) Handles Viewer9.DoubleClick
        If Viewer9.GetAnnotationCount > 0 Then
            'nix auch ned
        Else
            If ViewerEins + 8 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 8
                SetRaster(1, "")
                Viewer1.Focus()
            End If
        End If
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        NavigateForward()
    End Sub

    ''' <summary>
    ''' Pages forward by one full grid, and only when the first page of the next grid exists.
    ''' Example: Seitenanzahl = 10 and LetztesRaster = 4. The start page moves 1 to 5, then 5 to 9,
    ''' then stays at 9 because 13 &gt; 10. The last grid therefore shows pages 9 and 10.
    ''' </summary>
    Public Sub NavigateForward()
        If ViewerEins + LetztesRaster <= Seitenanzahl Then
            ViewerEins = ViewerEins + LetztesRaster
            SetRaster(LetztesRaster, "")
        End If
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        NavigateBack()
    End Sub

    ''' <summary>
    ''' Pages back by one full grid and never goes below page 1. When already on page 1 it does
    ''' nothing, so no needless redraw happens.
    ''' </summary>
    Public Sub NavigateBack()
        If ViewerEins = 1 Then

        Else
            ' Clamps a partial step. With ViewerEins = 3 and LetztesRaster = 4, 3 - 4 = -1, so the
            ' start becomes 1 instead of a negative page. With ViewerEins = 9 the start becomes 5.
            If ViewerEins - LetztesRaster < 1 Then
                ViewerEins = 1
                SetRaster(LetztesRaster, "")
            Else
                ViewerEins = ViewerEins - LetztesRaster
                SetRaster(LetztesRaster, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each size label stores its grid size in LetztesRaster before redrawing. Paging and the
    ''' context-menu redraws all reuse that value. ViewerEins is left unchanged, so the current
    ''' first page stays first in the new layout.
    ''' </summary>
    Private Sub lblR1_Click(sender As Object, e As EventArgs) Handles lblR1.Click
        LetztesRaster = 1
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR2_Click(sender As Object, e As EventArgs) Handles lblR2.Click
        LetztesRaster = 2
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR3_Click(sender As Object, e As EventArgs) Handles lblR3.Click
        LetztesRaster = 3
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR4_Click(sender As Object, e As EventArgs) Handles lblR4.Click
        LetztesRaster = 4
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR6_Click(sender As Object, e As EventArgs) Handles lblR6.Click
        LetztesRaster = 6
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR9_Click(sender As Object, e As EventArgs) Handles lblR9.Click
        LetztesRaster = 9
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Hovering gives Viewer1 the input focus without a click, and records it in ControlName for
    ''' code that reads which viewer is active.
    ''' </summary>
    Private Sub Viewer1_MouseEnter(sender As Object, e As EventArgs) Handles Viewer1.MouseEnter
        Viewer1.Focus()
        ControlName = "Viewer1"
    End Sub

    ''' <summary>
    ''' Rotates the page under the right-clicked viewer by 90 degrees. One context menu serves all
    ''' viewers, and its SourceControl names the viewer that opened it. On Error Resume Next makes
    ''' every failing statement continue with the next one, so the save and the redraw at the end
    ''' run even if a step fails.
    ''' </summary>
    Private Sub RotierenUm90ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RotierenUm90ToolStripMenuItem.Click
        On Error Resume Next
        Dim myItem As ToolStripMenuItem
        myItem = CType(sender, ToolStripMenuItem)
        Dim myConMenu As ContextMenuStrip
        Dim i As Integer
        myConMenu = CType(myItem.Owner, ContextMenuStrip)

        ' Maps the viewer to a zero-based index i = ViewerEins + N - 2, where N is the viewer
        ' number. Example: ViewerEins = 5, right-click on Viewer3, so i = 6. That selects
        ' myImageID(6) for images, or PDF page 7 (which is ViewerEins + 2) through SelectPage(i +
        ' 1).
        If myConMenu.SourceControl.Name = "Viewer1" Then
            i = ViewerEins - 1
            ' A PDF page count of zero is taken to mean the pages are separate images held in
            ' myImageID, so the image is rotated. Otherwise the page in oGDPicturePDF is rotated.
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                ' PDF pages are one-based, while myImageID is indexed from zero, hence i + 1.
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer2" Then
            i = ViewerEins
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer3" Then
            i = ViewerEins + 1
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer4" Then
            i = ViewerEins + 2
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer5" Then
            i = ViewerEins + 3
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer6" Then
            i = ViewerEins + 4
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer7" Then
            i = ViewerEins + 5
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer8" Then
            i = ViewerEins + 6
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer9" Then
            i = ViewerEins + 7
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(90)
            End If
        End If
        ' The rotation is persisted first, and then the grid is redrawn with the current size and
        ' start page so the viewers show the changed page.
        SaveChangesToDatabase()
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Same flow as the 90-degree item, but turns the page by 180 degrees, both for images and for
    ''' PDF pages.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        On Error Resume Next
        Dim myItem As ToolStripMenuItem
        myItem = CType(sender, ToolStripMenuItem)
        Dim myConMenu As ContextMenuStrip
        Dim i As Integer
        myConMenu = CType(myItem.Owner, ContextMenuStrip)

        ' The index mapping must stay identical to the other context-menu handlers. Viewer1 gives
        ' i = ViewerEins - 1, and each following viewer adds one.
        If myConMenu.SourceControl.Name = "Viewer1" Then
            i = ViewerEins - 1
            ' No PDF pages loaded, so the image in myImageID(i) is turned 180 degrees. Otherwise
            ' PDF page i + 1 is selected and rotated.
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer2" Then
            i = ViewerEins
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer3" Then
            i = ViewerEins + 1
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer4" Then
            i = ViewerEins + 2
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer5" Then
            i = ViewerEins + 3
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer6" Then
            i = ViewerEins + 4
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer7" Then
            i = ViewerEins + 5
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer8" Then
            i = ViewerEins + 6
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer9" Then
            i = ViewerEins + 7
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.RotatePage(180)
            End If
        End If
        ' Save, then redraw, as in the 90-degree handler.
        SaveChangesToDatabase()
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Mirrors the page under the right-clicked viewer. Images get RotateNoneFlipX, and PDF pages
    ''' go through FlipPage with only its first flag set. The error handling and the index mapping
    ''' are as in the rotate handlers.
    ''' </summary>
    Private Sub SpiegelnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpiegelnToolStripMenuItem.Click
        On Error Resume Next
        Dim myItem As ToolStripMenuItem
        myItem = CType(sender, ToolStripMenuItem)
        Dim myConMenu As ContextMenuStrip
        Dim i As Integer
        myConMenu = CType(myItem.Owner, ContextMenuStrip)

        ' Example: ViewerEins = 1 and Viewer1 clicked, so i = 0. The first image is flipped, or
        ' PDF page 1.
        If myConMenu.SourceControl.Name = "Viewer1" Then
            i = ViewerEins - 1
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer2" Then
            i = ViewerEins
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer3" Then
            i = ViewerEins + 1
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer4" Then
            i = ViewerEins + 2
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer5" Then
            i = ViewerEins + 3
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer6" Then
            i = ViewerEins + 4
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer7" Then
            i = ViewerEins + 5
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer8" Then
            i = ViewerEins + 6
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        ElseIf myConMenu.SourceControl.Name = "Viewer9" Then
            i = ViewerEins + 7
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), System.Drawing.RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDF.SelectPage(i + 1)
                oGDPicturePDF.FlipPage(True, False)
            End If
        End If
        ' The flip is saved and the grid redrawn, so every viewer reflects the stored state.
        SaveChangesToDatabase()
        SetRaster(LetztesRaster, "")
    End Sub

#End Region

End Class
