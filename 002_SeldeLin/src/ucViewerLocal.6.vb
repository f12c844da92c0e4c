' Context menu, keyboard and mouse handlers shared by nine image viewer controls (Viewer1 to
' Viewer9) hosted in this user control. Each menu handler finds the viewer that opened the shared
' context menu by the name of its SourceControl, then adds a ruler, copies, prints, exports to PDF
' or mails that viewer's page. ViewerN is tied to the image slot LocalImageID(ViewerEins + N - 2),
' so Viewer1 uses ViewerEins - 1 and each following viewer uses the next slot. The
' brightness/contrast mode is switched on by a menu item, previewed on a cloned image while the
' mouse moves, and committed into LocalImageID on mouse up. Bearbeitet marks pending edits that
' SaveChangesOnPicture later hands to DoAnnBurn.
Imports System.IO

Partial Public Class ucViewerLocal
    Inherits System.Windows.Forms.UserControl

#Region "Fields"

#End Region ' Fields

#Region "Methods"

    ''' <summary>
    ''' Starts an interactive ruler annotation on whichever viewer opened the context menu, so the
    ''' user draws the ruler with the mouse afterwards.
    ''' </summary>
    Private Sub LinealVerwendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinealVerwendenToolStripMenuItem.Click
        ' Any runtime error in this handler is suppressed, and execution continues with the
        ' following statement.
        On Error Resume Next
        Dim SenderItem As ToolStripMenuItem
        Dim MyParent As ContextMenuStrip

        ' The clicked item's Owner is the context menu, and its SourceControl is the control the
        ' menu was opened on, so one menu serves all nine viewers.
        SenderItem = sender
        MyParent = SenderItem.Owner
        ' Dispatch is by control name; a viewer that is renamed in the designer no longer matches
        ' any branch, and nothing is added.
        If MyParent.SourceControl.Name = "Viewer1" Then
            ' The ruler is drawn in red, with pixel as its unit mode; the numeric arguments 0.02
            ' and 1 are passed unchanged to the viewer library.
            Viewer1.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        ElseIf MyParent.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.UnitModePixel)
        End If
        ' Set even when no branch matched; it makes the next SaveChangesOnPicture call run
        ' DoAnnBurn.
        Bearbeitet = True
        ' Scans the open forms for one named frmScannen; on the first match the DudFarbe text on
        ' MDIform is set to "Farbe" and the scan stops.
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the page of the viewer that opened the menu to the clipboard, with its annotations
    ''' included.
    ''' </summary>
    Private Sub KopierenInDieZwischenablageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KopierenInDieZwischenablageToolStripMenuItem.Click
        On Error Resume Next
        Dim SenderItem As ToolStripMenuItem
        Dim MyParent As ContextMenuStrip

        SenderItem = sender
        MyParent = SenderItem.Owner
        ' The annotation count is used as a condition, so any nonzero count counts as true and a
        ' count of zero skips the burn step.
        If MyParent.SourceControl.Name = "Viewer1" Then
            If Viewer1.GetAnnotationCount Then
                Viewer1.BurnAnnotationsToPage(False)
            End If
            ' Burning happens before the copy, so the clipboard image holds the annotations drawn
            ' into the page rather than the bare image.
            Viewer1.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer2" Then
            If Viewer2.GetAnnotationCount Then
                Viewer2.BurnAnnotationsToPage(False)
            End If
            Viewer2.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer3" Then
            If Viewer3.GetAnnotationCount Then
                Viewer3.BurnAnnotationsToPage(False)
            End If
            Viewer3.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer4" Then
            If Viewer4.GetAnnotationCount Then
                Viewer4.BurnAnnotationsToPage(False)
            End If
            Viewer4.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer5" Then
            If Viewer5.GetAnnotationCount Then
                Viewer5.BurnAnnotationsToPage(False)
            End If
            Viewer5.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer6" Then
            If Viewer6.GetAnnotationCount Then
                Viewer6.BurnAnnotationsToPage(False)
            End If
            Viewer6.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer7" Then
            If Viewer7.GetAnnotationCount Then
                Viewer7.BurnAnnotationsToPage(False)
            End If
            Viewer7.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer8" Then
            If Viewer8.GetAnnotationCount Then
                Viewer8.BurnAnnotationsToPage(False)
            End If
            Viewer8.CopyToClipboard()
        ElseIf MyParent.SourceControl.Name = "Viewer9" Then
            If Viewer9.GetAnnotationCount Then
                Viewer9.BurnAnnotationsToPage(False)
            End If
            Viewer9.CopyToClipboard()
        End If
    End Sub

    ''' <summary>
    ''' Opens the print dialog for the viewer that opened the menu, with the page scaled to fit the
    ''' paper.
    ''' </summary>
    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DruckenToolStripMenuItem.Click
        On Error Resume Next
        Dim SenderItem As ToolStripMenuItem
        Dim MyParent As ContextMenuStrip

        SenderItem = sender
        MyParent = SenderItem.Owner
        If MyParent.SourceControl.Name = "Viewer1" Then
            Viewer1.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer2" Then
            Viewer2.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer3" Then
            Viewer3.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer4" Then
            Viewer4.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer5" Then
            Viewer5.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer6" Then
            Viewer6.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer7" Then
            Viewer7.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer8" Then
            Viewer8.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        ElseIf MyParent.SourceControl.Name = "Viewer9" Then

            Viewer9.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionFit)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a target file and saves the document of the viewer that opened the menu as a PDF,
    ''' with annotations burned in first.
    ''' </summary>
    Private Sub ExportierenAlsPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportierenAlsPDFToolStripMenuItem.Click
        On Error Resume Next
        Dim SenderItem As ToolStripMenuItem
        Dim MyParent As ContextMenuStrip

        SenderItem = sender
        MyParent = SenderItem.Owner
        ' The save dialog belongs to MDIform and is shared, so the filter is set again on each
        ' call before the dialog is shown.
        MDIform.SaveFileDialog1.Filter = "PDF Datei (*.pdf)|*.pdf"
        MDIform.SaveFileDialog1.ShowDialog()
        ' The dialog's return value is not read; the handler stops only when FileName is empty,
        ' and otherwise uses whatever FileName holds.
        If MDIform.SaveFileDialog1.FileName = "" Then Exit Sub
        If MyParent.SourceControl.Name = "Viewer1" Then
            ' Nonzero annotation count means there is something to burn; the burn must precede
            ' SaveDocumentToPDF so the annotations end up in the file.
            If Viewer1.GetAnnotationCount Then
                Viewer1.BurnAnnotationsToPage(False)
            End If
            Viewer1.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer2" Then
            If Viewer2.GetAnnotationCount Then
                Viewer2.BurnAnnotationsToPage(False)
            End If
            Viewer2.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer3" Then
            If Viewer3.GetAnnotationCount Then
                Viewer3.BurnAnnotationsToPage(False)
            End If
            Viewer3.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer4" Then
            If Viewer4.GetAnnotationCount Then
                Viewer4.BurnAnnotationsToPage(False)
            End If
            Viewer4.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer5" Then
            If Viewer5.GetAnnotationCount Then
                Viewer5.BurnAnnotationsToPage(False)
            End If
            Viewer5.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer6" Then
            If Viewer6.GetAnnotationCount Then
                Viewer6.BurnAnnotationsToPage(False)
            End If
            Viewer6.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer7" Then
            If Viewer7.GetAnnotationCount Then
                Viewer7.BurnAnnotationsToPage(False)
            End If
            Viewer7.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer8" Then
            If Viewer8.GetAnnotationCount Then
                Viewer8.BurnAnnotationsToPage(False)
            End If
            Viewer8.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf MyParent.SourceControl.Name = "Viewer9" Then
            If Viewer9.GetAnnotationCount Then
                Viewer9.BurnAnnotationsToPage(False)
            End If
            Viewer9.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Burns annotations in the viewer that opened the menu, writes that viewer's image slot to a
    ''' fixed temporary PDF and opens the mail form with the file attached. Unlike the other menu
    ''' handlers, this one has no On Error Resume Next, so exceptions propagate to the caller.
    ''' </summary>
    Private Sub PerEMailVersendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PerEMailVersendenToolStripMenuItem.Click
        Dim SenderItem As ToolStripMenuItem
        Dim MyParent As ContextMenuStrip
        ' Stays 0 when no viewer name matches, in which case slot 0 of LocalImageID is exported.
        Dim MyIndex As Integer

        SenderItem = sender
        MyParent = SenderItem.Owner
        If MyParent.SourceControl.Name = "Viewer1" Then
            ' Index example: with ViewerEins = 5, Viewer1 maps to slot 4, Viewer2 to slot 5 and
            ' Viewer9 to slot 12.
            MyIndex = ViewerEins - 1
            If Viewer1.GetAnnotationCount Then
                Viewer1.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer2" Then
            MyIndex = ViewerEins
            If Viewer2.GetAnnotationCount Then
                Viewer2.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer3" Then
            MyIndex = ViewerEins + 1
            If Viewer3.GetAnnotationCount Then
                Viewer3.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer4" Then
            MyIndex = ViewerEins + 2
            If Viewer4.GetAnnotationCount Then
                Viewer4.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer5" Then
            MyIndex = ViewerEins + 3
            If Viewer5.GetAnnotationCount Then
                Viewer5.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer6" Then
            MyIndex = ViewerEins + 4
            If Viewer6.GetAnnotationCount Then
                Viewer6.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer7" Then
            MyIndex = ViewerEins + 5
            If Viewer7.GetAnnotationCount Then
                Viewer7.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer8" Then
            MyIndex = ViewerEins + 6
            If Viewer8.GetAnnotationCount Then
                Viewer8.BurnAnnotationsToPage(False)
            End If
        ElseIf MyParent.SourceControl.Name = "Viewer9" Then
            MyIndex = ViewerEins + 7
            If Viewer9.GetAnnotationCount Then
                Viewer9.BurnAnnotationsToPage(False)
            End If
        End If
        ' The same file name is reused on every call, so any earlier export is removed first; a
        ' failed delete is silently ignored, and the save below then runs against the existing
        ' file.
        If File.Exists(Tempverzeichnis & "\" & "PDF-Dokument.pdf") Then
            Try
                File.Delete(Tempverzeichnis & "\" & "PDF-Dokument.pdf")
            Catch ex As Exception

            End Try
        End If

        ' Saves the image held in the slot, not the viewer's display, to the temporary folder; the
        ' empty string arguments are passed unchanged.
        oGdPictureImaging.SaveAsPDF(LocalImageID(MyIndex), Tempverzeichnis & "\" & "PDF-Dokument.pdf", False, "", "", "", "", "")
        ' The form is shown before its attachment list is filled, and the path is added each time,
        ' so repeated sends add the same path again.
        frmeMailSend.Show()
        frmeMailSend.lstAttachments.Items.Add(Tempverzeichnis & "\" & "PDF-Dokument.pdf")

    End Sub

    ''' <summary>
    ''' Delete key removes the selected annotation from Viewer1; the eight handlers below do the
    ''' same for their own viewer.
    ''' </summary>
    Private Sub Viewer1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Only runs when at least one annotation exists; the index comes from the viewer's
            ' current selection.
            If Viewer1.GetAnnotationCount Then
                Viewer1.DeleteAnnotation(Viewer1.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer2.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer2.GetAnnotationCount Then
                Viewer2.DeleteAnnotation(Viewer2.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer3_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer3.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer3.GetAnnotationCount Then
                Viewer3.DeleteAnnotation(Viewer3.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer4_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer4.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer4.GetAnnotationCount Then
                Viewer4.DeleteAnnotation(Viewer4.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer5_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer5.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer5.GetAnnotationCount Then
                Viewer5.DeleteAnnotation(Viewer5.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer6_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer6.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer6.GetAnnotationCount Then
                Viewer6.DeleteAnnotation(Viewer6.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer7_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer7.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer7.GetAnnotationCount Then
                Viewer7.DeleteAnnotation(Viewer7.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer8_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer8.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer8.GetAnnotationCount Then
                Viewer8.DeleteAnnotation(Viewer8.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer9_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer9.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer9.GetAnnotationCount Then
                Viewer9.DeleteAnnotation(Viewer9.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches on the brightness/contrast drag mode that the MouseMove handlers check, and marks
    ''' the picture as edited.
    ''' </summary>
    Private Sub HelligkeitKontrastÄndernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelligkeitKontrastÄndernToolStripMenuItem.Click
        Kontrast = True
        Bearbeitet = True
    End Sub
    ''' <summary>
    ''' Maps a mouse position to a brightness value (from X) and a contrast value (from Y), and
    ''' shows a cloned, adjusted copy of the viewer's image whenever either value moves by 5 or
    ''' more. MyViewer is 1 to 9 and picks both the image slot and the viewer to refresh.
    ''' </summary>
    Private Sub HelligKeitKontrast(ByVal MyX As Integer, ByVal MyY As Integer, ByVal myBreite As Integer, ByVal myHöhe As Integer, ByVal MyViewer As Integer)
        'myBreite und myHöhe durch 2 da der mittlere punkt 0/0 wäre
        myBreite = myBreite / 2
        ' The "/" operator returns a Double, and the assignment rounds it back to Integer, so an
        ' odd size such as 601 becomes 300, because .NET rounds 300.5 to the even number.
        myHöhe = myHöhe / 2
        Dim Helligkeit As Integer
        ' This local variable hides the class-level Kontrast flag inside this method; here it
        ' holds the contrast value only.
        Dim Kontrast As Integer
        If MyX < myBreite Then
            ' Left half gives a negative value. Example: width 800, so myBreite is 400; at MyX =
            ' 100 the value is Abs(100 - 0.25 * 100) * -1 = -75, and at MyX = 0 it is -100.
            Helligkeit = Math.Abs(100 - (100 / myBreite * MyX)) * -1
        Else
            ' Right half gives a positive value from half of MyX. Example: myBreite 400 at MyX =
            ' 600 gives 0.25 * 300 = 75, at MyX = 400 it gives 50, and at the right edge 800 it
            ' gives 100.
            Helligkeit = 100 / myBreite * (MyX / 2)
        End If
        ' Same mapping on the vertical axis. Example: height 600, so myHöhe is 300; MyY = 150
        ' gives Abs(100 - 50) * -1 = -50, and MyY = 450 gives 100 / 300 * 225 = 75.
        If MyY < myHöhe Then
            Kontrast = Math.Abs(100 - (100 / myHöhe * MyY)) * -1
        Else
            Kontrast = 100 / myHöhe * (MyY / 2)
        End If
        ' Re-rendering happens only when brightness or contrast differs from the last applied
        ' value by at least 5, so small mouse movements do not clone the image again.
        ' LastHelligkeit and LastKontrast persist between calls.
        If Kontrast >= LastKontrast + 5 Or Kontrast <= LastKontrast - 5 Or Helligkeit >= LastHelligkeit + 5 Or Helligkeit <= LastHelligkeit - 5 Then
            LastHelligkeit = Helligkeit
            LastKontrast = Kontrast
            ' The previous preview clone is released before a new one is made; a zero value means
            ' there is no clone to release.
            If Not ClonedImage = 0 Then oGdPictureImaging.ReleaseGdPictureImage(ClonedImage)
            ' Each preview starts from a fresh clone of the untouched slot image, so adjustments
            ' never stack up and the original stays intact until mouse up.
            If MyViewer = 1 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins - 1))
            If MyViewer = 2 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins))
            If MyViewer = 3 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins + 1))
            If MyViewer = 4 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins + 2))
            If MyViewer = 5 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins + 3))
            If MyViewer = 6 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins + 4))
            If MyViewer = 7 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins + 5))
            If MyViewer = 8 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins + 6))
            If MyViewer = 9 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(LocalImageID(ViewerEins + 7))
            ' Applies the computed brightness and contrast to the clone, with the two remaining
            ' adjustment values passed as 0.
            oGdPictureImaging.SetBCSG(ClonedImage, Helligkeit, Kontrast, 0, 0)
            ' Only the viewer matching MyViewer is refreshed with the adjusted clone.
            If MyViewer = 1 Then Viewer1.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 2 Then Viewer2.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 3 Then Viewer3.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 4 Then Viewer4.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 5 Then Viewer5.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 6 Then Viewer6.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 7 Then Viewer7.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 8 Then Viewer8.DisplayFromGdPictureImage(ClonedImage)
            If MyViewer = 9 Then Viewer9.DisplayFromGdPictureImage(ClonedImage)
        End If
    End Sub

    ''' <summary>
    ''' While the drag mode is on, passes the mouse position and Viewer1's size to
    ''' HelligKeitKontrast with index 1; the following handlers pass their own viewer's size and
    ''' index.
    ''' </summary>
    Private Sub Viewer1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer1.Width, Viewer1.Height, 1)
    End Sub

    Private Sub Viewer2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer2.Width, Viewer2.Height, 2)
    End Sub

    Private Sub Viewer3_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer3.Width, Viewer3.Height, 3)
    End Sub

    Private Sub Viewer4_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer4.Width, Viewer4.Height, 4)
    End Sub

    Private Sub Viewer5_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer5.Width, Viewer5.Height, 5)
    End Sub

    Private Sub Viewer6_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer6.Width, Viewer6.Height, 6)
    End Sub

    Private Sub Viewer7_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer7.Width, Viewer7.Height, 7)
    End Sub

    Private Sub Viewer8_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer8.Width, Viewer8.Height, 8)
    End Sub

    Private Sub Viewer9_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then HelligKeitKontrast(e.X, e.Y, Viewer9.Width, Viewer9.Height, 9)
    End Sub

    ''' <summary>
    ''' Ends the drag mode and commits the preview: the original image in Viewer1's slot is
    ''' released, and the adjusted clone takes its place.
    ''' </summary>
    Private Sub Viewer1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            ' The old image is released before the slot is overwritten; after the assignment its
            ' identifier would no longer be reachable.
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins - 1))
            ' From here on, the slot owns the clone.
            LocalImageID(ViewerEins - 1) = ClonedImage
            ' Resets the clone field to its default, which the nonzero check in HelligKeitKontrast
            ' reads as no clone, so the image now held by the slot is not released on the next
            ' preview.
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer2_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins))
            LocalImageID(ViewerEins) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer3_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins + 1))
            LocalImageID(ViewerEins + 1) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer4_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins + 2))
            LocalImageID(ViewerEins + 2) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer5_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins + 3))
            LocalImageID(ViewerEins + 3) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer6_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins + 4))
            LocalImageID(ViewerEins + 4) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer7_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins + 5))
            LocalImageID(ViewerEins + 5) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer8_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins + 6))
            LocalImageID(ViewerEins + 6) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub
    Private Sub Viewer9_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(LocalImageID(ViewerEins + 7))
            LocalImageID(ViewerEins + 7) = ClonedImage
            ClonedImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs DoAnnBurn once per batch of edits: the flag is cleared first, so repeated calls do
    ''' nothing until an edit sets Bearbeitet again.
    ''' </summary>
    Public Sub SaveChangesOnPicture()
        If Bearbeitet Then
            Bearbeitet = False
            DoAnnBurn()
        End If
    End Sub

    ''' <summary>
    ''' Pending changes are saved whenever Viewer1 loses focus.
    ''' </summary>
    Private Sub Viewer1_LostFocus(sender As Object, e As EventArgs) Handles Viewer1.LostFocus
        SaveChangesOnPicture()
    End Sub
#End Region ' Methods

End Class
