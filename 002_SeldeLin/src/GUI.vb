' Shared window and theme helpers for the application's default-instance forms. LoadForm shows one
' form chosen by enum value, UnloadAllForms closes a fixed set of forms found by name, and
' BringFormToFront raises a window through a temporary topmost state. SwitchStyle writes the
' shared color variables and the ribbon theme, stores the choice, and then calls LoadStyle and
' LoadUserControlStyle. Those two only read the colors, so they show the new style only when
' called after SwitchStyle has set them.
Imports NLog
Imports SeldeLin.Common

Module GUI

    Public LastRibbonTabPage As String

    Private logger As Logger = LogManager.GetCurrentClassLogger()


    Public Sub Erledigt()
        frmStateOK.Show()
    End Sub

    ''' <summary>
    ''' Each case makes the form's default instance visible and brings it forward, and most then set
    ''' the caption of its documentation control.
    ''' </summary>
    Public Sub LoadForm(ByVal Name As LoadFormNames)

        Select Case Name
            Case LoadFormNames.Scannen
                frmScannen.Visible = True
                frmScannen.BringToFront()
                frmScannen.UcDokumentation1.ShowBeschriftung("Scanner")
            Case LoadFormNames.Archiv
                ' The flag is cleared before the form is shown, and the patient contact is loaded
                ' only after the form is visible.
                ArchivIsLoading = False
                frmArchiv.Visible = True
                frmArchiv.BringToFront()
                frmArchiv.ucPatientenkontakt.LoadPat()
            Case LoadFormNames.Video
                ' The picture count and video labels on the main form are reset to "0" and "-"
                ' each time the video form is opened.
                MDIform.lblBilder.Text = "0"
                MDIform.lblVideo.Text = "-"
                ' VideoIsLoading is True only while the form is being made visible and brought
                ' forward, and False again before the caption is set.
                VideoIsLoading = True
                frmVideo.Visible = True
                frmVideo.BringToFront()
                VideoIsLoading = False
                frmVideo.ucDokumentation.ShowBeschriftung("Video/Sono")
            Case LoadFormNames.Fax
                frmFax.Visible = True
                frmFax.BringToFront()
                frmFax.ucDokumentation.ShowBeschriftung("Fax")
            Case LoadFormNames.ScreenShot
                frmScreenShot.Visible = True
                frmScreenShot.BringToFront()
                frmScreenShot.ucDokumentation.ShowBeschriftung("ScreenShot")
            Case LoadFormNames.Photo
                frmPhoto.Visible = True
                frmPhoto.BringToFront()
                frmPhoto.ucDokumentation.ShowBeschriftung("Photo")

            Case LoadFormNames.Dateien
                frmDateien.Visible = True
                frmDateien.BringToFront()
                frmDateien.ucDokumentation.ShowBeschriftung("Datei")
            Case LoadFormNames.ImageTool
                frmImage.Visible = True
                frmImage.BringToFront()
                ' A failure while setting the caption is swallowed, so the image form still stays
                ' open and in front.
                Try
                    frmImage.ucDokumentation.ShowBeschriftung("ImageTool")
                Catch
                End Try

            Case LoadFormNames.eMail
                ' Unlike the other cases, the mailboxes are loaded and the caption is set before
                ' the form becomes visible.
                LoadEMailPostfächer()
                frmeMail.ucDokumentation.ShowBeschriftung("eMail")
                frmeMail.Visible = True
                frmeMail.BringToFront()
            Case LoadFormNames.Start
                frmMainScreen.Visible = True
                frmMainScreen.BringToFront()
                frmMainScreen.Focus()
            Case Else
                ' Reached by any enum value that has no case of its own; only a message is shown.
                MessageBox.Show("Nichts passiert.")
        End Select
    End Sub

    ''' <summary>
    ''' Closes whichever of the listed forms are open. Forms with other names stay open, and any
    ''' exception is logged and stops the remaining closes.
    ''' </summary>
    Public Sub UnloadAllForms()
        Try
