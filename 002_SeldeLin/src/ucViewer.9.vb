' Handlers for a user control holding nine GdPicture viewers: they send a viewer's page or a vcx
' frame into a running Word document, switch a viewer to area selection for OCR, place a stamp
' annotation, paint custom annotations and toggle context-menu items. Word export and OCR pick
' their viewer from the context menu's SourceControl name. The stamp handler instead reads the
' shared ControlName field, which the MouseEnter handlers keep up to date. Both Word paths share
' one temp file, wordtemp.jpg in Tempverzeichnis: it is deleted, rewritten, and then embedded at
' Word's current selection.
Imports GdPicture12.Annotations
Imports GdPicture12
Imports System.IO
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports SeldeLin.Common.Registrierung

Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Exports the viewer that opened the context menu as a JPEG and embeds it at the cursor of the
    ''' Word document that is already open. Each expected failure resets the cursor and shows a
    ''' German hint. Anything else goes to LogFile.
    ''' </summary>
    Private Sub DokumentOderBildAnWordSendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DokumentOderBildAnWordSendenToolStripMenuItem.Click
        Try

            MDIform.Cursor = Cursors.WaitCursor

            Dim ContextMenu As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
            Dim wordapp As Microsoft.Office.Interop.Word.Application
            Try
                ' GetObject with no path attaches only to a Word instance that is already running
                ' and never starts one. If Word is not running it throws, and the handler stops
                ' with a message.
                wordapp = CType(GetObject(, "Word.Application"), Microsoft.Office.Interop.Word.Application)
            Catch
                MDIform.Cursor = Cursors.Default
                MsgBox("Ein Fehler ist aufgetrehten!" & vbNewLine & vbNewLine & "Vergewissern Sie sich, dass das Programm Microsoft Word bereits ausgeführt wird und ein Dokument geöffnet wurde.")
                Exit Sub
            End Try


            ' The old export is removed first, so a save that writes nothing leaves no stale image
            ' for Word to pick up. AddPicture then fails and shows the hint instead.
            If File.Exists(Tempverzeichnis & "wordtemp.jpg") Then
                File.Delete(Tempverzeichnis & "wordtemp.jpg")
            End If


            ' A SourceControl name outside Viewer1 to Viewer9 saves nothing. After the delete
            ' above, Word then finds no file and the inner Catch reports it.
            If ContextMenu.SourceControl.Name = "Viewer1" Then
                ' Burning merges the annotations into the page image so they appear in the JPEG.
                ' Note that this changes the document shown in the viewer, not only the export. It
                ' is skipped when there are no annotations.
                If Viewer1.GetAnnotationCount <> 0 Then
                    Viewer1.BurnAnnotationsToPage(False)
                End If

                Viewer1.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf ContextMenu.SourceControl.Name = "Viewer2" Then
                If Viewer2.GetAnnotationCount <> 0 Then
                    Viewer2.BurnAnnotationsToPage(False)
                End If

                Viewer2.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)

            ElseIf ContextMenu.SourceControl.Name = "Viewer3" Then
                If Viewer3.GetAnnotationCount <> 0 Then
                    Viewer3.BurnAnnotationsToPage(False)
                End If

                Viewer3.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)

            ElseIf ContextMenu.SourceControl.Name = "Viewer4" Then
                If Viewer4.GetAnnotationCount <> 0 Then
                    Viewer4.BurnAnnotationsToPage(False)
                End If

                Viewer4.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)

            ElseIf ContextMenu.SourceControl.Name = "Viewer5" Then
                If Viewer5.GetAnnotationCount <> 0 Then
                    Viewer5.BurnAnnotationsToPage(False)
                End If

                Viewer5.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)

            ElseIf ContextMenu.SourceControl.Name = "Viewer6" Then
                If Viewer6.GetAnnotationCount <> 0 Then
                    Viewer6.BurnAnnotationsToPage(False)
                End If

                Viewer6.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)

            ElseIf ContextMenu.SourceControl.Name = "Viewer7" Then
                If Viewer7.GetAnnotationCount <> 0 Then
                    Viewer7.BurnAnnotationsToPage(False)
                End If

                Viewer7.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)

            ElseIf ContextMenu.SourceControl.Name = "Viewer8" Then
                If Viewer8.GetAnnotationCount <> 0 Then
                    Viewer8.BurnAnnotationsToPage(False)
                End If

                Viewer8.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)

            ElseIf ContextMenu.SourceControl.Name = "Viewer9" Then
                If Viewer9.GetAnnotationCount <> 0 Then
                    Viewer9.BurnAnnotationsToPage(False)
                End If

                Viewer9.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            End If

            ' Word errors here are mostly caused by no document being open, so this block has its
            ' own handler with a more specific hint than the attach step.
            Try

                Dim oshape As Microsoft.Office.Interop.Word.InlineShape
                ' LinkToFile False with SaveWithDocument True embeds the picture. The Word
                ' document therefore does not depend on wordtemp.jpg, which the next export
                ' overwrites.
                oshape = wordapp.Selection.InlineShapes.AddPicture(FileName:=Tempverzeichnis & "wordtemp.jpg", LinkToFile:=False, SaveWithDocument:=True)
                ' The aspect ratio is locked before the width is set, so the height follows. For
                ' example, an 800 by 600 image set to 200 points wide becomes 150 points high.
                oshape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
                oshape.Width = 200.0
                wordapp = Nothing
            Catch
                MDIform.Cursor = Cursors.Default
                MsgBox("Ein Fehler ist aufgetrehten!" & vbNewLine & vbNewLine & "Vergewissern Sie sich, dass in Microsoft Word bereits ein Dokument geöffnet wurde.")
                Exit Sub
            End Try

            MDIform.Cursor = Cursors.Default

            ' The confirmation form appears only after the picture is inserted and resized.
            frmStateOK.Show()

        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same insertion as the context-menu export, but the image comes from vcx.SaveFrameJPG. It has
    ''' no separate attach handling, so a missing Word instance or document goes straight to
    ''' LogFile.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            MDIform.Cursor = Cursors.WaitCursor
            Dim wordapp As Microsoft.Office.Interop.Word.Application
            wordapp = CType(GetObject(, "Word.Application"), Microsoft.Office.Interop.Word.Application)


            If File.Exists(Tempverzeichnis & "wordtemp.jpg") Then
                File.Delete(Tempverzeichnis & "wordtemp.jpg")
            End If

            vcx.SaveFrameJPG(Tempverzeichnis & "wordtemp.jpg", 100)

            Dim oshape As Microsoft.Office.Interop.Word.InlineShape
            oshape = wordapp.Selection.InlineShapes.AddPicture(FileName:=Tempverzeichnis & "wordtemp.jpg", LinkToFile:=False, SaveWithDocument:=True)
            oshape.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue

            oshape.Width = 200.0

            MDIform.Cursor = Cursors.Default

            frmStateOK.Show()

        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' These handlers record the viewer last under the mouse in ControlName. The stamp handler uses
    ''' that value, not the context menu, to choose its target.
    ''' </summary>
    Private Sub Viewer2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer2.MouseEnter
        ControlName = "Viewer2"
    End Sub

    Private Sub Viewer3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer3.MouseEnter
        ControlName = "Viewer3"
    End Sub

    Private Sub Viewer4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer4.MouseEnter
        ControlName = "Viewer4"
    End Sub

    Private Sub Viewer5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer5.MouseEnter
        ControlName = "Viewer5"
    End Sub

    Private Sub Viewer6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer6.MouseEnter
        ControlName = "Viewer6"
    End Sub

    Private Sub Viewer7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer7.MouseEnter
        ControlName = "Viewer7"
    End Sub

    Private Sub Viewer8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer8.MouseEnter
        ControlName = "Viewer8"
    End Sub

    Private Sub Viewer9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer9.MouseEnter
        ControlName = "Viewer9"
    End Sub

    ''' <summary>
    ''' Paints custom annotations on Viewer1 by ModelID, treating Left and Top as the centre of the
    ''' shape. Any other ModelID paints nothing but still reaches the timer step below.
    ''' </summary>
    Private Sub Viewer1_OnCustomAnnotationPaint(Annot As AnnotationCustom, g As System.Drawing.Graphics) Handles Viewer1.OnCustomAnnotationPaint

        Select Case Annot.ModelID
            Case 1  'Create empty arrow preview.
                ' This is an unfilled triangle. With Left 2, Top 3, Width 1 and Height 1, the
                ' points are (1.5, 3.5), (2, 2.5) and (2.5, 3.5). CloseFigure adds the base from
                ' the last point back to the first.
                Using arrowPath As New GraphicsPath
                    arrowPath.AddLine(
                        New PointF(Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2),
                        New PointF(Annot.Left, Annot.Top - Annot.Height / 2))
                    arrowPath.AddLine(
                        New PointF(Annot.Left, Annot.Top - Annot.Height / 2),
                        New PointF(Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2))

                    arrowPath.CloseFigure()

                    Dim MyNewPen As New Pen(Brushes.Red, 0.1F)

                    g.DrawPath(MyNewPen, arrowPath)
                End Using
            Case 2  'Create cross preview.
                ' The size is forced to 0.01 on every paint, so any resize of a cross annotation
                ' is undone the next time it is drawn. The two diagonals then run 0.005 either
                ' side of the centre.
                Annot.Width = 0.01F
                Annot.Height = 0.01F
                g.DrawLine(New Pen(Brushes.Red, 0.1F), New PointF(Annot.Left - Annot.Width / 2, Annot.Top - Annot.Height / 2), New PointF(Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2))
                g.DrawLine(New Pen(Brushes.Red, 0.1F), New PointF(Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2), New PointF(Annot.Left + Annot.Width / 2, Annot.Top - Annot.Height / 2))
        End Select

        ' The frmImage timer is enabled after every paint while that form is loaded, whatever the
        ' ModelID.
        If IsFormLoaded("frmImage") Then
            frmImage.tmrAddAnn.Enabled = True
        End If
    End Sub

    Private Sub BereichPerOCRAuslesenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BereichPerOCRAuslesenToolStripMenuItem.Click
        ' With On Error Resume Next, a sender whose owner is not a ContextMenuStrip, or a missing
        ' SourceControl, is skipped silently and the remaining lines still run.
        On Error Resume Next

        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim ContextMenu As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)

        ' DoOCR is set to True whether or not a viewer name matches below.
        DoOCR = True

        ' These are separate Ifs rather than ElseIf, but at most one can match because the source
        ' control has a single name.
        If ContextMenu.SourceControl.Name = "Viewer1" Then
            Viewer1.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer2" Then
            Viewer2.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer3" Then
            Viewer3.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer4" Then
            Viewer4.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer5" Then
            Viewer5.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer6" Then
            Viewer6.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer7" Then
            Viewer7.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer8" Then
            Viewer8.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If

        If ContextMenu.SourceControl.Name = "Viewer9" Then
            Viewer9.MouseMode = ViewerMouseMode.MouseModeAreaSelection
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the signature form closes. Dispose then releases the default
    ''' instance, so the next use gets a fresh form.
    ''' </summary>
    Private Sub DigitaleSignaturToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DigitaleSignaturToolStripMenuItem.Click
        frmDigitaleSignatur.ShowDialog()
        frmDigitaleSignatur.Dispose()
    End Sub


    ''' <summary>
    ''' Each flag shows or hides its menu items. ToolStripMenuItem3 is the 180-degree rotation
    ''' entry. Zeichentools switches all eight drawing items together. Note that Zeichentools comes
    ''' before Texterkennung in the parameter list, which matters for callers passing values by
    ''' position.
    ''' </summary>
    Private Sub SetzeVerfuegbareOptionFuerRechteMaustaste(ByVal RotierenUm90Grad As Boolean, ByVal RotierenUm180Grad As Boolean, ByVal Spiegeln As Boolean, ByVal HelligkeitKontrast As Boolean, ByVal Zeichentools As Boolean, Texterkennung As Boolean)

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

    Private Sub PraxisStempelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PraxisStempelToolStripMenuItem.Click
        On Error Resume Next

        ' The stamp text is cached in PraxisStempel and read from the Konfiguration entry only
        ' while it is empty. Later clicks reuse it without reading it again.
        If PraxisStempel = "" Then
            PraxisStempel = aRegRead("Konfiguration", "PraxisStempel")

            ' An empty stored text shows a hint and exits before any viewer is touched, so no
            ' blank stamp is placed.
            If PraxisStempel Is Nothing Or PraxisStempel.Length < 1 Then
                MessageBox.Show("Es ist kein Text für Ihren Praxisstempel hinterlegt, bitte Fügen Sie unter Bearbeiten einen Text für Ihren Praxisstempel hinzu!")
                Exit Sub
            End If
        End If

        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim ContextMenu As ContextMenuStrip = CType(MenuItem.Owner, ContextMenuStrip)

        ' The target is taken from ControlName, which the MouseEnter handlers set, rather than
        ' from the context menu's SourceControl. Both colours are opaque black and the font is
        ' Arial regular.
        If ControlName = "Viewer1" Then
            Viewer1.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer2" Then
            Viewer2.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer3" Then
            Viewer3.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer4" Then
            Viewer4.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer5" Then
            Viewer5.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer6" Then
            Viewer6.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer7" Then
            Viewer7.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer8" Then
            Viewer8.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        ElseIf ControlName = "Viewer9" Then
            Viewer9.AddRubberStampAnnotInteractive(PraxisStempel, Color.FromArgb(255, 0, 0, 0), "Arial", FontStyle.Regular, Color.FromArgb(255, 0, 0, 0), 0, 0.8, 0)
        End If
        ' Bearbeitet is set to True even when ControlName matches none of the nine viewers.
        Bearbeitet = True

        ' The colour selector on MDIform is reset to "Farbe" only while an frmScannen form is
        ' open. The loop stops at the first match.
        For Each MyForm As Form In My.Application.OpenForms
            If MyForm.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

        cMenu.Close()
    End Sub
End Class
