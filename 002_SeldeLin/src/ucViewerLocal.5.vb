' Context-menu handlers for a user control that hosts nine viewers, Viewer1 to Viewer9; each
' handler starts one interactive annotation (rectangle, text box, line, arrow or one of three
' rubber stamps) on a single viewer. Each handler first finds the target viewer by comparing a
' control name with the nine viewer names, then calls that viewer's interactive annotation method.
' It then sets the shared Bearbeitet flag and, when a form named "frmScannen" is open, sets
' MDIform.DudFarbe.Text to "Farbe". The rectangle, text, line and arrow handlers take the name
' from the context menu's SourceControl, while the three stamp handlers read the ControlName field
' instead.
Imports System.Security.Permissions
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Windows.Forms
Imports NorvoZo
Imports NorvoZo.DocumentServer
Imports GdPicture12


Partial Public Class ucViewerLocal
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts an interactive rectangle annotation on whichever viewer the context menu was opened
    ''' over. The viewer is found through the clicked item's owning ContextMenuStrip and its
    ''' SourceControl, so the menu must be opened directly on one of the viewers.
    ''' </summary>
    Private Sub RahmenZiehenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RahmenZiehenToolStripMenuItem.Click
		' Any runtime error, such as a failed cast or a Nothing SourceControl, is suppressed and
		' execution carries on with the next statement, so the flag and label updates below still
		' run even when no annotation was started.
		On Error Resume Next
		' DirectCast requires the sender to be a ToolStripMenuItem; if it is not, the resulting
		' error is swallowed by the handler's error mode.
		Dim MenueItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
		' The item's Owner is cast to ContextMenuStrip so that SourceControl can tell which viewer
		' opened the menu.
		Dim ContextMenue As ContextMenuStrip = DirectCast(MenueItem.Owner, ContextMenuStrip)

		' Names are compared exactly, and case matters. A source control whose name matches none
		' of the nine viewers falls through every branch, so no annotation is added, yet
		' Bearbeitet is still set afterwards.
		If ContextMenue.SourceControl.Name = "Viewer1" Then
			' All nine branches pass identical arguments and differ only in the viewer, so a
			' change to the rectangle style has to be repeated in every branch.
			Viewer1.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer2" Then
			Viewer2.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer3" Then
			Viewer3.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer4" Then
			Viewer4.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer5" Then
			Viewer5.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer6" Then
			Viewer6.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer7" Then
			Viewer7.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer8" Then
			Viewer8.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer9" Then
			Viewer9.AddRectangleAnnotInteractive(False, True, Color.Empty, Color.Red, 0.02F, 1.0F)
		End If
		' Set after the If chain whatever branch ran, marking the document as edited as soon as
		' the interactive mode is started.
		Bearbeitet = True

		' Searches the open forms by name only and leaves at the first match with Exit For; if no
		' form named "frmScannen" is open, DudFarbe is left unchanged. The value written goes to
		' MDIform, not to the form that matched.
		For Each fm As Form In My.Application.OpenForms
			If fm.Name = "frmScannen" Then
				MDIform.DudFarbe.Text = "Farbe"
				Exit For
			End If
        Next
    End Sub
	''' <summary>
	''' Starts an interactive text annotation pre-filled with "Ihr Text..." on the viewer the
	''' context menu was opened over. Target selection, error handling and the follow-up updates are
	''' the same as in the rectangle handler.
	''' </summary>
	Private Sub TextSchreibenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSchreibenToolStripMenuItem.Click
		On Error Resume Next
		Dim MenueItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
		Dim ContextMenue As ContextMenuStrip = DirectCast(MenueItem.Owner, ContextMenuStrip)

		If ContextMenue.SourceControl.Name = "Viewer1" Then
			' Black Verdana text at size 10 with the Regular style, on a WhiteSmoke background;
			' the same argument list is repeated in all nine branches.
			Viewer1.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer2" Then
			Viewer2.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer3" Then
			Viewer3.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer4" Then
			Viewer4.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer5" Then
			Viewer5.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer6" Then
			Viewer6.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer7" Then
			Viewer7.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer8" Then
			Viewer8.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		ElseIf ContextMenue.SourceControl.Name = "Viewer9" Then
			Viewer9.AddTextAnnotationInteractive("Ihr Text...", Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0)
		End If
		' Marks the document as edited even if the user later cancels the text placement, because
		' the flag is set right after the interactive call returns.
		Bearbeitet = True

		For Each fm As Form In My.Application.OpenForms
			If fm.Name = "frmScannen" Then
				MDIform.DudFarbe.Text = "Farbe"
				Exit For
			End If
        Next
    End Sub
	''' <summary>
	''' Starts an interactive "Erledigt" rubber stamp. Unlike the shape handlers, it picks the
	''' viewer from the ControlName field, so the stamp goes to whatever viewer that field names
	''' when the click arrives, not necessarily the one the menu was opened over.
	''' </summary>
	Private Sub ErledigtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErledigtToolStripMenuItem.Click
		On Error Resume Next
		Dim MenueItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
		Dim ContextMenue As ContextMenuStrip = DirectCast(MenueItem.Owner, ContextMenuStrip)

		' If ControlName is Nothing or holds any other text, no branch runs and no stamp is added,
		' but Bearbeitet is still set and the label update still happens.
		If ControlName = "Viewer1" Then
			' Color.FromArgb(255, 65, 106, 28) is an opaque dark green, passed for both colour
			' arguments; with Arial Bold this styling is shared by all three stamp handlers, which
			' differ only in the stamp text.
			Viewer1.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer2" Then
			Viewer2.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer3" Then
			Viewer3.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer4" Then
			Viewer4.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer5" Then
			Viewer5.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer6" Then
			Viewer6.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer7" Then
			Viewer7.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer8" Then
			Viewer8.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer9" Then
			Viewer9.AddRubberStampAnnotInteractive("Erledigt", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		End If
		' Set unconditionally after the stamp call, as in the other handlers.
		Bearbeitet = True

		For Each fm As Form In My.Application.OpenForms
			If fm.Name = "frmScannen" Then
				MDIform.DudFarbe.Text = "Farbe"
				Exit For
			End If
        Next
    End Sub
	''' <summary>
	''' Starts an interactive "Wird bearbeitet..." stamp, choosing the viewer through ControlName
	''' and using the same green Arial Bold styling as the other stamps.
	''' </summary>
	Private Sub WirdBearbeitetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WirdBearbeitetToolStripMenuItem.Click
		On Error Resume Next
		Dim MenueItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
		Dim ContextMenue As ContextMenuStrip = DirectCast(MenueItem.Owner, ContextMenuStrip)

		If ControlName = "Viewer1" Then
			' The same argument list appears in all nine branches; only the receiving viewer
			' changes.
			Viewer1.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer2" Then
			Viewer2.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer3" Then
			Viewer3.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer4" Then
			Viewer4.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer5" Then
			Viewer5.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer6" Then
			Viewer6.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer7" Then
			Viewer7.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer8" Then
			Viewer8.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer9" Then
			Viewer9.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		End If
		' Marks the document as edited once the stamp mode has started.
		Bearbeitet = True

		For Each fm As Form In My.Application.OpenForms
			If fm.Name = "frmScannen" Then
				MDIform.DudFarbe.Text = "Farbe"
				Exit For
			End If
        Next
    End Sub
	''' <summary>
	''' Starts an interactive "Zu Ihrer Information" stamp on the viewer named by ControlName; the
	''' flow matches the other two stamp handlers.
	''' </summary>
	Private Sub ZuIhrerInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZuIhrerInformationToolStripMenuItem.Click
		On Error Resume Next
		Dim MenueItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
		Dim ContextMenue As ContextMenuStrip = DirectCast(MenueItem.Owner, ContextMenuStrip)

		If ControlName = "Viewer1" Then
			' Apart from the text, the arguments are identical to those of the other two stamp
			' handlers, so changing the stamp style means editing all three handlers.
			Viewer1.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer2" Then
			Viewer2.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer3" Then
			Viewer3.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer4" Then
			Viewer4.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer5" Then
			Viewer5.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer6" Then
			Viewer6.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer7" Then
			Viewer7.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer8" Then
			Viewer8.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		ElseIf ControlName = "Viewer9" Then
			Viewer9.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1F, 0.8F, 20)
		End If
		' Set even when ControlName matched no viewer, as in every handler here.
		Bearbeitet = True

		' Updates DudFarbe only when a form named "frmScannen" is among the open forms; the loop
		' ends after the first such form.
		For Each fm As Form In My.Application.OpenForms
			If fm.Name = "frmScannen" Then
				MDIform.DudFarbe.Text = "Farbe"
				Exit For
			End If
        Next
    End Sub
	''' <summary>
	''' Starts an interactive straight-line annotation on the viewer the context menu was opened
	''' over, found through the menu's SourceControl.
	''' </summary>
	Private Sub LinieZeichnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinieZeichnenToolStripMenuItem.Click
		On Error Resume Next
		Dim MenueItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
		Dim ContextMenue As ContextMenuStrip = DirectCast(MenueItem.Owner, ContextMenuStrip)

		If ContextMenue.SourceControl.Name = "Viewer1" Then
			' Red line with Drawing2D.LineCap.Flat at both the start and the end, so neither end
			' is decorated; the arrow handler is the one that draws an arrowhead.
			Viewer1.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer2" Then
			Viewer2.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer3" Then
			Viewer3.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer4" Then
			Viewer4.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer5" Then
			Viewer5.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer6" Then
			Viewer6.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer7" Then
			Viewer7.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer8" Then
			Viewer8.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer9" Then
			Viewer9.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
		End If
		' Set right after the call returns, before the user has finished drawing the line.
		Bearbeitet = True

		' The same open-form check appears in every handler, so a change to this follow-up must be
		' repeated in all seven.
		For Each fm As Form In My.Application.OpenForms
			If fm.Name = "frmScannen" Then
				MDIform.DudFarbe.Text = "Farbe"
				Exit For
			End If
        Next
    End Sub
	''' <summary>
	''' Starts an interactive arrow annotation on the viewer the context menu was opened over, with
	''' the same SourceControl lookup and error suppression as the other shape handlers.
	''' </summary>
	Private Sub PfeilSetzenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PfeilSetzenToolStripMenuItem.Click
		On Error Resume Next
		Dim MenueItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
		Dim ContextMenue As ContextMenuStrip = DirectCast(MenueItem.Owner, ContextMenuStrip)

		If ContextMenue.SourceControl.Name = "Viewer1" Then
			' Red, with the same first colour and width arguments as the line handler, plus the
			' arrow-specific values 4.0 and 6.0 and True; every branch repeats them unchanged.
			Viewer1.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer2" Then
			Viewer2.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer3" Then
			Viewer3.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer4" Then
			Viewer4.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer5" Then
			Viewer5.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer6" Then
			Viewer6.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer7" Then
			Viewer7.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer8" Then
			Viewer8.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		ElseIf ContextMenue.SourceControl.Name = "Viewer9" Then
			Viewer9.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
		End If
		' Marks the document as edited whichever viewer, if any, received the arrow.
		Bearbeitet = True

		For Each fm As Form In My.Application.OpenForms
			' Only the form's Name is checked, so any open form with that name triggers the update
			' of MDIform.DudFarbe.
			If fm.Name = "frmScannen" Then
				MDIform.DudFarbe.Text = "Farbe"
				Exit For
			End If
        Next
    End Sub

End Class
