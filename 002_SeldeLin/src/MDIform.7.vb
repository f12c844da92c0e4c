' Event handlers of the main MDI window: they react to GDT files written into a watched folder,
' run the archive, fax, scanner and start-page ribbon buttons, and drive two timers, one that
' shows tray notifications and starts mail fetching, one that moves PDF or TIF files from an
' import folder into the spool. Scan-to-fax, fax forwarding and the import timer all write the
' same per-user file Application.StartupPath\Spool\NewFile_<user>.dat, so each one replaces what
' an earlier one left there. Most dialogs are default form instances shown modally and then closed
' or disposed, and several buttons first check UserIsAdmin.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Elegant.Ui
Imports Ionic.Zip
Imports NLog
Imports SeldeLin.Common

Partial Public Class MDIform
    Inherits System.Windows.Forms.Form


#Region "Fax Ereignisse"
    ''' <summary>
    ''' GDTWatcher_Changed evaluates GDT files as the watcher reports changes to them; the file name
    ''' decides how the file is evaluated.
    ''' </summary>
    Private Sub GDTWatcher_Changed(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles GDTWatcher.Changed
        ' GDTDoppellesenVerhindern consumes exactly one event: it is cleared here so the next
        ' Changed event for a file is processed again.
        If GDTDoppellesenVerhindern = True Then
            GDTDoppellesenVerhindern = False
            Exit Sub
        End If
        ' While GDTisReading is set, changes are ignored so an evaluation that is still running is
        ' not started a second time.
        If Not GDTisReading Then
            ' el_pat.gdt is evaluated only when the access bar is one of the two sidebar modes; in
            ' any other mode this file is ignored.
            If e.Name = "el_pat.gdt" And (Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.SideBar_Links_Einblendbar Or Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.SideBar_Rechts_Fest) Then
                GDTSchnittstelle.GDT_Auswerten(e.FullPath, False, False, True)
            ElseIf e.Name = "el_dat.gdt" Then
                ' Hiding the form first lets Show run on a form that may still be visible from an
                ' earlier call; Refresh paints it before the synchronous evaluation blocks the UI
                ' thread.
                frmWork.Visible = False
                frmWork.txtWork.Text = "Daten werden aus dem Archiv geladen..."
                frmWork.pb.Maximum = 6
                frmWork.pb.Value = 1
                frmWork.Show()
                frmWork.Refresh()
                GDTSchnittstelle.GDT_Auswerten(e.FullPath, True, False, False)
                frmWork.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Admin only. The trimmed caption of the selected tab chooses between the private-archive move
    ''' dialog and the patient one.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnArchivVerschieben.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Privatarchiv" Then
            frmDatenVerschiebenPrivat.ShowDialog()
            frmDatenVerschiebenPrivat.Close()
        Else
            frmDatenVerschieben.ShowDialog()
            frmDatenVerschieben.Close()
        End If
    End Sub

    ''' <summary>
    ''' The Tag tells the dialog which archive it edits; after it closes the matching list is
    ''' reloaded, the private archive with the current combo selections, the patient archive for
    ''' CurrentPatNr.
    ''' </summary>
    Private Sub Button70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnArchivDokumentation.Click
        frmDokuBearbeiten.Visible = False
        If Trim(frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Privatarchiv" Then
            frmDokuBearbeiten.Tag = "Privat"
            frmDokuBearbeiten.ShowDialog()
            frmArchiv.ucArchiv.LoadPrivatArchiv(frmArchiv.ucPatientenkontakt.cboPrivatArchiv.Text, frmArchiv.ucPatientenkontakt.cboPrivatKategorie.Text)
        Else
            frmDokuBearbeiten.Tag = "Patient"
            frmDokuBearbeiten.ShowDialog()
            frmArchiv.ucArchiv.LoadArchiv(CurrentPatNr, "")
        End If
    End Sub

    Private Sub BtnArchivAusgabe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnArchivAusgabe.Click
        ' Drucken, Mailen, Speichern, Faxen und Brennen des angezeigten oder der markierten Dokumente.
        frmAusgabeNeu.ShowDialog()
        ' Disposing the default instance makes the next click create a fresh form instead of
        ' reusing the old state.
        frmAusgabeNeu.Dispose()
    End Sub

    Private Sub BtnArchivVergleichen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnArchivVergleichen.Click
        ' Die ersten beiden markierten Dokumente werden nebeneinander angezeigt. Ohne Markierung
        ' meldet getSelectedDocuments das schon selbst.
        Dim Dokumente As List(Of Dokument) = frmArchiv.getSelectedDocuments()
        If Dokumente.Count = 0 Then Exit Sub
        ' The selection is handed over before ShowDialog so the dialog already has it when it
        ' loads.
        frmVergleichenNeu.Dokumente = Dokumente
        frmVergleichenNeu.ShowDialog()
        frmVergleichenNeu.Dispose()
    End Sub

    Private Sub BtnArchivSignatur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnArchivSignatur.Click
        ' Zeigt die Signatur des im Archiv angezeigten Dokuments, wie das Kontextmenü des Viewers.
        frmDigitaleSignatur.ShowDialog()
        frmDigitaleSignatur.Dispose()
    End Sub

    Private Sub tmrEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEnd.Tick
    End Sub

    Private Sub DomainUpDown1_Enter(sender As Object, e As EventArgs) Handles DudQualität.Enter
        DudQualität.Focus()
    End Sub

    ''' <summary>
    ''' Same back pattern as the other Zurück buttons: hide the main window, then unload all forms.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles BtnInternetZurück.Click
        Me.Visible = False
        UnloadAllForms()
    End Sub
#End Region

#Region "Faxmodul-Ereignisse"

    ''' <summary>
    ''' Fax archiving first requires the fax license.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles BtnFaxArchivieren.Click
        If LizenzFax = False Then
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0123 - 456 789")
            Exit Sub
        End If
        ' FaxArchivieren runs only in the Else branch, that is when a tab other than "Zum
        ' Kontakt"/"Zum Patient" is selected or a patient number is set.
        If (Trim(frmFax.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Kontakt" Or Trim(frmFax.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Zum Patient") AndAlso CurrentPatNr = 0 Then
            If AutoDataSave = False Then
                MsgBox("Es ist kein Patient oder Kontakt ausgewählt zu dem archiviert werden soll...")
                Exit Sub
            End If
        Else
            FaxArchivieren()
        End If
    End Sub

    ''' <summary>
    ''' Scans pages, cleans them and turns them into one bitonal multipage TIFF, which is saved to
    ''' the spool file and flagged for direct fax sending; the TWAIN path is used when the
    ''' configured driver opens, otherwise ScanToFaxWiaTreiber supplies the image.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles BtnFaxScanToFax.Click
        Dim opdf As New GdPicture12.GdPicturePDF
        Dim imageID As Integer
        Dim i, result, NewID As Integer
        ' Opening the driver named in the scanner configuration decides between the TWAIN path and
        ' the WIA fallback in the Else branch.
        If oGdPictureImaging.TwainOpenSource(Me.Handle, frmScannen.ucScannerKonfig.cboKonfigScannerDriver.Text) = True Then
            'Scanner-Treiber einstellen
            If Einstellungen.Scanner_Fax_Treiber <> "" Then
                If oGdPictureImaging.TwainOpenSource(Me.Handle, Einstellungen.Scanner_Fax_Treiber) = False Then
                    MsgBox("Kann Scanner-Treiber nicht laden! Bitte prüfen Sie, ob der Scanner angeschlossen ist...")
                    Exit Sub
                End If
            Else
                MsgBox("Bitte wählen Sie über Menü -> Konfiguration zunächst einen Scanner-Treiber aus.")
                Exit Sub
            End If

            oGdPictureImaging.TwainSetHideUI(True)
            oGdPictureImaging.TwainSetIndicators(True)
            oGdPictureImaging.TwainSetAutoFeed(True)
            oGdPictureImaging.TwainSetAutoScan(True)
            ' Duplex follows the mode the source reports: 0 turns it off, any other value on.
            If oGdPictureImaging.TwainGetDuplexMode() = 0 Then
                oGdPictureImaging.TwainEnableDuplex(False)
            Else
                oGdPictureImaging.TwainEnableDuplex(True)
            End If
            ' Pages arrive as 200 dpi 8-bit gray and are converted to 1 bpp below, which CCITT3
            ' compression needs.
            oGdPictureImaging.TwainSetResolution(200)
            oGdPictureImaging.TwainSetPixelType(GdPicture12.TwainPixelType.TWPT_GRAY)
            oGdPictureImaging.TwainSetBitDepth(8)
            ' i counts acquisitions; i = 0 creates the multipage TIFF, later passes insert into
            ' it.
            i = 0
            Do
                imageID = oGdPictureImaging.TwainAcquireToGdPictureImage(Me.Handle)
                If imageID <> 0 Then
                    If oGdPictureImaging.IsBlank(imageID, 99) Then
                        oGdPictureImaging.ReleaseGdPictureImage(imageID)
                        imageID = 0
                    End If
                    If oGdPictureImaging.GetBitDepth(imageID) = 1 Then
                        oGdPictureImaging.FxBitonalRemoveIsolatedDots2x2(imageID)
                    End If
                    oGdPictureImaging.AutoDeskew(imageID, 12, Color.White, 0.25, False)
                    oGdPictureImaging.CropBlackBordersEx(imageID)
                    oGdPictureImaging.ConvertTo1Bpp(imageID)
                    If i = 0 Then
                        NewID = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(imageID)
                    Else
                        ' TIFF pages count from 1, so acquisition i becomes page i + 1, e.g. the
                        ' second scan (i = 1) becomes page 2.
                        result = oGdPictureImaging.TiffInsertPageFromGdPictureImage(NewID, i + 1, imageID)
                    End If
                End If
                i = i + 1
            Loop While oGdPictureImaging.TwainGetState() > 5
            oGdPictureImaging.TwainCloseSource()
        Else
            NewID = ScanToFaxWiaTreiber()
        End If
        DirectToSendFax = True
        ' The multipage image is written to the per-user spool file with CCITT3 compression and
        ' then released.
        oGdPictureImaging.TiffSaveMultiPageToFile(NewID, Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat", GdPicture12.TiffCompression.TiffCompressionCCITT3)
        oGdPictureImaging.ReleaseGdPictureImage(NewID)
    End Sub


    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles BtnFaxLöschen.Click
        ' The test is <> vbNo, so any answer except No deletes the fax.
        If MsgBox("Möchten Sie das Fax wirklich unwiderruflich löschen?", vbExclamation + vbYesNo, "V O R S I C H T !") <> vbNo Then
            ' Fax aus DB löschen
            ExecuteSQLCommand("DELETE FROM seldelin_z.Fax WHERE `Index`=" & CInt(frmFax.ucFaxJournal.Grid1.Item(0, CInt(frmFax.navBarFax.Tag)).Value))
            ' Afterwards the viewer is emptied and the journal reloaded so the deleted fax no
            ' longer shows.
            frmFax.UcViewerNeu1.ClearViewer()
            frmFax.ucFaxJournal.LoadFaxList()
            frmStateOK.Show()
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles BtnFaxDrucken.Click
        oGdPictureImaging.PrintSetDocumentName("SeldeLin - Druckvorgang...")
        ' Every page from 1 to PageCount is printed at actual size.
        frmFax.UcViewerNeu1.GdViewer1.PrintSetFromToPage(1, frmFax.UcViewerNeu1.GdViewer1.PageCount)
        frmFax.UcViewerNeu1.GdViewer1.PrintDialog(GdPicture12.PrintSizeOption.PrintSizeOptionActualSize)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles BtnFaxWeiterleiten.Click
        ' Any earlier spool file is removed, then the displayed fax is saved to the same path as a
        ' CCITT3 TIFF.
        If File.Exists(Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat") Then
            File.Delete(Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat")
        End If
        frmFax.UcViewerNeu1.GdViewer1.SaveDocumentToTIFF(Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat", GdPicture12.TiffCompression.TiffCompressionCCITT3)
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles BtnFaxZurück.Click
        Me.Visible = False
        UnloadAllForms()
    End Sub

#End Region

    Private Sub Button69_Click(sender As Object, e As EventArgs) Handles BtnScannenLöschen.Click
        'Alles löschen, was ich bisher gescannt habe und danach noch gescannt werden soll
        Dim y As Integer
        ' Removes the shown document; when a batch scan still holds pages, those become the new
        ' current document.
        If MsgBox("Möchten Sie wirklich das angezeigt Dokument Löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Frage") <> vbNo Then
            frmScannen.UcViewerNeu1.Bearbeitet = False
            ' Annotations are burned in and Bearbeitet cleared before the document is closed.
            frmScannen.UcViewerNeu1.GdViewer1.BurnAnnotationsToPage(True)
            frmScannen.UcViewerNeu1.CloseDocument()
            ' With no remaining batch pages the scan stream is replaced by a new empty stream.
            If frmScannen.PdfStapelScanRestStream.Length = 0 Then
                frmScannen.PdfScanStream.Dispose()
                frmScannen.PdfScanStream = New MemoryBlockStream
            Else
                ' Otherwise the scan stream is truncated and both positions reset, because CopyTo
                ' reads from the source's current position; the rest stream's pages then fill the
                ' scan stream.
                frmScannen.PdfScanStream.SetLength(0)
                frmScannen.PdfScanStream.Position = 0
                frmScannen.PdfStapelScanRestStream.Position = 0
                frmScannen.PdfStapelScanRestStream.CopyTo(frmScannen.PdfScanStream)
                frmStapelScanNeu.ShowDialog(Me)
                frmStapelScanNeu.Dispose()
                ' The remaining pages are shown only if the batch scan dialog was not cancelled.
                If StappelscanAbgebrochen = False Then
                    frmScannen.UcViewerNeu1.ZeigeDokumentAn(frmScannen.PdfScanStream)
                End If
                frmScannen.UcDokumentation1.cboStichwort.Focus()
            End If

            ' FolderWatcherCheck runs in both cases.
            frmScannen.FolderWatcherCheck()
        End If
    End Sub

    ''' <summary>
    ''' Periodic check, active only while DoConstantChecksNow is set: reads CheckStates to show or
    ''' hide tray icons, may open a chat message, starts mail fetching and restarts the background
    ''' check.
    ''' </summary>
    Private Sub tmrConstantCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrConstantCheck.Tick
        If DoConstantChecksNow Then

            If seldelinDemoModus = True Then
                Version = "SeldeLin v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & " (DEMO)"
            End If

            ' Each icon is made visible and its balloon shown only on the change from hidden, so
            ' the balloon does not repeat on every tick.
            If CheckStates(0) Then
                If NotifyFax.Visible = False Then
                    NotifyFax.Visible = True
                    NotifyFax.ShowBalloonTip(1000)
                End If
            Else
                NotifyFax.Visible = False
            End If
            If CheckStates(1) Then
                If NotifyMessage.Visible = False Then
                    NotifyMessage.Visible = True
                    NotifyMessage.ShowBalloonTip(1000)
                End If
            Else
                NotifyMessage.Visible = False
            End If
            If CheckStates(2) Then
                ' If a chat message box is already open the whole tick ends here, so the mail
                ' checks and the restart of bkConstantChecks are skipped for this tick.
                For Each mdiForm As Form In My.Application.OpenForms
                    If mdiForm.Name = "frmChatMessageBox" Then
                        Exit Sub
                    End If
                Next mdiForm
                ' ShowDialog blocks inside the tick until the message box closes; it is closed on
                ' both the normal and the error path.
                Try

                    ' CheckStatesString entries 2 to 4 fill the Tag, the sender and the message
                    ' text of the box.
                    frmChatMessageBox.Visible = False
                    frmChatMessageBox.Tag = CheckStatesString(2)
                    frmChatMessageBox.txtAbsender.Text = CheckStatesString(3)
                    frmChatMessageBox.txtNachricht.Text = CheckStatesString(4)
                    frmChatMessageBox.ShowDialog()
                    frmChatMessageBox.Close()
                Catch
                    frmChatMessageBox.Close()
                End Try

            End If
            If CheckStates(3) Then
                If NotifyMail.Visible = False Then
                    NotifyMail.Visible = True
                    NotifyMail.ShowBalloonTip(1000)
                End If
            Else
                NotifyMail.Visible = False
            End If

            'Neue eMails abrufen

            If LizenzEMail Then
                ' Mail is fetched at most every 15 minutes and never while a fetch runs; DateDiff
                ' counts minute boundaries, so a last fetch at 10:00 allows the next at 10:15.
                If DateDiff(DateInterval.Minute, eMail_StatusLastSendenUndEmpfangen, Date.Now) >= 15 AndAlso eMail_StatusSendenUndEmpfangen = False Then
                    ' The status flag and timestamp are set before the worker starts, so the next
                    ' tick cannot start a second fetch.
                    eMail_StatusSendenUndEmpfangen = True
                    eMail_StatusLastSendenUndEmpfangen = DateTime.Now
                    tmrSendenUndEmpfangen.Enabled = True
                    bkWorkerMail.RunWorkerAsync()
                End If
            End If

            ' Runs after the block above with the same flag; when CheckStates(3) is set that block
            ' has already made the icon visible.
            If CheckStates(3) Then
                If NotifyMail.Visible = False AndAlso IsFormLoaded("frmeMail") = False Then
                    NotifyMail.Visible = True
                    NotifyMail.ShowBalloonTip(1000)
                End If
            Else
                NotifyMail.Visible = False
            End If

            ' RunWorkerAsync is called only when the worker is idle, since calling it on a busy
            ' BackgroundWorker throws.
            If bkConstantChecks.IsBusy = False Then bkConstantChecks.RunWorkerAsync()
        End If
    End Sub

    Private Sub bkConstantChecks_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkConstantChecks.DoWork
        ' DoWork runs on a thread-pool thread, not on the UI thread.
        ConstantChecks()
    End Sub

    Private Sub NotifyMessage_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyMessage.MouseClick
        ' Clicking the message icon opens the chat and hides the icon.
        frmChat.Show()
        NotifyMessage.Visible = False
    End Sub

    Private Sub NotifyFax_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyFax.MouseClick
        ' Each DoEvents lets the window process the preceding show, front or activate step before
        ' the next one.
        NotifyFax.Visible = False
        Me.Show()
        Application.DoEvents()
        Me.BringToFront()
        Application.DoEvents()
        Me.Activate()
        Application.DoEvents()
        ' The per-user el_pat.gdt in the GDT_<user> folder is evaluated, then ribbon tab 3 is
        ' selected and the fax documentation fields are cleared.
        GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        Ribbon.CurrentTabPage = Ribbon.TabPages(3)
        frmFax.ucDokumentation.ClearAll()
    End Sub

#Region "Programm Beenden"

    Private Sub cmdEnd_Click(sender As Object, e As EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub


#End Region

#Region "Fernwartung"

    Private Sub cmdFernwartungShow_Click(sender As Object, e As EventArgs) Handles cmdFernwartungShow.Click
        ' The remote maintenance program is started minimized with focus, only if it exists below
        ' bin.
        If File.Exists(Application.StartupPath & "\bin\fernwartung.exe") Then
            Shell(Application.StartupPath & "\bin\fernwartung.exe", AppWinStyle.MinimizedFocus)
        Else
            MsgBox("Die Fernwartungssoftware kann nicht gefunden werden.")
        End If
    End Sub


#End Region

#Region "Konfigurationsdialog"

    ''' <summary>
    ''' Admin only; the configuration dialog is disposed after use so the next call starts fresh.
    ''' </summary>
    Private Sub cmdConfigShow_Click(sender As Object, e As EventArgs) Handles cmdConfigShow.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        frmKonfig.ShowDialog()
        frmKonfig.Dispose()
    End Sub

#End Region

#Region "Lizenzmanagement"

    ''' <summary>
    ''' Same admin check and show-then-dispose pattern as the configuration dialog.
    ''' </summary>
    Private Sub cmdLizenzShow_Click(sender As Object, e As EventArgs) Handles cmdLizenzShow.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        frmLizenzen.ShowDialog()
        frmLizenzen.Dispose()
    End Sub

#End Region

#Region "ArchilinoImporter"

    ''' <summary>
    ''' Same admin check and show-then-dispose pattern for the import dialog.
    ''' </summary>
    Private Sub cmdArchilinoImport_Click(sender As Object, e As EventArgs) Handles cmdArchilinoImport.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        frmArchilinoImport.ShowDialog()
        frmArchilinoImport.Dispose()
    End Sub


#End Region

#Region "Benutzerwechsel"

    ''' <summary>
    ''' Handles both user-change buttons: the login form opens modally with its user list dropped
    ''' down and is disposed afterwards.
    ''' </summary>
    Private Sub cmdUserChange_Click(sender As Object, e As EventArgs) Handles cmdUserChange.Click, cmdBenutzerWechsel.Click
        frmLogin.Visible = False
        frmLogin.txtUsername.DroppedDown = True
        frmLogin.ShowDialog()
        frmLogin.Dispose()
        ' As after the first login (MDIform_Shown): Mono may leave the main window disabled.
        Enabled = True
        ' After a user change ribbon tab 10 is selected.
        Ribbon.CurrentTabPage = Ribbon.TabPages(10)
    End Sub

#End Region

#Region "ChangeStyle"

    ''' <summary>
    ''' Each style button checks UserIsAdmin and then passes its style and this form to SwitchStyle.
    ''' </summary>
    Private Sub btnStyleOffice07Black_Click(sender As Object, e As EventArgs) Handles btnStyleOffice07Black.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2007Black, Me)
    End Sub

    Private Sub btnStyleOffice10Black_Click(sender As Object, e As EventArgs) Handles btnStyleOffice10Black.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2010Black, Me)
    End Sub

    Private Sub btnStyleOffice07Blue_Click(sender As Object, e As EventArgs) Handles btnStyleOffice07Blue.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2007Blue, Me)
    End Sub

    Private Sub btnStyleOffice07Silver_Click(sender As Object, e As EventArgs) Handles btnStyleOffice07Silver.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2007Silver, Me)
    End Sub

    Private Sub btnStyleOffice10Blue_Click(sender As Object, e As EventArgs) Handles btnStyleOffice10Blue.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2010Blue, Me)
    End Sub

    Private Sub btnStyleOffice10Silver_Click(sender As Object, e As EventArgs) Handles btnStyleOffice10Silver.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2010Silver, Me)
    End Sub

    Private Sub btnStyleOffice10TP_Click(sender As Object, e As EventArgs) Handles btnStyleOffice10TP.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2010TP, Me)
    End Sub

    Private Sub btnStyleOffice13Azure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStyleOffice13Azure.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2013Azure, Me)
    End Sub

    Private Sub btnStyleOffice13Red_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStyleOffice13Red.Click
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        SwitchStyle(VisualStyles.Office2013Red, Me)
    End Sub

#End Region

    Private Sub Button71_Click(sender As Object, e As EventArgs) Handles BtnStartZurück.Click
        Me.Visible = False
        UnloadAllForms()
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles BtnStartEmail.Click
        ' Switches the ribbon to tab 8.
        Ribbon.CurrentTabPage = Ribbon.TabPages(8)
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles BtnStartNeueNachricht.Click
        frmChat.Visible = False
        ' The chat opens modally on its second tab page.
        frmChat.TabControl1.SelectTab(1)
        frmChat.ShowDialog()

    End Sub

    ''' <summary>
    ''' Moves files from the configured import folder into the spool file, but not while the
    ''' frmEPrinter form is open and only when the ePrinter watcher has a path.
    ''' </summary>
    Private Sub tmrPDFtoEPrinter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPDFtoEPrinter.Tick

        For Each mdiForm As Form In My.Application.OpenForms
            If mdiForm.Name = "frmEPrinter" Then
                Exit Sub
            End If
        Next mdiForm

        If Not String.IsNullOrEmpty(ePrinterWatcher.Path) Then
            Try

                If Directory.Exists(Einstellungen.PDF_über_ePrinter_importieren_Verzeichnis) Then
                    Dim fspec As String = Einstellungen.PDF_über_ePrinter_importieren_Verzeichnis
                    ' A trailing backslash is removed unless the path has 3 characters or fewer,
                    ' so "D:\Import\" becomes "D:\Import" while a root like "C:\" stays unchanged.
                    If fspec.EndsWith("\") And fspec.Length > 3 Then
                        fspec = fspec.Substring(0, fspec.Length - 1)
                    End If
                    Dim di As New IO.DirectoryInfo(fspec)
                    Dim diar1() As IO.FileInfo = di.GetFiles()
                    Dim dra As FileInfo
                    ' Every file in the folder targets the same spool path, so after the loop only
                    ' the last file handled is left there.
                    For Each dra In diar1

                        ' The type comes from the last three characters in lower case: "Scan.PDF"
                        ' gives "pdf", while "scan.tiff" gives "iff" and is skipped.
                        If LCase(Microsoft.VisualBasic.Right(dra.Name, 3)) = "pdf" Then
                            'PDF File konvertieren

                            Dim FileName As String

                            'Bild in Spool kopieren
                            If IsFileInUse(dra.FullName) = False Then
                                If System.IO.File.Exists(Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat") = True Then
                                    File.Delete(Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat")
                                End If
                                GDPicture.ConvertPDFtoTIF(dra.FullName, Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat")
                                System.IO.File.Delete(dra.FullName)
                            End If
                        ElseIf LCase(Microsoft.VisualBasic.Right(dra.Name, 3)) = "tif" Then
                            'Bild in Spool kopieren
                            If System.IO.File.Exists(Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat") = True Then
                                File.Delete(Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat")
                            End If

                            If IsFileInUse(dra.FullName) = False Then
                                File.Move(dra.FullName, Application.StartupPath & "\Spool\" & "NewFile_" & Environment.UserName & ".dat")
                            End If

                        End If
                    Next
                End If
            Catch ex As Exception
                ' Any exception ends the pass for this tick and only its message is logged; the
                ' next tick scans the folder again.
                logger.Error(ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles BtnFotoZurück.Click
        ' Same back pattern as the other Zurück buttons.
        Me.Visible = False
        UnloadAllForms()
    End Sub
End Class
