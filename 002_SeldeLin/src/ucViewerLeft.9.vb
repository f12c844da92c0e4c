' Manages the left viewer control's video mode, sends page images or video frames into a running
' Word instance, paints custom annotations, starts OCR area selection and sets which context-menu
' items are visible. cmdVideo swaps the image panels for the vcx player, and cmdPlay and cmdPause
' start and stop tmrVideo. While tmrVideo runs it keeps TrackBar1 in step with the playback
' position, in units of 100 ms. Both Word exports first write Tempverzeichnis & "wordtemp.jpg" and
' then insert that file at Word's current selection. The handlers share module-level state such as
' Tempverzeichnis, ControlName and DoOCR.
Imports System.Drawing.Drawing2D
Imports GdPicture12
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The button caption, including its leading spaces, is the only record of which mode is
    ''' active, so any change to either caption string must be made in both places or the toggle
    ''' stops switching back.
    ''' </summary>
    Private Sub cmdVideo_Click(sender As Object, e As EventArgs) Handles cmdVideo.Click
        If cmdVideo.Text = "       Video abspielen" Then
            cmdVideo.Text = "       Bilder anzeigen"
            navBar.Visible = False
            rasterBar.Visible = False
            VideoBar.Visible = True
            FlowPanel.Visible = False
            vcx.Visible = True
            ' The film is always read from the fixed path Tempverzeichnis & "VideoFilme\Film.wmv",
            ' so it must be placed there before this button is used.
            vcx.PlayerOpen(Tempverzeichnis & "VideoFilme\Film.wmv")
            TrackBar1.Minimum = 0
            ' The track bar works in tenths of a second: a 95,000 ms film gives Maximum = 950.
            ' TrackBar1_Scroll and tmrVideo_Tick use the same factor of 100.
            TrackBar1.Maximum = CInt(vcx.PlayerGetLenMS() / 100)
            ' Playback starts here without enabling tmrVideo, so the track bar only follows the
            ' video once cmdPlay has been clicked.
            vcx.PlayerStart()
        Else
            cmdVideo.Text = "       Video abspielen"
            tmrVideo.Enabled = False
            navBar.Visible = True
            rasterBar.Visible = True
            VideoBar.Visible = False
            FlowPanel.Visible = True
            vcx.Visible = False
            ' The player is closed before the delete below is attempted, so the film file is no
            ' longer held by vcx.
            vcx.PlayerClose()
            ' The temporary film is removed only when a form named frmArchiv is open. The Exists
            ' check means that a second matching form does nothing instead of failing on a missing
            ' file.
            For Each frm As Form In My.Application.OpenForms
                If frm.Name = "frmArchiv" Then
                    If IO.File.Exists(Tempverzeichnis & "VideoFilme\Film.wmv") Then
                        IO.File.Delete(Tempverzeichnis & "VideoFilme\Film.wmv")
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub cmdVideo_MouseEnter(sender As Object, e As EventArgs) Handles cmdVideo.MouseEnter
        cmdVideo.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub cmdVideo_MouseLeave(sender As Object, e As EventArgs) Handles cmdVideo.MouseLeave
        cmdVideo.FlatAppearance.BorderSize = 0
    End Sub

    Private Sub cmdPlay_MouseEnter(sender As Object, e As EventArgs) Handles cmdPlay.MouseEnter
        cmdPlay.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub cmdPlay_MouseLeave(sender As Object, e As EventArgs) Handles cmdPlay.MouseLeave
        cmdPlay.FlatAppearance.BorderSize = 0
    End Sub

    Private Sub cmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click
        ' Despite the button's name, this copies the current frame through vcx and does not stop
        ' playback.
        vcx.CopyFrame()
    End Sub

    Private Sub cmdStop_MouseEnter(sender As Object, e As EventArgs) Handles cmdStop.MouseEnter
        cmdStop.FlatAppearance.BorderSize = 1
    End Sub

    Private Sub cmdStop_MouseLeave(sender As Object, e As EventArgs) Handles cmdStop.MouseLeave
        cmdStop.FlatAppearance.BorderSize = 0
    End Sub

    Private Sub cmdPlay_Click(sender As Object, e As EventArgs) Handles cmdPlay.Click
        ' Enabling the timer makes tmrVideo_Tick move the track bar with the playback position.
        vcx.PlayerStart()
        tmrVideo.Enabled = True
    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        ' Converts the slider's tenth-of-a-second units back to milliseconds: a value of 250 seeks
        ' to 25,000 ms.
        vcx.PlayerSetPos(TrackBar1.Value * 100)
    End Sub

    Private Sub tmrVideo_Tick(sender As Object, e As EventArgs) Handles tmrVideo.Tick
        ' Reverses the scaling in cmdVideo_Click: a position of 12,340 ms sets the value to
        ' CInt(123.4) = 123.
        TrackBar1.Value = CInt(vcx.PlayerGetPos() / 100)
    End Sub

    Private Sub cmdPause_Click(sender As Object, e As EventArgs) Handles cmdPause.Click
        vcx.PlayerStop()
        tmrVideo.Enabled = False
    End Sub

    Private Sub DokumentOderBildAnWordSendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DokumentOderBildAnWordSendenToolStripMenuItem.Click
        Try
            MDIform.Cursor = Cursors.WaitCursor
            ' The menu can be opened on any of the nine viewers, so the owning ContextMenuStrip's
            ' SourceControl identifies which viewer's image to export.
            Dim cms As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
            Dim Workword As Word.Application
            Try
                ' GetObject with no path attaches to a Word instance that is already running. If
                ' none exists it throws, and the user gets a message instead of a new Word being
                ' started.
                Workword = CType(GetObject(, "Word.Application"), Word.Application)
            Catch
                ' The cursor is reset before each early Exit Sub, because the final reset at the
                ' end is skipped on those paths.
                MDIform.Cursor = Cursors.Default
                MsgBox("Ein Fehler ist aufgetrehten!" & vbCrLf & vbCrLf & "Vergewissern Sie sich, dass das Programm Microsoft Word bereits ausgeführt wird und ein Dokument geöffnet wurde.")
                Exit Sub
            End Try

            ' Leftover output from an earlier export is deleted so that the picture inserted below
            ' comes from this export.
            If IO.File.Exists(Tempverzeichnis & "wordtemp.jpg") Then IO.File.Delete(Tempverzeichnis & "wordtemp.jpg")

            ' Each branch burns the viewer's annotations into the page first, so they appear in
            ' the JPEG, and then saves at quality 100. A source name that matches none of the nine
            ' viewers writes no file.
            If cms.SourceControl.Name = "Viewer1" Then
                If Viewer1.GetAnnotationCount() <> 0 Then
                    Viewer1.BurnAnnotationsToPage(False)
                End If
                Viewer1.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer2" Then
                If Viewer2.GetAnnotationCount() <> 0 Then
                    Viewer2.BurnAnnotationsToPage(False)
                End If
                Viewer2.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer3" Then
                If Viewer3.GetAnnotationCount() <> 0 Then
                    Viewer3.BurnAnnotationsToPage(False)
                End If
                Viewer3.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer4" Then
                If Viewer4.GetAnnotationCount() <> 0 Then
                    Viewer4.BurnAnnotationsToPage(False)
                End If
                Viewer4.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer5" Then
                If Viewer5.GetAnnotationCount() <> 0 Then
                    Viewer5.BurnAnnotationsToPage(False)
                End If
                Viewer5.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer6" Then
                If Viewer6.GetAnnotationCount() <> 0 Then
                    Viewer6.BurnAnnotationsToPage(False)
                End If
                Viewer6.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer7" Then
                If Viewer7.GetAnnotationCount() <> 0 Then
                    Viewer7.BurnAnnotationsToPage(False)
                End If
                Viewer7.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer8" Then
                If Viewer8.GetAnnotationCount() <> 0 Then
                    Viewer8.BurnAnnotationsToPage(False)
                End If
                Viewer8.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cms.SourceControl.Name = "Viewer9" Then
                If Viewer9.GetAnnotationCount() <> 0 Then
                    Viewer9.BurnAnnotationsToPage(False)
                End If
                Viewer9.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            End If

            Try
                ' The picture is embedded instead of linked (LinkToFile False, SaveWithDocument
                ' True), so the Word document still shows it after the temp file is deleted or
                ' overwritten.
                Dim sh As Word.InlineShape = Workword.Selection.InlineShapes.AddPicture(Tempverzeichnis & "wordtemp.jpg", False, True)
                sh.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
                ' With the aspect ratio locked, setting the width to 200 points also scales the
                ' height to keep the image's proportions.
                sh.Width = 200
                Workword = Nothing
            Catch
                MDIform.Cursor = Cursors.Default
                MsgBox("Ein Fehler ist aufgetrehten!" & vbCrLf & vbCrLf & "Vergewissern Sie sich, dass in Microsoft Word bereits ein Dokument geöffnet wurde.")
                Exit Sub
            End Try
            MDIform.Cursor = Cursors.Default
            ' frmStateOK is shown only after a successful insertion, as confirmation.
            frmStateOK.Show()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same Word export as the context-menu handler, but the source is the current video frame from
    ''' vcx. There are no inner Try blocks, so a missing Word instance or document ends in LogFile
    ''' instead of a user message.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            MDIform.Cursor = Cursors.WaitCursor
            Dim Workword As Word.Application = CType(GetObject(, "Word.Application"), Word.Application)
            If IO.File.Exists(Tempverzeichnis & "wordtemp.jpg") Then IO.File.Delete(Tempverzeichnis & "wordtemp.jpg")
            vcx.SaveFrameJPG(Tempverzeichnis & "wordtemp.jpg", 100)
            Dim sh As Word.InlineShape = Workword.Selection.InlineShapes.AddPicture(Tempverzeichnis & "wordtemp.jpg", False, True)
            sh.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            sh.Width = 200
            MDIform.Cursor = Cursors.Default
            frmStateOK.Show()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each viewer records its own name in ControlName when the mouse enters it, so ControlName
    ''' holds the viewer that was hovered most recently.
    ''' </summary>
    Private Sub Viewer2_MouseEnter(sender As Object, e As EventArgs) Handles Viewer2.MouseEnter
        ControlName = "Viewer2"
    End Sub

    Private Sub Viewer3_MouseEnter(sender As Object, e As EventArgs) Handles Viewer3.MouseEnter
        ControlName = "Viewer3"
    End Sub

    Private Sub Viewer4_MouseEnter(sender As Object, e As EventArgs) Handles Viewer4.MouseEnter
        ControlName = "Viewer4"
    End Sub

    Private Sub Viewer5_MouseEnter(sender As Object, e As EventArgs) Handles Viewer5.MouseEnter
        ControlName = "Viewer5"
    End Sub

    Private Sub Viewer6_MouseEnter(sender As Object, e As EventArgs) Handles Viewer6.MouseEnter
        ControlName = "Viewer6"
    End Sub

    Private Sub Viewer7_MouseEnter(sender As Object, e As EventArgs) Handles Viewer7.MouseEnter
        ControlName = "Viewer7"
    End Sub

    Private Sub Viewer8_MouseEnter(sender As Object, e As EventArgs) Handles Viewer8.MouseEnter
        ControlName = "Viewer8"
    End Sub

    Private Sub Viewer9_MouseEnter(sender As Object, e As EventArgs) Handles Viewer9.MouseEnter
        ControlName = "Viewer9"
    End Sub

    Private Sub Viewer1_OnCustomAnnotationPaint(ByVal Annot As GdPicture12.Annotations.AnnotationCustom, ByVal g As System.Drawing.Graphics) Handles Viewer1.OnCustomAnnotationPaint
        ' Draws the custom annotation models with a red pen of width 0.1. Coordinates are relative
        ' to Annot.Left and Annot.Top as the centre point.
        Select Case Annot.ModelID
            Case 1
                ' Model 1 is a triangle: with Left=10, Top=5, Width=2 and Height=2 the points are
                ' (9,6), (10,4) and (11,6). The apex is at the top and CloseFigure adds the base
                ' line between the two lower corners.
                Using p As GraphicsPath = New GraphicsPath
                    ' Create a GraphicsPath with two lines
                    ' Build line 1
                    p.AddLine(New PointF(Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2), New PointF(Annot.Left, Annot.Top - Annot.Height / 2))
                    ' Build line 2
                    p.AddLine(New PointF(Annot.Left, Annot.Top - Annot.Height / 2), New PointF(Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2))
                    p.CloseFigure()
                    ' Draw Red lines
                    g.DrawPath(New Pen(Brushes.Red, 0.1F), p)
                End Using

            Case 2
                ' Model 2 always forces its size to 0.01 before drawing, so whatever size it was
                ' given it paints as a small X. The two diagonals cross at (Left, Top), for
                ' example from (9.995, 4.995) to (10.005, 5.005) when Left=10 and Top=5.
                Annot.Width = 0.01F
                Annot.Height = 0.01F

                ' Draw Red lines
                g.DrawLine(New Pen(Brushes.Red, 0.1F), New PointF(Annot.Left - Annot.Width / 2, Annot.Top - Annot.Height / 2), New PointF(Annot.Left + Annot.Width / 2, Annot.Top + Annot.Height / 2))
                ' Draw Red lines
                g.DrawLine(New Pen(Brushes.Red, 0.1F), New PointF(Annot.Left - Annot.Width / 2, Annot.Top + Annot.Height / 2), New PointF(Annot.Left + Annot.Width / 2, Annot.Top - Annot.Height / 2))
        End Select

        ' After every paint of a custom annotation, whatever its model, tmrAddAnn on frmImage is
        ' enabled if that form is loaded.
        If IsFormLoaded("frmImage") = True Then frmImage.tmrAddAnn.Enabled = True
    End Sub

    Private Sub BereichPerOCRAuslesenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BereichPerOCRAuslesenToolStripMenuItem.Click
        ' On Error Resume Next means any failure here, such as a missing source control, is
        ' skipped silently and the remaining statements still run.
        On Error Resume Next
        Dim ClickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(ClickedItem.Owner, ContextMenuStrip)
        ' DoOCR is set before the viewer is matched, so it becomes True even if no viewer name
        ' matches.
        DoOCR = True
        ' Only the viewer that opened the menu is switched to area selection. The other viewers
        ' keep their current mouse mode.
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

    Private Sub DigitaleSignaturToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DigitaleSignaturToolStripMenuItem.Click
        ' Disposing the default instance after the modal dialog closes means the next access to
        ' frmDigitaleSignatur creates a new form with fresh state.
        frmDigitaleSignatur.ShowDialog()
        frmDigitaleSignatur.Dispose()
    End Sub

    ''' <summary>
    ''' Each flag maps directly to the Visible state of its menu item, and ToolStripMenuItem3 is the
    ''' item for the 180-degree flag. Callers pass the flags by position, and Zeichentools comes
    ''' before Texterkennung, so swapping those arguments exchanges the drawing tools and the OCR
    ''' entry.
    ''' </summary>
    Private Sub SetzeVerfuegbareOptionFuerRechteMaustaste(ByVal RotierenUm90Grad As Boolean, ByVal RotierenUm180Grad As Boolean, ByVal Spiegeln As Boolean,
                                                          ByVal HelligkeitKontrast As Boolean, ByVal Zeichentools As Boolean, ByVal Texterkennung As Boolean)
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
        ' This one flag shows or hides all eight drawing-tool items together, so they cannot be
        ' enabled one by one through this method.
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
