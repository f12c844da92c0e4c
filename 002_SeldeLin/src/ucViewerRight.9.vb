' Context-menu and button actions for a user control that hosts nine image viewers, Viewer1 to
' Viewer9. The actions send the current image to a running Word instance, switch a viewer into
' area selection for OCR, open the digital signature dialog, paint custom annotations and show or
' hide menu entries. Menu handlers find their target viewer by the name of the ContextMenuStrip's
' SourceControl, while the MouseEnter handlers store the name of the viewer last entered in
' ControlName. Both Word paths write and insert the same temp file, wordtemp.jpg in
' Tempverzeichnis.
Imports GdPicture12
Imports System.Drawing.Drawing2D

Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

#Region "DIN A4 für Word"

    Private Sub DokumentOderBildAnWordSendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentOderBildAnWordSendenToolStripMenuItem.Click

        Try
            MDIform.Cursor = Cursors.WaitCursor
            ' The menu item's Owner is the context menu that was opened, and its SourceControl is
            ' the viewer that was right-clicked, which picks the image source below.
            Dim cms As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
            Dim appWD As Microsoft.Office.Interop.Word.Application
            Try
                ' GetObject with no path attaches to an already running Word instance; if none
                ' runs it throws, so the user gets a hint and the handler returns before any file
                ' is touched.
                appWD = CType(GetObject(, "Word.Application"), Microsoft.Office.Interop.Word.Application)
            Catch ex As Exception
                MDIform.Cursor = Cursors.Default
                MsgBox("Ein Fehler ist aufgetrehten!" & vbCrLf & vbCrLf & "Vergewissern Sie sich, dass das Programm Microsoft Word bereits ausgeführt wird und ein Dokument geöffnet wurde.")
                Exit Sub
            End Try
            ' The old temp file is removed first so the JPEG inserted later is the one written
            ' here; Button1_Click uses the same path and the same step.
            If System.IO.File.Exists(Tempverzeichnis & "wordtemp.jpg") = True Then
                System.IO.File.Delete(Tempverzeichnis & "wordtemp.jpg")
            End If

            ' Only the nine exact names Viewer1 to Viewer9 write a file; for any other source
            ' control no JPEG is saved after the delete above.
            If cms.SourceControl.Name = "Viewer1" Then
                If Viewer1.GetAnnotationCount <> 0 Then
                    ' Annotations are merged into the page image so they appear in the exported
                    ' JPEG; this changes the page shown in the viewer, and the call is skipped
                    ' when there are no annotations.
                    Viewer1.BurnAnnotationsToPage(False)
                End If
                ' Quality 100 is the highest JPEG setting, so the picture sent to Word loses as
                ' little detail as possible.
                Viewer1.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer2" Then
                If Viewer2.GetAnnotationCount <> 0 Then
                    Viewer2.BurnAnnotationsToPage(False)
                End If
                Viewer2.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer3" Then
                If Viewer3.GetAnnotationCount <> 0 Then
                    Viewer3.BurnAnnotationsToPage(False)
                End If
                Viewer3.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer4" Then
                If Viewer4.GetAnnotationCount <> 0 Then
                    Viewer4.BurnAnnotationsToPage(False)
                End If
                Viewer4.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer5" Then
                If Viewer5.GetAnnotationCount <> 0 Then
                    Viewer5.BurnAnnotationsToPage(False)
                End If
                Viewer5.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer6" Then
                If Viewer6.GetAnnotationCount <> 0 Then
                    Viewer6.BurnAnnotationsToPage(False)
                End If
                Viewer6.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer7" Then
                If Viewer7.GetAnnotationCount <> 0 Then
                    Viewer7.BurnAnnotationsToPage(False)
                End If
                Viewer7.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer8" Then
                If Viewer8.GetAnnotationCount <> 0 Then
                    Viewer8.BurnAnnotationsToPage(False)
                End If
                Viewer8.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer9" Then
                If Viewer9.GetAnnotationCount <> 0 Then
                    Viewer9.BurnAnnotationsToPage(False)
                End If
                Viewer9.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            End If

            Try
                Dim oShapes As Microsoft.Office.Interop.Word.InlineShapes
                ' The picture is inserted at the current selection of Word's active window, so it
                ' lands wherever the user's cursor is in the open document.
                oShapes = appWD.Selection.InlineShapes
                Dim oShape As Microsoft.Office.Interop.Word.InlineShape

                ' LinkToFile False and SaveWithDocument True embed the image, so the Word document
                ' keeps it even after the temp file is deleted by the next export.
                oShape = oShapes.AddPicture(Tempverzeichnis & "wordtemp.jpg", False, True, System.Reflection.Missing.Value)

                ' The aspect ratio is locked before the width is set, so the height scales with
                ' it; for example, a 400x300 image set to width 200 points ends up 150 points
                ' high.
                oShape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
                oShape.Width = 200
            Catch ex As Exception
                ' This catch covers the insert step only, such as Word running with no document
                ' open, and it resets the cursor before the message because Exit Sub skips the
                ' reset below.
                MDIform.Cursor = Cursors.Default
                MsgBox("Ein Fehler ist aufgetrehten!" & vbCrLf & vbCrLf & "Vergewissern Sie sich, dass in Microsoft Word bereits ein Dokument geöffnet wurde.")
                Exit Sub
            End Try

            MDIform.Cursor = Cursors.Default
            frmStateOK.Show()
        Catch ex As Exception
            MDIform.Cursor = Cursors.Default
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same export-to-Word flow as the context-menu handler, but the image comes from
    ''' vcx.SaveFrameJPG instead of a viewer.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            MDIform.Cursor = Cursors.WaitCursor
            ' Unlike the menu handler, a missing Word instance gets no separate message here; the
            ' exception goes to the outer catch and is logged.
            Dim appWD As Microsoft.Office.Interop.Word.Application = CType(GetObject(, "Word.Application"), Microsoft.Office.Interop.Word.Application)

            If System.IO.File.Exists(Tempverzeichnis & "wordtemp.jpg") = True Then
                System.IO.File.Delete(Tempverzeichnis & "wordtemp.jpg")
            End If

            vcx.SaveFrameJPG(Tempverzeichnis & "wordtemp.jpg", 100)

            Dim oShapes As Microsoft.Office.Interop.Word.InlineShapes
            oShapes = appWD.Selection.InlineShapes
            Dim oShape As Microsoft.Office.Interop.Word.InlineShape

            oShape = oShapes.AddPicture(Tempverzeichnis & "wordtemp.jpg", False, True, System.Reflection.Missing.Value)

            oShape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            oShape.Width = 200

            MDIform.Cursor = Cursors.Default
            frmStateOK.Show()
        Catch ex As Exception
            MDIform.Cursor = Cursors.Default
            LogFile(ex, True, "")
        End Try
    End Sub

#End Region

#Region "OnMouseEnter way"

    ''' <summary>
    ''' Each handler overwrites ControlName with the name of the viewer the pointer entered; nothing
    ''' here clears it when the pointer leaves.
    ''' </summary>
    Private Sub Viewer2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer2.MouseEnter
        ControlName = "Viewer2"
    End Sub
    Private Sub Viewer3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer3.MouseEnter
        ControlName = "Viewer3"
    End Sub
    Private Sub Viewer4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer4.MouseEnter
        ControlName = "Viewer4"
    End Sub
    Private Sub Viewer5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer5.MouseEnter
        ControlName = "Viewer5"
    End Sub
    Private Sub Viewer6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer6.MouseEnter
        ControlName = "Viewer6"
    End Sub
    Private Sub Viewer7_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer7.MouseEnter
        ControlName = "Viewer7"
    End Sub
    Private Sub Viewer8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer8.MouseEnter
        ControlName = "Viewer8"
    End Sub
    Private Sub Viewer9_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer9.MouseEnter
        ControlName = "Viewer9"
    End Sub

#End Region

    ''' <summary>
    ''' Left and Top are used as the centre of the shape, and Width and Height as its extent around
    ''' that point; ModelIDs other than 1 and 2 draw nothing.
    ''' </summary>
    Private Sub Viewer1_OnCustomAnnotationPaint(ByVal Annot As GdPicture12.Annotations.AnnotationCustom, ByVal g As System.Drawing.Graphics) Handles Viewer1.OnCustomAnnotationPaint
        Select Case Annot.ModelID
            Case 1
                Using gp As GraphicsPath = New GraphicsPath()
                    ' ModelID 1 draws a triangle with its apex above the centre and its base
                    ' below; with Left=5, Top=5, Width=2 and Height=2 the points are (4,6), (5,4)
                    ' and (6,6).
                    gp.AddLine(New PointF(Annot.Left - Annot.Width / 2.0F, Annot.Top + Annot.Height / 2.0F), New PointF(Annot.Left, Annot.Top - Annot.Height / 2.0F))
                    gp.AddLine(New PointF(Annot.Left, Annot.Top - Annot.Height / 2.0F), New PointF(Annot.Left + Annot.Width / 2.0F, Annot.Top + Annot.Height / 2.0F))
                    ' CloseFigure adds the base edge from the last point back to the first, which
                    ' completes the triangle.
                    gp.CloseFigure()
                    g.DrawPath(New Pen(Brushes.Red, 0.1F), gp)
                End Using
            Case 2
                ' ModelID 2 forces the size to 0.01 on every paint, so this marker always keeps
                ' the same tiny extent whatever size it was given.
                Annot.Width = 0.01F
                Annot.Height = 0.01F
                ' The two diagonals form an X through (Left, Top); with Left=3 and Top=3 they run
                ' from (2.995,2.995) to (3.005,3.005) and from (2.995,3.005) to (3.005,2.995).
                g.DrawLine(New Pen(Brushes.Red, 0.1F), New PointF(Annot.Left - Annot.Width / 2.0F, Annot.Top - Annot.Height / 2.0F), New PointF(Annot.Left + Annot.Width / 2.0F, Annot.Top + Annot.Height / 2.0F))
                g.DrawLine(New Pen(Brushes.Red, 0.1F), New PointF(Annot.Left - Annot.Width / 2.0F, Annot.Top + Annot.Height / 2.0F), New PointF(Annot.Left + Annot.Width / 2.0F, Annot.Top - Annot.Height / 2.0F))
        End Select
        ' The timer on frmImage is enabled after every custom paint of Viewer1, for any ModelID,
        ' but only when that form is loaded.
        If GUI.IsFormLoaded("frmImage") = True Then
            frmImage.tmrAddAnn.Enabled = True
        End If

    End Sub

#Region "OCR"

    Private Sub BereichPerOCRAuslesenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BereichPerOCRAuslesenToolStripMenuItem.Click
        ' With On Error Resume Next, a failing cast or a missing SourceControl is skipped silently
        ' instead of raising.
        On Error Resume Next
        Dim menu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(menu.Owner, ContextMenuStrip)
        ' DoOCR is set to True before the viewer is matched, so it is set even when no viewer name
        ' matches.
        DoOCR = True
        ' These are separate Ifs rather than ElseIf, but a control has a single name, so at most
        ' one viewer is switched to area selection.
        If cms.SourceControl.Name = "Viewer1" Then
            Viewer1.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer2" Then
            Viewer2.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer3" Then
            Viewer3.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer4" Then
            Viewer4.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer5" Then
            Viewer5.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer6" Then
            Viewer6.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer7" Then
            Viewer7.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer8" Then
            Viewer8.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
        If cms.SourceControl.Name = "Viewer9" Then
            Viewer9.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
    End Sub

#End Region

#Region "Digitale Signatur"

    Private Sub DigitaleSignaturToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DigitaleSignaturToolStripMenuItem.Click
        ' ShowDialog blocks until the dialog closes; disposing the default form instance
        ' afterwards makes the next access create a fresh one.
        frmDigitaleSignatur.ShowDialog()
        frmDigitaleSignatur.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Each flag sets Visible in both branches, so a call fully defines these entries no matter
    ''' what earlier calls set. The 180-degree rotation maps to ToolStripMenuItem3, and Zeichentools
    ''' switches all eight drawing entries together.
    ''' </summary>
    Public Sub SetzeVerfuegbareOptionFuerRechteMaustaste(ByVal RotierenUm90Grad As Boolean, ByVal RotierenUm180Grad As Boolean, ByVal Spiegeln As Boolean, ByVal HelligkeitKontrast As Boolean, ByVal Zeichentools As Boolean, ByVal Texterkennung As Boolean)
        If RotierenUm90Grad = True Then
            RotierenUm90ToolStripMenuItem.Visible = True
        Else
            RotierenUm90ToolStripMenuItem.Visible = False
        End If
        If RotierenUm180Grad = True Then
            ToolStripMenuItem3.Visible = True
        Else
            ToolStripMenuItem3.Visible = False
        End If
        If Spiegeln = True Then
            SpiegelnToolStripMenuItem.Visible = True
        Else
            SpiegelnToolStripMenuItem.Visible = False
        End If
        If HelligkeitKontrast = True Then
            HelligkeitKontrastÄndernToolStripMenuItem.Visible = True
        Else
            HelligkeitKontrastÄndernToolStripMenuItem.Visible = False
        End If
        If Texterkennung = True Then
            BereichPerOCRAuslesenToolStripMenuItem.Visible = True
        Else
            BereichPerOCRAuslesenToolStripMenuItem.Visible = False
        End If

        If Zeichentools = True Then
            FreihandZeichnenToolStripMenuItem.Visible = True
            MarkierenToolStripMenuItem.Visible = True
            RahmenZiehenToolStripMenuItem.Visible = True
            TextSchreibenToolStripMenuItem.Visible = True
            StempelToolStripMenuItem.Visible = True
            LinieZeichnenToolStripMenuItem.Visible = True
            PfeilSetzenToolStripMenuItem.Visible = True
            LinealVerwendenToolStripMenuItem.Visible = True
        Else
            FreihandZeichnenToolStripMenuItem.Visible = False
            MarkierenToolStripMenuItem.Visible = False
            RahmenZiehenToolStripMenuItem.Visible = False
            TextSchreibenToolStripMenuItem.Visible = False
            StempelToolStripMenuItem.Visible = False
            LinieZeichnenToolStripMenuItem.Visible = False
            PfeilSetzenToolStripMenuItem.Visible = False
            LinealVerwendenToolStripMenuItem.Visible = False
        End If

    End Sub
End Class
