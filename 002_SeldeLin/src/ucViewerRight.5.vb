' Context-menu handlers on this viewer control that place one GdPicture annotation on one of nine
' viewers, Viewer1 through Viewer9, and then record that the content changed. Each handler chooses
' the target viewer by comparing a name string against the nine viewer names in an If/ElseIf
' chain, and then calls one interactive annotation method with fixed styling. The freehand,
' highlighter, frame and text handlers read that name from the context menu's SourceControl. The
' three stamp handlers read it from ControlName, so a stamp lands on whichever viewer that value
' names. After the call, each handler sets a shared flag (Bearbeitet, or schreibeNotiz for text),
' and if a form named frmScannen is open, it sets the text of MDIform.DudFarbe to "Farbe".
Imports GdPicture12

Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts a red freehand drawing on the viewer the context menu was opened over. The names are
    ''' matched exactly. If the source control's Name matches none of the nine, no viewer receives
    ''' an annotation, but Bearbeitet is still set and the label is still updated below.
    ''' </summary>
    Private Sub FreihandZeichnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FreihandZeichnenToolStripMenuItem.Click
        ' Under Resume Next, a failed cast or a missing source control does not end the handler.
        ' Execution continues with the following statement, so the flag and label steps at the end
        ' are still reached after such an error.
        On Error Resume Next
        ' This cast and the one after it depend on the item sitting directly on a
        ' ContextMenuStrip. Only then is Owner that strip, and only then does its SourceControl
        ' identify the viewer that was right-clicked.
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ts.Owner, ContextMenuStrip)
        ' Branch order does not matter, because the nine names are distinct and at most one branch
        ' can match.
        If cms.SourceControl.Name = "Viewer1" Then
            ' Every branch repeats the same red colour, 0.02 width value, flat caps at both ends
            ' and 1.0 final value. To change the stroke style, edit all nine branches, or the
            ' viewers will draw differently.
            Viewer1.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer2" Then
            Viewer2.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer3" Then
            Viewer3.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer4" Then
            Viewer4.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer5" Then
            Viewer5.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer6" Then
            Viewer6.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer7" Then
            Viewer7.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer8" Then
            Viewer8.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer9" Then
            Viewer9.AddFreeHandAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        End If
        ' This is set even when no branch matched or the annotation call raised an error, because
        ' Resume Next carries execution here in both cases.
        Bearbeitet = True
        ' Walks the application's open forms only to check whether frmScannen is among them. The
        ' update targets MDIform, not the matched form, and Exit For stops the loop after the
        ' first match, so the text is assigned at most once per click.
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                ' "Farbe" is written whenever frmScannen is open, whatever the control's text was
                ' before.
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts a yellow rectangle highlighter on the right-clicked viewer. It uses the same
    ''' SourceControl dispatch, and the same trailing flag and label steps, as the freehand handler.
    ''' </summary>
    Private Sub MarkierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarkierenToolStripMenuItem.Click
        On Error Resume Next
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ts.Owner, ContextMenuStrip)
        If cms.SourceControl.Name = "Viewer1" Then
            ' The colour is the only argument, so switching the highlight colour means editing all
            ' nine calls.
            Viewer1.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf cms.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        End If
        ' Marks the content as edited, the same way the freehand and frame handlers do.
        Bearbeitet = True
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts a red rectangle frame on the right-clicked viewer, with the same dispatch and
    ''' trailing steps as the freehand handler.
    ''' </summary>
    Private Sub RahmenZiehenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RahmenZiehenToolStripMenuItem.Click
        On Error Resume Next
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ts.Owner, ContextMenuStrip)
        If cms.SourceControl.Name = "Viewer1" Then
            ' Passes False and True for the two leading flags and Nothing in place of a colour for
            ' the third argument, followed by the red, 0.02 and 1.0 values also used for freehand
            ' drawing.
            Viewer1.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        ElseIf cms.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 0.02F, 1.0F)
        End If
        ' Set whether or not a viewer matched, like the other annotation handlers.
        Bearbeitet = True
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts a text note on the right-clicked viewer, prefilled with the placeholder "Ihr
    ''' Text...". It shows black Verdana text at size 10 on a WhiteSmoke background.
    ''' </summary>
    Private Sub TextSchreibenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TextSchreibenToolStripMenuItem.Click
        On Error Resume Next
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ts.Owner, ContextMenuStrip)
        If cms.SourceControl.Name = "Viewer1" Then
            ' After the font size come True, a black colour, WhiteSmoke and the values 1.0 and
            ' 0.0. All nine branches must carry the same values to keep notes looking alike across
            ' viewers.
            Viewer1.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer2" Then
            Viewer2.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer3" Then
            Viewer3.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer4" Then
            Viewer4.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer5" Then
            Viewer5.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer6" Then
            Viewer6.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer7" Then
            Viewer7.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer8" Then
            Viewer8.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        ElseIf cms.SourceControl.Name = "Viewer9" Then
            Viewer9.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
        End If
        ' Of the seven handlers here, this is the only one that sets schreibeNotiz. It leaves
        ' Bearbeitet unchanged, so code testing Bearbeitet alone will not see a newly added note.
        schreibeNotiz = True
        ' The label update still runs after a note, so the frmScannen behaviour matches the other
        ' handlers.
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Places an "Erledigt" stamp. The menu's source control is not consulted here: the viewer
    ''' comes from ControlName. If that value names none of the nine viewers, no stamp is placed,
    ''' but Bearbeitet is still set.
    ''' </summary>
    Private Sub ErledigtToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ErledigtToolStripMenuItem.Click
        On Error Resume Next
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ts.Owner, ContextMenuStrip)
        ' ControlName must hold the exact viewer name, such as "Viewer3", for a branch to match.
        ' Any other spelling or casing falls through every ElseIf.
        If ControlName = "Viewer1" Then
            ' Color.FromArgb(255, 65, 106, 28) is fully opaque (alpha 255), with red 65, green 106
            ' and blue 28, which gives a dark green. It is used for both colour arguments, and all
            ' three stamp handlers share these values along with Arial Bold, 0.1, 0.8 and 20.
            Viewer1.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        End If
        ' The stamp counts as an edit just like the drawn annotations.
        Bearbeitet = True
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Places a "Wird bearbeitet..." stamp. It is identical to the "Erledigt" handler except for
    ''' the stamp text, including taking the target from ControlName rather than the menu.
    ''' </summary>
    Private Sub WirdBearbeitetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WirdBearbeitetToolStripMenuItem.Click
        On Error Resume Next
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ts.Owner, ContextMenuStrip)
        If ControlName = "Viewer1" Then
            ' Only the first argument differs from the other stamp handlers. If the stamp colour
            ' or size changes, update every stamp handler, or the stamps will no longer match.
            Viewer1.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        End If
        ' Set even if ControlName matched no viewer and nothing was stamped.
        Bearbeitet = True
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Places a "Zu Ihrer Information" stamp. Again the target is taken from ControlName, so the
    ''' viewer that was right-clicked only matters if ControlName already names it.
    ''' </summary>
    Private Sub ZuIhrerInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZuIhrerInformationToolStripMenuItem.Click
        On Error Resume Next
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ts.Owner, ContextMenuStrip)
        If ControlName = "Viewer1" Then
            ' The same green, font and numeric values as the other two stamps. Only the text
            ' differs, which keeps the three stamp types visually consistent.
            Viewer1.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20.0F)
        End If
        ' Like every handler except the text one, this marks the content as edited.
        Bearbeitet = True
        ' The same frmScannen check as in every other handler. Any change to this tail has to be
        ' repeated in all seven handlers to keep their behaviour aligned.
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

End Class
