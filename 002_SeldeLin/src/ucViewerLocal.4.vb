' Drives the page grid of nine GdPicture viewers and the actions on them. LetztesRaster holds the
' layout chosen with the lblR labels (1, 2, 3, 4, 6 or 9). ViewerEins holds the first shown page,
' and it stays between 1 and Seitenanzahl. Each layout or page change goes through SetRaster with
' an empty second argument, so these handlers only update the shared fields before that call. One
' context menu serves all nine viewers: its handlers find the target viewer by the name of the
' menu's SourceControl, and they set Bearbeitet afterwards. New ruler annotations are restyled as
' they are added.
Partial Public Class ucViewerLocal
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Marks the current layout on the label strip by colouring every label up to and including
    ''' LetztesRaster orange and the rest white. For example, LetztesRaster = 4 gives orange R1 to
    ''' R4 and white R6 and R9. Any value other than the six handled leaves all colours unchanged.
    ''' </summary>
    Private Sub SetzeFarbeKästchen()
        If LetztesRaster = 1 Then
            Me.lblR1.BackColor = Color.Orange
            Me.lblR2.BackColor = Color.White
            Me.lblR3.BackColor = Color.White
            Me.lblR4.BackColor = Color.White
            Me.lblR6.BackColor = Color.White
            Me.lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 2 Then
            Me.lblR1.BackColor = Color.Orange
            Me.lblR2.BackColor = Color.Orange
            Me.lblR3.BackColor = Color.White
            Me.lblR4.BackColor = Color.White
            Me.lblR6.BackColor = Color.White
            Me.lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 3 Then
            Me.lblR1.BackColor = Color.Orange
            Me.lblR2.BackColor = Color.Orange
            Me.lblR3.BackColor = Color.Orange
            Me.lblR4.BackColor = Color.White
            Me.lblR6.BackColor = Color.White
            Me.lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 4 Then
            Me.lblR1.BackColor = Color.Orange
            Me.lblR2.BackColor = Color.Orange
            Me.lblR3.BackColor = Color.Orange
            Me.lblR4.BackColor = Color.Orange
            Me.lblR6.BackColor = Color.White
            Me.lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 6 Then
            Me.lblR1.BackColor = Color.Orange
            Me.lblR2.BackColor = Color.Orange
            Me.lblR3.BackColor = Color.Orange
            Me.lblR4.BackColor = Color.Orange
            Me.lblR6.BackColor = Color.Orange
            Me.lblR9.BackColor = Color.White
        ElseIf LetztesRaster = 9 Then
            Me.lblR1.BackColor = Color.Orange
            Me.lblR2.BackColor = Color.Orange
            Me.lblR3.BackColor = Color.Orange
            Me.lblR4.BackColor = Color.Orange
            Me.lblR6.BackColor = Color.Orange
            Me.lblR9.BackColor = Color.Orange
        End If
    End Sub

    ''' <summary>
    ''' Restyles the annotation the user just drew as red text at size 12. It looks the annotation
    ''' up through the selected index rather than the AnnotationIdx argument.
    ''' </summary>
    Private Sub Viewer1_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer1.AnnotationAddedByUser
        Try
            ' The assignment converts the annotation to AnnotationRuler at run time. If that
            ' conversion or any call fails, the empty Catch swallows it and the annotation keeps
            ' its drawn style. The same pattern repeats for Viewer2 to Viewer9.
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer1.GetAnnotationFromIdx(Me.Viewer1.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A double-click only changes the layout while the viewer has no annotations, so that
    ''' double-clicks made while annotating leave the view alone.
    ''' </summary>
    Private Sub Viewer1_DoubleClick(sender As Object, e As EventArgs) Handles Viewer1.DoubleClick
        If Me.Viewer1.GetAnnotationCount() <= 0 Then
            ' Viewer1 already shows page ViewerEins, so the handler switches to single view
            ' without moving the start page.
            SetRaster(1, "")
            Me.Viewer1.Focus()
        End If

    End Sub
    Private Sub Viewer2_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer2.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer2.GetAnnotationFromIdx(Me.Viewer2.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Viewer2 to Viewer9 work the same way: a double-click on viewer N makes its page, ViewerEins
    ''' + N - 1, the start page and switches to single view.
    ''' </summary>
    Private Sub Viewer2_DoubleClick(sender As Object, e As EventArgs) Handles Viewer2.DoubleClick
        If Me.Viewer2.GetAnnotationCount() <= 0 Then
            ' The page must not pass the last page. For example, with ViewerEins = 5 and
            ' Seitenanzahl = 7, Viewer2 gives 6 and Viewer3 gives 7, so both switch, while Viewer4
            ' would need 8 and does nothing.
            If ViewerEins + 1 <= Seitenanzahl Then
                ViewerEins += 1
                SetRaster(1, "")
                ' Focus moves to Viewer1 because that viewer shows the page in single view.
                Me.Viewer1.Focus()
            End If
        End If

    End Sub
    Private Sub Viewer3_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer3.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer3.GetAnnotationFromIdx(Me.Viewer3.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Viewer3_DoubleClick(sender As Object, e As EventArgs) Handles Viewer3.DoubleClick
        If Me.Viewer3.GetAnnotationCount() <= 0 Then
            ' Same bound check with an offset of 2. A grid cell past the last page cannot become
            ' the start page.
            If ViewerEins + 2 <= Seitenanzahl Then
                ViewerEins += 2
                SetRaster(1, "")
                Me.Viewer1.Focus()
            End If
        End If

    End Sub
    Private Sub Viewer4_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer4.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer4.GetAnnotationFromIdx(Me.Viewer4.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Viewer4_DoubleClick(sender As Object, e As EventArgs) Handles Viewer4.DoubleClick
        If Me.Viewer4.GetAnnotationCount() <= 0 Then
            ' Offset 3 for the fourth cell.
            If ViewerEins + 3 <= Seitenanzahl Then
                ViewerEins += 3
                SetRaster(1, "")
                Me.Viewer1.Focus()
            End If
        End If

    End Sub
    Private Sub Viewer5_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer5.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer5.GetAnnotationFromIdx(Me.Viewer5.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Viewer5_DoubleClick(sender As Object, e As EventArgs) Handles Viewer5.DoubleClick
        If Me.Viewer5.GetAnnotationCount() <= 0 Then
            ' Offset 4 for the fifth cell.
            If ViewerEins + 4 <= Seitenanzahl Then
                ViewerEins += 4
                SetRaster(1, "")
                Me.Viewer1.Focus()
            End If
        End If

    End Sub
    Private Sub Viewer6_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer6.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer6.GetAnnotationFromIdx(Me.Viewer6.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Viewer6_DoubleClick(sender As Object, e As EventArgs) Handles Viewer6.DoubleClick
        If Me.Viewer6.GetAnnotationCount() <= 0 Then
            ' Offset 5 for the sixth cell.
            If ViewerEins + 5 <= Seitenanzahl Then
                ViewerEins += 5
                SetRaster(1, "")
                Me.Viewer1.Focus()
            End If
        End If

    End Sub
    Private Sub Viewer7_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer7.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer7.GetAnnotationFromIdx(Me.Viewer7.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Viewer7_DoubleClick(sender As Object, e As EventArgs) Handles Viewer7.DoubleClick
        If Me.Viewer7.GetAnnotationCount() <= 0 Then
            ' Offset 6 for the seventh cell.
            If ViewerEins + 6 <= Seitenanzahl Then
                ViewerEins += 6
                SetRaster(1, "")
                Me.Viewer1.Focus()
            End If
        End If
    End Sub
    Private Sub Viewer8_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer8.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer8.GetAnnotationFromIdx(Me.Viewer8.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Viewer8_DoubleClick(sender As Object, e As EventArgs) Handles Viewer8.DoubleClick
        If Me.Viewer8.GetAnnotationCount() <= 0 Then
            ' Offset 7 for the eighth cell.
            If ViewerEins + 7 <= Seitenanzahl Then
                ViewerEins += 7
                SetRaster(1, "")
                Me.Viewer1.Focus()
            End If
        End If

    End Sub
    Private Sub Viewer9_AnnotationAddedByUser(ByVal AnnotationIdx As Integer) Handles Viewer9.AnnotationAddedByUser
        Try
            Dim ar As GdPicture12.Annotations.AnnotationRuler = Me.Viewer9.GetAnnotationFromIdx(Me.Viewer9.GetSelectedAnnotationIdx())
            ar.ForeColor = Color.Red
            ar.FontSize = 12
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Viewer9_DoubleClick(sender As Object, e As EventArgs) Handles Viewer9.DoubleClick
        If Me.Viewer9.GetAnnotationCount() <= 0 Then
            ' Offset 8 for the ninth cell, which only the 9-page layout fills.
            If ViewerEins + 8 <= Seitenanzahl Then
                ViewerEins += 8
                SetRaster(1, "")
                Me.Viewer1.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Pages forward by one whole grid. It only moves if the new start page is still within the
    ''' page count, so the last grid may be only partly filled. For example, with raster 4 and 10
    ''' pages, the start goes 1, 5, 9, and then stays at 9 because 13 is past the end.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        If ViewerEins + LetztesRaster <= Seitenanzahl Then
            ViewerEins += LetztesRaster
            SetRaster(LetztesRaster, "")

        End If
    End Sub
    ''' <summary>
    ''' Pages back by one grid. It does nothing when already on page 1.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        If ViewerEins <> 1 Then
            ' Clamps the start page to 1 instead of going below it. For example, ViewerEins = 3
            ' with raster 4 would give -1, so the start becomes 1. Either branch then redraws with
            ' the current layout.
            If ViewerEins - LetztesRaster < 1 Then
                ViewerEins = 1
                SetRaster(LetztesRaster, "")
            Else
                ViewerEins -= LetztesRaster
                SetRaster(LetztesRaster, "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each layout label stores its page count in LetztesRaster and redraws from the current start
    ''' page. The start page is not rounded to a multiple of the grid size.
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
    ''' Hands keyboard focus to Viewer1 when the mouse enters it, but only while none of the three
    ''' mail forms is loaded.
    ''' </summary>
    Private Sub Viewer1_MouseEnter(sender As Object, e As EventArgs) Handles Viewer1.MouseEnter
        If GUI.IsFormLoaded("frmeMailRead") = False And GUI.IsFormLoaded("frmeMailSend") = False And GUI.IsFormLoaded("frmeMailSuche") = False Then
            'da es sonst zu problemen bei den eigebunden bildern kommt
            Viewer1.Focus()
            ' Records the name of the viewer the mouse last entered in the shared ControlName
            ' field. It is set only together with the focus change.
            ControlName = "Viewer1"
        End If
    End Sub

    ''' <summary>
    ''' Rotates the viewer on which the context menu was opened by 90 degrees. The shared menu
    ''' reports that viewer through SourceControl.
    ''' </summary>
    Private Sub RotierenUm90ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RotierenUm90ToolStripMenuItem.Click
        ' On Error Resume Next makes any error here skip to the next statement. This covers a
        ' sender that is not a menu item, or a menu that has no ContextMenuStrip owner.
        On Error Resume Next
        Dim toolStripMenu As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim contextMenu As ContextMenuStrip = TryCast(toolStripMenu.Owner, ContextMenuStrip)
        ' The dispatch compares designer names as strings. Renaming a viewer control silently
        ' stops these menu actions for it.
        If contextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.Rotate(RotateFlipType.Rotate90FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.Rotate(RotateFlipType.Rotate90FlipNone)
        End If
        ' Bearbeitet is set whenever the handler reaches this line, even if no viewer name
        ' matched.
        Bearbeitet = True
    End Sub

    ''' <summary>
    ''' Same dispatch as the 90-degree item, but the selected viewer turns by 180 degrees.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        On Error Resume Next
        Dim toolStripMenu As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim contextMenu As ContextMenuStrip = TryCast(toolStripMenu.Owner, ContextMenuStrip)
        If contextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.Rotate(RotateFlipType.Rotate180FlipNone)
        ElseIf contextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.Rotate(RotateFlipType.Rotate180FlipNone)
        End If
        ' As in the other menu handlers, this flags the document as changed once the dispatch has
        ' run.
        Bearbeitet = True
    End Sub

    ''' <summary>
    ''' Mirrors the selected viewer horizontally (RotateNoneFlipX) through the same Rotate call used
    ''' for the turns.
    ''' </summary>
    Private Sub SpiegelnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpiegelnToolStripMenuItem.Click
        On Error Resume Next
        Dim toolStripMenu As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim contextMenu As ContextMenuStrip = TryCast(toolStripMenu.Owner, ContextMenuStrip)
        If contextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.Rotate(RotateFlipType.RotateNoneFlipX)
        ElseIf contextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.Rotate(RotateFlipType.RotateNoneFlipX)
        End If
        ' Each image action sets the same flag, whatever viewer it was applied to.
        Bearbeitet = True
    End Sub

    ''' <summary>
    ''' Starts interactive freehand drawing in red on the viewer the menu was opened for. Every
    ''' viewer gets the same width, flat line caps and final argument.
    ''' </summary>
    Private Sub FreihandZeichnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FreihandZeichnenToolStripMenuItem.Click
        On Error Resume Next
        Dim toolStripMenu As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim contextMenu As ContextMenuStrip = TryCast(toolStripMenu.Owner, ContextMenuStrip)
        If contextMenu.SourceControl.Name = "Viewer1" Then
            ' This call only puts the viewer into drawing mode. The stroke is made by the user
            ' afterwards.
            Viewer1.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf contextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.AddFreeHandAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        End If
        ' Bearbeitet is set as soon as drawing starts, before any stroke exists.
        Bearbeitet = True
        ' Searches the open forms for one named frmScannen. Only when that form is open does the
        ' handler set the DudFarbe text on MDIform to "Farbe".
        For Each frm As System.Windows.Forms.Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                ' Stops after the first match, so the text is set at most once.
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts an interactive yellow rectangle highlighter on the selected viewer, using the same
    ''' name-based dispatch as the other menu items.
    ''' </summary>
    Private Sub MarkierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarkierenToolStripMenuItem.Click
        On Error Resume Next
        Dim toolStripMenu As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim contextMenu As ContextMenuStrip = TryCast(toolStripMenu.Owner, ContextMenuStrip)
        If contextMenu.SourceControl.Name = "Viewer1" Then
            ' As with freehand drawing, the user draws the rectangle after this call returns.
            Viewer1.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        End If
        ' Marks the document changed when highlighting starts, not when the highlight is finished.
        Bearbeitet = True
        ' Same follow-up as the freehand item: while frmScannen is open, the DudFarbe text on
        ' MDIform is set to "Farbe".
        For Each frm As System.Windows.Forms.Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub
End Class