RestartEnumerator:
            ' Closing a form removes it from Application.OpenForms, which invalidates the running
            ' enumerator, so each close jumps back here to start a fresh pass. The loop ends on
            ' the first pass that finds none of the listed names.
            For Each frmCurrentForm As Form In Application.OpenForms
                If frmCurrentForm.Name = "frmScannen" Then
                    frmScannen.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmArchiv" Then
                    frmArchiv.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmVideo" Then
                    frmVideo.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmFax" Then
                    frmFax.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmScreenShot" Then
                    frmScreenShot.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmPhoto" Then
                    frmPhoto.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmDateien" Then
                    frmDateien.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmImage" Then
                    frmImage.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmeMail" Then
                    frmeMail.Close()

                    GoTo RestartEnumerator
                ElseIf frmCurrentForm.Name = "frmMainScreen" Then
                    frmMainScreen.Close()

                    GoTo RestartEnumerator
                End If

            Next frmCurrentForm


            ' Runs once after all listed forms are closed, to release cached image memory and
            ' force a collection.
            GDPicture.ClearImageRAM()
            GC.Collect()
        Catch ex As Exception
            logger.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The first SetWindowPos uses HWND_TOPMOST (-1) to push the window above all others, and the
    ''' second uses HWND_NOTOPMOST (-2) to drop the topmost state again while keeping its new place.
    ''' The flags SWP_SHOWWINDOW, SWP_NOMOVE and SWP_NOSIZE leave position and size unchanged.
    ''' DoEvents lets pending window messages run between the steps.
    ''' </summary>
    Public Sub BringFormToFront(ByVal FormHwnd As Long, ByVal myForm As Form)
        Application.DoEvents()
        SetWindowPos(FormHwnd, -1, 0, 0, 0, 0, &H40 Or &H2 Or &H1)
        Application.DoEvents()
        myForm.BringToFront()
        myForm.Activate()
        Application.DoEvents()
        SetWindowPos(FormHwnd, -2, 0, 0, 0, 0, &H40 Or &H2 Or &H1)
    End Sub

    ''' <summary>
    ''' Recolors only one level inside panels. Buttons and labels placed directly in a Panel get the
    ''' shared fore colors, while controls sitting directly on the user control or nested deeper
    ''' keep theirs. The control's own back color is always set.
    ''' </summary>
    Public Sub LoadUserControlStyle(ByVal MyControl As UserControl)
        MyControl.BackColor = BackColorControls
        For Each x As Control In MyControl.Controls
            If TypeOf x Is Panel Then
                For Each y As Control In x.Controls
                    If TypeOf y Is Button Then
                        y.ForeColor = ForeColorButton
                    ElseIf TypeOf y Is Label Then
                        y.ForeColor = ForeColorLabels
                    End If
                Next
            End If
        Next
        MyControl.Refresh()
    End Sub

    ''' <summary>
    ''' Only the RibbonGroups on the ribbon's current tab page are visited, so groups on other tabs
    ''' keep their old colors until their tab is current and this runs again.
    ''' </summary>
    Public Sub LoadStyle()
        MDIform.BackColor = BackColorControls
        For Each x As Control In MDIform.Ribbon.CurrentTabPage.Controls
            If TypeOf x Is Elegant.Ui.RibbonGroup Then
                For Each y As Control In x.Controls
                    If TypeOf y Is Button Then
                        y.ForeColor = ForeColorButton
                    ElseIf TypeOf y Is Label Then
                        y.ForeColor = ForeColorLabels
                    ElseIf TypeOf y Is ucViewer Then
                        y.BackColor = BackColorControls
                    End If
                Next
            End If
        Next
        MDIform.Ribbon.Refresh()
        MDIform.Refresh()
    End Sub

    ''' <summary>
    ''' Each branch sets the two shared back colors, loads the matching embedded ribbon theme and
    ''' picks SpezialColorFront. Office2010Black, Office2010Silver and both Office2013 styles use a
    ''' fixed color. The others copy the username label's fore color, and where that copy follows
    ''' LoadEmbeddedTheme it reads the label as it stands after the theme load.
    ''' </summary>
    Public Sub SwitchStyle(ByVal NewStyle As VisualStyles, ByVal ToForm As Form)

        If NewStyle = VisualStyles.Office2007Black Then
            BackColorControls = Color.FromArgb(255, 255, 255)
            BackColorControls1 = Color.FromArgb(235, 235, 235)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Black, Elegant.Ui.Product.Ribbon)
            SpezialColorFront = MDIform.lblCurrentUsername.ForeColor

        ElseIf NewStyle = 0 Then
            BackColorControls = Color.FromArgb(255, 255, 255)
            BackColorControls1 = Color.FromArgb(213, 228, 242)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Blue, Elegant.Ui.Product.Ribbon)
            SpezialColorFront = MDIform.lblCurrentUsername.ForeColor
        ElseIf NewStyle = VisualStyles.Office2007Silver Then
            BackColorControls = Color.FromArgb(255, 255, 255)
            BackColorControls1 = Color.FromArgb(238, 238, 244)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Silver, Elegant.Ui.Product.Ribbon)
            SpezialColorFront = MDIform.lblCurrentUsername.ForeColor

        ElseIf NewStyle = VisualStyles.Office2010Black Then
            BackColorControls = Color.FromArgb(119, 119, 119)
            BackColorControls1 = Color.FromArgb(175, 175, 175)
            SpezialColorFront = Color.Gold
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Office2010Black, Elegant.Ui.Product.Ribbon)
        ElseIf NewStyle = VisualStyles.Office2010Blue Then
            BackColorControls = Color.FromArgb(205, 220, 237)
            BackColorControls1 = Color.FromArgb(223, 235, 247)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Office2010Blue, Elegant.Ui.Product.Ribbon)
            SpezialColorFront = MDIform.lblCurrentUsername.ForeColor
        ElseIf NewStyle = VisualStyles.Office2010Silver Then
            BackColorControls = Color.FromArgb(228, 232, 236)
            BackColorControls1 = Color.FromArgb(255, 255, 255)
            SpezialColorFront = Color.FromArgb(64, 64, 64)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Office2010Silver, Elegant.Ui.Product.Ribbon)
        ElseIf NewStyle = VisualStyles.Office2010TP Then
            BackColorControls = Color.FromArgb(228, 232, 236)
            BackColorControls1 = Color.FromArgb(255, 255, 255)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Office2010WindowsXP, Elegant.Ui.Product.Ribbon)
            SpezialColorFront = MDIform.lblCurrentUsername.ForeColor

        ElseIf NewStyle = VisualStyles.Office2013Azure Then
            BackColorControls = Color.FromArgb(246, 246, 246)
            BackColorControls1 = Color.FromArgb(255, 255, 255)
            SpezialColorFront = Color.FromArgb(25, 71, 138)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Office2013Azure, Elegant.Ui.Product.Ribbon)
        ElseIf NewStyle = VisualStyles.Office2013Red Then
            BackColorControls = Color.FromArgb(246, 246, 246)
            BackColorControls1 = Color.FromArgb(255, 255, 255)
            SpezialColorFront = Color.FromArgb(145, 44, 47)
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(Elegant.Ui.EmbeddedTheme.Office2013Red, Elegant.Ui.Product.Ribbon)
        End If

        ' Button and label text colors always follow the username label, whatever style was
        ' chosen.
        ForeColorButton = MDIform.lblCurrentUsername.ForeColor
        ForeColorLabels = MDIform.lblCurrentUsername.ForeColor

        ' The numeric style value is stored under Konfiguration/Style.
        aRegWrite("Konfiguration", "Style", CStr(NewStyle), 0)

        ' Must come after the color fields above are set, because LoadStyle only reads them.
        LoadStyle()

        Try
            ' Each open form of a known name gets its viewer restyled. The main screen is instead
            ' closed and reopened through LoadForm.
            For Each frmCurrentForm As Form In Application.OpenForms
                If frmCurrentForm.Name = "frmScannen" Then
                    LoadUserControlStyle(frmScannen.ucViewer)
                ElseIf frmCurrentForm.Name = "frmArchiv" Then
                    LoadUserControlStyle(frmArchiv.ucViewer)
                ElseIf frmCurrentForm.Name = "frmVideo" Then
                    LoadUserControlStyle(frmVideo.ucViewer)
                ElseIf frmCurrentForm.Name = "frmFax" Then
                    LoadUserControlStyle(frmFax.ucViewer)
                ElseIf frmCurrentForm.Name = "frmScreenShot" Then
                    LoadUserControlStyle(frmScreenShot.ucViewer)
                ElseIf frmCurrentForm.Name = "frmPhoto" Then
                ElseIf frmCurrentForm.Name = "frmDateien" Then
                ElseIf frmCurrentForm.Name = "frmImage" Then
                    LoadUserControlStyle(frmImage.ucViewer)
                ElseIf frmCurrentForm.Name = "frmeMail" Then
                    LoadUserControlStyle(frmeMail.ucMailViewer.ucViewer)
                ElseIf frmCurrentForm.Name = "frmMainScreen" Then
                    frmMainScreen.Close()
                    LoadForm(LoadFormNames.Start)


                End If
            Next frmCurrentForm
        Catch ex As Exception
            logger.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True on the first open form whose Name equals frmName. It returns False when no open
    ''' form matches, including when no forms are open.
    ''' </summary>
    Public Function IsFormLoaded(ByVal frmName As String) As Boolean
        For Each x As Form In Application.OpenForms
            If x.Name = frmName Then
                Return True
            End If
        Next


        Return False
    End Function

End Module
