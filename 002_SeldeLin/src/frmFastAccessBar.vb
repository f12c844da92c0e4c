' Provides a small quick-launch bar that sends the user into one section of the main MDI window.
' Timer1 watches the pointer while the bar sits at the top edge of the screen, and slides the bar
' out of view once the pointer moves away. Most section buttons follow the same sequence. They
' hide the bar, bring the main window forward and re-read the patient GDT file. They then load the
' section form or switch the ribbon tab, and clear that section's documentation control. Finally
' they re-enable MDIform.tmrFastAccessBar and close the bar, so that timer and this form take
' turns.
Imports NLog
Imports Elegant.Ui

Public Class frmFastAccessBar
    Dim logger As Logger = LogManager.GetCurrentClassLogger()
    ''' <summary>
    ''' Hides the bar only when it is docked at Top = 0 and the pointer, in screen coordinates, has
    ''' moved 80 pixels or more below the screen's top edge.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Me.Top = 0 Then
            If MousePosition.Y >= 80 Then
                ' The timer is stopped before the animation because DoEvents inside the loop could
                ' otherwise deliver further ticks and restart the slide.
                Timer1.Enabled = False
                ' Runs 26 steps of 14 pixels, moving the bar 364 pixels upward in total. Each step
                ' sleeps 1 ms and pumps messages so the movement is repainted.
                For i = 0 To 25
                    Me.Top -= 14
                    System.Threading.Thread.Sleep(1)
                    Application.DoEvents()
                Next
                MDIform.tmrFastAccessBar.Enabled = True
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnArchiv_Click(sender As Object, e As EventArgs) Handles btnArchiv.Click
        ' The bar is hidden first. A DoEvents after each window step lets that change be processed
        ' before the main window is shown, raised and activated.
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        ' Picks the GDT file to evaluate: the configured custom folder when that option is active,
        ' otherwise a per-user folder under the program folder. For a user "user1" this gives
        ' StartupPath\GDT_user1\el_pat.gdt.
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' If the ribbon already shows this section, the form is loaded directly. Otherwise only
        ' the ribbon tab is selected by index. The tab order must therefore match the captions
        ' checked across these handlers: Archiv 0, Scannen 1, Video/Sono 2, Fax 3, ScreenShot 4,
        ' Foto 5, Dateien 6, ImageTool 7, E-Mail 8.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "Archiv" Then
            GUI.LoadForm(LoadFormNames.Archiv)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(0)
        End If
        ' Re-enables the main window's fast-access timer before this bar closes, the same
        ' hand-back the tick handler performs.
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnScannen_Click(sender As Object, e As EventArgs) Handles btnScannen.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()

        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' The caption is compared as plain text, so renaming the ribbon tab stops the direct-load
        ' branch from running.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "Scannen" Then
            GUI.LoadForm(LoadFormNames.Scannen)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(1)
        End If
        ' Clears the scan documentation control after the section is selected, so the section
        ' starts without earlier entries.
        frmScannen.UcDokumentation1.ClearAll()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnVideo_Click(sender As Object, e As EventArgs) Handles btnVideo.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' Uses the caption "Video/Sono", while the form is loaded under LoadFormNames.Video.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "Video/Sono" Then
            GUI.LoadForm(LoadFormNames.Video)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(2)
        End If
        ' Here the timer is re-enabled and messages are pumped before the video state is reset.
        ' The bar closes only after the capture source has been prepared.
        MDIform.tmrFastAccessBar.Enabled = True
        Application.DoEvents()
        frmVideo.ucDokumentation.ClearAll()
        ' Resets the main window's counters: images to "0" and the video field to "-".
        MDIform.lblBilder.Text = "0"
        MDIform.lblVideo.Text = "-"
        ' Chooses between two sources. In live capture, the grabber is connected only if it is not
        ' already connected. In directory import, the import timer is started and the viewer takes
        ' the place of the capture control.
        If Einstellungen.VideoSono_Import_Von_Verzeichnis_Statt_Grabber = False Then
            If frmVideo.vcx.Connected = False Then frmVideo.ConnectToDevice()
        Else
            frmVideo.tmrDirImport.Enabled = True
            frmVideo.vcx.Visible = False
            frmVideo.ucViewer.Visible = True
        End If
        Me.Close()
    End Sub

    Private Sub btnFax_Click(sender As Object, e As EventArgs) Handles btnFax.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' Same pattern with tab index 3; afterwards the fax documentation control is cleared.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "Fax" Then
            GUI.LoadForm(LoadFormNames.Fax)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(3)
        End If
        frmFax.ucDokumentation.ClearAll()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnScreenShot_Click(sender As Object, e As EventArgs) Handles btnScreenShot.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' Same pattern with tab index 4 for the screenshot section.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "ScreenShot" Then
            GUI.LoadForm(LoadFormNames.ScreenShot)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(4)
        End If
        frmScreenShot.ucDokumentation.ClearAll()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnPhoto_Click(sender As Object, e As EventArgs) Handles btnPhoto.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' The caption checked is "Foto" while the load name is Photo; the tab index is 5.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "Foto" Then
            GUI.LoadForm(LoadFormNames.Photo)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(5)
        End If
        frmPhoto.ucDokumentation.ClearAll()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnDateien_Click(sender As Object, e As EventArgs) Handles btnDateien.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' Same pattern with tab index 6; afterwards the file documentation control is cleared.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "Dateien" Then
            GUI.LoadForm(LoadFormNames.Dateien)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(6)
        End If
        frmDateien.ucDokumentation.ClearAll()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnImage_Click(sender As Object, e As EventArgs) Handles btnImage.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If

        ' Same pattern with tab index 7; this section clears ucDokumentation1 rather than
        ' ucDokumentation.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "ImageTool" Then
            GUI.LoadForm(LoadFormNames.ImageTool)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(7)
        End If
        frmImage.ucDokumentation1.ClearAll()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btneMail_Click(sender As Object, e As EventArgs) Handles btneMail.Click
        Me.Visible = False
        Application.DoEvents()
        MDIform.Show()
        Application.DoEvents()
        MDIform.BringToFront()
        Application.DoEvents()
        MDIform.Activate()
        Application.DoEvents()
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
            GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If
        ' Same pattern with tab index 8. No documentation control is cleared for the e-mail
        ' section.
        If CType(MDIform.Ribbon.CurrentTabPage, RibbonTabPage).Text = "E-Mail" Then
            GUI.LoadForm(LoadFormNames.eMail)
        Else
            MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages.Item(8)
        End If
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnFernwartung_Click(sender As Object, e As EventArgs) Handles btnFernwartung.Click
        ' Only hides the bar; it neither re-enables the main window's timer nor closes this form.
        Me.Visible = False
        Application.DoEvents()
        ' Launches the remote-maintenance program from the bin subfolder, minimized with focus and
        ' without waiting for it to exit. If the file is absent, a message box appears instead.
        If System.IO.File.Exists(Application.StartupPath & "\bin\fernwartung.exe") = True Then
            Shell(Application.StartupPath & "\bin\fernwartung.exe", AppWinStyle.MinimizedFocus, False)
        Else
            MsgBox("Die Fernwartungssoftware kann nicht gefunden werden.")
        End If
    End Sub

    Private Sub btnMessage_Click(sender As Object, e As EventArgs) Handles btnMessage.Click
        Me.Visible = False
        ' The chat form is made invisible first because ShowDialog cannot be called on a form that
        ' is already visible. Tab index 1 is selected before it opens.
        frmChat.Visible = False
        frmChat.TabControl1.SelectTab(1)
        ' ShowDialog blocks until the chat window closes, so the fast-access timer is re-enabled
        ' and the bar closed only afterwards.
        frmChat.ShowDialog()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.Visible = False
        ' Opens the copy form non-modally, so the bar hands control back at once instead of
        ' waiting for that form.
        frmCopy.Show()
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub toolbar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles toolbar.ItemClicked

    End Sub
End Class
