' Wires the nine GdPicture viewer controls of ucViewerLocal to shared behaviour: leaving a viewer
' by focus or mouse triggers SaveChangesOnPicture, and entering one records its name in
' ControlName. The context-menu handlers then act on one viewer. The Word command picks that
' viewer through the menu's SourceControl, flattens its annotations, writes it to a temporary JPEG
' and inserts it into the running Word document. The stamp command places the stamp text
' interactively on the viewer named in ControlName. A helper shows or hides groups of context-menu
' entries, and another entry opens the dialog for editing the stamp text.
Imports GdPicture12
Imports ComponentPro.Mail
Imports NLog
Imports System
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class ucViewerLocal
    Inherits System.Windows.Forms.UserControl

#Region "Button"
#End Region
#Region "Viewer"

    ''' <summary>
    ''' Viewers 2 to 9 each save through SaveChangesOnPicture when they lose focus, so edits are
    ''' written out before focus moves to another control.
    ''' </summary>
    Private Sub Viewer2_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer2.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer3.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer4.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer5.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer6.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer7.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer8.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Viewer9.LostFocus
        Me.SaveChangesOnPicture()
    End Sub

    ''' <summary>
    ''' All nine viewers also save on MouseLeave, so a change is written out even when the pointer
    ''' leaves without a focus change; SaveChangesOnPicture therefore has to tolerate being called
    ''' repeatedly.
    ''' </summary>
    Private Sub Viewer1_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer1.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer2_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer2.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer3_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer3.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer4_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer4.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer5_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer5.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer6_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer6.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer7_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer7.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer8_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer8.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    Private Sub Viewer9_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer9.MouseLeave
        Me.SaveChangesOnPicture()
    End Sub

    ''' <summary>
    ''' Sends the picture of the viewer that opened the context menu to Word: it clears the temp
    ''' file, writes that viewer's page with annotations burned in as a JPEG, and inserts it at
    ''' Word's current selection. Any failure along the way lands in the single Catch and is logged.
    ''' </summary>
    Private Sub DokumentOderBildAnWordSendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DokumentOderBildAnWordSendenToolStripMenuItem.Click
        Dim cMenu As ContextMenuStrip
        Try
            MDIform.Cursor = Cursors.WaitCursor
            ' The clicked item's Owner is the context menu, and its SourceControl identifies the
            ' viewer that was right-clicked; this does not depend on ControlName.
            cMenu = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)

            Dim WdApp As Word.Application
            ' GetObject without a path attaches to an already running Word instance; if Word is
            ' not running this throws and the method goes straight to the Catch.
            WdApp = CType(GetObject(, "Word.Application"), Word.Application)

            ' Deleting the previous export first means a viewer with no match below leaves no
            ' stale picture at this path to be inserted by mistake.
            If File.Exists(Tempverzeichnis & "wordtemp.jpg") = True Then
                File.Delete(Tempverzeichnis & "wordtemp.jpg")
            End If

            ' Each branch repeats the same two steps for one viewer name; adding a viewer means
            ' adding another branch here.
            If cMenu.SourceControl.Name = "Viewer1" Then
                ' Annotations are merged into the page only when there are any, so the JPEG shows
                ' what the user drew.
                If Viewer1.GetAnnotationCount <> 0 Then
                    Viewer1.BurnAnnotationsToPage(False)
                End If

                ' Writes the page at JPEG quality 100 to the fixed temp name, which the AddPicture
                ' call below reads back.
                Viewer1.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer2" Then
                If Viewer2.GetAnnotationCount <> 0 Then
                    Viewer2.BurnAnnotationsToPage(False)
                End If

                Viewer2.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer3" Then
                If Viewer3.GetAnnotationCount <> 0 Then
                    Viewer3.BurnAnnotationsToPage(False)
                End If

                Viewer3.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer4" Then
                If Viewer4.GetAnnotationCount <> 0 Then
                    Viewer4.BurnAnnotationsToPage(False)
                End If

                Viewer4.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer5" Then
                If Viewer5.GetAnnotationCount <> 0 Then
                    Viewer5.BurnAnnotationsToPage(False)
                End If

                Viewer5.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer6" Then
                If Viewer6.GetAnnotationCount <> 0 Then
                    Viewer6.BurnAnnotationsToPage(False)
                End If

                Viewer6.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer7" Then
                If Viewer7.GetAnnotationCount <> 0 Then
                    Viewer7.BurnAnnotationsToPage(False)
                End If

                Viewer7.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer8" Then
                If Viewer8.GetAnnotationCount <> 0 Then
                    Viewer8.BurnAnnotationsToPage(False)
                End If

                Viewer8.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            ElseIf cMenu.SourceControl.Name = "Viewer9" Then
                If Viewer9.GetAnnotationCount <> 0 Then
                    Viewer9.BurnAnnotationsToPage(False)
                End If

                Viewer9.SaveDocumentToJPEG(Tempverzeichnis & "wordtemp.jpg", 100)
            End If

            Dim bild As Word.InlineShape
            ' The picture is added at the cursor of the active Word selection; False and True are
            ' the LinkToFile and SaveWithDocument arguments, so the image is embedded and does not
            ' depend on the temp file afterwards.
            bild = WdApp.Selection.InlineShapes.AddPicture(Tempverzeichnis & "wordtemp.jpg", False, True)
            ' With the aspect ratio locked, setting Width to 200 points scales the height
            ' proportionally rather than distorting the image.
            bild.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoTrue
            bild.Width = 200
            ' The wait cursor is reset and the confirmation form shown only on the success path.
            MDIform.Cursor = Cursors.Default
            frmStateOK.Show()
        Catch ex As Exception
            ' LogFile receives the exception; the Catch does not reset the cursor.
            LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each MouseEnter stores the viewer's name in ControlName, which the stamp handler later uses
    ''' to choose its target viewer.
    ''' </summary>
    Private Sub Viewer2_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer2.MouseEnter
        ControlName = "Viewer2"
    End Sub

    Private Sub Viewer3_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer3.MouseEnter
        ControlName = "Viewer3"
    End Sub

    Private Sub Viewer4_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer4.MouseEnter
        ControlName = "Viewer4"
    End Sub

    Private Sub Viewer5_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer5.MouseEnter
        ControlName = "Viewer5"
    End Sub

    Private Sub Viewer6_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer6.MouseEnter
        ControlName = "Viewer6"
    End Sub

    Private Sub Viewer7_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer7.MouseEnter
        ControlName = "Viewer7"
    End Sub

    Private Sub Viewer8_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer8.MouseEnter
        ControlName = "Viewer8"
    End Sub

    Private Sub Viewer9_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Viewer9.MouseEnter
        ControlName = "Viewer9"
    End Sub

    ''' <summary>
    ''' Sets the Visible state of the context-menu entries from five flags: rotate 90, rotate 180,
    ''' mirror, brightness/contrast, and the whole group of drawing tools.
    ''' </summary>
    Private Sub SetzeVerfuegbareOptionFuerRechteMaustaste(ByVal RotierenUm90Grad As Boolean, ByVal RotierenUm180Grad As Boolean, ByVal Spiegeln As Boolean, ByVal HelligkeitKontrast As Boolean, ByVal Zeichentools As Boolean)
        If RotierenUm90Grad = True Then
            RotierenUm90ToolStripMenuItem.Visible = True
        Else
            RotierenUm90ToolStripMenuItem.Visible = False
        End If

        ' ToolStripMenuItem3 is the entry controlled by the rotate-by-180 flag.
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

        ' A single flag shows or hides all eight drawing entries together, so they cannot be
        ' toggled individually through this method.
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

    ''' <summary>
    ''' Starts an interactive stamp annotation on the viewer whose name is in ControlName, using the
    ''' stored stamp text, and then closes the context menu.
    ''' </summary>
    Private Sub PraxisStempelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PraxisStempelToolStripMenuItem.Click
        ' On Error Resume Next means a failing statement is skipped and execution continues at the
        ' next one instead of leaving the method.
        On Error Resume Next
        Dim ToolStripMenu As ToolStripMenuItem
        Dim OwnerMenu As ContextMenuStrip

        ' The stamp text is loaded only once; after it has been set, later clicks reuse the cached
        ' PraxisStempel value.
        If PraxisStempel = "" Then
            ' Reads the text from the "Konfiguration" section under the key "PraxisStempel" via
            ' Common.Registrierung.aRegRead.
            PraxisStempel = Common.Registrierung.aRegRead("Konfiguration", "PraxisStempel")

            ' When no text is stored, the user is told to add one under Bearbeiten and no stamp is
            ' placed.
            If PraxisStempel Is Nothing Or PraxisStempel.Length < 1 Then
                MessageBox.Show("Es ist kein Text für Ihren Praxisstempel hinterlegt, bitte Fügen Sie unter Bearbeiten einen Text für Ihren Praxisstempel hinzu!")
                Exit Sub
            End If
        End If

        ToolStripMenu = CType(sender, ToolStripMenuItem)
        OwnerMenu = CType(ToolStripMenu.Owner, ContextMenuStrip)
        ' The target comes from ControlName, set by the MouseEnter handlers, rather than from the
        ' menu's SourceControl as in the Word export.
        If ControlName = "Viewer1" Then
            ' The stamp uses black in both colour arguments and regular Arial;
            ' AddRubberStampAnnotInteractive lets the user position the annotation on the page.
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

        ' Bearbeitet is set after the stamp call, including when ControlName matched no viewer.
        Bearbeitet = True

        ' Only if a form named frmScannen is open does the MDI form's DudFarbe text change, to
        ' "Farbe"; the loop stops at the first match.
        For Each frmform As Form In My.Application.OpenForms
            If frmform.Name = "frmScannen" Then
                MDIform.DudFarbe.Text = "Farbe"
                Exit For
            End If
        Next

        ' cMenu here is not a local of this method; it refers to a member declared outside this
        ' file.
        cMenu.Close()
    End Sub

    ''' <summary>
    ''' Opens frmPraxisStempel modally; the cached PraxisStempel value is not cleared here.
    ''' </summary>
    Private Sub BearbeitenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BearbeitenToolStripMenuItem.Click
        Dim frmPraxis As New frmPraxisStempel()
        frmPraxis.ShowDialog()
    End Sub
#End Region
End Class
