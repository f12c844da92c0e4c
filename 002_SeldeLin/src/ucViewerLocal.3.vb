' Lays out one, two, three, four, six or nine GdPicture viewers inside FlowPanel as a page grid.
' The viewers are filled from the pages of oGDPicturePDF or, when that PDF has no pages, from the
' image handles in LocalImageID. SetRaster first sets the right-click menu options and hides every
' viewer. It then fills the viewers the grid needs, starting at the 1-based position ViewerEins,
' and writes a "from-to von total" caption into Label4. Next it sizes and shows the viewers, and
' finally stores the grid size for each matching open form through aRegWrite and the related
' AnzeigeRaster field. ViewerEins, Seitenanzahl, LetztesRaster and LastFlag are state shared with
' the rest of the class.
Imports SeldeLin.Common
Imports SeldeLin.Common.Registrierung

Partial Public Class ucViewerLocal
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' MyRaster is the number of viewers in the grid, and only 1, 2, 3, 4, 6 and 9 get pages and a
    ''' layout. Any other value still runs the menu setup, the loading of the PDF into Viewer1, the
    ''' caption and the saving steps, but leaves every viewer hidden. Flag is read only when a form
    ''' named frmArchiv is open, and it picks which archive setting receives the grid size.
    ''' </summary>
    Public Function SetRaster(ByVal MyRaster As Integer, Optional ByVal Flag As String = "") As Boolean
        Dim x As Integer

        ' For any grid of more than one viewer, all five options are switched off, so both
        ' branches of the page-count test give the same result. With a grid of one or less, all
        ' five are on when no PDF pages are loaded, and only the fourth is off when they are.
        If MyRaster > 1 Then
            'Wie viele Items aus den Menü's disablen'
            If oGDPicturePDF.GetPageCount = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False)
            End If
        Else
            If oGDPicturePDF.GetPageCount = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, True, True)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, False, True)
            End If
            
        End If

        ' LetztesRaster keeps the requested size for the caption arithmetic and for the settings
        ' written at the end. It is set even when the loop below leaves early because there is no
        ' content.
        LetztesRaster = MyRaster
            ' The body runs twice and x is not used inside it, so the whole display, caption and
            ' save sequence repeats. On the second pass, Flag already holds LastFlag if it came in
            ' empty. The content check below can leave the loop on the first pass.
            For x = 0 To 1
                ' ViewerEins is the 1-based number of the first page shown, and zero is moved to
                ' 1. The image branch reads LocalImageID(ViewerEins - 1), and index -1 would be
                ' out of range.
                If ViewerEins = 0 Then
                    ViewerEins = 1
                End If

            'Wenn LocalImageID = 0 und PDF 0 = kein Inhalt'
            If LocalImageID(0) = 0 And oGDPicturePDF.GetPageCount = 0 Then Label4.Text = "Kein Inhalt" : Exit For

            ' The code from here on runs only when there is content. The check just above leaves
            ' the loop with the caption "Kein Inhalt" when image slot 0 is 0 and the PDF has no
            ' pages, before any viewer is hidden or any setting saved.
            ControlName = ""

            ' All nine viewers are hidden first. The layout step further down makes visible again
            ' only those the chosen grid needs.
            Viewer1.Visible = False
            Viewer2.Visible = False
            Viewer3.Visible = False
            Viewer4.Visible = False
            Viewer5.Visible = False
            Viewer6.Visible = False
            Viewer7.Visible = False
            Viewer8.Visible = False
            Viewer9.Visible = False

            ' DoAnnBurn runs before ClearViewer, so whatever it does with the viewers' current
            ' content happens before they are emptied.
            DoAnnBurn()
            ClearViewer()

            'PDF anzeigen oder Seiten'
            If oGDPicturePDF.GetPageCount <> 0 Then

                ' Viewer1 is bound to the PDF on every pass, so the 1- and 2-viewer branches can
                ' call DisplayPage on it without loading it again. Seitenanzahl takes the page
                ' count as the total for the caption.
                Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                Seitenanzahl = oGDPicturePDF.GetPageCount

                ' Viewer k shows page ViewerEins + k - 1, and a viewer whose page would lie past
                ' the last page is cleared instead. Example with 9 pages, ViewerEins 7 and grid 4:
                ' Viewer1 to Viewer3 show pages 7, 8 and 9, and Viewer4 is cleared because 7 + 3 =
                ' 10 > 9.
                If MyRaster = 1 Then
                    ' The doubled parentheses make VB pass a copy of ViewerEins, so even a ByRef
                    ' parameter could not change the field.
                    Viewer1.DisplayPage((ViewerEins))

                ElseIf MyRaster = 2 Then
                    Viewer1.DisplayPage(ViewerEins)
                    ' The page number is checked against the page count before Viewer2 is loaded,
                    ' so no page beyond the last one is requested.
                    If Not ViewerEins + 1 > oGDPicturePDF.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage((ViewerEins + 1))
                    Else
                        Viewer2.Clear()
                    End If

                ElseIf MyRaster = 3 Then
                    ' From the three-viewer grid on, Viewer1 is bound to the PDF again before its
                    ' page is set, in addition to the binding done above for every branch.
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If Not ViewerEins + 1 > oGDPicturePDF.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage((ViewerEins + 1))
                    Else
                        Viewer2.Clear()
                    End If

                    If Not ViewerEins + 2 > oGDPicturePDF.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage((ViewerEins + 2))
                    Else
                        Viewer3.Clear()
                    End If
                ElseIf MyRaster = 4 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If Not ViewerEins + 1 > oGDPicturePDF.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage((ViewerEins + 1))
                    Else
                        Viewer2.Clear()
                    End If
                    If Not ViewerEins + 2 > oGDPicturePDF.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage((ViewerEins + 2))
                    Else
                        Viewer3.Clear()
                    End If

                    If Not ViewerEins + 3 > oGDPicturePDF.GetPageCount Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer4.DisplayPage((ViewerEins + 3))
                    Else
                        Viewer4.Clear()
                    End If

                ElseIf MyRaster = 6 Then
                    ' In the six-viewer grid, pages ViewerEins to ViewerEins + 5 go to Viewer1 to
                    ' Viewer6, and each page is checked against the page count on its own.
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If Not ViewerEins + 1 > oGDPicturePDF.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage((ViewerEins + 1))
                    Else
                        Viewer2.Clear()
                    End If
                    If Not ViewerEins + 2 > oGDPicturePDF.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage((ViewerEins + 2))
                    Else
                        Viewer3.Clear()
                    End If

                    If Not ViewerEins + 3 > oGDPicturePDF.GetPageCount Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer4.DisplayPage((ViewerEins + 3))
                    Else
                        Viewer4.Clear()
                    End If

                    If Not ViewerEins + 4 > oGDPicturePDF.GetPageCount Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer5.DisplayPage((ViewerEins + 4))
                    Else
                        Viewer5.Clear()
                    End If

                    If Not ViewerEins + 5 > oGDPicturePDF.GetPageCount Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer6.DisplayPage((ViewerEins + 5))
                    Else
                        Viewer6.Clear()
                    End If

                ElseIf MyRaster = 9 Then
                    ' The nine-viewer grid continues the same pattern up to page ViewerEins + 8 in
                    ' Viewer9.
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If Not ViewerEins + 1 > oGDPicturePDF.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage((ViewerEins + 1))
                    Else
                        Viewer2.Clear()
                    End If
                    If Not ViewerEins + 2 > oGDPicturePDF.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage((ViewerEins + 2))
                    Else
                        Viewer3.Clear()
                    End If

                    If Not ViewerEins + 3 > oGDPicturePDF.GetPageCount Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer4.DisplayPage((ViewerEins + 3))
                    Else
                        Viewer4.Clear()
                    End If

                    If Not ViewerEins + 4 > oGDPicturePDF.GetPageCount Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer5.DisplayPage((ViewerEins + 4))
                    Else
                        Viewer5.Clear()
                    End If

                    If Not ViewerEins + 5 > oGDPicturePDF.GetPageCount Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer6.DisplayPage((ViewerEins + 5))
                    Else
                        Viewer6.Clear()
                    End If

                    If Not ViewerEins + 6 > oGDPicturePDF.GetPageCount Then
                        Viewer7.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer7.DisplayPage((ViewerEins + 6))
                    Else
                        Viewer7.Clear()
                    End If

                    If Not ViewerEins + 7 > oGDPicturePDF.GetPageCount Then
                        Viewer8.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer8.DisplayPage((ViewerEins + 7))
                    Else
                        Viewer8.Clear()
                    End If

                    If Not ViewerEins + 8 > oGDPicturePDF.GetPageCount Then
                        Viewer9.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer9.DisplayPage((ViewerEins + 8))
                    Else
                        Viewer9.Clear()
                    End If

                End If

            Else
                'Topmost Image anzeigen'
                TempImageID = LocalImageID.ToList

                ' Without PDF pages, the viewers take image handles from LocalImageID, which is
                ' indexed from 0, so viewer k reads slot ViewerEins + k - 2. A slot holding 0 is
                ' skipped, and that viewer gets no new image. TempImageID has just received a list
                ' built from LocalImageID.
                If MyRaster = 1 Then
                    If LocalImageID(ViewerEins - 1) <> 0 Then Viewer1.DisplayFromGdPictureImage(LocalImageID(ViewerEins - 1))

                    If LocalImageID(ViewerEins - 1) <> 0 Then
                            Label4.Text = "1 von " & Seitenanzahl
                        Else
                            Label4.Text = "0 von 0"
                        End If

                    ElseIf MyRaster = 2 Then
                        ' The two-viewer grid reads slots ViewerEins - 1 and ViewerEins; with
                        ' ViewerEins 3 that is slots 2 and 3.
                        If LocalImageID(ViewerEins - 1) <> 0 Then Viewer1.DisplayFromGdPictureImage(LocalImageID(ViewerEins - 1))
                        If LocalImageID(ViewerEins) <> 0 Then Viewer2.DisplayFromGdPictureImage(LocalImageID(ViewerEins))

                    ElseIf MyRaster = 3 Then
                        If LocalImageID(ViewerEins - 1) <> 0 Then Viewer1.DisplayFromGdPictureImage(LocalImageID(ViewerEins - 1))
                        If LocalImageID(ViewerEins) <> 0 Then Viewer2.DisplayFromGdPictureImage(LocalImageID(ViewerEins))
                        If LocalImageID(ViewerEins + 1) <> 0 Then Viewer3.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 1))

                    ElseIf MyRaster = 4 Then
                        If LocalImageID(ViewerEins - 1) <> 0 Then Viewer1.DisplayFromGdPictureImage(LocalImageID(ViewerEins - 1))
                        If LocalImageID(ViewerEins) <> 0 Then Viewer2.DisplayFromGdPictureImage(LocalImageID(ViewerEins))
                        If LocalImageID(ViewerEins + 1) <> 0 Then Viewer3.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 1))
                        If LocalImageID(ViewerEins + 2) <> 0 Then Viewer4.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 2))

                    ElseIf MyRaster = 6 Then
                        If LocalImageID(ViewerEins - 1) <> 0 Then Viewer1.DisplayFromGdPictureImage(LocalImageID(ViewerEins - 1))
                        If LocalImageID(ViewerEins) <> 0 Then Viewer2.DisplayFromGdPictureImage(LocalImageID(ViewerEins))
                        If LocalImageID(ViewerEins + 1) <> 0 Then Viewer3.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 1))
                        If LocalImageID(ViewerEins + 2) <> 0 Then Viewer4.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 2))
                        If LocalImageID(ViewerEins + 3) <> 0 Then Viewer5.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 3))
                        If LocalImageID(ViewerEins + 4) <> 0 Then Viewer6.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 4))

                    ElseIf MyRaster = 9 Then
                        ' Unlike the PDF branch, there is no check against a page count here, so
                        ' LocalImageID must reach index ViewerEins + 7. With ViewerEins 1, slots 0
                        ' to 8 are read.
                        If LocalImageID(ViewerEins - 1) <> 0 Then Viewer1.DisplayFromGdPictureImage(LocalImageID(ViewerEins - 1))
                        If LocalImageID(ViewerEins) <> 0 Then Viewer2.DisplayFromGdPictureImage(LocalImageID(ViewerEins))
                        If LocalImageID(ViewerEins + 1) <> 0 Then Viewer3.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 1))
                        If LocalImageID(ViewerEins + 2) <> 0 Then Viewer4.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 2))
                        If LocalImageID(ViewerEins + 3) <> 0 Then Viewer5.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 3))
                        If LocalImageID(ViewerEins + 4) <> 0 Then Viewer6.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 4))
                        If LocalImageID(ViewerEins + 5) <> 0 Then Viewer7.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 5))
                        If LocalImageID(ViewerEins + 6) <> 0 Then Viewer8.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 6))
                        If LocalImageID(ViewerEins + 7) <> 0 Then Viewer9.DisplayFromGdPictureImage(LocalImageID(ViewerEins + 7))

                    End If

                    'Anzahl Viewer'
                    Seitenanzahl = 0
                    ' The total is recounted as the number of non-zero slots among indices 0 to
                    ' 199, so LocalImageID must hold at least 200 entries. For a numeric element,
                    ' comparing with Nothing is the same as comparing with 0. Gaps do not stop the
                    ' count: filled slots 0, 1 and 5 give 3.
                    For i As Integer = 0 To 199
                        If LocalImageID(i) <> Nothing Then Seitenanzahl = Seitenanzahl + 1
                    Next i

            End If

            ' The caption is "Kein Inhalt" when nothing was counted. Otherwise it is "first-last
            ' von total", or just "first von total" for a single viewer.
            If Seitenanzahl = 0 Then
                Label4.Text = "Kein Inhalt"
            Else
                ' The last number is clipped to the total when the grid reaches past the end.
                ' Example with 9 pages and grid 4: ViewerEins 7 gives 7 + 4 - 1 = 10 > 9, so the
                ' caption is "7-9 von 9". ViewerEins 5 takes the branch below and gives "5-8 von
                ' 9".
                If CInt(ViewerEins) + LetztesRaster - 1 > CInt(Seitenanzahl) Then
                    If MyRaster = 1 Then
                        Label4.Text = ViewerEins & " von " & Seitenanzahl
                    Else
                        Label4.Text = ViewerEins & "-" & Seitenanzahl & " von " & Seitenanzahl
                    End If
                Else
                    If MyRaster = 1 Then
                        Label4.Text = ViewerEins & " von " & Seitenanzahl
                    Else
                        Label4.Text = ViewerEins & "-" & ViewerEins + LetztesRaster - 1 & " von " & Seitenanzahl
                    End If
                End If
            End If

            ' Each grid sizes Viewer1 from FlowPanel and copies that size to the other viewers it
            ' uses, each one 9 pixels smaller than its share. A single viewer fills the panel less
            ' 9 pixels, zooms to the viewer width and gets vertical scroll position 1.
            If MyRaster = 1 Then
                Viewer1.Width = FlowPanel.Width - 9
                Viewer1.Height = FlowPanel.Height - 9
                Viewer1.ZoomMode = GdPicture12.ViewerZoomMode.ZoomModeWidthViewer

                Viewer1.Visible = True

                Viewer1.SetVScrollBarPosition(1)

            ElseIf MyRaster = 2 Then

                ' Dividing with / gives a Double, which is rounded when stored in the Integer
                ' Width. A 1001-pixel panel gives 500.5 - 9 = 491.5, stored as 492 by VB's
                ' round-half-to-even. Two viewers each get half the width and the full height.
                Viewer1.Width = FlowPanel.Width / 2 - 9
                Viewer1.Height = FlowPanel.Height - 9

                Viewer2.Width = Viewer1.Width : Viewer2.Height = Viewer1.Height

                Viewer1.Visible = True
                Viewer2.Visible = True

                ' Every multi-viewer grid passes fit-to-viewer zoom to SetViewerZoomMode after its
                ' viewers are made visible.
                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 3 Then

                ' Three viewers each get a third of the width and the full height.
                Viewer1.Width = FlowPanel.Width / 3 - 9
                Viewer1.Height = FlowPanel.Height - 9

                Viewer2.Width = Viewer1.Width : Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width : Viewer3.Height = Viewer1.Height

                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True

                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 4 Then

                ' Four viewers each get half the width and half the height, as a two-by-two grid.
                Viewer1.Width = FlowPanel.Width / 2 - 9
                Viewer1.Height = FlowPanel.Height / 2 - 9

                Viewer2.Width = Viewer1.Width : Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width : Viewer3.Height = Viewer1.Height
                Viewer4.Width = Viewer1.Width : Viewer4.Height = Viewer1.Height

                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True
                Viewer4.Visible = True

                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 6 Then

                ' Six viewers form three columns and two rows. A 900 by 600 panel gives 900 / 3 -
                ' 9 = 291 wide and 600 / 2 - 9 = 291 high.
                Viewer1.Width = FlowPanel.Width / 3 - 9 : Viewer1.Height = FlowPanel.Height / 2 - 9

                Viewer2.Width = Viewer1.Width : Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width : Viewer3.Height = Viewer1.Height
                Viewer4.Width = Viewer1.Width : Viewer4.Height = Viewer1.Height
                Viewer5.Width = Viewer1.Width : Viewer5.Height = Viewer1.Height
                Viewer6.Width = Viewer1.Width : Viewer6.Height = Viewer1.Height

                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True
                Viewer4.Visible = True
                Viewer5.Visible = True
                Viewer6.Visible = True

                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 9 Then

                ' Nine viewers each get a third of the width and a third of the height, as a
                ' three-by-three grid.
                Viewer1.Width = FlowPanel.Width / 3 - 9 : Viewer1.Height = FlowPanel.Height / 3 - 9

                Viewer2.Width = Viewer1.Width : Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width : Viewer3.Height = Viewer1.Height
                Viewer4.Width = Viewer1.Width : Viewer4.Height = Viewer1.Height
                Viewer5.Width = Viewer1.Width : Viewer5.Height = Viewer1.Height
                Viewer6.Width = Viewer1.Width : Viewer6.Height = Viewer1.Height

                Viewer7.Width = Viewer1.Width : Viewer7.Height = Viewer1.Height
                Viewer8.Width = Viewer1.Width : Viewer8.Height = Viewer1.Height
                Viewer9.Width = Viewer1.Width : Viewer9.Height = Viewer1.Height

                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True
                Viewer4.Visible = True
                Viewer5.Visible = True
                Viewer6.Visible = True

                Viewer7.Visible = True
                Viewer8.Visible = True
                Viewer9.Visible = True

                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            End If

            'Pro Fenster speichern, welches Raster angezeigt wurde'
            For Each frm As Form In My.Application.OpenForms
                ' Every open form with one of these names stores the grid size, so with several of
                ' them open, each of their settings receives the same value. Each value is written
                ' with aRegWrite under "Konfiguration" and copied into the matching AnzeigeRaster
                ' field.
                If frm.Name = "frmScannen" Then
                    'Beim Aufruf Raster speichern'
                    aRegWrite("Konfiguration", "Anzeigeraster_Scan", LetztesRaster, CType(0, Programmabschnitt))
                    AnzeigeRasterScan = LetztesRaster

                ElseIf frm.Name = "frmArchiv" Then

                    If Flag = "" Then Flag = LastFlag

                    If Flag = "D" Then 'Dokumente'
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Dokumente", LetztesRaster, CType(0, Programmabschnitt))
                        AnzeigeRasterArchiv_Dokumente = LetztesRaster
                    ElseIf Flag = "S" Then 'ScreenShots'
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_ScreenShot", LetztesRaster, CType(0, Programmabschnitt))
                        AnzeigeRasterArchiv_ScreenShot = LetztesRaster
                    ElseIf Flag = "P" Then 'Photos'
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Photo", LetztesRaster, CType(0, Programmabschnitt))
                        AnzeigeRasterArchiv_Photo = LetztesRaster
                    ElseIf Flag = "I" Then 'Images'
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Image", LetztesRaster, CType(0, Programmabschnitt))
                        AnzeigeRasterArchiv_Image = LetztesRaster
                    End If

                    ' LastFlag is updated even for a letter other than D, S, P or I, in which case
                    ' nothing was saved. The next call without a flag then reuses that letter.
                    LastFlag = Flag

                ElseIf frm.Name = "frmFax" Then
                    ' The fax, screenshot, photo and image forms each have a single setting,
                    ' whatever Flag holds.
                    aRegWrite("Konfiguration", "Anzeigeraster_Fax", LetztesRaster, CType(0, Programmabschnitt))
                    AnzeigeRasterFax = LetztesRaster
                ElseIf frm.Name = "frmScreenShot" Then
                    aRegWrite("Konfiguration", "Anzeigeraster_ScreenShot", LetztesRaster, CType(0, Programmabschnitt))
                    AnzeigeRasterScreenShot = LetztesRaster
                ElseIf frm.Name = "frmPhoto" Then
                    aRegWrite("Konfiguration", "Anzeigeraster_Photo", LetztesRaster, CType(0, Programmabschnitt))
                    AnzeigeRasterPhoto = LetztesRaster
                ElseIf frm.Name = "frmImage" Then
                    aRegWrite("Konfiguration", "Anzeigeraster_Image", LetztesRaster, CType(0, Programmabschnitt))
                    AnzeigeRasterImage = LetztesRaster
                End If
            Next frm

            'Farbe Kästchen oben set zurück'
            SetzeFarbeKästchen()
            Next x

    End Function


End Class
