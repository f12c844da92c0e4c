' Drives the paged grid of up to nine viewer panes. ViewerEins holds the page shown in Viewer1,
' LetztesRaster holds the chosen grid size, and Seitenanzahl bounds both. Grid-size labels change
' the size, the arrow picture boxes move one grid's worth of pages forward or back, and a
' double-click on a pane makes that pane's page the new first page; each of these paths ends in
' SetRaster, which redraws the panes. Context-menu handlers rotate or mirror the page under the
' right-clicked pane, either as a raster image in myImageID or as a page of the loaded PDF, then
' save and redraw. Annotations added by the user are restyled red at font size 12.
Imports NLog

Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Colors the grid-size labels cumulatively: each label whose value is at most LetztesRaster
    ''' turns orange and the rest turn white. For LetztesRaster = 4, labels 1, 2, 3 and 4 are orange
    ''' and 6 and 9 are white. A value other than 1, 2, 3, 4, 6 or 9 matches no branch, so the
    ''' colors stay as they were.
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

    ''' <summary>
    ''' Restyles a newly added annotation in Viewer1 to red at size 12. It reads the pane's selected
    ''' annotation and does not use the AnnotationIdx argument. Assigning an annotation that is not
    ''' a ruler to the AnnotationRuler variable throws at run time. The empty Catch swallows that
    ''' error, so such annotations keep their own look.
    ''' </summary>
    Private Sub Viewer1_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer1.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            ' The annotation is taken by selected index, so the handler depends on the viewer
            ' selecting the new annotation before it raises this event.
            annot = Viewer1.GetAnnotationFromIdx(Viewer1.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on the first pane leaves ViewerEins unchanged and redraws with grid size 1,
    ''' so the current first page is shown alone. If the pane already holds any annotation, the
    ''' double-click is ignored and the layout does not change.
    ''' </summary>
    Private Sub Viewer1_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer1.DoubleClick
        If Viewer1.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        SetRaster(1, "")
        ' Returns keyboard focus to Viewer1 after the redraw. Every double-click handler does
        ' this, whichever pane was clicked.
        Viewer1.Focus()
    End Sub

    ''' <summary>
    ''' Same restyling as Viewer1_AnnotationAddedByUser, applied to the selected annotation of
    ''' Viewer2.
    ''' </summary>
    Private Sub Viewer2_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer2.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer2.GetAnnotationFromIdx(Viewer2.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Viewer2 shows the page one after Viewer1. Its double-click therefore moves ViewerEins
    ''' forward by 1 and redraws with grid size 1. Panes 3 to 9 follow the same pattern with offsets
    ''' 2 to 8.
    ''' </summary>
    Private Sub Viewer2_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer2.DoubleClick
        If Viewer2.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        ' The handler does nothing when the target page lies past the end of the document. For
        ' example, ViewerEins = 10 and Seitenanzahl = 10 give 11 > 10, so nothing happens.
        If (ViewerEins + 1) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 1
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    Private Sub Viewer3_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer3.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer3.GetAnnotationFromIdx(Viewer3.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The offset is 2. With ViewerEins = 4 and Seitenanzahl = 7, 4 + 2 = 6 ≤ 7, so ViewerEins
    ''' becomes 6.
    ''' </summary>
    Private Sub Viewer3_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer3.DoubleClick
        If Viewer3.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        If (ViewerEins + 2) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 2
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    Private Sub Viewer4_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer4.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer4.GetAnnotationFromIdx(Viewer4.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The offset is 3. With ViewerEins = 8 and Seitenanzahl = 10, 8 + 3 = 11 &gt; 10, so the click
    ''' is ignored.
    ''' </summary>
    Private Sub Viewer4_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer4.DoubleClick
        If Viewer4.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        If (ViewerEins + 3) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 3
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    Private Sub Viewer5_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer5.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer5.GetAnnotationFromIdx(Viewer5.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The offset is 4. The check compares the page number itself, so page Seitenanzahl can still
    ''' become the first page.
    ''' </summary>
    Private Sub Viewer5_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer5.DoubleClick
        If Viewer5.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        If (ViewerEins + 4) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 4
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    Private Sub Viewer6_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer6.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer6.GetAnnotationFromIdx(Viewer6.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The offset is 5, following the same check-then-advance pattern as the other panes.
    ''' </summary>
    Private Sub Viewer6_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer6.DoubleClick
        If Viewer6.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        If (ViewerEins + 5) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 5
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    Private Sub Viewer7_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer7.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer7.GetAnnotationFromIdx(Viewer7.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The offset is 6, following the same check-then-advance pattern as the other panes.
    ''' </summary>
    Private Sub Viewer7_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer7.DoubleClick
        If Viewer7.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        If (ViewerEins + 6) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 6
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    Private Sub Viewer8_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer8.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer8.GetAnnotationFromIdx(Viewer8.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The offset is 7, following the same check-then-advance pattern as the other panes.
    ''' </summary>
    Private Sub Viewer8_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer8.DoubleClick
        If Viewer8.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        If (ViewerEins + 7) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 7
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    Private Sub Viewer9_AnnotationAddedByUser(AnnotationIdx As Integer) Handles Viewer9.AnnotationAddedByUser
        Try
            Dim annot As GdPicture12.Annotations.AnnotationRuler
            annot = Viewer9.GetAnnotationFromIdx(Viewer9.GetSelectedAnnotationIdx())
            annot.ForeColor = Color.Red
            annot.FontSize = 12
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The offset is 8, the largest. With ViewerEins = 1, the document needs at least 9 pages;
    ''' otherwise a double-click on this pane does nothing.
    ''' </summary>
    Private Sub Viewer9_DoubleClick(sender As Object, e As System.EventArgs) Handles Viewer9.DoubleClick
        If Viewer9.GetAnnotationCount > 0 Then
            Exit Sub
        End If
        If (ViewerEins + 8) > Seitenanzahl Then
            Exit Sub
        Else
            ViewerEins += 8
            SetRaster(1, "")
            Viewer1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The forward arrow only delegates. The same step is public as NavigateForward, so other
    ''' callers can page without the click event.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox3.Click
        NavigateForward()
    End Sub

    ''' <summary>
    ''' Pages forward by one full grid, but only if the new first page exists. ViewerEins = 5,
    ''' LetztesRaster = 4 and Seitenanzahl = 10 give 9 ≤ 10, so ViewerEins becomes 9. From 9, the
    ''' sum 13 exceeds 10 and the call does nothing. Unlike NavigateBack, there is no clamping here.
    ''' </summary>
    Public Sub NavigateForward()
        If (ViewerEins + LetztesRaster) <= Seitenanzahl Then
            ViewerEins += LetztesRaster
            ' Redraws with the unchanged grid size, so only the window of pages moves.
            SetRaster(LetztesRaster, "")
        End If
    End Sub

    Private Sub PictureBox4_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox4.Click
        NavigateBack()
    End Sub

    ''' <summary>
    ''' Pages back by one full grid and never goes below page 1.
    ''' </summary>
    Public Sub NavigateBack()
        ' Already at the first page, the method returns without a redraw.
        If ViewerEins = 1 Then Exit Sub
        ' A partial step is clamped, not refused. ViewerEins = 3 with LetztesRaster = 4 would give
        ' -1, so ViewerEins becomes 1 and the grid is redrawn from the start.
        If ViewerEins - LetztesRaster < 1 Then
            ViewerEins = 1
            SetRaster(LetztesRaster, "")
            Exit Sub
        End If
        ' A full step back. For example, ViewerEins = 9 with LetztesRaster = 4 gives 5.
        ViewerEins -= LetztesRaster
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Each grid-size label stores its size in LetztesRaster before redrawing, so later forward and
    ''' back steps use the new size. The six labels cover sizes 1, 2, 3, 4, 6 and 9.
    ''' </summary>
    Private Sub lblR1_Click(sender As System.Object, e As System.EventArgs) Handles lblR1.Click
        LetztesRaster = 1
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR2_Click(sender As System.Object, e As System.EventArgs) Handles lblR2.Click
        LetztesRaster = 2
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR3_Click(sender As System.Object, e As System.EventArgs) Handles lblR3.Click
        LetztesRaster = 3
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR4_Click(sender As System.Object, e As System.EventArgs) Handles lblR4.Click
        LetztesRaster = 4
        SetRaster(LetztesRaster, "")
    End Sub

    Private Sub lblR6_Click(sender As System.Object, e As System.EventArgs) Handles lblR6.Click
        LetztesRaster = 6
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Size 9 is the largest grid and uses all nine panes, Viewer1 to Viewer9.
    ''' </summary>
    Private Sub lblR9_Click(sender As System.Object, e As System.EventArgs) Handles lblR9.Click
        LetztesRaster = 9
        SetRaster(LetztesRaster, "")
    End Sub

    ''' <summary>
    ''' Hovering over Viewer1 takes keyboard focus and records the pane's name in ControlName,
    ''' shared state that other code in the class can read.
    ''' </summary>
    Private Sub Viewer1_MouseEnter(sender As Object, e As System.EventArgs) Handles Viewer1.MouseEnter
        Viewer1.Focus()
        ControlName = "Viewer1"
    End Sub

    ''' <summary>
    ''' Rotates by 90 degrees the page under the pane where the context menu was opened. Pane N maps
    ''' to the zero-based index i = ViewerEins + N - 2 in myImageID and to the one-based PDF page i
    ''' + 1. For example, ViewerEins = 5 and Viewer3 give i = 6, which is image myImageID(6) or PDF
    ''' page 7.
    ''' </summary>
    Private Sub RotierenUm90ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RotierenUm90ToolStripMenuItem.Click
        ' With On Error Resume Next, any failing statement is skipped and execution continues.
        ' SaveChangesToDatabase and the redraw therefore still run even when the rotation itself
        ' fails.
        On Error Resume Next ' Bei Dokumententypen, die keine Pages haben muss das geuürft werden. 15.02.16

        ' The menu item's Owner is its ContextMenuStrip, and that strip's SourceControl is the
        ' pane that was right-clicked. Its Name selects the branch below; any other name matches
        ' no branch, so nothing is rotated.
        Dim Rotate As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim parent As ContextMenuStrip = CType(Rotate.Owner, ContextMenuStrip)

        If parent.SourceControl.Name = "Viewer1" Then
            ' Viewer1 shows page ViewerEins, which is index ViewerEins - 1 in the zero-based
            ' myImageID.
            Dim i As Integer = (ViewerEins - 1)
            ' A PDF page count of 0 means no PDF pages are loaded, so the raster image is rotated
            ' in memory. Otherwise the matching PDF page is selected and rotated.
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                ' SelectPage must come first, because RotatePage acts on the currently selected
                ' page.
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer2" Then
            Dim i As Integer = ViewerEins
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer3" Then
            Dim i As Integer = ViewerEins + 1
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer4" Then
            Dim i As Integer = ViewerEins + 2
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer5" Then
            Dim i As Integer = ViewerEins + 3
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer6" Then
            Dim i As Integer = ViewerEins + 4
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer7" Then
            Dim i As Integer = ViewerEins + 5
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer8" Then
            Dim i As Integer = ViewerEins + 6
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        ElseIf parent.SourceControl.Name = "Viewer9" Then
            ' For the ninth pane, i = ViewerEins + 7. With ViewerEins = 1 this reaches
            ' myImageID(8) or PDF page 9.
            Dim i As Integer = ViewerEins + 7
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate90FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(90)
            End If
        End If

        ' The change is saved first. The grid is then redrawn at the current size, so the panes
        ' show the rotated page.
        SaveChangesToDatabase()
        SetRaster(LetztesRaster, "")

    End Sub

    ''' <summary>
    ''' Same as the 90-degree handler but turns the page by 180 degrees. Images use
    ''' Rotate180FlipNone and PDF pages use RotatePage(180), with the same pane-to-index mapping.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' As in the 90-degree handler, errors are skipped, so saving and redrawing run regardless
        ' of the outcome.
        On Error Resume Next ' Bei Dokumententypen, die keine Pages haben muss das geuürft werden. 15.02.16

        Dim Rotate As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim parent As ContextMenuStrip = CType(Rotate.Owner, ContextMenuStrip)

        If parent.SourceControl.Name = "Viewer1" Then
            ' Viewer1 again maps to index ViewerEins - 1. Each later pane adds one more.
            Dim i As Integer = (ViewerEins - 1)
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer2" Then
            Dim i As Integer = ViewerEins
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer3" Then
            Dim i As Integer = ViewerEins + 1
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer4" Then
            Dim i As Integer = ViewerEins + 2
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer5" Then
            Dim i As Integer = ViewerEins + 3
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer6" Then
            Dim i As Integer = ViewerEins + 4
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer7" Then
            Dim i As Integer = ViewerEins + 5
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer8" Then
            Dim i As Integer = ViewerEins + 6
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        ElseIf parent.SourceControl.Name = "Viewer9" Then
            Dim i As Integer = ViewerEins + 7
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.Rotate180FlipNone)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.RotatePage(180)
            End If
        End If

        ' Saves, then redraws at the unchanged grid size, in the same order as the rotate handler.
        SaveChangesToDatabase()
        SetRaster(LetztesRaster, "")

    End Sub

    ''' <summary>
    ''' Mirrors the page under the right-clicked pane without rotating it. Images use
    ''' RotateNoneFlipX and PDF pages use FlipPage(True, False), with the same pane-to-index mapping
    ''' and error skipping as the rotate handlers.
    ''' </summary>
    Private Sub SpiegelnToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SpiegelnToolStripMenuItem.Click
        On Error Resume Next ' Bei Dokumententypen, die keine Pages haben muss das geuürft werden. 15.02.16

        Dim Rotate As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim parent As ContextMenuStrip = CType(Rotate.Owner, ContextMenuStrip)

        If parent.SourceControl.Name = "Viewer1" Then
            Dim i As Integer = (ViewerEins - 1)
            ' The choice between image and PDF is made per call from the PDF page count, so one
            ' menu serves both document kinds.
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX) ' genau, das geht, hatte die Tabelle durcheinander gebracht.
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer2" Then
            Dim i As Integer = ViewerEins
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer3" Then
            Dim i As Integer = ViewerEins + 1
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer4" Then
            Dim i As Integer = ViewerEins + 2
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer5" Then
            Dim i As Integer = ViewerEins + 3
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer6" Then
            Dim i As Integer = ViewerEins + 4
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer7" Then
            Dim i As Integer = ViewerEins + 5
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer8" Then
            Dim i As Integer = ViewerEins + 6
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        ElseIf parent.SourceControl.Name = "Viewer9" Then
            Dim i As Integer = ViewerEins + 7
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(i), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerRight.SelectPage(i + 1)
                oGDPicturePDFucViewerRight.FlipPage(True, False)
            End If
        End If

        ' The mirrored state is saved before the grid is redrawn at the current size.
        SaveChangesToDatabase()
        SetRaster(LetztesRaster, "")

    End Sub

End Class
