' Handles the commands of one context menu shared by the nine page viewers Viewer1 to Viewer9:
' drawing line, arrow and ruler annotations, copying, printing, exporting to PDF and attaching a
' PDF to an e-mail. Each handler finds the right-clicked viewer from the SourceControl of the
' ContextMenuStrip that owns the clicked item, then runs the same call on that viewer in one
' branch of an If/ElseIf chain. The drawing commands set the shared Bearbeitet flag, and the
' output commands burn any annotations into the page before copying or saving. Page positions are
' derived from ViewerEins as the base for Viewer1, each later viewer adding one, and the page
' count of oGDPicturePDFucViewerRight decides whether a PDF page is selected or which source gets
' mailed.
Imports System.IO
Imports GdPicture12
Imports System.Drawing.Printing

Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts interactive drawing of a line annotation on whichever viewer opened the menu, then
    ''' marks the content as edited.
    ''' </summary>
    Private Sub LinieZeichnenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LinieZeichnenToolStripMenuItem.Click
        ' Errors do not leave the handler: execution resumes at the next statement, so Bearbeitet
        ' and the label reset below are still reached after a failed call.
        On Error Resume Next


        ' The clicked item's Owner is the context menu, and its SourceControl is the control that
        ' was right-clicked, which is how one menu serves all nine viewers.
        Dim oItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oItem.Owner, ContextMenuStrip)

        ' Dispatch is by the control's Name string, so renaming a viewer breaks its branch, and a
        ' source control outside Viewer1 to Viewer9 gets no annotation.
        If oCMS.SourceControl.Name = "Viewer1" Then
            ' Red, width 0.02, flat caps at both ends; the arguments are repeated in every branch,
            ' so a style change has to be made nine times.
            Viewer1.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer2" Then
            Viewer2.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer3" Then
            Viewer3.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer4" Then
            Viewer4.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer5" Then
            Viewer5.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer6" Then
            Viewer6.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer7" Then
            Viewer7.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer8" Then
            Viewer8.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer9" Then
            Viewer9.AddLineAnnotInteractive(Color.Red, 0.02, System.Drawing.Drawing2D.LineCap.Flat, System.Drawing.Drawing2D.LineCap.Flat, 1)
        End If
        ' Set after the chain whichever branch ran; this flag is class state, and copy, print and
        ' export below never set it.
        Bearbeitet = True

        ' Only while a form named frmScannen is open is the DudFarbe text on MDIform reset to
        ' Farbe; Exit For stops at the first match.
        For Each oFrm As Form In My.Application.OpenForms
            If oFrm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same dispatch as the line command, but starts an arrow line whose arguments 4, 6 and True
    ''' are passed unchanged to every viewer.
    ''' </summary>
    Private Sub PfeilSetzenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PfeilSetzenToolStripMenuItem.Click
        On Error Resume Next
        Dim oItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oItem.Owner, ContextMenuStrip)

        If oCMS.SourceControl.Name = "Viewer1" Then
            ' The arrow uses the same red colour and 0.02 width as the plain line, so both
            ' annotation kinds look alike apart from the arrow head.
            Viewer1.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer2" Then
            Viewer2.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer3" Then
            Viewer3.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer4" Then
            Viewer4.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer5" Then
            Viewer5.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer6" Then
            Viewer6.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer7" Then
            Viewer7.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer8" Then
            Viewer8.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        ElseIf oCMS.SourceControl.Name = "Viewer9" Then
            Viewer9.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1)
        End If
        Bearbeitet = True

        For Each oFrm As Form In My.Application.OpenForms
            If oFrm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts an interactive ruler annotation measured in centimetres, red with width 0.02, then
    ''' marks the content as edited like the other drawing commands.
    ''' </summary>
    Private Sub LinealVerwendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LinealVerwendenToolStripMenuItem.Click
        On Error Resume Next
        Dim oItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oItem.Owner, ContextMenuStrip)

        If oCMS.SourceControl.Name = "Viewer1" Then
            ' UnitMode.cm fixes the unit shown by the ruler; all nine branches use it.
            Viewer1.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer2" Then
            Viewer2.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer3" Then
            Viewer3.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer4" Then
            Viewer4.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer5" Then
            Viewer5.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer6" Then
            Viewer6.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer7" Then
            Viewer7.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer8" Then
            Viewer8.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        ElseIf oCMS.SourceControl.Name = "Viewer9" Then
            Viewer9.AddRulerAnnotInteractive(Color.Red, 0.02, 1, GdPicture12.Annotations.Annotation.UnitMode.cm)
        End If

        Bearbeitet = True

        For Each oFrm As Form In My.Application.OpenForms
            If oFrm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the right-clicked viewer's page to the clipboard, burning its annotations into the
    ''' page first so the copy includes them.
    ''' </summary>
    Private Sub KopierenInDieZwischenablageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles KopierenInDieZwischenablageToolStripMenuItem.Click
        On Error Resume Next
        Dim oItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oItem.Owner, ContextMenuStrip)

        If oCMS.SourceControl.Name = "Viewer1" Then
            ' GetAnnotationCount guards the burn, so a page without annotations goes to the
            ' clipboard unchanged.
            If Viewer1.GetAnnotationCount() <> 0 Then Viewer1.BurnAnnotationsToPage(False)
            Viewer1.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer2" Then
            If Viewer2.GetAnnotationCount() <> 0 Then Viewer2.BurnAnnotationsToPage(False)
            Viewer2.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer3" Then
            If Viewer3.GetAnnotationCount() <> 0 Then Viewer3.BurnAnnotationsToPage(False)
            Viewer3.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer4" Then
            If Viewer4.GetAnnotationCount() <> 0 Then Viewer4.BurnAnnotationsToPage(False)
            Viewer4.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer5" Then
            If Viewer5.GetAnnotationCount() <> 0 Then Viewer5.BurnAnnotationsToPage(False)
            Viewer5.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer6" Then
            If Viewer6.GetAnnotationCount() <> 0 Then Viewer6.BurnAnnotationsToPage(False)
            Viewer6.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer7" Then
            If Viewer7.GetAnnotationCount() <> 0 Then Viewer7.BurnAnnotationsToPage(False)
            Viewer7.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer8" Then
            If Viewer8.GetAnnotationCount() <> 0 Then Viewer8.BurnAnnotationsToPage(False)
            Viewer8.CopyToClipboard()
        ElseIf oCMS.SourceControl.Name = "Viewer9" Then
            If Viewer9.GetAnnotationCount() <> 0 Then Viewer9.BurnAnnotationsToPage(False)
            Viewer9.CopyToClipboard()
        End If

    End Sub

    ''' <summary>
    ''' Prints the right-clicked viewer's page through the library's print dialog, scaled to fit the
    ''' paper.
    ''' </summary>
    Private Sub DruckenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        On Error Resume Next
        Dim oItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oItem.Owner, ContextMenuStrip)

        If oCMS.SourceControl.Name = "Viewer1" Then
            ' With a loaded PDF the matching page is selected first: ViewerN selects page
            ' ViewerEins + N - 1, so with ViewerEins = 5, Viewer3 selects page 7. With no PDF
            ' pages the selection is skipped and the viewer prints as is.
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins)
            End If
            Viewer1.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer2" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 1)
            End If
            Viewer2.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer3" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 2)
            End If
            Viewer3.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer4" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 3)
            End If
            Viewer4.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer5" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 4)
            End If
            Viewer5.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer6" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 5)
            End If
            Viewer6.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer7" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 6)
            End If
            Viewer7.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer8" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 7)
            End If
            Viewer8.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        ElseIf oCMS.SourceControl.Name = "Viewer9" Then
            If oGDPicturePDFucViewerRight.GetPageCount() <> 0 Then
                oGDPicturePDFucViewerRight.SelectPage(ViewerEins + 8)
            End If
            Viewer9.PrintDialog(PrintSizeOption.ScaleImageToFitPaper)
        End If

    End Sub

    ''' <summary>
    ''' Exports the right-clicked viewer's document to a PDF file the user picks, with annotations
    ''' burned in first.
    ''' </summary>
    Private Sub ExportierenAlsPDFToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportierenAlsPDFToolStripMenuItem.Click
        On Error Resume Next

        Dim oItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oCMS As ContextMenuStrip = CType(oItem.Owner, ContextMenuStrip)

        ' The save dialog belongs to MDIform and is shared, so this filter stays set on it for
        ' whoever shows it next.
        MDIform.SaveFileDialog1.Filter = "PDF Datei (*.pdf)|*.pdf"
        MDIform.SaveFileDialog1.ShowDialog()
        ' The export goes on whenever FileName is not empty; the result of ShowDialog itself is
        ' not read.
        If MDIform.SaveFileDialog1.FileName = "" Then Exit Sub

        If oCMS.SourceControl.Name = "Viewer1" Then
            ' The save is made from the viewer's own document, not from
            ' oGDPicturePDFucViewerRight, after the burn so the file contains the annotations.
            If Viewer1.GetAnnotationCount() <> 0 Then Viewer1.BurnAnnotationsToPage(False)
            Viewer1.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer2" Then
            If Viewer2.GetAnnotationCount() <> 0 Then Viewer2.BurnAnnotationsToPage(False)
            Viewer2.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer3" Then
            If Viewer3.GetAnnotationCount() <> 0 Then Viewer3.BurnAnnotationsToPage(False)
            Viewer3.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer4" Then
            If Viewer4.GetAnnotationCount() <> 0 Then Viewer4.BurnAnnotationsToPage(False)
            Viewer4.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer5" Then
            If Viewer5.GetAnnotationCount() <> 0 Then Viewer5.BurnAnnotationsToPage(False)
            Viewer5.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer6" Then
            If Viewer6.GetAnnotationCount() <> 0 Then Viewer6.BurnAnnotationsToPage(False)
            Viewer6.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer7" Then
            If Viewer7.GetAnnotationCount() <> 0 Then Viewer7.BurnAnnotationsToPage(False)
            Viewer7.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer8" Then
            If Viewer8.GetAnnotationCount() <> 0 Then Viewer8.BurnAnnotationsToPage(False)
            Viewer8.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        ElseIf oCMS.SourceControl.Name = "Viewer9" Then
            If Viewer9.GetAnnotationCount() <> 0 Then Viewer9.BurnAnnotationsToPage(False)
            Viewer9.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Writes a temporary PDF and opens frmeMailSend with it as an attachment; this handler has no
    ''' On Error Resume Next, so an exception from the casts, the save or the form escapes it.
    ''' </summary>
    Private Sub PerEMailVersendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PerEMailVersendenToolStripMenuItem.Click
        Dim oItem = CType(sender, ToolStripMenuItem)
        Dim oCMS = CType(oItem.Owner, ContextMenuStrip)

        ' Index into myImageID used only on the image path below; it stays 0 when the source
        ' control matches none of the viewers.
        Dim Seitennummer As Integer

        If oCMS.SourceControl.Name = "Viewer1" Then
            ' ViewerN maps to ViewerEins + N - 2, one less than the page the print handler selects
            ' for the same viewer: with ViewerEins = 5, Viewer3 gives index 6 here and page 7 when
            ' printing.
            Seitennummer = ViewerEins - 1
            If Viewer1.GetAnnotationCount() <> 0 Then Viewer1.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer2" Then
            Seitennummer = ViewerEins
            If Viewer2.GetAnnotationCount() <> 0 Then Viewer2.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer3" Then
            Seitennummer = ViewerEins + 1
            If Viewer3.GetAnnotationCount() <> 0 Then Viewer3.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer4" Then
            Seitennummer = ViewerEins + 2
            If Viewer4.GetAnnotationCount() <> 0 Then Viewer4.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer5" Then
            Seitennummer = ViewerEins + 3
            If Viewer5.GetAnnotationCount() <> 0 Then Viewer5.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer6" Then
            Seitennummer = ViewerEins + 4
            If Viewer6.GetAnnotationCount() <> 0 Then Viewer6.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer7" Then
            Seitennummer = ViewerEins + 5
            If Viewer7.GetAnnotationCount() <> 0 Then Viewer7.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer8" Then
            Seitennummer = ViewerEins + 6
            If Viewer8.GetAnnotationCount() <> 0 Then Viewer8.BurnAnnotationsToPage(False)
        ElseIf oCMS.SourceControl.Name = "Viewer9" Then
            Seitennummer = ViewerEins + 7
            If Viewer9.GetAnnotationCount() <> 0 Then Viewer9.BurnAnnotationsToPage(False)
        End If

        ' The same temp file name is used for every mail, so the previous file is removed first; a
        ' failed delete is swallowed and the save is still attempted.
        If File.Exists(Tempverzeichnis & "\PDF-Dokument.pdf") Then
            Try
                File.Delete(Tempverzeichnis & "\PDF-Dokument.pdf")
            Catch ex As Exception

            End Try
        End If

        ' No PDF pages means the viewers show images, so only the single image at Seitennummer is
        ' written as a PDF.
        If oGDPicturePDFucViewerRight.GetPageCount() = 0 Then
            oGdPictureImaging.SaveAsPDF(myImageID(Seitennummer),
                        Tempverzeichnis & "\PDF-Dokument.pdf", False, "", "", "", "", "")
        Else
            ' With a PDF loaded the whole document is saved, not just the clicked page, and
            ' Seitennummer is not used.
            oGDPicturePDFucViewerRight.SaveToFile(Tempverzeichnis & "\PDF-Dokument.pdf", True)
        End If


        frmeMailSend.Show()
        ' Items.Add does not check for duplicates, so each click adds another entry with the same
        ' temp path to the attachment list.
        frmeMailSend.lstAttachments.Items.Add(Tempverzeichnis & "\PDF-Dokument.pdf")

    End Sub

End Class
