' Handles the editing actions of the nine image viewers in this user control: removing a viewer's
' image from the context menu, deleting annotations with the Delete key, changing brightness and
' contrast by dragging the mouse, and OCR of a drawn rectangle. Viewer n works on slot ViewerEins
' - 2 + n of the shared nImageID_2 array, so with ViewerEins = 1 Viewer1 uses slot 0 and Viewer9
' uses slot 8. Brightness and contrast take three steps: the menu item sets Kontrast, each
' MouseMove shows an adjusted clone in ClonedImage, and MouseUp makes that clone the slot's image
' and clears the flag. OCR runs on MouseUp only when DoOCR is set and a rectangle has been drawn
' in that viewer.
Imports System.IO
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports GdPicture12.GdViewer
Imports Elegant.Ui
Imports Ionic.Zip
Imports GdPicture12
Imports NorvoZo.TextControl
Imports System.Math

Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

#Region "Rechtsklick Menü "

    ''' <summary>
    ''' Removes the image of the viewer that opened the context menu. It strips that viewer's
    ''' annotations, releases the image handles in both arrays for the matching slot, closes the gap
    ''' in the arrays and then redraws the grid.
    ''' </summary>
    Private Sub LöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LöschenToolStripMenuItem.Click
        ' The clicked item's Owner is the context menu, and its SourceControl tells which of the
        ' nine viewers the menu was opened on.
        Dim menushadow As ContextMenuStrip = CType(sender, ToolStripMenuItem).Owner
        Dim myViewerBild As Integer


        ' Each branch sets myViewerBild to that viewer's slot, ViewerEins - 2 + n. The slot is
        ' then used for the release below.
        If menushadow.SourceControl.Name = "Viewer1" Then
            Viewer1.Clear()
            ' The count is read once and index 0 is deleted that many times, because each deletion
            ' moves the remaining annotations down. With 3 annotations, DeleteAnnotation(0) is
            ' called three times.
            Dim c As Integer = Viewer1.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer1.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            ' The loop counter is reused here and now holds the array slot shown by Viewer1.
            myViewerBild = ViewerEins - 1
        ElseIf menushadow.SourceControl.Name = "Viewer2" Then
            Viewer2.Clear()
            Dim c As Integer = Viewer2.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer2.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            myViewerBild = ViewerEins
        ElseIf menushadow.SourceControl.Name = "Viewer3" Then
            Viewer3.Clear()
            Dim c As Integer = Viewer3.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer3.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            myViewerBild = ViewerEins + 1
        ElseIf menushadow.SourceControl.Name = "Viewer4" Then
            Viewer4.Clear()
            Dim c As Integer = Viewer4.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer4.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            myViewerBild = ViewerEins + 2
        ElseIf menushadow.SourceControl.Name = "Viewer5" Then
            Viewer5.Clear()
            Dim c As Integer = Viewer5.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer5.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            myViewerBild = ViewerEins + 3
        ElseIf menushadow.SourceControl.Name = "Viewer6" Then
            ' For Viewer6 to Viewer9 the annotations are deleted before Clear is called, while
            ' Viewer1 to Viewer5 clear first.
            Dim c As Integer = Viewer6.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer6.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            Viewer6.Clear()
            myViewerBild = ViewerEins + 4
        ElseIf menushadow.SourceControl.Name = "Viewer7" Then
            Dim c As Integer = Viewer7.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer7.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            Viewer7.Clear()
            myViewerBild = ViewerEins + 5
        ElseIf menushadow.SourceControl.Name = "Viewer8" Then
            Dim c As Integer = Viewer8.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer8.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            Viewer8.Clear()
            myViewerBild = ViewerEins + 6
        ElseIf menushadow.SourceControl.Name = "Viewer9" Then
            Dim c As Integer = Viewer9.GetAnnotationCount()
            myViewerBild = 1
            Do Until myViewerBild > c
                Viewer9.DeleteAnnotation(0)
                myViewerBild += 1
            Loop
            Viewer9.Clear()
            myViewerBild = ViewerEins + 7
        End If
        ' Releases both the working image and the stored original for the slot. The slot is then
        ' set to 0, because the compaction below treats 0 as an empty place.
        oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(myViewerBild))
        nImageID_2(myViewerBild) = 0
        oGdPictureImaging.ReleaseGdPictureImage(myImageIDOriginal(myViewerBild))
        myImageIDOriginal(myViewerBild) = 0

        'Leerplätze eliminieren
        For myViewerBild = 0 To 199
            ' One pass moves every entry after a single empty slot down by one, since each moved
            ' entry leaves a 0 that the next step fills. [A,0,B,C] becomes [A,B,C,0]. Index
            ' myViewerBild + 1 reaches 200, so the array needs at least 201 elements.
            If myImageIDOriginal(myViewerBild) = 0 And myImageIDOriginal(myViewerBild + 1) <> 0 Then
                myImageIDOriginal(myViewerBild) = myImageIDOriginal(myViewerBild + 1)
                myImageIDOriginal(myViewerBild + 1) = 0
            End If
        Next

        ' The same compaction on the working images keeps nImageID_2 slot-aligned with
        ' myImageIDOriginal.
        For myViewerBild = 0 To 199
            If nImageID_2(myViewerBild) = 0 And nImageID_2(myViewerBild + 1) <> 0 Then
                nImageID_2(myViewerBild) = nImageID_2(myViewerBild + 1)
                nImageID_2(myViewerBild + 1) = 0
            End If
        Next

        ' Called after both arrays are compacted, so the grid is rebuilt from the shifted slots
        ' using the last layout value.
        SetRaster(LetztesRaster, "")

        ' While frmVideo is open, the image counter label on the main form is decreased by one.
        If IsFormLoaded("frmVideo") Then
            Try
                ' If the label text is not a whole number, CInt throws and the counter is left
                ' unchanged.
                MDIform.lblBilder.Text = CStr(CInt(MDIform.lblBilder.Text) - 1)
            Catch ex As Exception

            End Try

        End If

    End Sub

#End Region

    ''' <summary>
    ''' The Delete key removes only the annotation that is currently selected in this viewer, not
    ''' the image.
    ''' </summary>
    Private Sub Viewer1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' The count check prevents a delete call on a viewer with no annotations. Viewer2 to
            ' Viewer9 repeat this handler unchanged.
            If Viewer1.GetAnnotationCount() <> 0 Then
                Viewer1.DeleteAnnotation(Viewer1.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer2.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer2.GetAnnotationCount() <> 0 Then
                Viewer2.DeleteAnnotation(Viewer2.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer3_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer3.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer3.GetAnnotationCount() <> 0 Then
                Viewer3.DeleteAnnotation(Viewer3.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer4_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer4.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer4.GetAnnotationCount() <> 0 Then
                Viewer4.DeleteAnnotation(Viewer4.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer5_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer5.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer5.GetAnnotationCount() <> 0 Then
                Viewer5.DeleteAnnotation(Viewer5.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer6_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer6.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer6.GetAnnotationCount() <> 0 Then
                Viewer6.DeleteAnnotation(Viewer6.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer7_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer7.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer7.GetAnnotationCount() <> 0 Then
                Viewer7.DeleteAnnotation(Viewer7.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer8_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer8.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer8.GetAnnotationCount() <> 0 Then
                Viewer8.DeleteAnnotation(Viewer8.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub

    Private Sub Viewer9_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Viewer9.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Viewer9.GetAnnotationCount() <> 0 Then
                Viewer9.DeleteAnnotation(Viewer9.GetSelectedAnnotationIdx())
            End If
        End If
    End Sub


#Region "Delete PDF Seite "

#End Region

#Region "Stempel"

#End Region

#Region "Ocr"

#End Region

#Region "Helligkeit Kontrast"

    ''' <summary>
    ''' Only sets flags. Kontrast makes the MouseMove handlers adjust the image and makes the next
    ''' MouseUp commit the result. Bearbeitet marks the content as changed.
    ''' </summary>
    Private Sub HelligkeitKontrastÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelligkeitKontrastÄndernToolStripMenuItem.Click
        Kontrast = True
        Bearbeitet = True
    End Sub

    ''' <summary>
    ''' Maps the mouse position inside a viewer to a brightness value (from X) and a contrast value
    ''' (from Y). It renders a clone of the slot's image with these values, so the stored image
    ''' stays unchanged until MouseUp commits it.
    ''' </summary>
    Private Sub HelligKeitKontrast(ByVal MyX As Integer, ByVal MyY As Integer, ByVal myBreite As Integer, ByVal myHöhe As Integer, ByVal MyViewer As Integer)
        Dim Hell As Integer
        Dim Kont As Integer

        ' The width and height become half sizes. VB's / gives a Double, which is rounded when it
        ' is stored back in the Integer.
        myBreite = myBreite / 2
        myHöhe = myHöhe / 2

        ' In the left half, brightness rises from -100 at X = 0 toward 0 at the centre. With width
        ' 400 (half 200) and X = 50, 100/200*50 = 25, so Hell = -(100 - 25) = -75.
        If MyX < myBreite Then
            Hell = Math.Abs((100 - ((100 / myBreite) * MyX))) * -1
        Else
            ' In the right half the value is scaled by X/2. With half width 200 and X = 300,
            ' 0.5*150 = 75, and X = 400 gives 100. The same pair of formulas maps Y to contrast
            ' using the half height.
            Hell = (100 / myBreite) * (MyX / 2)
        End If

        If MyY < myHöhe Then
            Kont = Math.Abs((100 - ((100 / myHöhe) * MyY))) * -1
        Else
            Kont = (100 / myHöhe) * (MyY / 2)
        End If


        ' The image is re-rendered only when brightness or contrast moved at least 5 from the last
        ' applied values. This limits how often the clone is created during small mouse movements.
        If Kont >= LastKontrast + 5 Or Kont <= LastKontrast - 5 Or Hell >= LastHelligkeit + 5 Or Hell <= LastHelligkeit - 5 Then
            LastHelligkeit = Hell
            LastKontrast = Kont

            ' The previous preview clone is released before a new one is made, so only one preview
            ' handle exists at a time.
            If ClonedImage <> 0 Then
                oGdPictureImaging.ReleaseGdPictureImage(ClonedImage)
            End If
            ' The clone is always taken from the committed slot image. Each preview therefore
            ' applies the current values to the unadjusted image instead of stacking changes.
            If MyViewer = 1 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins - 1))
            End If
            If MyViewer = 2 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins))
            End If
            If MyViewer = 3 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins + 1))
            End If
            If MyViewer = 4 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins + 2))
            End If
            If MyViewer = 5 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins + 3))
            End If
            If MyViewer = 6 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins + 4))
            End If
            If MyViewer = 7 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins + 5))
            End If
            If MyViewer = 8 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins + 6))
            End If
            If MyViewer = 9 Then
                ClonedImage = oGdPictureImaging.CreateClonedGdPictureImage(nImageID_2(ViewerEins + 7))
            End If

            ' Applies brightness Hell and contrast Kont to the clone, with the last two adjustment
            ' values passed as 0.
            oGdPictureImaging.SetBCSG(ClonedImage, Hell, Kont, 0, 0)

            ' Shows the adjusted clone in the viewer that raised the mouse event, while the slot
            ' still holds the previous image.
            If MyViewer = 1 Then
                Viewer1.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 2 Then
                Viewer2.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 3 Then
                Viewer3.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 4 Then
                Viewer4.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 5 Then
                Viewer5.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 6 Then
                Viewer6.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 7 Then
                Viewer7.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 8 Then
                Viewer8.DisplayFromGdPictureImage(ClonedImage)
            End If
            If MyViewer = 9 Then
                Viewer9.DisplayFromGdPictureImage(ClonedImage)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Seite is an image handle, not a page number. The image is turned into a one-page PDF in
    ''' memory, and that page replaces page ViewerEins of PdfDocument. The changed document is
    ''' returned.
    ''' </summary>
    Private Function SeiteImPdfAustauschen(ByVal PdfDocument As GdPicture12.GdPicturePDF, ByVal Seite As Integer) As GdPicture12.GdPicturePDF
        'neue Seite in PDF erzeugen

        Dim oImaging As New GdPicture12.GdPictureImaging
        Dim oPDFNew As New GdPicture12.GdPicturePDF
        Dim myStream As New MemoryStream

        ' A new imaging object writes image Seite as PDF into the memory stream, so that
        ' GdPicturePDF can load it as a document.
        oImaging.SaveAsPDF(Seite, myStream, True, "", "", "", "", "")
        oPDFNew.LoadFromStream(myStream)

        'Pdf austauschen
        PdfDocument.ClonePage(oPDFNew, 1)
        ' After ClonePage the new page is last. Example with 5 pages and ViewerEins = 2: the clone
        ' makes page 6, deleting page 2 leaves 5 pages with the new page at 5, and the move puts
        ' it at position 2.
        PdfDocument.DeletePage(ViewerEins)
        ' The page count is read from the field oGDPicturePDF. In the Viewer1 call this is the
        ' same object as PdfDocument.
        PdfDocument.MovePage(oGDPicturePDF.GetPageCount, ViewerEins)
        ' The temporary document and the stream are closed only after the page has been cloned
        ' into PdfDocument.
        oPDFNew.CloseDocument()
        myStream.Close()
        Return PdfDocument
    End Function

    ''' <summary>
    ''' Every mouse move during adjustment mode sends the position and the viewer's size to
    ''' HelligKeitKontrast. The number tells which slot and viewer to use. Viewer2 to Viewer9 do the
    ''' same with their own numbers.
    ''' </summary>
    Private Sub Viewer1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer1.Width, Viewer1.Height, 1)
        End If
    End Sub

    Private Sub Viewer2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer2.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer2.Width, Viewer2.Height, 2)
        End If
    End Sub

    Private Sub Viewer3_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer3.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer3.Width, Viewer3.Height, 3)
        End If
    End Sub

    Private Sub Viewer4_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer4.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer4.Width, Viewer4.Height, 4)
        End If
    End Sub

    Private Sub Viewer5_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer5.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer5.Width, Viewer5.Height, 5)
        End If
    End Sub

    Private Sub Viewer6_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer6.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer6.Width, Viewer6.Height, 6)
        End If
    End Sub

    Private Sub Viewer7_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer7.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer7.Width, Viewer7.Height, 7)
        End If
    End Sub

    Private Sub Viewer8_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer8.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer8.Width, Viewer8.Height, 8)
        End If
    End Sub

    Private Sub Viewer9_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer9.MouseMove
        If Kontrast = True Then
            HelligKeitKontrast(e.X, e.Y, Viewer9.Width, Viewer9.Height, 9)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Releasing the mouse ends either a brightness/contrast adjustment or an OCR rectangle
    ''' selection for Viewer1.
    ''' </summary>
    Private Sub Viewer1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer1.MouseUp
        If Kontrast = True Then
            Kontrast = False
            ' For Viewer1 the adjusted image also replaces page ViewerEins of the PDF, but only
            ' when the PDF has pages.
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF = SeiteImPdfAustauschen(oGDPicturePDF, ClonedImage)
            End If
            ' The old slot image is released and the preview clone becomes the slot's image.
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins - 1))
            nImageID_2(ViewerEins - 1) = ClonedImage
            ' ClonedImage is reset so that the next HelligKeitKontrast does not release the image
            ' the slot now owns.
            ClonedImage = 0
            ' Exit Sub keeps the same release from also starting OCR.
            Exit Sub
        End If

        ' DoOCR is cleared before the rectangle check. A release without a drawn rectangle
        ' therefore still ends OCR mode.
        If DoOCR = True Then
            DoOCR = False

            If Viewer1.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                ' The region of interest from an earlier call is reset, and the engine is set to
                ' document context and reinitialised before this run.
                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                ' Gets the rectangle in image coordinates rather than screen pixels, so the region
                ' of interest matches the image whatever the zoom level.
                Viewer1.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ' OCR runs on the committed slot image only inside the region of interest, using
                ' the "deu" language and the OCR folder below the program's start path.
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins - 1), "deu", Application.StartupPath & "\OCR", "")
                ' Releases the engine's resources once the text has been read.
                oGdPictureImaging.OCRTesseractClear()

                ' Puts the viewer back in default mouse mode so the next drag no longer draws a
                ' rectangle.
                Viewer1.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                ' DoEvents lets the shown form finish loading and painting before its text control
                ' receives the OCR text.
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same as Viewer1 for slot ViewerEins: the commit only swaps the image handle in the slot and
    ''' does not change the PDF.
    ''' </summary>
    Private Sub Viewer2_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer2.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins))
            nImageID_2(ViewerEins) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer2.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer2.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer2.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Viewer3 handler for slot ViewerEins + 1: it commits the adjusted clone or runs rectangle OCR
    ''' on that slot.
    ''' </summary>
    Private Sub Viewer3_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer3.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins + 1))
            nImageID_2(ViewerEins + 1) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer3.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer3.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins + 1), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer3.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Viewer4 handler for slot ViewerEins + 2: the same commit-then-OCR order as Viewer2.
    ''' </summary>
    Private Sub Viewer4_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer4.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins + 2))
            nImageID_2(ViewerEins + 2) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer4.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer4.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins + 2), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer4.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Viewer5 handler for slot ViewerEins + 3: the same handle swap and OCR steps.
    ''' </summary>
    Private Sub Viewer5_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer5.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins + 3))
            nImageID_2(ViewerEins + 3) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer5.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer5.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins + 3), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer5.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Viewer6 handler for slot ViewerEins + 4: the same handle swap and OCR steps.
    ''' </summary>
    Private Sub Viewer6_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer6.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins + 4))
            nImageID_2(ViewerEins + 4) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer6.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer6.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins + 4), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer6.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Viewer7 handler for slot ViewerEins + 5: the same handle swap and OCR steps.
    ''' </summary>
    Private Sub Viewer7_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer7.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins + 5))
            nImageID_2(ViewerEins + 5) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer7.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer7.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins + 5), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer7.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Viewer8 handler for slot ViewerEins + 6: the same handle swap and OCR steps, with
    ''' ClonedImage reset after the commit.
    ''' </summary>
    Private Sub Viewer8_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Viewer8.MouseUp
        If Kontrast = True Then
            Kontrast = False
            oGdPictureImaging.ReleaseGdPictureImage(nImageID_2(ViewerEins + 6))
            nImageID_2(ViewerEins + 6) = ClonedImage
            ClonedImage = 0
            Exit Sub
        End If

        If DoOCR = True Then
            DoOCR = False

            If Viewer8.IsRect = True Then

                Dim ocrResult As String
                Dim x1 As Integer
                Dim y1 As Integer
                Dim x2 As Integer
                Dim y2 As Integer

                oGdPictureImaging.ResetROI()
                oGdPictureImaging.OCRTesseractSetOCRContext(OCRContext.OCRContextDocument)
                oGdPictureImaging.OCRTesseractReinit()

                Viewer8.GetRectCoordinatesOnDocument(x1, y1, x2, y2)
                oGdPictureImaging.SetROI(x1, y1, x2, y2)
                ocrResult = oGdPictureImaging.OCRTesseractDoOCR(nImageID_2(ViewerEins + 6), "deu", Application.StartupPath & "\OCR", "")
                oGdPictureImaging.OCRTesseractClear()

                Viewer8.MouseMode = ViewerMouseMode.MouseModeDefault

                frmOCRExport.Show()
                System.Windows.Forms.Application.DoEvents()
                frmOCRExport.txtOCR.Load(ocrResult, NorvoZo.StringStreamType.PlainText)
            End If
        End If
    End Sub

End Class
