' Handles the context-menu commands of a control that shows up to nine viewers. Each handler works
' out which viewer the menu belongs to by comparing a control name with "Viewer1" to "Viewer9".
' The mirror command turns that slot into a page or image index offset from ViewerEins, flips the
' content, and then calls SaveChangesToDatabase and SetRaster. The four annotation commands
' instead start an interactive annotation on the matching viewer control and set the Bearbeitet or
' schreibeNotiz flag. When a form named frmScannen is open, they also reset the DudFarbe text on
' MDIform to "Farbe".
Imports System.Runtime.InteropServices
Imports GdPicture12
Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

#End Region

#Region "Contextmenüs"

    ''' <summary>
    ''' Mirrors the content of the viewer the menu was opened on. Slot N maps to index ViewerEins +
    ''' N - 2, so Viewer1 gives ViewerEins - 1 and Viewer9 gives ViewerEins + 7. For example, with
    ''' ViewerEins = 5, a click on Viewer3 gives index 6. That means myImageID(6) in the image
    ''' branch, or PDF page 7 in the PDF branch.
    ''' </summary>
    Private Sub SpiegelnToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SpiegelnToolStripMenuItem.Click
        ' Any runtime error, such as a sender that is not a menu item or a menu without a source
        ' control, is skipped, and execution continues with the next statement. As a result, the
        ' save and redraw calls at the end are still reached.
        On Error Resume Next
        Dim Cmd As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        ' The sender is assigned without a cast, so this relies on late binding. The clicked
        ' item's Owner is the ContextMenuStrip, and its SourceControl is the control the menu was
        ' opened on.
        Cmd = sender
        ContextMenu = Cmd.Owner
        Dim Viewer As Integer
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            Viewer = ViewerEins - 1
            ' When the PDF object reports zero pages, the content is treated as a raster image,
            ' and the stored image handle for this slot is mirrored with RotateNoneFlipX.
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                ' PDF page numbers passed to SelectPage are one higher than the array index used
                ' in the image branch, so slot index 0 selects page 1. The page must be selected
                ' before FlipPage, because the flip acts on the selected page.
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If

        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            ' Viewer2 maps to ViewerEins itself, and each later viewer adds one more than the one
            ' before it.
            Viewer = ViewerEins
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            Viewer = ViewerEins + 1
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            Viewer = ViewerEins + 2
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            Viewer = ViewerEins + 3
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            Viewer = ViewerEins + 4
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            Viewer = ViewerEins + 5
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            Viewer = ViewerEins + 6
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            Viewer = ViewerEins + 7
            If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
                oGdPictureImaging.Rotate(myImageID(Viewer), RotateFlipType.RotateNoneFlipX)
            Else
                oGDPicturePDFucViewerLeft.SelectPage(Viewer + 1)
                oGDPicturePDFucViewerLeft.FlipPage(True, False)
            End If
        End If
        ' Runs whichever branch was taken, and also when no viewer name matched, so the current
        ' state is saved after every click.
        Call SaveChangesToDatabase()
        ' Redraws the viewers using the layout held in LetztesRaster, so the mirrored content
        ' becomes visible.
        Call SetRaster(LetztesRaster, "")

    End Sub

    ''' <summary>
    ''' Starts interactive freehand drawing in red with flat line caps on the viewer the menu was
    ''' opened on. The stroke is only begun here; no save or redraw happens in this handler.
    ''' </summary>
    Private Sub FreihandZeichnenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FreihandZeichnenToolStripMenuItem.Click
        ' Errors are skipped here as in the mirror handler, so the flag and form check below still
        ' run.
        On Error Resume Next
        Dim Cmd As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        Cmd = sender
        ContextMenu = Cmd.Owner
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
        End If
        ' The flag is set even if none of the nine names matched and nothing was started.
        Bearbeitet = True
        ' Only the presence of an open form named frmScannen is tested. The text that changes
        ' belongs to DudFarbe on MDIform, not to the scanning form, and Exit For stops the search
        ' at the first match.
        For Each Frm As Form In My.Application.OpenForms
            If Frm.Name = "frmScannen" Then
                My.Forms.MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts an interactive yellow rectangle highlight on the viewer named by the menu's source
    ''' control, using the same name dispatch as the other annotation handlers.
    ''' </summary>
    Private Sub MarkierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MarkierenToolStripMenuItem.Click
        On Error Resume Next
        Dim Cmd As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        Cmd = sender
        ContextMenu = Cmd.Owner
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        End If
        ' Marks the content as changed after the highlight is begun, in the same way as the
        ' freehand and frame handlers.
        Bearbeitet = True
        ' Same DudFarbe reset as in the freehand handler, applied only while frmScannen is open.
        For Each Frm As Form In My.Application.OpenForms
            If Frm.Name = "frmScannen" Then
                My.Forms.MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts an interactive red rectangle annotation on the matching viewer. The first two flags
    ''' are False and True, and the fill is Nothing, so only the red border colour is supplied.
    ''' </summary>
    Private Sub RahmenZiehenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RahmenZiehenToolStripMenuItem.Click

        ' Errors are skipped, so a missing source control leaves no annotation but still sets the
        ' flag below.
        On Error Resume Next
        Dim Cmd As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        Cmd = sender
        ContextMenu = Cmd.Owner
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02, 1)
        End If
        ' The same flag as the freehand and highlight handlers, set whether or not a viewer
        ' matched.
        Bearbeitet = True
        For Each Frm As Form In My.Application.OpenForms
            If Frm.Name = "frmScannen" Then
                My.Forms.MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Starts an interactive text annotation that begins with the text "Ihr Text...". It uses
    ''' Verdana, regular, size 10, in black, with a WhiteSmoke background, on the viewer the menu
    ''' was opened on.
    ''' </summary>
    Private Sub TextSchreibenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TextSchreibenToolStripMenuItem.Click
        On Error Resume Next
        Dim Cmd As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        Cmd = sender
        ContextMenu = Cmd.Owner
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1, 0)
        End If
        ' Unlike the other annotation handlers, this one sets schreibeNotiz rather than
        ' Bearbeitet, so code reading Bearbeitet does not see a text annotation as a change.
        schreibeNotiz = True
        ' Same DudFarbe reset as the other annotation handlers, done only when a form named
        ' frmScannen is among the open forms.
        For Each Frm As Form In My.Application.OpenForms
            If Frm.Name = "frmScannen" Then
                My.Forms.MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts an interactive rubber stamp reading "Erledigt", in bold Arial, on one of the nine
    ''' viewers. The target is chosen from the ControlName field, not from the menu's source
    ''' control, so the stamp goes to whatever viewer ControlName currently holds.
    ''' </summary>
    Private Sub ErledigtToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ErledigtToolStripMenuItem.Click
        On Error Resume Next
        Dim Cmd As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        Cmd = sender
        ContextMenu = Cmd.Owner
        ' ControlName must already contain one of "Viewer1" to "Viewer9" when this item is
        ' clicked. Any other value matches no branch, so no stamp is started.
        If ControlName = "Viewer1" Then
            ' The text and border share one opaque colour (alpha 255, red 65, green 106, blue 28).
            ' It is followed by the numeric arguments 0.1, 0.8 and 20.
            Viewer1.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
        End If
        ' The flag is set after the stamp is begun, regardless of which branch matched.
        Bearbeitet = True

        ' As in the other annotation handlers, the DudFarbe text on MDIform is reset to "Farbe"
        ' only when a form named frmScannen is open.
        For Each Frm As Form In My.Application.OpenForms
            If Frm.Name = "frmScannen" Then
                My.Forms.MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

#End Region

End Class
