' Event handlers on the main window drive the quick-access bar and the ribbon buttons of the
' video, screenshot, photo, image-tool and file views. A timer polls the mouse while the window is
' hidden or minimised and slides or fades in a bar or sidebar when the cursor reaches the top-left
' corner. The archive buttons check the module licence and a selected patient or contact, then
' hand off to archive routines or, for video, fill shared state (image slots, Signatur,
' dbPostfach, save flags) before starting bkWorker1. The back buttons look through the 200 image
' slots for unarchived images before hiding the window and unloading all forms. The remaining
' handlers select items, load favourite folders, add annotations or store templates in the
' database.
Imports SeldeLin.GUI
Imports System.IO
Partial Public Class MDIform
    Inherits System.Windows.Forms.Form

    'Überwacht die Bildschirmkoordinaten und entscheidet, den Auslöser und die Dauer für Schnellstart, etc.
    Private Sub TmrFastAccessBar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFastAccessBar.Tick

        'Ignorieren, wenn das Programm noch am Laden ist
        If AppIsLoading = True Then Exit Sub

        'Prüfen ob die AccessBar augegtestest wurde
        If Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.Ausblenden Then
            ' When the bar is switched off, an open bar window is closed and disposed on the next
            ' tick, and nothing else runs.
            If GUI.IsFormLoaded("frmFastAccessBar") Then
                frmFastAccessBar.Close()
                frmFastAccessBar.Dispose()
            End If
            Exit Sub
        End If

        ' The corner hotspots are only watched while the main window is minimised or hidden, so
        ' the bar never covers the window while it is in use.
        If Me.WindowState = FormWindowState.Minimized Or Me.Visible = False Then

            'Start von der oberen links Seite her
            If Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.FrühereVersionNichtBenutzen Then
                ' The hotspot is the top-left corner: X from 0 to 7 and Y up to 8.
                If MousePosition.X < 8 And MousePosition.Y <= 8 Then

                    ' The poller is stopped before the animation so the next ticks cannot start
                    ' the bar again while it is showing; this handler never turns it back on.
                    tmrFastAccessBar.Enabled = False

                    frmFastAccessBar.Visible = False

                    frmFastAccessBar.Width = Screen.PrimaryScreen.Bounds.Width
                    frmFastAccessBar.Refresh()
                    ' The bar starts fully above the screen and moves down by 20 steps of 4 px,
                    ' which is 80 px. With a height of 100 it ends at -20 and then snaps to 0.
                    ' With a height of 60 it overshoots to +20 before snapping.
                    frmFastAccessBar.Top = -frmFastAccessBar.Height
                    frmFastAccessBar.Show()

                    For i As Integer = 0 To 19
                        frmFastAccessBar.Top = frmFastAccessBar.Top + 4
                        Threading.Thread.Sleep(1)
                        ' DoEvents lets each new Top paint during the loop, because the loop
                        ' blocks the UI thread.
                        Application.DoEvents()

                        frmFastAccessBar.Refresh()

                    Next
                    ' Top is forced to 0 because the 80 px travel only matches bars exactly 80 px
                    ' high.
                    frmFastAccessBar.Top = 0
                    frmFastAccessBar.Refresh()

                    frmFastAccessBar.Timer1.Enabled = True

                End If

            ElseIf Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.SideBar_Links_Einblendbar Then
                If MousePosition.X < 8 And MousePosition.Y <= 8 Then

                    tmrFastAccessBar.Enabled = False

                    frmSideBar.Visible = False
                    ' The sidebar fills the working area, which excludes the taskbar, and is
                    ' pinned to the top-left.
                    frmSideBar.Height = My.Computer.Screen.WorkingArea.Height
                    frmSideBar.Refresh()

                    frmSideBar.Left = 0
                    frmSideBar.Top = 0
                    ' The fade starts at 0.1 and adds 26 × 0.04, reaching 1.14. The form caps
                    ' Opacity at 1.0, so it ends fully opaque after about 26 × 13 ms, roughly a
                    ' third of a second.
                    frmSideBar.Opacity = CDbl(0.1)
                    frmSideBar.Show()
                    For i As Integer = 0 To 25
                        frmSideBar.Opacity = frmSideBar.Opacity + 0.04
                        Threading.Thread.Sleep(13)
                        Application.DoEvents()
                    Next

                    ' The archive panel height follows the main window height minus a fixed 570
                    ' px.
                    frmSideBar.ucArchiv.Height = Me.Height - 570
                    frmSideBar.Refresh()
                    frmSideBar.Timer1.Enabled = True

                    ' Einstellungen.SideBarWirdAngezeigt records that the sidebar is open, which
                    ' the fixed right-hand mode below checks before showing it again.
                    Einstellungen.SideBarWirdAngezeigt = True


                End If

            ElseIf Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.SideBar_Rechts_Fest Then

                ' In the fixed right-hand mode the sidebar is shown only while the main window is
                ' hidden and the flag is not set. This branch does not set the flag itself, and it
                ' fades from whatever opacity the sidebar already has.
                If Me.Visible = False And Einstellungen.SideBarWirdAngezeigt = False Then
                    frmSideBar.Show()
                    For i As Integer = 0 To 25
                        frmSideBar.Opacity = frmSideBar.Opacity + 0.04
                        Threading.Thread.Sleep(13)
                        Application.DoEvents()
                    Next
                    tmrFastAccessBar.Enabled = False
                End If

            End If

        End If

    End Sub

    Private Sub Button54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVideoSonoVideoStartStop.Click
        frmVideo.StartStopVideo()
    End Sub

    Private Sub Button55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVideoSonoVollbild.Click
        frmVideo.vcx.PreviewFullScreen = True
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVideoSonoArchivieren.Click

        'Export_In_Verzeichnis_Statt_Archiv
        If Einstellungen.VideoSono_Export_In_Verzeichnis_Statt_Archiv = True Then
            ' In export mode every used slot among the 200 is written as a JPEG into the
            ' configured folder, and licence and patient checks are skipped.
            Cursor = Cursors.WaitCursor
            For i As Integer = 0 To 199
                If myImageID(i) <> 0 Then
                    ' The name is cut from the date and time strings and assumes a
                    ' day.month.four-digit-year date and an hh:mm:ss time. A time of 14:07:09 and
                    ' slot 3 give DDMMYYYY_140709_3.jpg. Images saved in the same second differ
                    ' only by slot index.
                    oGdPictureImaging.SaveAsJPEG _
                        (myImageID(i), Einstellungen.VideoSono_Export_Verzeichnis & "\" & Strings.Left(Date.Now, 2) & Strings.Right(Strings.Left(Date.Now, 5), 2) & Strings.Right(Strings.Left(Date.Now, 10), 4) & _
                         "_" & Strings.Left(TimeOfDay, 2) & Strings.Right(Strings.Left(TimeOfDay, 5), 2) & Strings.Right(TimeOfDay, 2) & "_" & i & ".jpg")
                End If
            Next
            GDPicture.ClearImageRAM()
            frmVideo.ucViewer.ClearViewer()
            lblBilder.Text = "0" 'Anzahl Bilder
            Cursor = Cursors.Default
            frmStateOK.Show()
            Exit Sub
        End If
        ' Everything below needs the video licence. Without it a message is shown and nothing is
        ' archived.
        If LizenzVideo = False Then MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0000 - 000 000") : Exit Sub

        Dim x As Integer

        Cursor = Cursors.WaitCursor

        ' The tab caption chooses the target. The patient and contact tabs need CurrentPatNr and
        ' set bkSaveToDatabase; any other tab sets bkSaveToDatabasePrivat. The background worker
        ' started at the end runs with these flags set.
        If Trim(frmVideo.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Kontakt" Or Trim(frmVideo.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Patient" Then
            'Prüfen ob ein Patient ausgewählt wurde, wenn Patientendaten verwendet werden
            If CurrentPatNr = 0 Then
                Cursor = Cursors.Default
                If AutoDataSave = False Then MsgBox("Es ist kein Patient oder Kontakt ausgewählt zu dem archiviert werden soll...")
                Exit Sub
            Else
                bkSaveToDatabase = True
            End If
        Else
            bkSaveToDatabasePrivat = True
        End If

        'Ausgewähltes Bild in den Schnittspeicher kopieren
        frmVideo.ucViewer.DoAnnBurn()

        ' Capture is stopped so no new frames arrive in the slots while they are gathered into
        ' TIFFs.
        frmVideo.vcx.StopCapture()

        Dim a As Integer = 0
        myImageIDtoSave = 0

        ' The first used slot creates a multipage TIFF and each later one is inserted with its
        ' slot index + 1 as the page position. If no slot is used, myImageIDtoSave stays 0.
        For i As Integer = 0 To 199
            If myImageID(i) <> 0 Then
                If a = 0 Then
                    myImageIDtoSave = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage _
                    (myImageID(i))
                    a = 1
                Else
                    oGdPictureImaging.TiffInsertPageFromGdPictureImage _
                    (myImageIDtoSave, (i + 1), myImageID(i))
                End If

            End If
        Next

        a = 0
        myImageIDtoSaveOriginal = 0

        ' The same gathering is done for the unedited originals, so myImageIDtoSaveOriginal is
        ' built in parallel with the annotated set.
        For i As Integer = 0 To 199
            If myImageIDOriginal(i) <> 0 Then
                If a = 0 Then
                    myImageIDtoSaveOriginal = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage _
                    (myImageIDOriginal(i))
                    a = 1
                Else
                    oGdPictureImaging.TiffInsertPageFromGdPictureImage _
                    (myImageIDtoSaveOriginal, (i + 1), myImageIDOriginal(i))
                End If

            End If
        Next

        GDPicture.ClearImageRAM()

        ' With no images at all, a recorded Film.wmv still counts as archivable, and a video-reel
        ' picture stands in as both the image and the original. With neither, the user is told
        ' there is nothing to archive, unless AutoDataSave is set.
        If myImageIDtoSave = 0 Then
            If File.Exists(Tempverzeichnis & "VideoFilme\" & "Film.wmv") = True Then
                myImageIDtoSave = oGdPictureImaging.CreateGdPictureImageFromBitmap _
                               (My.Resources.Video_Reel)
                myImageIDtoSaveOriginal = oGdPictureImaging.CreateGdPictureImageFromBitmap _
                               (My.Resources.Video_Reel)
            Else

                Cursor = Cursors.Default

                If AutoDataSave = False Then MsgBox("Nichts zum Archivieren vorhanden....")
                Exit Sub
            End If
        End If

        'Signatur bestücken

        Signatur.Computername = My.Computer.Name
        ' CDate throws if the date field text cannot be parsed as a date.
        Signatur.Datum = Format(CDate(frmVideo.ucDokumentation.txtDatum.Text), "dd.MM.yyy")
        Signatur.Flag = "B" ' "K" = Kamera
        Signatur.KontaktName = frmVideo.ucPatientenkontakt.txtName.Text
        Signatur.KontaktNr = frmVideo.ucPatientenkontakt.txtKdNr.Text
        Signatur.KontaktOrt = frmVideo.ucPatientenkontakt.txtOrt.Text
        Signatur.KontaktPLZ = frmVideo.ucPatientenkontakt.txtPLZ.Text
        Signatur.KontaktStrasse = frmVideo.ucPatientenkontakt.txtStrasse.Text
        Signatur.Mandant = frmVideo.ucPatientenkontakt.txtMandant.Text
        Signatur.Notiz = frmVideo.ucDokumentation.txtNotiz.Text
        Signatur.Stichwort = frmVideo.ucDokumentation.cboStichwort.Text
        Signatur.UserID = LoginBenutzer(0)
        Signatur.UserName = LoginBenutzer(1)
        Signatur.Zeit = TimeOfDay

        Signatur.Rechte = frmVideo.ucPatientenkontakt.cboPrivatRechte.Text
        Signatur.Archiv = frmVideo.ucPatientenkontakt.cboPrivatArchiv.Text
        Signatur.Kategorie = frmVideo.ucPatientenkontakt.cboPrivatKategorie.Text


        'Fax_Email Eigenschaften
        For x = 0 To frmVideo.ucDokumentation.cboPostfach.CheckedItems.Count - 1
            ' Each checked mailbox is copied into dbPostfach from index 0. Entries past the
            ' checked count are not touched here.
            dbPostfach(x) = frmVideo.ucDokumentation.cboPostfach.CheckedItems(x)
        Next

        'Alles freigeben
        frmVideo.ucViewer.ClearViewer()

        ' The temporary image folder is emptied by deleting and recreating it, but only if it
        ' already exists.
        If Directory.Exists(Tempverzeichnis & "BilderTemp") = True Then
            Directory.Delete(Tempverzeichnis & "BilderTemp", True)
            Directory.CreateDirectory(Tempverzeichnis & "BilderTemp")
        End If

        lblBilder.Text = "0" 'Anzahl Bilder
        lblVideo.Text = "-"

        ' The save runs in the background. A second click while bkWorker1 is still busy makes
        ' RunWorkerAsync throw InvalidOperationException.
        bkWorker1.RunWorkerAsync()

        Cursor = Cursors.Default

        frmStateOK.Show()


    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVideoSonoZurück.Click
        For i As Integer = 0 To 199
            If myImageID(i) <> 0 Then
                ' Style 36 is Yes/No with a question icon. Yes cancels leaving so the user can
                ' archive first; No, like finding no used slot, hides the window and unloads all
                ' forms.
                If MsgBox("Sie haben noch nicht alle Daten archiviert. Die Daten vor dem Verlassen von SeldeLin archivieren?", 36, "Hinweis...") = vbYes Then Exit Sub
                Me.Visible = False
                UnloadAllForms()
                Exit Sub
            End If
        Next

        Me.Visible = False
        UnloadAllForms()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnScreenShotArchivieren.Click

        If LizenzScreenShot = False Then MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0000 - 000 000") : Exit Sub

        If Trim(frmScreenShot.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Kontakt" Or Trim(frmScreenShot.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Patient" Then
            'Prüfen ob ein Patient ausgewählt wurde, wenn Patientendaten verwendet werden
            If CurrentPatNr = 0 Then
                ' With no patient selected on a patient tab, nothing is archived. The message only
                ' appears when AutoDataSave is off.
                If AutoDataSave = False Then MsgBox("Es ist kein Patient oder Kontakt ausgewählt zu dem archiviert werden soll...") : Exit Sub
            Else
                archiviereScreenshot()
            End If
        Else
            archiviereScreenshot()
        End If

    End Sub

    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnScreenShotZurück.Click
        For i As Integer = 0 To 199
            If myImageID(i) <> 0 Then
                ' Same guard as the video back button: Yes keeps the program open, No leaves
                ' without archiving.
                If MsgBox("Sie haben noch nicht alle Daten archiviert. Die Daten vor dem Verlassen von SeldeLin archivieren?", 36, "Hinweis...") = vbYes Then Exit Sub
                Me.Visible = False
                UnloadAllForms()
                Exit Sub
            End If
        Next

        Me.Visible = False
        UnloadAllForms()
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFotoArchivieren.Click
        ' Unlike the other archive buttons there is no tab check, so a selected patient is always
        ' required and the message shows even under AutoDataSave.
        If LizenzPhoto = False Then MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0000 - 000 000") : Exit Sub

        'Prüfen ob ein Patient ausgewählt wurde, wenn Patientendaten verwendet werden
        If CurrentPatNr = 0 Then MsgBox("Es ist kein Patient oder Kontakt ausgewählt zu dem archiviert werden soll...") : Exit Sub

        FotoArchivieren()

    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFotoMarkieren.Click
        Dim x As Integer
        ' Selects every thumbnail, from index 0 to ItemCount - 1. An empty list does nothing.
        For x = 0 To frmPhoto.thumb.ItemCount - 1
            frmPhoto.thumb.SetItemSelectState(x, True)
        Next
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFotoDemarkieren.Click
        Dim x As Integer
        For x = 0 To frmPhoto.thumb.ItemCount - 1
            frmPhoto.thumb.SetItemSelectState(x, False)
        Next
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFotoFreierButton1.Click
        ' An empty favourite path skips loading but still enables the standard ribbon. A
        ' configured folder that no longer exists leaves before the ribbon is touched.
        If Einstellungen.Photo_Favorit1_Verzeichnis <> "" Then
            If Directory.Exists(Einstellungen.Photo_Favorit1_Verzeichnis) = False Then Exit Sub
            frmPhoto.thumb.LoadFromDirectory(Einstellungen.Photo_Favorit1_Verzeichnis, False)
            frmPhoto.thumb.MultiSelect = True
            frmPhoto.navBarDoku.Expanded = True
            frmPhoto.navBarPatient.Expanded = True
            frmPhoto.navBarExplorer.Expanded = False
        End If
        frmPhoto.MenuebandEnableStandard(True)

    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFotoFreierButton2.Click
        ' Same behaviour as the first favourite button, using the second favourite folder.
        If Einstellungen.Photo_Favorit2_Verzeichnis <> "" Then
            If Directory.Exists(Einstellungen.Photo_Favorit2_Verzeichnis) = False Then Exit Sub
            frmPhoto.thumb.LoadFromDirectory(Einstellungen.Photo_Favorit2_Verzeichnis, False)
            frmPhoto.thumb.MultiSelect = True
            frmPhoto.navBarDoku.Expanded = True
            frmPhoto.navBarPatient.Expanded = True
            frmPhoto.navBarExplorer.Expanded = False
        End If
        frmPhoto.MenuebandEnableStandard(True)
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFotoFreierButton3.Click
        If Einstellungen.Photo_Favorit3_Verzeichnis <> "" Then
            ' Same behaviour as the first favourite button, using the third favourite folder.
            If Directory.Exists(Einstellungen.Photo_Favorit3_Verzeichnis) = False Then Exit Sub
            frmPhoto.thumb.LoadFromDirectory(Einstellungen.Photo_Favorit3_Verzeichnis, False)
            frmPhoto.thumb.MultiSelect = True
            frmPhoto.navBarDoku.Expanded = True
            frmPhoto.navBarPatient.Expanded = True
            frmPhoto.navBarExplorer.Expanded = False
        End If
        frmPhoto.MenuebandEnableStandard(True)
    End Sub

    Private Sub Button58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolVorlageImportieren.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            frmImage.UcViewerNeu1.ClearViewer()

            ' FileName is cleared first, so cancelling the dialog leaves it empty and the handler
            ' returns.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Unterstütze Formate|*.jpg;*.bmp;*.pdf;*.tif"

            OpenFileDialog1.ShowDialog()

            If OpenFileDialog1.FileName = "" Then Exit Sub

            Dim fs As New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open, IO.FileAccess.Read)
            ' The whole file is read into memory and stored in a BLOB. Its length is passed to the
            ' database as File_Size.
            Dim count As UInt32 = fs.Length

            Dim file As Byte() = New Byte(count) {}

            fs.Read(file, 0, count)
            fs.Close()

            Dim sql As String
            Dim msqlCmd As New MySql.Data.MySqlClient.MySqlCommand

            Using conn = OeffneSeldeLinDatenbankVerbindung()
                conn.Open()
                ' Doubling backticks keeps the client name from ending the quoted schema name. For
                ' example, client a`b becomes `seldelin_a``b`.
                sql = "INSERT INTO `seldelin_" & Replace(dbMandant, "`", "``") & "`.Vorlagen (Name, File_Size, File) VALUES " _
                & "(?Name, ?File_Size, ?File)"
                msqlCmd.Connection = conn
                msqlCmd.CommandText = sql
                ' SafeFileName is the name without its folder, and it becomes the template name.
                msqlCmd.Parameters.AddWithValue("?Name", OpenFileDialog1.SafeFileName)
                msqlCmd.Parameters.AddWithValue("?File_Size", CInt(count))
                msqlCmd.Parameters.AddWithValue("?File", file)
                msqlCmd.ExecuteNonQuery()
                msqlCmd.Parameters.Clear()
            End Using
            ' The template list is reloaded after the insert so the new entry shows up.
            LadeVorlagen()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Any failure in reading, connecting or inserting is logged and shown, and the cursor
            ' is reset.
            logger.Error(ex, "Es ist ein Fehler beim Importieren der Vorlage aufgetrehten")
            MessageBox.Show("Es ist ein Fehler beim Importieren der Vorlage aufgetrehten", "Fehler")
        End Try
    End Sub

    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolZeichnen.Click
        ' Starts a freehand red annotation drawn with the mouse. It only becomes part of the image
        ' when burned in during archiving.
        frmImage.UcViewerNeu1.GdViewer1.AddFreeHandAnnotInteractive(Color.Red, 0.02, Drawing2D.LineCap.Flat, Drawing2D.LineCap.Flat, 1.0F)
    End Sub

    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolTextSchreiben.Click
        Dim ann As String
        ann = "Ihr Text..."
        ' Places an editable text box with a placeholder text that the user overwrites.
        frmImage.UcViewerNeu1.GdViewer1.AddTextAnnotationInteractive(ann, Color.Black, "Verdana", FontStyle.Regular, 10.0F, True, Color.Black, Color.WhiteSmoke, 1.0F, 0.0F)
    End Sub

    Private Sub Button47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolPfeilSetzen.Click
        ' Starts a red arrow annotation with the mouse.
        frmImage.UcViewerNeu1.GdViewer1.AddLineArrowAnnotInteractive(Color.Red, 0.02, 4, 6, True, 1.0F)
    End Sub

    Private Sub Button61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolSpiegeln.Click
        ' The Bearbeitet flag is set before mirroring, because a flip changes the pixels
        ' themselves, not an annotation.
        frmImage.UcViewerNeu1.Bearbeitet = True
        frmImage.UcViewerNeu1.GdViewer1.Rotate(RotateFlipType.RotateNoneFlipX)
    End Sub

    Private Sub BtnImageToolBereinigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolBereinigen.Click
        ' Alle Änderungen verwerfen: die zuletzt gewählte Vorlage wird wie beim Klick auf ihr
        ' Vorschaubild neu in den Viewer geladen.
        Using Imaging As New GdPicture12.GdPictureImaging
            ' The viewer gets a clone, so later edits work on the copy and the list entry under
            ' aktuelleVorlagenID stays as it was loaded.
            frmImage.UcViewerNeu1.Bearbeitet = False
            frmImage.UcViewerNeu1.ZeigeDokumentAn(Imaging.CreateClonedGdPictureImage(frmImage.ucThumb1.GdpIdImageListe.Item(frmImage.ucThumb1.aktuelleVorlagenID)))
        End Using
    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolZurück.Click
        For i As Integer = 0 To 199
            If myImageID(i) <> 0 Then
                ' Same unarchived-image guard as the video back button.
                If MsgBox("Sie haben noch nicht alle Daten archiviert. Die Daten vor dem Verlassen von SeldeLin archivieren?", 36, "Hinweis...") = vbYes Then Exit Sub
                Me.Visible = False
                UnloadAllForms()
                Exit Sub
            End If
        Next

        Me.Visible = False
        UnloadAllForms()
    End Sub

    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageToolArchivieren.Click
        If LizenzImageTool = False Then MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0000 - 000 000") : Exit Sub

        ' Same patient-or-private target choice as the video archive button, done through the
        ' flags bkSaveToDatabase and bkSaveToDatabasePrivat.
        If Trim(frmImage.ucPatientenkontakt1.Tab.SelectedTabPage.Text) = "Zum Kontakt" Or Trim(frmImage.ucPatientenkontakt1.Tab.SelectedTabPage.Text) = "Zum Patient" Then
            'Prüfen ob ein Patient ausgewählt wurde, wenn Patientendaten verwendet werden
            If CurrentPatNr = 0 Then
                If AutoDataSave = False Then MsgBox("Es ist kein Patient oder Kontakt ausgewählt zu dem archiviert werden soll...")
                Exit Sub
            Else
                bkSaveToDatabase = True
            End If
        Else
            bkSaveToDatabasePrivat = True
        End If


        ' Annotations are burned into the page before archiving so the saved image contains them.
        frmImage.UcViewerNeu1.GdViewer1.BurnAnnotationsToPage(True)

        frmImage.UcViewerNeu1.Bearbeitet = False


        ArchiviereImage()
        ' After archiving, the panels collapse and the template list opens so the next template
        ' can be chosen.
        frmImage.navBarPatient.Expanded = False
        frmImage.navBarDoku.Expanded = False
        frmImage.navBarVorlage.Expanded = True
    End Sub

    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDateienMarkieren.Click
        Dim x As Integer
        ' Checks every entry in the file list; an empty list does nothing.
        For x = 0 To frmDateien.Dateiliste.Items.Count - 1
            frmDateien.Dateiliste.Items(x).Checked = True
        Next
    End Sub

    Private Sub Button63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDateienDemarkieren.Click
        Dim x As Integer
        ' Unchecks every entry in the file list.
        For x = 0 To frmDateien.Dateiliste.Items.Count - 1
            frmDateien.Dateiliste.Items(x).Checked = False
        Next
    End Sub

End Class
