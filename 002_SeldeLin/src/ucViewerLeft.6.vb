' Context-menu handlers act on whichever of nine GdPicture viewers, Viewer1 to Viewer9, the user
' targeted. Four handlers start interactive annotations: two rubber stamps, a line, an arrow and a
' ruler. One handler burns annotations into the page and copies it to the clipboard, and one opens
' a print dialog. Each handler finds its viewer with a Select Case on a name string, so a name
' outside "Viewer1".."Viewer9" produces no viewer action. The annotation handlers share a tail:
' they set the class-level Bearbeitet flag and, if a form named frmScannen is open, set
' MDIform.DudFarbe to "Farbe". Every handler runs under On Error Resume Next, so a failing call is
' skipped and execution carries on with the next statement.
Imports MimeKit
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.Net.Mail
Imports GdPicture12

Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts a "Wird bearbeitet..." rubber-stamp annotation on one viewer. The viewer is chosen
    ''' from the class member ControlName, not from the menu's SourceControl as the handlers further
    ''' down do. Both colour arguments are the same opaque ARGB value (alpha 255); all other
    ''' arguments are identical in the nine cases, so a style change must be repeated in each case.
    ''' </summary>
    Private Sub WirdBearbeitetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WirdBearbeitetToolStripMenuItem.Click

        ' Any runtime error, such as a failed cast or a throwing viewer call, resumes at the next
        ' statement instead of propagating. Because of this, Bearbeitet below is set even when the
        ' stamp call failed.
        On Error Resume Next

        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(mi.Owner, ContextMenuStrip)

        ' The match is an exact string comparison. A ControlName that equals none of the nine
        ' names matches no case, and only the flag and form check below run.
        Select Case ControlName


            Case "Viewer1"
                Viewer1.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer2"
                Viewer2.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer3"
                Viewer3.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer4"
                Viewer4.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer5"
                Viewer5.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer6"
                Viewer6.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer7"
                Viewer7.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer8"
                Viewer8.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer9"
                Viewer9.AddRubberStampAnnotInteractive("Wird bearbeitet...", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)

        End Select
        ' Set after the Select Case whether or not a case matched, so the control counts as
        ' modified even if no viewer was stamped.
        Bearbeitet = True

        ' The loop only tests whether a form named frmScannen is open. The text is written to
        ' MDIform.DudFarbe, not to the matched form, and Exit For ensures this happens at most
        ' once.
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts a rubber-stamp annotation reading "Zu Ihrer Information". Like the handler above, it
    ''' dispatches on ControlName and uses the same colour and size arguments, so the two stamps
    ''' differ only in their text.
    ''' </summary>
    Private Sub ZuIhrerInformationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZuIhrerInformationToolStripMenuItem.Click

        On Error Resume Next

        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(mi.Owner, ContextMenuStrip)

        Select Case ControlName

            Case "Viewer1"
                Viewer1.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer2"
                Viewer2.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer3"
                Viewer3.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer4"
                Viewer4.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer5"
                Viewer5.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer6"
                Viewer6.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer7"
                Viewer7.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer8"
                Viewer8.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)
            Case "Viewer9"
                Viewer9.AddRubberStampAnnotInteractive("Zu Ihrer Information", Color.FromArgb(255, 65, 106, 28), "Arial", FontStyle.Bold, Color.FromArgb(255, 65, 106, 28), 0.1, 0.8, 20)

        End Select
        ' Marks the content as modified even if ControlName matched no viewer.
        Bearbeitet = True

        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts an interactive red line annotation with flat caps at both ends. The target comes from
    ''' cms.SourceControl.Name, which is the control the ContextMenuStrip was opened on. The choice
    ''' therefore follows the actual right-click rather than ControlName.
    ''' </summary>
    Private Sub LinieZeichnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinieZeichnenToolStripMenuItem.Click

        On Error Resume Next

        ' The casts assume the clicked item belongs directly to a ContextMenuStrip. SourceControl
        ' is only meaningful when the menu was shown for a control.
        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(mi.Owner, ContextMenuStrip)

        Select Case cms.SourceControl.Name

            Case "Viewer1"
                Viewer1.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer2"
                Viewer2.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer3"
                Viewer3.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer4"
                Viewer4.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer5"
                Viewer5.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer6"
                Viewer6.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer7"
                Viewer7.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer8"
                Viewer8.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)
            Case "Viewer9"
                Viewer9.AddLineAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1)

        End Select
        ' The flag and form check that follow are the same tail as in the stamp handlers.
        Bearbeitet = True

        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts an interactive red arrow annotation on the right-clicked viewer. The numeric and
    ''' Boolean arguments are the same in all nine cases.
    ''' </summary>
    Private Sub PfeilSetzenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PfeilSetzenToolStripMenuItem.Click

        On Error Resume Next

        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(mi.Owner, ContextMenuStrip)

        Select Case cms.SourceControl.Name

            Case "Viewer1"
                Viewer1.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer2"
                Viewer2.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer3"
                Viewer3.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer4"
                Viewer4.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer5"
                Viewer5.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer6"
                Viewer6.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer7"
                Viewer7.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer8"
                Viewer8.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)
            Case "Viewer9"
                Viewer9.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4.0, 6.0, True, 1)

        End Select
        ' Marks the content as modified after the arrow is requested, even if the call raised an
        ' error that was skipped.
        Bearbeitet = True

        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts an interactive red ruler annotation on the right-clicked viewer. UnitModePixel makes
    ''' the ruler measure in pixel units.
    ''' </summary>
    Private Sub LinealVerwendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinealVerwendenToolStripMenuItem.Click

        On Error Resume Next

        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(mi.Owner, ContextMenuStrip)

        Select Case cms.SourceControl.Name

            Case "Viewer1"
                Viewer1.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer2"
                Viewer2.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer3"
                Viewer3.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer4"
                Viewer4.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer5"
                Viewer5.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer6"
                Viewer6.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer7"
                Viewer7.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer8"
                Viewer8.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
            Case "Viewer9"
                Viewer9.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)

        End Select
        ' The tail is the same as in the other annotation handlers: the flag is set, and DudFarbe
        ' is reset only while frmScannen is open.
        Bearbeitet = True


        ' Exit For stops at the first form with the matching name.
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the right-clicked viewer's page to the clipboard, first burning any annotations into
    ''' it. Burning changes the page, yet this handler neither sets Bearbeitet nor touches MDIform,
    ''' unlike the annotation handlers above.
    ''' </summary>
    Private Sub KopierenInDieZwischenablageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KopierenInDieZwischenablageToolStripMenuItem.Click

        On Error Resume Next

        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(mi.Owner, ContextMenuStrip)

        Select Case cms.SourceControl.Name

            Case "Viewer1"
                ' The Integer from GetAnnotationCount is used as a Boolean. A count of 0 is False
                ' and skips the burn. Any non-zero count, for example 3, is True, so
                ' BurnAnnotationsToPage runs before the copy and the copied image includes the
                ' annotations.
                If Viewer1.GetAnnotationCount() Then
                    Viewer1.BurnAnnotationsToPage(False)
                End If
                ' The copy runs whether or not the burn ran. With no annotations, the page is
                ' copied as displayed.
                Viewer1.CopyToClipboard()
            Case "Viewer2"
                If Viewer2.GetAnnotationCount() Then
                    Viewer2.BurnAnnotationsToPage(False)
                End If
                Viewer2.CopyToClipboard()
            Case "Viewer3"
                If Viewer3.GetAnnotationCount() Then
                    Viewer3.BurnAnnotationsToPage(False)
                End If
                Viewer3.CopyToClipboard()
            Case "Viewer4"
                If Viewer4.GetAnnotationCount() Then
                    Viewer4.BurnAnnotationsToPage(False)
                End If
                Viewer4.CopyToClipboard()
            Case "Viewer5"
                If Viewer5.GetAnnotationCount() Then
                    Viewer5.BurnAnnotationsToPage(False)
                End If
                Viewer5.CopyToClipboard()
            Case "Viewer6"
                If Viewer6.GetAnnotationCount() Then
                    Viewer6.BurnAnnotationsToPage(False)
                End If
                Viewer6.CopyToClipboard()
            Case "Viewer7"
                If Viewer7.GetAnnotationCount() Then
                    Viewer7.BurnAnnotationsToPage(False)
                End If
                Viewer7.CopyToClipboard()
            Case "Viewer8"
                If Viewer8.GetAnnotationCount() Then
                    Viewer8.BurnAnnotationsToPage(False)
                End If
                Viewer8.CopyToClipboard()
            Case "Viewer9"
                If Viewer9.GetAnnotationCount() Then
                    Viewer9.BurnAnnotationsToPage(False)
                End If
                Viewer9.CopyToClipboard()
        End Select

    End Sub

    ''' <summary>
    ''' Opens the print dialog of the right-clicked viewer with PrintSizeOptionFit. Before that, it
    ''' selects the matching page in the shared PDF object oGDPicturePDFucViewerLeft. PrintDialog is
    ''' called on the viewer itself, not on the PDF object.
    ''' </summary>
    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DruckenToolStripMenuItem.Click

        On Error Resume Next

        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(mi.Owner, ContextMenuStrip)

        Select Case cms.SourceControl.Name

            Case "Viewer1"
                ' Viewer N maps to page ViewerEins + N - 1. For example, with ViewerEins = 5,
                ' Viewer1 selects page 5 and Viewer4 selects page 8. When the PDF object reports 0
                ' pages, the selection is skipped and the dialog still opens.
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins)
                End If
                Viewer1.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer2"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    ' Viewer2 uses offset +1; each following viewer adds one more, so the nine
                    ' viewers cover consecutive pages starting at ViewerEins.
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 1)
                End If
                Viewer2.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer3"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 2)
                End If
                Viewer3.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer4"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 3)
                End If
                Viewer4.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer5"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 4)
                End If
                Viewer5.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer6"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 5)
                End If
                Viewer6.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer7"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 6)
                End If
                Viewer7.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer8"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 7)
                End If
                Viewer8.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
            Case "Viewer9"
                If oGDPicturePDFucViewerLeft.GetPageCount <> 0 Then
                    ' Viewer9 uses the largest offset, ViewerEins + 8, the ninth of the
                    ' consecutive pages.
                    oGDPicturePDFucViewerLeft.SelectPage(ViewerEins + 8)
                End If
                ' The dialog opens regardless of the page selection above, so a failed SelectPage
                ' is skipped silently under On Error Resume Next.
                Viewer9.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        End Select

    End Sub

End Class
