' Handles the context menu, keyboard and mouse events of the nine GdPicture viewers (Viewer1 to
' Viewer9) in this user control. Each handler works out which viewer fired and maps viewer N to
' image slot ViewerEins + N - 2 in the shared arrays nImageID_1, myImageIDOriginal and myImageID.
' The menu handlers export a viewer to PDF, attach it to an e-mail, or drop its image and close
' the gap in the slot arrays. Brightness and contrast use shared state and run in a set order: the
' menu item sets Kontrast, MouseMove shows a clone in ClonedImage, and MouseUp makes that clone
' the slot's working image. MouseUp also runs Tesseract OCR on a drawn rectangle when DoOCR is
' set.
Imports System.IO
Imports GdPicture12
Imports NorvoZo

Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The clicked item's Owner is the context menu, and its SourceControl is the viewer that was
    ''' right-clicked, so one handler serves all nine viewers.
    ''' </summary>
    Private Sub ExportierenAlsPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportierenAlsPDFToolStripMenuItem.Click
        ' With On Error Resume Next, any failing statement is skipped. If burning annotations
        ' fails, the save is still attempted.
        On Error Resume Next
        Dim MenuItem As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        MenuItem = sender
        ContextMenu = MenuItem.Owner

        MDIform.SaveFileDialog1.Filter = "PDF Datei (*.pdf)|*.pdf"
        MDIform.SaveFileDialog1.ShowDialog()
        ' An empty file name ends the handler before any viewer is touched.
        If MDIform.SaveFileDialog1.FileName = "" Then Exit Sub

        If ContextMenu.SourceControl.Name = "Viewer1" Then
            ' Annotations are burned into the page before saving so they appear in the PDF. The
            ' count check skips the burn when the viewer has none.
            If Viewer1.GetAnnotationCount <> 0 Then Viewer1.BurnAnnotationsToPage(False)
            Viewer1.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            If Viewer2.GetAnnotationCount <> 0 Then Viewer2.BurnAnnotationsToPage(False)
            Viewer2.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            If Viewer3.GetAnnotationCount <> 0 Then Viewer3.BurnAnnotationsToPage(False)
            Viewer3.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            If Viewer4.GetAnnotationCount <> 0 Then Viewer4.BurnAnnotationsToPage(False)
            Viewer4.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            If Viewer5.GetAnnotationCount <> 0 Then Viewer5.BurnAnnotationsToPage(False)
            Viewer5.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            If Viewer6.GetAnnotationCount <> 0 Then Viewer6.BurnAnnotationsToPage(False)
            Viewer6.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            If Viewer7.GetAnnotationCount <> 0 Then Viewer7.BurnAnnotationsToPage(False)
            Viewer7.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            If Viewer8.GetAnnotationCount <> 0 Then Viewer8.BurnAnnotationsToPage(False)
            Viewer8.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            If Viewer9.GetAnnotationCount <> 0 Then Viewer9.BurnAnnotationsToPage(False)
            Viewer9.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Writes the right-clicked viewer's content to a fixed PDF name in Tempverzeichnis and opens
    ''' the mail form with it as an attachment. The viewer is mapped to a slot first. For example,
    ''' with ViewerEins = 5, Viewer1 maps to slot 4 and Viewer3 to slot 6.
    ''' </summary>
    Private Sub PerEMailVersendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerEMailVersendenToolStripMenuItem.Click
        Dim MenuItem As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        MenuItem = sender
        ContextMenu = MenuItem.Owner

        ' sViewer stays at the Integer default 0 if the source control matches none of the nine
        ' names.
        Dim sViewer As Integer
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            sViewer = ViewerEins - 1
            If Viewer1.GetAnnotationCount <> 0 Then Viewer1.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            sViewer = ViewerEins
            If Viewer2.GetAnnotationCount <> 0 Then Viewer2.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            sViewer = ViewerEins + 1
            If Viewer3.GetAnnotationCount <> 0 Then Viewer3.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            sViewer = ViewerEins + 2
            If Viewer4.GetAnnotationCount <> 0 Then Viewer4.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            sViewer = ViewerEins + 3
            If Viewer5.GetAnnotationCount <> 0 Then Viewer5.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            sViewer = ViewerEins + 4
            If Viewer6.GetAnnotationCount <> 0 Then Viewer6.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            sViewer = ViewerEins + 5
            If Viewer7.GetAnnotationCount <> 0 Then Viewer7.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            sViewer = ViewerEins + 6
            If Viewer8.GetAnnotationCount <> 0 Then Viewer8.BurnAnnotationsToPage(False)
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            sViewer = ViewerEins + 7
            If Viewer9.GetAnnotationCount <> 0 Then Viewer9.BurnAnnotationsToPage(False)
        End If

        ' Any old temp PDF is deleted first. A failed delete is swallowed, and the save below is
        ' still attempted.
        If File.Exists(Tempverzeichnis & "\PDF-Dokument.pdf") Then
            Try
                File.Delete(Tempverzeichnis & "\PDF-Dokument.pdf")
            Catch ex As Exception
            End Try
        End If
        ' With no pages in oGDPicturePDFucViewerLeft, only the slot's single image in myImageID is
        ' saved as a PDF. Otherwise the whole loaded PDF document is written to the same path.
        If oGDPicturePDFucViewerLeft.GetPageCount = 0 Then
            oGdPictureImaging.SaveAsPDF(myImageID(sViewer), Tempverzeichnis & "\PDF-Dokument.pdf", False, "", "", "", "", "")
        Else
            oGDPicturePDFucViewerLeft.SaveToFile(Tempverzeichnis & "\PDF-Dokument.pdf", True)
        End If

        frmeMailSend.Show()
        frmeMailSend.lstAttachments.Items.Add(Tempverzeichnis & "PDF-Dokument.pdf")
    End Sub

    ''' <summary>
    ''' Empties the right-clicked viewer, removes its annotations and releases both images held in
    ''' its slot. It then shifts later slots down so the arrays stay packed.
    ''' </summary>
    Private Sub LöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LöschenToolStripMenuItem.Click
        Dim MenuItem As ToolStripMenuItem
        Dim ContextMenu As ContextMenuStrip
        MenuItem = sender
        ContextMenu = MenuItem.Owner

        Dim sViewer As Integer
        Dim I As Integer
        Dim c As Integer
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.Clear()
            c = Viewer1.GetAnnotationCount
            ' The count is read once, and index 0 is deleted that many times. Each deletion moves
            ' the rest down, so with c = 3 the loop removes the annotations that started at 0, 1
            ' and 2.
            For I = 1 To c
                Viewer1.DeleteAnnotation(0)
            Next
            sViewer = ViewerEins - 1
        ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.Clear()
            c = Viewer2.GetAnnotationCount
            For I = 1 To c
                Viewer2.DeleteAnnotation(0)
            Next
            sViewer = ViewerEins
        ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.Clear()
            c = Viewer3.GetAnnotationCount
            For I = 1 To c
                Viewer3.DeleteAnnotation(0)
            Next
            sViewer = ViewerEins + 1
        ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.Clear()
            c = Viewer4.GetAnnotationCount
            For I = 1 To c
                Viewer4.DeleteAnnotation(0)
            Next
            sViewer = ViewerEins + 2
        ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.Clear()
            c = Viewer5.GetAnnotationCount
            For I = 1 To c
                Viewer5.DeleteAnnotation(0)
            Next
            sViewer = ViewerEins + 3
        ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
            c = Viewer6.GetAnnotationCount
            For I = 1 To c
                Viewer6.DeleteAnnotation(0)
            Next
            Viewer6.Clear()
            sViewer = ViewerEins + 4
        ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
            c = Viewer7.GetAnnotationCount
            For I = 1 To c
                Viewer7.DeleteAnnotation(0)
            Next
            Viewer7.Clear()
            sViewer = ViewerEins + 5
        ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
            c = Viewer8.GetAnnotationCount
            For I = 1 To c
                Viewer8.DeleteAnnotation(0)
            Next
            Viewer8.Clear()
            sViewer = ViewerEins + 6
        ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
            c = Viewer9.GetAnnotationCount
            For I = 1 To c
                Viewer9.DeleteAnnotation(0)
            Next
            Viewer9.Clear()
            sViewer = ViewerEins + 7
        End If
        ' Both the working image and the original for the slot are released and set to 0. The zero
        ' marks the slot as a hole for the compaction loops below.
        oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(sViewer))
        nImageID_1(sViewer) = 0
        oGdPictureImaging.ReleaseGdPictureImage(myImageIDOriginal(sViewer))
        myImageIDOriginal(sViewer) = 0
        Dim scnt As Integer
        ' The loop reads scnt + 1 up to 200, so the array needs at least 201 elements. Because the
        ' pass runs upward, one hole moves one step per iteration to the end. For example,
        ' [A,0,B,C] becomes [A,B,0,C] at scnt = 1 and [A,B,C,0] at scnt = 2.
        For scnt = 0 To 199
            If myImageIDOriginal(scnt) = 0 And myImageIDOriginal(scnt + 1) <> 0 Then
                myImageIDOriginal(scnt) = myImageIDOriginal(scnt + 1)
                myImageIDOriginal(scnt + 1) = 0
            End If
        Next scnt
        ' The same compaction is applied to nImageID_1 so it keeps the same slot order as
        ' myImageIDOriginal.
        For scnt = 0 To 199
            If nImageID_1(scnt) = 0 And nImageID_1(scnt + 1) <> 0 Then
                nImageID_1(scnt) = nImageID_1(scnt + 1)
                nImageID_1(scnt + 1) = 0
            End If
        Next scnt
        ' SetRaster runs after both arrays are compacted, so it sees the shifted slots.
        SetRaster(LetztesRaster, "")
        ' When frmVideo is loaded, the counter in lblBilder is decremented. Non-numeric text makes
        ' CInt throw, and the empty Catch ignores it.
        If IsFormLoaded("frmVideo") Then
            Try
                MDIform.lblBilder.Text = CInt(MDIform.lblBilder.Text) - 1
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The Delete key removes the viewer's selected annotation. The count check skips the call when
    ''' the viewer has no annotations. The handlers for Viewer2 to Viewer9 repeat this for their own
    ''' viewer.
    ''' </summary>
    Private Sub Viewer1_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer1.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer1.GetAnnotationCount <> 0 Then
                Viewer1.DeleteAnnotation(Viewer1.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer2_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer2.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer2.GetAnnotationCount <> 0 Then
                Viewer2.DeleteAnnotation(Viewer2.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer3_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer3.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer3.GetAnnotationCount <> 0 Then
                Viewer3.DeleteAnnotation(Viewer3.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer4_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer4.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer4.GetAnnotationCount <> 0 Then
                Viewer4.DeleteAnnotation(Viewer4.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer5_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer5.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer5.GetAnnotationCount <> 0 Then
                Viewer5.DeleteAnnotation(Viewer5.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer6_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer6.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer6.GetAnnotationCount <> 0 Then
                Viewer6.DeleteAnnotation(Viewer6.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer7_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer7.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer7.GetAnnotationCount <> 0 Then
                Viewer7.DeleteAnnotation(Viewer7.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer8_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer8.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer8.GetAnnotationCount <> 0 Then
                Viewer8.DeleteAnnotation(Viewer8.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub

    Private Sub Viewer9_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer9.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer9.GetAnnotationCount <> 0 Then
                Viewer9.DeleteAnnotation(Viewer9.GetSelectedAnnotationIdx)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sets only the Kontrast and Bearbeitet flags. The adjustment itself happens in the MouseMove
    ''' handlers while Kontrast is True and is kept by MouseUp.
    ''' </summary>
    Private Sub HelligkeitKontrastÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelligkeitKontrastÄndernToolStripMenuItem.Click
        Kontrast = True
        Bearbeitet = True
    End Sub
    ''' <summary>
    ''' Maps the pointer position to brightness (from X) and contrast (from Y), then shows the
    ''' result on a fresh clone of the slot's working image. Each clone starts from nImageID_1, so
    ''' the values are not applied on top of earlier previews.
    ''' </summary>
    Private Sub HelligKeitKontrast(MyX As Integer, MyY As Integer, myBreite As Integer, myHöhe As Integer, MyViewer As Integer)

        ' The dimensions are halved, and assigning the Double result to an Integer rounds it.
        ' Positions are then compared to the centre of the viewer.
        myBreite = myBreite / 2
        myHöhe = myHöhe / 2
        Dim Hell As Integer
        Dim Kont As Integer
        ' Left of centre, brightness runs from -100 up toward 0. With width 400 the half is 200,
        ' and X = 50 gives 100 - 0.5 * 50 = 75, so Hell = -75. Right of centre the formula is 0.5
        ' * (X / 2): X = 200 gives 50 and X = 400 gives 100.
        If MyX < myBreite Then
            Hell = Math.Abs(100 - ((100 / myBreite) * MyX)) * -1
        Else
            Hell = ((100 / myBreite) * (MyX / 2))
        End If
        ' Contrast uses the same two formulas on Y and the halved height.
        If MyY < myHöhe Then
            Kont = Math.Abs(100 - ((100 / myHöhe) * MyY)) * -1
        Else
            Kont = ((100 / myHöhe) * (MyY / 2))
        End If

        ' The image is redrawn only when brightness or contrast moves 5 or more from the last
        ' applied values. For example, going from -75 to -72 does nothing, while going to -70
        ' redraws. This limits how often the image is cloned and redrawn as the mouse moves.
        If Kont >= LastKontrast + 5 Or Kont <= LastKontrast - 5 Or Hell >= LastHelligkeit + 5 Or Hell <= LastHelligkeit - 5 Then
            LastHelligkeit = Hell
            LastKontrast = Kont
            ' The previous preview clone is released before a new one is made, so only one clone
            ' exists at a time. The clone is owned here until MouseUp takes it over.
            If Not ClonedImage = 0 Then oGdPictureImaging.ReleaseGdPictureImage(ClonedImage)
            If MyViewer = 1 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins - 1))
            If MyViewer = 2 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins))
            If MyViewer = 3 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins + 1))
            If MyViewer = 4 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins + 2))
            If MyViewer = 5 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins + 3))
            If MyViewer = 6 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins + 4))
            If MyViewer = 7 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins + 5))
            If MyViewer = 8 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins + 6))
            If MyViewer = 9 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_1(ViewerEins + 7))
            ' Brightness and contrast are applied to the clone, and the last two adjustments
            ' passed to SetBCSG are left at 0.
            oGdPictureImaging.SetBCSG(ClonedImage, Hell, Kont, 0, 0)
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
    ''' Replaces page ViewerEins of PdfDocument with the image whose ID is passed as Seite. The
    ''' image is saved as a one-page PDF to a memory stream and loaded into MergePDF, and that page
    ''' is cloned onto the end. The old page is then deleted and the new last page moved into its
    ''' place. For example, with 5 pages and ViewerEins = 2: the clone makes 6 pages, the delete
    ''' leaves 5 with the new page last, and the move puts it at page 2.
    ''' </summary>
    Private Function SeiteImPdfAustauschen(PdfDocument As GdPicturePDF, Seite As Integer) As GdPicturePDF
        Dim Imaging As New GdPictureImaging
        Dim MergePDF As New GdPicturePDF
        Dim GDTempStream As New System.IO.MemoryStream
        Imaging.SaveAsPDF(Seite, GDTempStream, True, "", "", "", "", "")
        MergePDF.LoadFromStream(GDTempStream)
        PdfDocument.ClonePage(MergePDF, 1)
        PdfDocument.DeletePage(ViewerEins)
        ' The page count is read from oGDPicturePDF, which is also the document the caller in this
        ' file passes in.
        PdfDocument.MovePage(oGDPicturePDF.GetPageCount, ViewerEins)
        MergePDF.CloseDocument()
        GDTempStream.Close()
        Return PdfDocument
    End Function
    ''' <summary>
    ''' While Kontrast is set, each MouseMove handler passes the pointer position, the viewer's size
    ''' and its number (1 to 9) to HelligKeitKontrast.
    ''' </summary>
    Private Sub Viewer1_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer1.Width, Viewer1.Height, 1)
    End Sub

    Private Sub Viewer2_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer2.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer2.Width, Viewer2.Height, 2)
    End Sub

    Private Sub Viewer3_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer3.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer3.Width, Viewer3.Height, 3)
    End Sub

    Private Sub Viewer4_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer4.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer4.Width, Viewer4.Height, 4)
    End Sub

    Private Sub Viewer5_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer5.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer5.Width, Viewer5.Height, 5)
    End Sub

    Private Sub Viewer6_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer6.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer6.Width, Viewer6.Height, 6)
    End Sub

    Private Sub Viewer7_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer7.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer7.Width, Viewer7.Height, 7)
    End Sub

    Private Sub Viewer8_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer8.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer8.Width, Viewer8.Height, 8)
    End Sub

    Private Sub Viewer9_MouseMove(sender As Object, e As MouseEventArgs) Handles Viewer9.MouseMove
        If Kontrast = True Then HelligKeitKontrast(e.X, e.Y, Viewer9.Width, Viewer9.Height, 9)
    End Sub


    ''' <summary>
    ''' Ends adjustment mode and makes the preview clone the slot's new working image. Slot
    ''' ViewerEins - 1 is zero-based and matches PDF page ViewerEins, which is one-based.
    ''' </summary>
    Private Sub Viewer1_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast = True Then
            Kontrast = False
            ' The PDF page is replaced before the old image is released, while ClonedImage is
            ' still valid to read.
            If oGDPicturePDF.GetPageCount <> 0 Then oGDPicturePDF = SeiteImPdfAustauschen(oGDPicturePDF, ClonedImage)
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins - 1))
            nImageID_1(ViewerEins - 1) = ClonedImage
            ' Resetting ClonedImage to 0 hands ownership to nImageID_1. Without it, the next
            ' HelligKeitKontrast would release the image the slot now holds.
            ClonedImage = 0
        End If
        ' DoOCR is cleared first so each request runs at most once. OCR runs only if a rectangle
        ' was drawn on the viewer.
        If DoOCR = True Then
            DoOCR = False
            If Viewer1.IsRect() = True Then
                ' The ROI is reset before the Tesseract context is set and re-initialised. It is
                ' then set to the rectangle in document pixel coordinates, so only that area is
                ' read.
                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()
                Dim ulx As Integer, uly As Integer, rectWidth As Integer, rectHeight As Integer
                Viewer1.GetRectCoordinatesOnDocument(ulx, uly, rectWidth, rectHeight)
                oGdPictureImaging.SetROI(ulx, uly, rectWidth, rectHeight)
                ' Tesseract reads German ("deu") using the data folder OCR under the application's
                ' startup path.
                Dim ocrResult As String = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins - 1), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()
                ' The viewer returns to the default mouse mode, so the next drag does not draw
                ' another OCR rectangle.
                Viewer1.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                ' DoEvents lets the newly shown form process pending messages before the OCR text
                ' is loaded into txtOCR.
                Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like Viewer1's MouseUp on slot ViewerEins, except it only swaps the working image and
    ''' leaves the PDF pages unchanged.
    ''' </summary>
    Private Sub Viewer2_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer2.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins))
            nImageID_1(ViewerEins) = ClonedImage
            ClonedImage = 0
        End If
        If DoOCR = True Then
            DoOCR = False
            If Viewer2.IsRect() = True Then
                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()
                Dim ulx As Integer, uly As Integer, rectWidth As Integer, rectHeight As Integer
                Viewer2.GetRectCoordinatesOnDocument(ulx, uly, rectWidth, rectHeight)
                oGdPictureImaging.SetROI(ulx, uly, rectWidth, rectHeight)
                Dim ocrResult As String = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()
                Viewer2.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like Viewer2's MouseUp but on slot ViewerEins + 1.
    ''' </summary>
    Private Sub Viewer3_MouseUp(sender As Object, e As MouseEventArgs) Handles Viewer3.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_1(ViewerEins + 1))
            nImageID_1(ViewerEins + 1) = ClonedImage
            ClonedImage = 0
        End If
        If DoOCR = True Then
            DoOCR = False
            If Viewer3.IsRect() = True Then
                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()
                Dim ulx As Integer, uly As Integer, rectWidth As Integer, rectHeight As Integer
                Viewer3.GetRectCoordinatesOnDocument(ulx, uly, rectWidth, rectHeight)
                oGdPictureImaging.SetROI(ulx, uly, rectWidth, rectHeight)
                Dim ocrResult As String = oGdPictureImaging.OCRTesseractDoOCR(nImageID_1(ViewerEins + 1), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()
                Viewer3.MouseMode = ViewerMouseMode.MouseModeDefault
                frmOCRExport.Show()
                Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

End Class
