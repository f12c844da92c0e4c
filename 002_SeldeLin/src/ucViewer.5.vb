' Starts interactive annotations from context-menu clicks on one of nine viewer controls, Viewer1
' to Viewer9. Each handler first works out which viewer is meant. It then calls that viewer's
' interactive add method with fixed style arguments, raises a shared flag (Bearbeitet, or
' schreibeNotiz for text) and, when a form named frmScannen is open, sets MDIform.DudFarbe.Text to
' "Farbe". The freehand, highlighter, frame and text handlers find the viewer through the menu's
' SourceControl, while the three stamp handlers compare the class field ControlName, so that field
' must already hold the viewer's name when a stamp item is clicked. All seven handlers run under
' On Error Resume Next, so a failed cast or lookup does not stop the flag update or the form
' check.
Imports System.Windows.Forms
Imports System.Drawing
Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts a red freehand drawing annotation on whichever viewer the context menu was opened
    ''' over.
    ''' </summary>
    Private Sub FreihandZeichnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreihandZeichnenToolStripMenuItem.Click
        ' Any error below is skipped and execution goes on with the next statement, for example a
        ' sender that is not a ToolStripMenuItem or a menu with no source control, so Bearbeitet
        ' and the frmScannen check are still reached.
        On Error Resume Next
        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        ' The clicked item does not carry the viewer itself, so the viewer is found through the
        ' owning ContextMenuStrip, whose SourceControl is the control the menu was opened on.
        Dim contextMenuStrip As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)

        ' The viewer is chosen by comparing the source control's Name with literal strings. A
        ' control with any other name matches no branch and starts nothing, and renaming a viewer
        ' without updating these strings has the same effect.
        If contextMenuStrip.SourceControl.Name = "Viewer1" Then
            ' The width argument 2.0F / 100.0F evaluates to 0.02. Every branch passes identical
            ' arguments, so a change to colour, width or line caps has to be repeated in all nine
            ' branches.
            Viewer1.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer2" Then
            Viewer2.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer3" Then
            Viewer3.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer4" Then
            Viewer4.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer5" Then
            Viewer5.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer6" Then
            Viewer6.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer7" Then
            Viewer7.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer8" Then
            Viewer8.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer9" Then
            Viewer9.AddFreeHandAnnotInteractive(Color.Red, 2.0F / 100.0F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        End If
        ' Set right after the branch, whether or not any viewer matched, so it shows that a
        ' drawing tool was started and does not show that a drawing exists.
        Bearbeitet = True

        ' Walks the open forms looking for one named frmScannen. Only if it is found is DudFarbe
        ' on MDIform set to "Farbe", and Exit For stops at the first match. With no such form
        ' open, the loop ends and nothing changes.
        For Each F As Form In My.Application.OpenForms
            If F.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next F

    End Sub
    ''' <summary>
    ''' Starts a yellow rectangle highlighter on the viewer under the context menu, using the same
    ''' SourceControl lookup as the freehand handler.
    ''' </summary>
    Private Sub MarkierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarkierenToolStripMenuItem.Click
        On Error Resume Next
        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim contextMenuStrip As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)

        ' Same Name-based dispatch as above: a source control outside Viewer1 to Viewer9 gets no
        ' highlighter.
        If contextMenuStrip.SourceControl.Name = "Viewer1" Then
            Viewer1.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRectangleHighlighterAnnotInteractive(Color.Yellow)
        End If
        ' As in the freehand handler, this flag is raised even when no viewer matched.
        Bearbeitet = True

        ' Same frmScannen check as in the other handlers, so DudFarbe is reset to "Farbe" after
        ' any tool choice while that form is open.
        For Each F As Form In My.Application.OpenForms
            If F.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next F

    End Sub
    ''' <summary>
    ''' Starts an interactive rectangle frame with a red outline on the viewer the menu was opened
    ''' over.
    ''' </summary>
    Private Sub RahmenZiehenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RahmenZiehenToolStripMenuItem.Click
        On Error Resume Next
        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim contextMenuStrip As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)

        If contextMenuStrip.SourceControl.Name = "Viewer1" Then
            ' The leading arguments are False, True and Nothing, followed by red, a width of 2.0F
            ' / 100.0F (0.02, the same value as the freehand line) and 1.0F, identical in all nine
            ' branches.
            Viewer1.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRectangleAnnotInteractive(False, True, Nothing, Color.Red, 2.0F / 100.0F, 1.0F)
        End If
        Bearbeitet = True

        For Each F As Form In My.Application.OpenForms
            If F.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next F

    End Sub
    ''' <summary>
    ''' Starts an interactive text annotation on the right-clicked viewer, prefilled with "Ihr
    ''' Text..." in black regular Verdana at size 10.
    ''' </summary>
    Private Sub TextSchreibenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextSchreibenToolStripMenuItem.Click
        On Error Resume Next

        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim contextMenuStrip As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)


        If contextMenuStrip.SourceControl.Name = "Viewer1" Then
            ' The True flag is followed by Color.Black, Color.WhiteSmoke, 1F and 0F. All nine
            ' branches repeat the same ten arguments, so the default text or font has to be
            ' changed in each one.
            Viewer1.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer2" Then
            Viewer2.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer3" Then
            Viewer3.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer4" Then
            Viewer4.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer5" Then
            Viewer5.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer6" Then
            Viewer6.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer7" Then
            Viewer7.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer8" Then
            Viewer8.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        ElseIf contextMenuStrip.SourceControl.Name = "Viewer9" Then
            Viewer9.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10, True, Color.Black, Color.WhiteSmoke, 1F, 0F)
        End If
        ' Unlike the other six handlers, this one sets schreibeNotiz and not Bearbeitet, so code
        ' that checks only Bearbeitet does not see that a text annotation was started here.
        schreibeNotiz = True

        For Each F As Form In My.Application.OpenForms
            If F.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next F
    End Sub
    ''' <summary>
    ''' Starts an interactive rubber stamp reading "Erledigt". The target viewer comes from the
    ''' ControlName field, not from the menu's SourceControl.
    ''' </summary>
    Private Sub ErledigtToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ErledigtToolStripMenuItem.Click
        On Error Resume Next

        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim contextMenuStrip As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)

        ' Alpha 255 makes the colour fully opaque. Red 65, green 106 and blue 28 give a dark
        ' green, which is passed both as the text colour and as the second colour argument.
        Dim Farbe As Color = Color.FromArgb(255, 65, 106, 28)
        ' If ControlName is empty or holds any name other than Viewer1 to Viewer9, no stamp is
        ' added, yet Bearbeitet is still set below.
        If ControlName = "Viewer1" Then
            ' The stamp uses bold Arial. The trailing arguments 0.1F, 0.8F and 20 are the same in
            ' every branch and in the other two stamp handlers.
            Viewer1.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive("Erledigt", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        End If
        ' Stamps count as edits in the same way as the drawing tools, so they raise Bearbeitet
        ' too.
        Bearbeitet = True

        For Each F As Form In My.Application.OpenForms
            If F.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next F

    End Sub

    ''' <summary>
    ''' Same as the "Erledigt" stamp but with the text "Wird bearbeitet...", and the viewer is again
    ''' chosen by ControlName.
    ''' </summary>
    Private Sub WirdBearbeitetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WirdBearbeitetToolStripMenuItem.Click
        On Error Resume Next
        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim contextMenuStrip As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)
        ' The same dark green is rebuilt locally in each stamp handler, so changing the stamp
        ' colour means editing all three handlers.
        Dim Farbe As Color = Color.FromArgb(255, 65, 106, 28)
        ' A ControlName that is still unset or stale selects no viewer or the wrong one, because
        ' this chain never consults the menu's SourceControl.
        If ControlName = "Viewer1" Then
            Viewer1.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive("Wird bearbeitet...", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        End If
        ' Raised unconditionally, as in the other stamp handlers.
        Bearbeitet = True

        ' Resets DudFarbe to "Farbe" only while a form named frmScannen is open.
        For Each F As Form In My.Application.OpenForms
            If F.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next F
    End Sub

    ''' <summary>
    ''' Third stamp variant, with the text "Zu Ihrer Information". It uses the same colour, font and
    ''' trailing arguments as the other two stamps and the same ControlName lookup.
    ''' </summary>
    Private Sub ZuIhrerInformationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZuIhrerInformationToolStripMenuItem.Click
        On Error Resume Next
        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim contextMenuStrip As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)
        Dim Farbe As Color = Color.FromArgb(255, 65, 106, 28)
        ' Only the stamp text differs from the other stamp handlers, so a new stamp type can be
        ' added by copying this handler and changing that string in all nine branches.
        If ControlName = "Viewer1" Then
            Viewer1.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive("Zu Ihrer Information", Farbe, "Arial", FontStyle.Bold, Farbe, 0.1F, 0.8F, 20)
        End If
        ' Set even when no branch matched, like every other flag assignment here.
        Bearbeitet = True

        ' The last step in every handler. Without an open frmScannen form the loop finds nothing
        ' and MDIform is left as it was.
        For Each F As Form In My.Application.OpenForms
            If F.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next F
    End Sub

End Class
