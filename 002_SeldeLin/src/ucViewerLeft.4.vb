' Handles input for a grid of up to nine GdPicture viewers that show consecutive pages, starting
' at page ViewerEins, with LetztesRaster pages per view (1, 2, 3, 4, 6 or 9). The layout labels,
' the forward and back picture boxes and double-clicks on a viewer change ViewerEins or
' LetztesRaster and then call SetRaster, so those fields must be set before that call. New ruler
' annotations in any viewer are restyled in red at font size 12. The context-menu rotations map
' the clicked viewer back to its page, rotate either the loaded image or the PDF page, call
' SaveChangesToDatabase and then SetRaster with the current layout.
Imports GdPicture12
Imports GdPicture12.Annotations
Imports SeldeLin.modFunktionen


Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Highlights the layout labels cumulatively: each label whose value is at most LetztesRaster
    ''' turns orange and the rest turn white. For example, LetztesRaster = 4 makes R1 to R4 orange
    ''' and leaves R6 and R9 white. A value outside 1, 2, 3, 4, 6 and 9 matches no branch and leaves
    ''' all colours as they were.
    ''' </summary>
    Private Sub SetzteFarbeKästchen()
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

    ''' <summary>
    ''' Restyles a newly added annotation when it is a ruler. It reads the viewer's selected
    ''' annotation rather than the AnnotationIdx argument, so it acts on whatever is selected at
    ''' that moment. If that annotation is not an AnnotationRuler, CType throws and the empty Catch
    ''' swallows the error, so other annotation types keep their default look.
    ''' </summary>
    Private Sub Viewer1_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer1.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer1.GetAnnotationFromIdx(Viewer1.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Calls SetRaster with 1 without moving ViewerEins, so the page Viewer1 already holds stays
    ''' the starting page. The zero-annotation check means a double-click is ignored while any
    ''' annotation exists on this viewer.
    ''' </summary>
    Private Sub Viewer1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer1.DoubleClick
        If Viewer1.GetAnnotationCount() <= 0 Then
            SetRaster(1, "")

            Viewer1.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same ruler restyling as for Viewer1, applied to Viewer2.
    ''' </summary>
    Private Sub Viewer2_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer2.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer2.GetAnnotationFromIdx(Viewer2.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ViewerK (K from 2 to 9) stands for page ViewerEins + K − 1, so its double-click advances
    ''' ViewerEins by K − 1 and calls SetRaster with 1, making that page the start. The bound check
    ''' skips pages past Seitenanzahl. For example, with ViewerEins = 5 and Seitenanzahl = 5,
    ''' Viewer2 would need page 6, so nothing happens. Focus goes back to Viewer1 afterwards.
    ''' </summary>
    Private Sub Viewer2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer2.DoubleClick
        If Viewer2.GetAnnotationCount() <= 0 Then
            If ViewerEins + 1 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 1
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same ruler restyling, applied to Viewer3.
    ''' </summary>
    Private Sub Viewer3_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer3.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer3.GetAnnotationFromIdx(Viewer3.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offset 2: with ViewerEins = 3, a double-click on Viewer3 starts the view at page 5, but only
    ''' if Seitenanzahl is at least 5.
    ''' </summary>
    Private Sub Viewer3_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer3.DoubleClick
        If Viewer3.GetAnnotationCount() <= 0 Then
            If ViewerEins + 2 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 2
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same ruler restyling, applied to Viewer4.
    ''' </summary>
    Private Sub Viewer4_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer4.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer4.GetAnnotationFromIdx(Viewer4.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offset 3: with ViewerEins = 1 and Seitenanzahl = 3, the check fails (1 + 3 &gt; 3), so the
    ''' double-click is ignored.
    ''' </summary>
    Private Sub Viewer4_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer4.DoubleClick
        If Viewer4.GetAnnotationCount() <= 0 Then
            If ViewerEins + 3 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 3
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same ruler restyling, applied to Viewer5.
    ''' </summary>
    Private Sub Viewer5_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer5.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer5.GetAnnotationFromIdx(Viewer5.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offset 4: with ViewerEins = 2 and Seitenanzahl = 6, the start moves to page 6, the last one
    ''' allowed.
    ''' </summary>
    Private Sub Viewer5_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer5.DoubleClick
        If Viewer5.GetAnnotationCount() <= 0 Then
            If ViewerEins + 4 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 4
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same ruler restyling, applied to Viewer6.
    ''' </summary>
    Private Sub Viewer6_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer6.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer6.GetAnnotationFromIdx(Viewer6.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offset 5, with the same bound check against Seitenanzahl before ViewerEins is changed.
    ''' </summary>
    Private Sub Viewer6_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer6.DoubleClick
        If Viewer6.GetAnnotationCount() <= 0 Then
            If ViewerEins + 5 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 5
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same ruler restyling, applied to Viewer7.
    ''' </summary>
    Private Sub Viewer7_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer7.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer7.GetAnnotationFromIdx(Viewer7.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offset 6: with ViewerEins = 4 and Seitenanzahl = 9, the start becomes page 10 only if it
    ''' exists, so here nothing changes.
    ''' </summary>
    Private Sub Viewer7_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer7.DoubleClick
        If Viewer7.GetAnnotationCount() <= 0 Then
            If ViewerEins + 6 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 6
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same ruler restyling, applied to Viewer8.
    ''' </summary>
    Private Sub Viewer8_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer8.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer8.GetAnnotationFromIdx(Viewer8.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offset 7, checked against Seitenanzahl in the same way.
    ''' </summary>
    Private Sub Viewer8_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer8.DoubleClick
        If Viewer8.GetAnnotationCount() <= 0 Then
            If ViewerEins + 7 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 7
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same ruler restyling, applied to Viewer9.
    ''' </summary>
    Private Sub Viewer9_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer9.AnnotationAddedByUser
        Try
            Dim annotation As AnnotationRuler = CType(Viewer9.GetAnnotationFromIdx(Viewer9.GetSelectedAnnotationIdx()), AnnotationRuler)
            annotation.ForeColor = Color.Red
            annotation.FontSize = 12

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Offset 8: with ViewerEins = 1 and a 9-page document, Viewer9 moves the start to page 9.
    ''' </summary>
    Private Sub Viewer9_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer9.DoubleClick
        If Viewer9.GetAnnotationCount() <= 0 Then
            If ViewerEins + 8 <= Seitenanzahl Then
                ViewerEins = ViewerEins + 8
                SetRaster(1, "")
                Viewer1.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Delegates to NavigateForward, which is Public, so other code can trigger the same step.
    ''' </summary>
    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox3.Click

        NavigateForward()

    End Sub
    ''' <summary>
    ''' Pages forward by one full view of LetztesRaster pages, but only when the new start page
    ''' still exists, and keeps the current layout. For example, with Seitenanzahl = 10 and
    ''' LetztesRaster = 4, ViewerEins 5 becomes 9. From 9, the target 13 is past 10, so nothing
    ''' changes.
    ''' </summary>
    Public Sub NavigateForward()
        If ViewerEins + LetztesRaster <= Seitenanzahl Then
            ViewerEins = ViewerEins + LetztesRaster
            SetRaster(LetztesRaster, "")
        End If

    End Sub
    ''' <summary>
    ''' Delegates to the public NavigateBack.
    ''' </summary>
    Private Sub PictureBox4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox4.Click
        NavigateBack()

    End Sub
    ''' <summary>
    ''' Pages back by LetztesRaster and clamps at page 1 rather than going below it. For example,
    ''' with LetztesRaster = 4, ViewerEins 9 becomes 5 and ViewerEins 3 becomes 1. When ViewerEins
    ''' is already 1, SetRaster is not called.
    ''' </summary>
    Public Sub NavigateBack()
        If ViewerEins <> 1 Then
            ' The early Return stops the subtraction below from also running after the clamp,
            ' which would push ViewerEins under 1.
            If ViewerEins - LetztesRaster < 1 Then
                ViewerEins = 1
                SetRaster(LetztesRaster, "")
                Return
            End If
            ViewerEins = ViewerEins - LetztesRaster
            SetRaster(LetztesRaster, "")
        End If
    End Sub
    ''' <summary>
    ''' Each layout label stores its value in LetztesRaster before calling SetRaster, because
    ''' NavigateForward, NavigateBack and both rotate handlers read that field later. ViewerEins
    ''' stays unchanged.
    ''' </summary>
    Private Sub lblR1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblR1.Click
        LetztesRaster = 1
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Two pages per view, same pattern.
    ''' </summary>
    Private Sub lblR2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblR2.Click
        LetztesRaster = 2
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Three pages per view, same pattern.
    ''' </summary>
    Private Sub lblR3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblR3.Click
        LetztesRaster = 3
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Four pages per view, same pattern.
    ''' </summary>
    Private Sub lblR4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblR4.Click
        LetztesRaster = 4
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Six pages per view; there is no label for five.
    ''' </summary>
    Private Sub lblR6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblR6.Click
        LetztesRaster = 6
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Nine pages per view, matching the nine viewers.
    ''' </summary>
    Private Sub lblR9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblR9.Click
        LetztesRaster = 9
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Focuses Viewer1 on hover and records its name in the shared ControlName field; no other
    ''' viewer sets ControlName in this code.
    ''' </summary>
    Private Sub Viewer1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer1.MouseEnter
        Viewer1.Focus()
        ControlName = "Viewer1"

    End Sub

    ''' <summary>
    ''' Rotates the page behind the right-clicked viewer by 90 degrees. Strip.SourceControl names
    ''' the viewer that opened the context menu, and spalte becomes the zero-based page index
    ''' ViewerEins + K − 2 for ViewerK. With no PDF pages loaded, the image myImageID(spalte) is
    ''' rotated; otherwise PDF page spalte + 1 is selected and rotated. For example, ViewerEins = 5
    ''' and Viewer3 give spalte 6 and PDF page 7.
    ''' </summary>
    Private Sub RotierenUm90ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RotierenUm90ToolStripMenuItem.Click
        ' On Error Resume Next sends any failing statement on to the next one, so
        ' SaveChangesToDatabase and SetRaster still run after an error.
        On Error Resume Next
        Dim Item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim Strip As ContextMenuStrip = DirectCast(Item.Owner, ContextMenuStrip)
        Dim spalte As Integer
        ' Viewer1 holds page ViewerEins, hence the zero-based index ViewerEins − 1.
        If Strip.SourceControl.Name = "Viewer1" Then
            spalte = ViewerEins - 1
            ' A PDF page count of zero selects the image path through myImageID instead of the PDF
            ' object.
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                ' GdPicture PDF page numbers start at 1, so the zero-based spalte is shifted up by
                ' one.
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer2" Then
            spalte = ViewerEins
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer3" Then
            spalte = ViewerEins + 1
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer4" Then
            spalte = ViewerEins + 2
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer5" Then
            spalte = ViewerEins + 3
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer6" Then
            spalte = ViewerEins + 4
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer7" Then
            spalte = ViewerEins + 5
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer8" Then
            spalte = ViewerEins + 6
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer9" Then
            spalte = ViewerEins + 7
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(90)
            End If
        End If

        ' Runs after every branch, including when no viewer name matched and nothing was rotated.
        SaveChangesToDatabase()

        ' ViewerEins and LetztesRaster are unchanged, so SetRaster brings back the same set of
        ' pages.
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Works like the 90-degree handler but rotates by 180 degrees, with the same viewer-to-page
    ''' mapping spalte = ViewerEins + K − 2. For example, ViewerEins = 1 and Viewer9 give spalte 8,
    ''' so either myImageID(8) or PDF page 9 is rotated.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem3.Click
        ' Errors fall through here as well, so the save and the SetRaster call at the end are
        ' always reached.
        On Error Resume Next
        Dim Item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim Strip As ContextMenuStrip = DirectCast(Item.Owner, ContextMenuStrip)
        Dim spalte As Integer
        If Strip.SourceControl.Name = "Viewer1" Then
            spalte = ViewerEins - 1
            ' Each branch makes the same image-or-PDF choice from the current PDF page count.
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer2" Then
            spalte = ViewerEins
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer3" Then
            spalte = ViewerEins + 1
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer4" Then
            spalte = ViewerEins + 2
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer5" Then
            spalte = ViewerEins + 3
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer6" Then
            spalte = ViewerEins + 4
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer7" Then
            spalte = ViewerEins + 5
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer8" Then
            spalte = ViewerEins + 6
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        ElseIf Strip.SourceControl.Name = "Viewer9" Then
            spalte = ViewerEins + 7
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                oGdPictureImaging.Rotate(myImageID(spalte), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(spalte + 1)
                oGDPicturePDFucViewerLeft.RotatePage(180)
            End If
        End If

        ' Called once, after whichever branch ran, before SetRaster shows the pages again with the
        ' current layout.
        SaveChangesToDatabase()

        SetRaster(LetztesRaster, "")
    End Sub
End Class
