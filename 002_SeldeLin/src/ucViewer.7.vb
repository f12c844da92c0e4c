' Handles the per-pane actions of a nine-pane page grid: deleting a page, deleting annotations
' with the Delete key, a mouse-driven brightness/contrast adjustment and OCR of a drawn rectangle.
' Each pane ViewerN maps to slot ViewerEins + N - 2 of the image handle arrays myImageID and
' myImageIDOriginal. When oGDPicturePDF holds pages, the pane maps to PDF page ViewerEins + N - 1;
' a page count of zero means the control works on loose images instead. The brightness tool runs
' in three steps: the menu sets the Kontrast flag, MouseMove renders previews into ClonedImage,
' and MouseUp hands that preview over to the image slot. After a page is deleted, the grid is
' redrawn and SaveChangesToDatabase is called.
Imports System.IO
Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Deletes the page shown in the pane whose context menu was used. The pane is found through
    ''' the menu's Owner and its SourceControl name, so the panes must keep the names Viewer1 to
    ''' Viewer9 for a case to match.
    ''' </summary>
    Private Sub LöschenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LöschenToolStripMenuItem.Click
        ' nAnz serves first as the annotation loop counter and is then overwritten with the slot
        ' of the chosen pane. The code after the Select uses that final value.
        Dim nAnz As Integer
        If MessageBox.Show("Wollen Sie die ausgewählte Seite des Dokuments wirklich löschen?", "SeldeLin", MessageBoxButtons.YesNo) <> DialogResult.No Then
            Select Case DirectCast(DirectCast(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl.Name
                Case "Viewer1"
                    Viewer1.Clear()
                    ' Index 0 is deleted repeatedly because the remaining annotations shift down
                    ' after each delete. The count is read once beforehand, so the loop runs
                    ' exactly that many times and empties the pane.
                    Dim AnzAnn As Integer = Viewer1.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer1.DeleteAnnotation(0)
                    Next
                    ' Viewer1 shows slot ViewerEins - 1, and each following pane is one slot
                    ' further on, up to ViewerEins + 7 for Viewer9.
                    nAnz = ViewerEins - 1
                Case "Viewer2"
                    Viewer2.Clear()
                    Dim AnzAnn As Integer = Viewer2.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer2.DeleteAnnotation(0)
                    Next
                    nAnz = ViewerEins
                Case "Viewer3"
                    Viewer3.Clear()
                    Dim AnzAnn As Integer = Viewer3.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer3.DeleteAnnotation(0)
                    Next
                    nAnz = ViewerEins + 1
                Case "Viewer4"
                    Viewer4.Clear()
                    Dim AnzAnn As Integer = Viewer4.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer4.DeleteAnnotation(0)
                    Next
                    nAnz = ViewerEins + 2
                Case "Viewer5"
                    Viewer5.Clear()
                    Dim AnzAnn As Integer = Viewer5.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer5.DeleteAnnotation(0)
                    Next
                    nAnz = ViewerEins + 3
                Case "Viewer6"
                    ' From Viewer6 on, the annotations are removed before the pane is cleared; the
                    ' slot offset pattern continues as above.
                    Dim AnzAnn As Integer = Viewer6.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer6.DeleteAnnotation(0)
                    Next
                    Viewer6.Clear()
                    nAnz = ViewerEins + 4
                Case "Viewer7"
                    Dim AnzAnn As Integer = Viewer7.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer7.DeleteAnnotation(0)
                    Next
                    Viewer7.Clear()
                    nAnz = ViewerEins + 5
                Case "Viewer8"
                    Dim AnzAnn As Integer = Viewer8.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer8.DeleteAnnotation(0)
                    Next
                    Viewer8.Clear()
                    nAnz = ViewerEins + 6
                Case "Viewer9"
                    Dim AnzAnn As Integer = Viewer9.GetAnnotationCount
                    For nAnz = 1 To AnzAnn
                        Viewer9.DeleteAnnotation(0)
                    Next
                    Viewer9.Clear()
                    nAnz = ViewerEins + 7
            End Select
            ' Zero PDF pages means image mode. Both the working handle and its original are
            ' released, their slots are zeroed, and the arrays are compacted. In PDF mode only the
            ' page is removed from the document.
            If oGDPicturePDF.GetPageCount = 0 Then
                oGdPictureImaging.ReleaseGdPictureImage(myImageID(nAnz))
                myImageID(nAnz) = 0
                oGdPictureImaging.ReleaseGdPictureImage(myImageIDOriginal(nAnz))
                myImageIDOriginal(nAnz) = 0
                ' One forward pass closes the single gap. Each time a zero is followed by a
                ' non-zero, the value moves down and the zero moves one slot on, so the hole
                ' travels to the end. Example: [5,0,7,9,0] becomes [5,7,0,9,0] at i=1 and
                ' [5,7,9,0,0] at i=2. The loop reads i+1 up to 200, so the arrays need at least
                ' 201 elements.
                For i As Integer = 0 To 199
                    If myImageIDOriginal(i) = 0 And myImageIDOriginal(i + 1) <> 0 Then
                        myImageIDOriginal(i) = myImageIDOriginal(i + 1)
                        myImageIDOriginal(i + 1) = 0
                    End If
                Next
                ' The working handles are compacted the same way, so both arrays stay aligned slot
                ' for slot.
                For i As Integer = 0 To 199
                    If myImageID(i) = 0 And myImageID(i + 1) <> 0 Then
                        myImageID(i) = myImageID(i + 1)
                        myImageID(i + 1) = 0
                    End If
                Next
            Else
                ' PDF pages count from 1 while slots start at 0, hence the +1. Viewer1 therefore
                ' removes page ViewerEins.
                oGDPicturePDF.DeletePage(nAnz + 1)
            End If
            ' Redraws the grid with the last layout value LetztesRaster after the page list has
            ' changed.
            SetRaster(LetztesRaster, "")
            ' When frmVideo is open, the image counter in MDIform.lblBilder is decremented. A
            ' label text that is not a number makes CInt throw; the empty Catch ignores this and
            ' leaves the label unchanged.
            If IsFormLoaded("frmVideo") Then
                Try
                    MDIform.lblBilder.Text = CStr(CInt(MDIform.lblBilder.Text) - 1)
                Catch
                End Try
            End If
            ' SaveChangesToDatabase runs only after a confirmed delete, never when the answer is
            ' No.
            SaveChangesToDatabase()
        End If
    End Sub

    ''' <summary>
    ''' The Delete key removes the selected annotation of this pane. The zero-count check keeps
    ''' DeleteAnnotation from being called on a pane without annotations; the other KeyUp handlers
    ''' do the same for their own panes.
    ''' </summary>
    Private Sub Viewer1_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer1.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer1.GetAnnotationCount = 0 Then Exit Sub
            Viewer1.DeleteAnnotation(Viewer1.GetSelectedAnnotationIdx)
        End If
    End Sub


    Private Sub Viewer2_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer2.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer2.GetAnnotationCount = 0 Then Exit Sub
            Viewer2.DeleteAnnotation(Viewer2.GetSelectedAnnotationIdx)
        End If
    End Sub


    Private Sub Viewer3_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer3.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer3.GetAnnotationCount = 0 Then Exit Sub
            Viewer3.DeleteAnnotation(Viewer3.GetSelectedAnnotationIdx)
        End If
    End Sub


    Private Sub Viewer4_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer4.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer4.GetAnnotationCount = 0 Then Exit Sub
            Viewer4.DeleteAnnotation(Viewer4.GetSelectedAnnotationIdx)
        End If
    End Sub


    Private Sub Viewer5_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer5.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer5.GetAnnotationCount = 0 Then Exit Sub
            Viewer5.DeleteAnnotation(Viewer5.GetSelectedAnnotationIdx)
        End If
    End Sub

    Private Sub Viewer6_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer6.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer6.GetAnnotationCount = 0 Then
                Exit Sub
            End If
            Viewer6.DeleteAnnotation(Viewer6.GetSelectedAnnotationIdx)
        End If
    End Sub


    Private Sub Viewer7_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer7.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer7.GetAnnotationCount = 0 Then
                Exit Sub
            End If
            Viewer7.DeleteAnnotation(Viewer7.GetSelectedAnnotationIdx)
        End If
    End Sub


    Private Sub Viewer8_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer8.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer8.GetAnnotationCount = 0 Then
                Exit Sub
            End If
            Viewer8.DeleteAnnotation(Viewer8.GetSelectedAnnotationIdx)
        End If
    End Sub


    Private Sub Viewer9_KeyUp(sender As Object, e As KeyEventArgs) Handles Viewer9.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer9.GetAnnotationCount = 0 Then
                Exit Sub
            End If
            Viewer9.DeleteAnnotation(Viewer9.GetSelectedAnnotationIdx)
        End If
    End Sub

    ''' <summary>
    ''' Arms the brightness/contrast tool. While the Kontrast flag is set, mouse moves over a pane
    ''' show a preview and the next MouseUp on a pane ends the tool. Bearbeitet is set to mark the
    ''' document as edited.
    ''' </summary>
    Private Sub HelligkeitKontrastÄndernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelligkeitKontrastÄndernToolStripMenuItem.Click
        Kontrast = True
        Bearbeitet = True
    End Sub

    ''' <summary>
    ''' Maps the mouse position in a pane to a brightness value (from X) and a contrast value (from
    ''' Y), then shows a preview. Inside this method the local Integer Kontrast hides the
    ''' class-level Kontrast flag, so nothing assigned here ends the tool. Each preview starts again
    ''' from an unchanged copy, so adjustments do not add up while the mouse moves.
    ''' </summary>
    Private Sub HelligKeitKontrast(ByVal MyX As Integer, ByVal MyY As Integer, ByVal myBreite As Integer, ByVal myHöhe As Integer, ByVal MyViewer As Integer)
        ' Width and height are halved so that each axis is split at the pane centre.
        myBreite = CInt(myBreite / 2)
        myHöhe = CInt(myHöhe / 2)
        Dim Helligkeit As Integer
        Dim Kontrast As Integer
        ' The left half runs from -100 at X=0 towards 0 near the centre; the right half is
        ' 100/half * X/2. With width 400 (half 200): X=50 gives -(100-25) = -75, X=200 gives
        ' 0.5*100 = 50, X=300 gives 75 and X=400 gives 100.
        If MyX < myBreite Then
            Helligkeit = CInt(Math.Abs(100 - (100 / myBreite * MyX)) * -1)
        Else
            Helligkeit = CInt(100 / myBreite * (MyX / 2))
        End If

        ' Contrast uses the same formula along Y with the halved height.
        If MyY < myHöhe Then
            Kontrast = CInt(Math.Abs(100 - (100 / myHöhe * MyY)) * -1)
        Else
            Kontrast = CInt(100 / myHöhe * (MyY / 2))
        End If
        ' A new render happens only when either value has moved by at least 5 from the last
        ' applied pair, which limits the clone-and-render work to visible changes. Example: with
        ' last values (10, 20), new values (12, 24) do nothing, while (15, 20) renders.
        If Kontrast >= LastKontrast + 5 Or Kontrast <= LastKontrast - 5 Or Helligkeit >= LastHelligkeit + 5 Or Helligkeit <= LastHelligkeit - 5 Then
            LastHelligkeit = Helligkeit
            LastKontrast = Kontrast
            ' The previous preview is released before a new one is made. MouseUp sets ClonedImage
            ' to 0 after handing the image to a slot, so a handed-over image is not released here.
            If ClonedImage <> 0 Then oGdPictureImaging.ReleaseGdPictureImage(ClonedImage)
            If oGDPicturePDF.GetPageCount = 0 Then
                ' Image mode copies the working image of pane MyViewer from slot ViewerEins +
                ' MyViewer - 2. The slot itself stays untouched until MouseUp.
                If MyViewer = 1 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins - 1))
                If MyViewer = 2 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins))

                If MyViewer = 3 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins + 1))
                If MyViewer = 4 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins + 2))
                If MyViewer = 5 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins + 3))
                If MyViewer = 6 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins + 4))
                If MyViewer = 7 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins + 5))
                If MyViewer = 8 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins + 6))
                If MyViewer = 9 Then ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(ViewerEins + 7))
            Else
                ' PDF mode renders the page currently selected in oGDPicturePDF at 300 DPI;
                ' MyViewer does not pick the page in this branch.
                ClonedImage = oGDPicturePDF.RenderPageToGdPictureImage(300, False)
            End If
            ' Brightness and contrast are applied to the copy, and the last two SetBCSG arguments
            ' are passed as 0.
            Call oGdPictureImaging.SetBCSG(ClonedImage, Helligkeit, Kontrast, 0, 0)
            ' Only the pane numbered MyViewer displays the preview.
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
    ''' Replaces PDF page ViewerEins with the image whose handle is passed as Seite, and returns the
    ''' same document object. The image is written into a one-page PDF in memory, that page is
    ''' appended to PdfDocument, the old page is deleted, and the appended page is moved into its
    ''' place. Example with 5 pages and ViewerEins=2: appending gives 6, deleting page 2 leaves 5,
    ''' and page 5 (the new one) is moved to position 2.
    ''' </summary>
    Private Function SeiteImPdfAustauschen(ByVal PdfDocument As GdPicture12.GdPicturePDF, ByVal Seite As Integer) As GdPicture12.GdPicturePDF
        Dim GdPictureImaging1 As New GdPicture12.GdPictureImaging
        Dim PDFTemp As New GdPicture12.GdPicturePDF
        Dim myMemoryStream As New MemoryStream
        GdPictureImaging1.SaveAsPDF(Seite, myMemoryStream, True, "", "", "", "", "")
        PDFTemp.LoadFromStream(myMemoryStream)
        PdfDocument.ClonePage(PDFTemp, 1)
        PdfDocument.DeletePage(ViewerEins)
        ' The appended last page is located through oGDPicturePDF.GetPageCount rather than
        ' PdfDocument. Both must therefore refer to the same document, as they do in the call from
        ' Viewer1_MouseUp.
        PdfDocument.MovePage(oGDPicturePDF.GetPageCount, ViewerEins)
        ' The temporary PDF and the stream are closed only after ClonePage has copied the page
        ' into PdfDocument.
        Call PDFTemp.CloseDocument()
        Call myMemoryStream.Close()
        Return PdfDocument
    End Function


    ''' <summary>
    ''' While the tool is armed, each pane passes its own size and number, so the position is scaled
    ''' to that pane and the preview is shown there.
    ''' </summary>
    Private Sub Viewer1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer1.Width, Viewer1.Height, 1)
        End If
    End Sub

    Private Sub Viewer2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer2.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer2.Width, Viewer2.Height, 2)
        End If
    End Sub

    Private Sub Viewer3_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer3.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer3.Width, Viewer3.Height, 3)
        End If
    End Sub

    Private Sub Viewer4_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer4.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer4.Width, Viewer4.Height, 4)
        End If
    End Sub

    Private Sub Viewer5_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer5.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer5.Width, Viewer5.Height, 5)
        End If
    End Sub

    Private Sub Viewer6_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer6.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer6.Width, Viewer6.Height, 6)
        End If
    End Sub

    Private Sub Viewer7_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer7.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer7.Width, Viewer7.Height, 7)
        End If
    End Sub

    Private Sub Viewer8_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer8.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer8.Width, Viewer8.Height, 8)
        End If
    End Sub

    Private Sub Viewer9_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer9.MouseMove
        If Kontrast Then
            HelligKeitKontrast(e.X, e.Y, Viewer9.Width, Viewer9.Height, 9)
        End If
    End Sub

    ''' <summary>
    ''' Ends a mouse action on Viewer1. It either commits the brightness/contrast preview or, if OCR
    ''' was requested and a rectangle was drawn, reads the text inside that rectangle.
    ''' </summary>
    Private Sub Viewer1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast Then
            Kontrast = False
            ' Only Viewer1 writes the adjusted image back into the PDF. This must happen before
            ' ClonedImage is reset, because SeiteImPdfAustauschen reads that handle.
            If oGDPicturePDF.GetPageCount <> 0 Then oGDPicturePDF = SeiteImPdfAustauschen(oGDPicturePDF, ClonedImage)
            ' The old working image is released and the slot takes over the preview. Resetting
            ' ClonedImage to 0 stops the next HelligKeitKontrast call from releasing the image the
            ' slot now holds. myImageIDOriginal is not changed.
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins - 1))
            myImageID(ViewerEins - 1) = ClonedImage
            ClonedImage = 0
        Else
            ' DoOCR is cleared even when no rectangle was drawn, so each OCR request covers a
            ' single mouse release.
            If DoOCR Then
                DoOCR = False
                If Viewer1.IsRect Then
                    ' Any earlier ROI is cleared first. The rectangle's document coordinates then
                    ' become the ROI on the same oGdPictureImaging instance that runs the OCR, so
                    ' only that area is read.
                    oGdPictureImaging.ResetROI()
                    Viewer1.RemoveAllRegions()
                    Dim x, y, w, h As Integer
                    ' Tesseract is set to context 0 and reinitialised before each run, and cleared
                    ' right after it.
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer1.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String
                    ' In PDF mode, page ViewerEins is rendered at 150 DPI into a temporary image
                    ' that is released right after OCR. In image mode, the working image of the
                    ' slot is read directly.
                    If oGDPicturePDF.GetPageCount() <> 0 Then
                        oGDPicturePDF.SelectPage(ViewerEins)
                        Dim myID As Integer = oGDPicturePDF.RenderPageToGdPictureImage(150, True)
                        ' OCR uses the German language data "deu" from the OCR folder next to the
                        ' executable.
                        strOCR = oGdPictureImaging.OCRTesseractDoOCR(myID, "deu", Application.StartupPath & "\OCR", "")
                        oGdPictureImaging.ReleaseGdPictureImage(myID)
                    Else
                        strOCR = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins - 1), "deu", Application.StartupPath & "\OCR", "")
                    End If
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer1.MouseMode = 0
                    frmOCRExport.Show()
                    ' DoEvents lets the export form finish showing before the recognised text is
                    ' loaded into txtOCR as plain text.
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same commit and OCR flow as Viewer1_MouseUp, for slot ViewerEins. It works in image mode
    ''' only: no PDF page is replaced or rendered, and existing regions are not removed.
    ''' </summary>
    Private Sub Viewer2_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer2.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins))
            myImageID(ViewerEins) = ClonedImage
            ClonedImage = 0
        Else
            If DoOCR Then
                DoOCR = False
                If Viewer2.IsRect Then
                    oGdPictureImaging.ResetROI()
                    Dim x, y, w, h As Integer
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer2.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins), "deu", Application.StartupPath & "\OCR", "")
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer2.MouseMode = 0
                    frmOCRExport.Show()
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer2_MouseUp, for slot ViewerEins + 1.
    ''' </summary>
    Private Sub Viewer3_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer3.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins + 1))
            myImageID(ViewerEins + 1) = ClonedImage
            ClonedImage = 0
        Else
            If DoOCR Then
                DoOCR = False
                If Viewer3.IsRect Then
                    oGdPictureImaging.ResetROI()
                    Dim x, y, w, h As Integer
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer3.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins + 1), "deu", Application.StartupPath & "\OCR", "")
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer3.MouseMode = 0
                    frmOCRExport.Show()
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer2_MouseUp, for slot ViewerEins + 2.
    ''' </summary>
    Private Sub Viewer4_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer4.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins + 2))
            myImageID(ViewerEins + 2) = ClonedImage
            ClonedImage = 0
        Else
            If DoOCR Then
                DoOCR = False
                If Viewer4.IsRect Then
                    oGdPictureImaging.ResetROI()
                    Dim x, y, w, h As Integer
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer4.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins + 2), "deu", Application.StartupPath & "\OCR", "")
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer4.MouseMode = 0
                    frmOCRExport.Show()
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer2_MouseUp, for slot ViewerEins + 3.
    ''' </summary>
    Private Sub Viewer5_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer5.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins + 3))
            myImageID(ViewerEins + 3) = ClonedImage
            ClonedImage = 0
        Else
            If DoOCR Then
                DoOCR = False
                If Viewer5.IsRect Then
                    oGdPictureImaging.ResetROI()
                    Dim x, y, w, h As Integer
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer5.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins + 3), "deu", Application.StartupPath & "\OCR", "")
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer5.MouseMode = 0
                    frmOCRExport.Show()
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer2_MouseUp, for slot ViewerEins + 4.
    ''' </summary>
    Private Sub Viewer6_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer6.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins + 4))
            myImageID(ViewerEins + 4) = ClonedImage
            ClonedImage = 0
        Else
            If DoOCR Then
                DoOCR = False
                If Viewer6.IsRect Then
                    oGdPictureImaging.ResetROI()
                    Dim x, y, w, h As Integer
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer6.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins + 4), "deu", Application.StartupPath & "\OCR", "")
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer6.MouseMode = 0
                    frmOCRExport.Show()
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer2_MouseUp, for slot ViewerEins + 5.
    ''' </summary>
    Private Sub Viewer7_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer7.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins + 5))
            myImageID(ViewerEins + 5) = ClonedImage
            ClonedImage = 0
        Else
            If DoOCR Then
                DoOCR = False
                If Viewer7.IsRect Then
                    oGdPictureImaging.ResetROI()
                    Dim x, y, w, h As Integer
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer7.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins + 5), "deu", Application.StartupPath & "\OCR", "")
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer7.MouseMode = 0
                    frmOCRExport.Show()
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Viewer2_MouseUp, for slot ViewerEins + 6.
    ''' </summary>
    Private Sub Viewer8_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer8.MouseUp
        If Kontrast Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(myImageID(ViewerEins + 6))
            myImageID(ViewerEins + 6) = ClonedImage
            ClonedImage = 0
        Else
            If DoOCR Then
                DoOCR = False
                If Viewer8.IsRect Then
                    oGdPictureImaging.ResetROI()
                    Dim x, y, w, h As Integer
                    oGdPictureImaging.OCRTesseractSetOCRContext(0)
                    oGdPictureImaging.OCRTesseractReinit()
                    Viewer8.GetRectCoordinatesOnDocument(x, y, w, h)
                    oGdPictureImaging.SetROI(x, y, w, h)
                    Dim strOCR As String = oGdPictureImaging.OCRTesseractDoOCR(myImageID(ViewerEins + 6), "deu", Application.StartupPath & "\OCR", "")
                    oGdPictureImaging.OCRTesseractClear()
                    Viewer8.MouseMode = 0
                    frmOCRExport.Show()
                    Application.DoEvents()
                    frmOCRExport.txtOCR.Load(strOCR, NorvoZo.StringStreamType.PlainText)
                End If
            End If
        End If
    End Sub
End Class
