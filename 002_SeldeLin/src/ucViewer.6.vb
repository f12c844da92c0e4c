' Context-menu handlers for a user control that holds nine GdPicture viewers, Viewer1 to Viewer9.
' Every handler casts the sender to a ToolStripMenuItem and takes its Owner as a ContextMenuStrip.
' It then compares the strip's SourceControl name with each viewer's name to decide which viewer
' the menu was opened on. The three drawing handlers start an interactive annotation, set
' Bearbeitet and touch MDIform when frmScannen is open. The output handlers (clipboard, print, PDF
' export, e-mail) work on the same chosen viewer. They also read the shared state ViewerEins,
' oGDPicturePDF, oGdPictureImaging, myImageID, Tempverzeichnis and MDIform.
Imports GdPicture12

Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts an interactive line annotation on the viewer the context menu was opened over, drawn
    ''' in red with width 0.02, flat caps at both ends and 1.0 as the last argument. With On Error
    ''' Resume Next, a failing cast or viewer call does not stop the handler, so the flag and form
    ''' steps below still run.
    ''' </summary>
    Private Sub LinieZeichnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinieZeichnenToolStripMenuItem.Click
        On Error Resume Next
        Dim KontextMenueEintrag As System.Windows.Forms.ToolStripMenuItem
        Dim KotextMenuetryp As System.Windows.Forms.ContextMenuStrip
        KontextMenueEintrag = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        KotextMenuetryp = KontextMenueEintrag.Owner
        ' SourceControl is the control the menu strip was shown for, and its Name is compared as a
        ' plain string. If a viewer is renamed, or the menu is attached to another control, no
        ' branch matches and no annotation is started.
        If KotextMenuetryp.SourceControl.Name = "Viewer1" Then
            Viewer1.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer2" Then
            Viewer2.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer3" Then
            Viewer3.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer4" Then
            Viewer4.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer5" Then
            Viewer5.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer6" Then
            Viewer6.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer7" Then
            Viewer7.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer8" Then
            Viewer8.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer9" Then
            Viewer9.AddLineAnnotInteractive(Color.Red, 0.02F, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
        End If
        ' Bearbeitet is set after the If chain, so it becomes True even when no viewer name
        ' matched and nothing was drawn.
        Bearbeitet = True
        ' Scans the open forms by name. Only if a form named frmScannen is open is DudFarbe on
        ' MDIform set to "Farbe". Exit For stops at the first match, so the text is written at
        ' most once per click.
        For Each f As Form In My.Application.OpenForms
            If f.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts an interactive arrow annotation on the chosen viewer. It uses the same red colour and
    ''' 0.02 width as the line handler, with 4.0, 6.0, True and 1.0 as the remaining arguments.
    ''' Apart from the viewer call, the dispatch, the Bearbeitet flag and the frmScannen check match
    ''' the line handler step for step.
    ''' </summary>
    Private Sub PfeilSetzenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PfeilSetzenToolStripMenuItem.Click
        On Error Resume Next
        Dim KontextMenueEintrag As System.Windows.Forms.ToolStripMenuItem
        Dim KotextMenuetryp As System.Windows.Forms.ContextMenuStrip
        KontextMenueEintrag = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        KotextMenuetryp = KontextMenueEintrag.Owner
        If KotextMenuetryp.SourceControl.Name = "Viewer1" Then
            Viewer1.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer2" Then
            Viewer2.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer3" Then
            Viewer3.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer4" Then
            Viewer4.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer5" Then
            Viewer5.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer6" Then
            Viewer6.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer7" Then
            Viewer7.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer8" Then
            Viewer8.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer9" Then
            Viewer9.AddLineArrowAnnotInteractive(Color.Red, 0.02F, 4.0F, 6.0F, True, 1.0F)
        End If
        Bearbeitet = True
        For Each f As Form In My.Application.OpenForms
            If f.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts an interactive ruler annotation on the chosen viewer in red with width 0.02 and 1.0.
    ''' The integer 2 is cast to Annotation.UnitMode and passed as the ruler's unit mode. Bearbeitet
    ''' and the frmScannen check follow exactly as in the two drawing handlers above.
    ''' </summary>
    Private Sub LinealVerwendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinealVerwendenToolStripMenuItem.Click
        On Error Resume Next
        Dim KontextMenueEintrag As System.Windows.Forms.ToolStripMenuItem
        Dim KotextMenuetryp As System.Windows.Forms.ContextMenuStrip
        KontextMenueEintrag = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        KotextMenuetryp = KontextMenueEintrag.Owner
        If KotextMenuetryp.SourceControl.Name = "Viewer1" Then
            Viewer1.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRulerAnnotInteractive(Color.Red, 0.02F, 1.0F, CType(2, Annotations.Annotation.UnitMode))
        End If
        Bearbeitet = True
        For Each f As Form In My.Application.OpenForms
            If f.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the chosen viewer's page to the clipboard. When the viewer has at least one
    ''' annotation, the annotations are first burned into the page so the copied image carries them.
    ''' With a count of zero, the burn call is skipped and the page is copied as it is.
    ''' </summary>
    Private Sub KopierenInDieZwischenablageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenInDieZwischenablageToolStripMenuItem.Click
        On Error Resume Next
        Dim KontextMenueEintrag As System.Windows.Forms.ToolStripMenuItem
        Dim KotextMenuetryp As System.Windows.Forms.ContextMenuStrip
        KontextMenueEintrag = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        KotextMenuetryp = KontextMenueEintrag.Owner
        If KotextMenuetryp.SourceControl.Name = "Viewer1" Then
            ' The burn runs before CopyToClipboard. Swapping the two lines would copy the page
            ' without the drawn annotations.
            If Viewer1.GetAnnotationCount <> 0 Then Viewer1.BurnAnnotationsToPage(False)
            Viewer1.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer2" Then
            If Viewer2.GetAnnotationCount <> 0 Then Viewer2.BurnAnnotationsToPage(False)
            Viewer2.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer3" Then
            If Viewer3.GetAnnotationCount <> 0 Then Viewer3.BurnAnnotationsToPage(False)
            Viewer3.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer4" Then
            If Viewer4.GetAnnotationCount <> 0 Then Viewer4.BurnAnnotationsToPage(False)
            Viewer4.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer5" Then
            If Viewer5.GetAnnotationCount <> 0 Then Viewer5.BurnAnnotationsToPage(False)
            Viewer5.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer6" Then
            If Viewer6.GetAnnotationCount <> 0 Then Viewer6.BurnAnnotationsToPage(False)
            Viewer6.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer7" Then
            If Viewer7.GetAnnotationCount <> 0 Then Viewer7.BurnAnnotationsToPage(False)
            Viewer7.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer8" Then
            If Viewer8.GetAnnotationCount <> 0 Then Viewer8.BurnAnnotationsToPage(False)
            Viewer8.CopyToClipboard()
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer9" Then
            If Viewer9.GetAnnotationCount <> 0 Then Viewer9.BurnAnnotationsToPage(False)
            Viewer9.CopyToClipboard()
        End If
    End Sub

    ''' <summary>
    ''' Opens the print dialog of the chosen viewer. When oGDPicturePDF holds pages, a page is
    ''' selected in that PDF object first. Viewer n selects page ViewerEins + (n - 1), so with
    ''' ViewerEins = 10, Viewer3 selects page 12. With zero pages, only the viewer's print dialog is
    ''' shown. The integer 1 is cast to PrintSizeOption for the print call.
    ''' </summary>
    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        On Error Resume Next
        Dim KontextMenueEintrag As System.Windows.Forms.ToolStripMenuItem
        Dim KotextMenuetryp As System.Windows.Forms.ContextMenuStrip
        KontextMenueEintrag = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        KotextMenuetryp = KontextMenueEintrag.Owner
        If KotextMenuetryp.SourceControl.Name = "Viewer1" Then
            ' GetPageCount is checked before SelectPage, so with an empty PDF object no page
            ' selection is attempted.
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins)
            End If
            Viewer1.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer2" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 1)
            End If
            Viewer2.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer3" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 2)
            End If
            Viewer3.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer4" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 3)
            End If
            Viewer4.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer5" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 4)
            End If
            Viewer5.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer6" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 5)
            End If
            Viewer6.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer7" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 6)
            End If
            Viewer7.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer8" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 7)
            End If
            Viewer8.PrintDialog(CType(1, PrintSizeOption))
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer9" Then
            If oGDPicturePDF.GetPageCount <> 0 Then
                oGDPicturePDF.SelectPage(ViewerEins + 8)
            End If
            Viewer9.PrintDialog(CType(1, PrintSizeOption))
        End If
    End Sub

    ''' <summary>
    ''' Asks for a target file and saves the chosen viewer's document to it as PDF. Annotations are
    ''' burned in first when there are any. The SaveFileDialog on MDIform is shared, so its filter
    ''' is overwritten here to PDF files only.
    ''' </summary>
    Private Sub ExportierenAlsPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportierenAlsPDFToolStripMenuItem.Click
        On Error Resume Next
        Dim KontextMenueEintrag As System.Windows.Forms.ToolStripMenuItem
        Dim KotextMenuetryp As System.Windows.Forms.ContextMenuStrip
        KontextMenueEintrag = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        KotextMenuetryp = KontextMenueEintrag.Owner
        MDIform.SaveFileDialog1.Filter = "PDF Datei (*.pdf)|*.pdf"
        ' The DialogResult of ShowDialog is not read; only the FileName checked on the next line
        ' decides whether to go on.
        MDIform.SaveFileDialog1.ShowDialog()
        ' Returns before any viewer is touched when the file name is empty. In that case no
        ' annotations are burned and nothing is written.
        If MDIform.SaveFileDialog1.FileName = "" Then Exit Sub

        ' The name match happens after the dialog closes, using the strip captured before it
        ' opened. With On Error Resume Next, a failed save raises no message here.
        If KotextMenuetryp.SourceControl.Name = "Viewer1" Then
            If Viewer1.GetAnnotationCount <> 0 Then Viewer1.BurnAnnotationsToPage(False)
            Viewer1.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer2" Then
            If Viewer2.GetAnnotationCount <> 0 Then Viewer2.BurnAnnotationsToPage(False)
            Viewer2.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer3" Then
            If Viewer3.GetAnnotationCount <> 0 Then Viewer3.BurnAnnotationsToPage(False)
            Viewer3.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer4" Then
            If Viewer4.GetAnnotationCount <> 0 Then Viewer4.BurnAnnotationsToPage(False)
            Viewer4.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer5" Then
            If Viewer5.GetAnnotationCount <> 0 Then Viewer5.BurnAnnotationsToPage(False)
            Viewer5.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer6" Then
            If Viewer6.GetAnnotationCount <> 0 Then Viewer6.BurnAnnotationsToPage(False)
            Viewer6.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer7" Then
            If Viewer7.GetAnnotationCount <> 0 Then Viewer7.BurnAnnotationsToPage(False)
            Viewer7.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer8" Then
            If Viewer8.GetAnnotationCount <> 0 Then Viewer8.BurnAnnotationsToPage(False)
            Viewer8.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer9" Then
            If Viewer9.GetAnnotationCount <> 0 Then Viewer9.BurnAnnotationsToPage(False)
            Viewer9.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Builds a temporary PDF and opens the e-mail form with that file as an attachment. This
    ''' handler has no On Error Resume Next, so any exception from the cast, the viewers or the save
    ''' reaches the caller.
    ''' </summary>
    Private Sub PerEMailVersendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PerEMailVersendenToolStripMenuItem.Click
        Dim KontextMenueEintrag As System.Windows.Forms.ToolStripMenuItem
        Dim KotextMenuetryp As System.Windows.Forms.ContextMenuStrip
        KontextMenueEintrag = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        KotextMenuetryp = KontextMenueEintrag.Owner
        Dim PageNumber As Integer
        ' Each branch sets PageNumber to ViewerEins - 1 + (n - 1) for viewer n. With ViewerEins =
        ' 5, Viewer4 gives PageNumber 7, one lower than the page the print handler selects for
        ' Viewer4 (8). If no name matches, PageNumber keeps its default of 0.
        If KotextMenuetryp.SourceControl.Name = "Viewer1" Then
            PageNumber = ViewerEins - 1
            ' Annotations are burned only on the matched viewer and only when its count is not
            ' zero, before any file is written.
            If Viewer1.GetAnnotationCount <> 0 Then Viewer1.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer2" Then
            PageNumber = ViewerEins
            If Viewer2.GetAnnotationCount <> 0 Then Viewer2.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer3" Then
            PageNumber = ViewerEins + 1
            If Viewer3.GetAnnotationCount <> 0 Then Viewer3.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer4" Then
            PageNumber = ViewerEins + 2
            If Viewer4.GetAnnotationCount <> 0 Then Viewer4.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer5" Then
            PageNumber = ViewerEins + 3
            If Viewer5.GetAnnotationCount <> 0 Then Viewer5.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer6" Then
            PageNumber = ViewerEins + 4
            If Viewer6.GetAnnotationCount <> 0 Then Viewer6.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer7" Then
            PageNumber = ViewerEins + 5
            If Viewer7.GetAnnotationCount <> 0 Then Viewer7.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer8" Then
            PageNumber = ViewerEins + 6
            If Viewer8.GetAnnotationCount <> 0 Then Viewer8.BurnAnnotationsToPage(False)
        ElseIf KotextMenuetryp.SourceControl.Name = "Viewer9" Then
            PageNumber = ViewerEins + 7
            If Viewer9.GetAnnotationCount <> 0 Then Viewer9.BurnAnnotationsToPage(False)
        End If

        ' Any earlier file of the same fixed name in Tempverzeichnis is removed first. The empty
        ' Catch means a failed delete is ignored, and the save below still runs against the
        ' existing file.
        If System.IO.File.Exists(Tempverzeichnis & "\PDF-Dokument.pdf") Then
            Try
                System.IO.File.Delete(Tempverzeichnis & "\PDF-Dokument.pdf")
            Catch ex As Exception

            End Try
        End If
        ' With no pages in oGDPicturePDF, only the single image myImageID(PageNumber) is written
        ' as a PDF through oGdPictureImaging, and the five empty strings fill its remaining
        ' arguments. Otherwise the whole oGDPicturePDF document is saved to the same path with
        ' True passed, and PageNumber is not used.
        If oGDPicturePDF.GetPageCount = 0 Then
            oGdPictureImaging.SaveAsPDF(myImageID(PageNumber), Tempverzeichnis & "\PDF-Dokument.pdf", False, "", "", "", "", "")
        Else
            oGDPicturePDF.SaveToFile((Tempverzeichnis & "\PDF-Dokument.pdf"), True)
        End If

        ' The form is shown first and the path is then added to its attachment list. The file is
        ' therefore listed only after the save above has finished, and each click adds one more
        ' entry with the same path.
        frmeMailSend.Show()
        frmeMailSend.lstAttachments.Items.Add(Tempverzeichnis & "\PDF-Dokument.pdf")
    End Sub
End Class
