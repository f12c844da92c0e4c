' Lays out the viewer as a grid of one, two, three, four, six or nine GdPicture viewers. It fills
' them with consecutive pages, starting at page ViewerEins, taken from the loaded PDF
' oGDPicturePDF or from the image IDs in myImageID. SetRaster first adjusts the right-click
' options, then hides and clears the viewers, loads the pages, writes the page-range caption into
' Label4 and sizes the visible tiles from FlowPanel. Last, it records the chosen raster for each
' open host form. The PDF wins whenever it has pages, and the image array is used only otherwise.
' LetztesRaster, ViewerEins, Seitenanzahl and LastFlag are kept outside this method and carry
' state from one call to the next.
Imports SeldeLin.Common

Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' MyRaster is the number of tiles. Only 1, 2, 3, 4, 6 and 9 have a loading and sizing branch;
    ''' any other value still hides the viewers and updates the caption and the stored raster. Flag
    ''' picks which archive setting is written while frmArchiv is open, and an empty Flag falls back
    ''' to LastFlag.
    ''' </summary>
    Public Function SetRaster(ByVal MyRaster As Integer, Optional ByVal Flag As String = "") As Boolean

        ' With more than one tile, the first five right-click options are disabled, and the sixth
        ' stays enabled only while the PDF has no pages. With a single tile, every option is
        ' enabled when there is no PDF; with a PDF, the fourth and sixth are disabled.
        If MyRaster > 1 Then
            If oGDPicturePDF.GetPageCount = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False, True)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False, False)
            End If
        Else
            If oGDPicturePDF.GetPageCount = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, True, True, True)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, False, True, False)
            End If
        End If

        ' Stored before the caption is built, because the range end below is computed from
        ' LetztesRaster rather than from MyRaster.
        LetztesRaster = MyRaster

        ' ViewerEins is the 1-based number of the first page shown; 0 means not yet set and is
        ' treated as page 1.
        If ViewerEins = 0 Then ViewerEins = 1

        ' The bitwise Or of the first image ID and the PDF page count is zero only when both are
        ' zero, that is, when there is neither an image in slot 0 nor a PDF page. Images that
        ' start at a later slot are not seen by this test.
        If (myImageID(0) Or oGDPicturePDF.GetPageCount()) = 0 Then
            ' With no content the viewers keep their current state and visibility, only the
            ' caption changes, and no raster is stored for the host forms.
            Label4.Text = "Kein Inhalt"
        Else
            ' Every viewer is hidden before loading and resizing, and only the tiles of the chosen
            ' raster are shown again further down, so tiles left over from a larger raster
            ' disappear.
            pnlVideo.Visible = VideoVorhanden
            ControlName = ""
            Viewer1.Visible = False
            Viewer2.Visible = False
            Viewer3.Visible = False
            Viewer4.Visible = False
            Viewer5.Visible = False
            Viewer6.Visible = False
            Viewer7.Visible = False
            Viewer8.Visible = False
            Viewer9.Visible = False
            ' DoAnnBurn is called before ClearViewer, so it still acts while the content shown
            ' before this call is loaded.
            DoAnnBurn()
            ClearViewer()

            ' PDF branch: tile k shows page ViewerEins + k - 1 when that page exists, and is
            ' cleared otherwise. Example: a PDF of 5 pages, ViewerEins 4 and raster 4 put pages 4
            ' and 5 into Viewer1 and Viewer2, while Viewer3 and Viewer4 are cleared.
            If oGDPicturePDF.GetPageCount() <> 0 Then
                ' Viewer1 is given the PDF before the page total is read, and each raster branch
                ' below loads it again into every tile it fills.
                Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                ' For a PDF the page total for the caption comes straight from the document.
                Seitenanzahl = oGDPicturePDF.GetPageCount()

                If MyRaster = 1 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    ' Viewer1 gets no bounds check, so callers must keep ViewerEins between 1 and
                    ' the page count.
                    Viewer1.DisplayPage(ViewerEins)

                ElseIf MyRaster = 2 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    ' The <= test against the page count decides whether the second tile gets a
                    ' page or is emptied. The same pattern repeats for every further tile in the
                    ' larger rasters.
                    If ViewerEins + 1 <= oGDPicturePDF.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                ElseIf MyRaster = 3 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If ViewerEins + 1 <= oGDPicturePDF.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If
                    If ViewerEins + 2 <= oGDPicturePDF.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                ElseIf MyRaster = 4 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If ViewerEins + 1 <= oGDPicturePDF.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If
                    If ViewerEins + 2 <= oGDPicturePDF.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If
                    If ViewerEins + 3 <= oGDPicturePDF.GetPageCount() Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If

                ElseIf MyRaster = 6 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If ViewerEins + 1 <= oGDPicturePDF.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If
                    If ViewerEins + 2 <= oGDPicturePDF.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If
                    If ViewerEins + 3 <= oGDPicturePDF.GetPageCount() Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If
                    If ViewerEins + 4 <= oGDPicturePDF.GetPageCount() Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer5.DisplayPage(ViewerEins + 4)
                    Else
                        Viewer5.Clear()
                    End If
                    If ViewerEins + 5 <= oGDPicturePDF.GetPageCount() Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer6.DisplayPage(ViewerEins + 5)
                    Else
                        Viewer6.Clear()
                    End If

                ElseIf MyRaster = 9 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDF)
                    Viewer1.DisplayPage(ViewerEins)
                    If ViewerEins + 1 <= oGDPicturePDF.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If
                    If ViewerEins + 2 <= oGDPicturePDF.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If
                    If ViewerEins + 3 <= oGDPicturePDF.GetPageCount() Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If
                    If ViewerEins + 4 <= oGDPicturePDF.GetPageCount() Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer5.DisplayPage(ViewerEins + 4)
                    Else
                        Viewer5.Clear()
                    End If
                    If ViewerEins + 5 <= oGDPicturePDF.GetPageCount() Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer6.DisplayPage(ViewerEins + 5)
                    Else
                        Viewer6.Clear()
                    End If
                    If ViewerEins + 6 <= oGDPicturePDF.GetPageCount() Then
                        Viewer7.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer7.DisplayPage(ViewerEins + 6)
                    Else
                        Viewer7.Clear()
                    End If
                    If ViewerEins + 7 <= oGDPicturePDF.GetPageCount() Then
                        Viewer8.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer8.DisplayPage(ViewerEins + 7)
                    Else
                        Viewer8.Clear()
                    End If
                    If ViewerEins + 8 <= oGDPicturePDF.GetPageCount() Then
                        Viewer9.DisplayFromGdPicturePDF(oGDPicturePDF)
                        Viewer9.DisplayPage(ViewerEins + 8)
                    Else
                        Viewer9.Clear()
                    End If
                End If

            Else
                ' Image branch: page p is held in slot p - 1 of myImageID, so tile k reads slot
                ' ViewerEins + k - 2. A zero ID counts as empty and leaves that tile as
                ' ClearViewer left it. Example: ViewerEins 3 with raster 3 reads slots 2, 3 and 4.
                If MyRaster = 1 Then
                    If myImageID(ViewerEins - 1) Then Viewer1.DisplayFromGdPictureImage(myImageID(ViewerEins - 1))
                    If myImageID(ViewerEins - 1) Then
                        ' This text is replaced by the caption block further down, which runs on
                        ' every call that gets past the no-content test.
                        Label4.Text = "1 von " & Seitenanzahl
                    Else
                        Label4.Text = "0 von 0"
                    End If

                ElseIf MyRaster = 2 Then
                    If myImageID(ViewerEins - 1) Then Viewer1.DisplayFromGdPictureImage(myImageID(ViewerEins - 1))
                    If myImageID(ViewerEins) Then Viewer2.DisplayFromGdPictureImage(myImageID(ViewerEins))

                ElseIf MyRaster = 3 Then
                    If myImageID(ViewerEins - 1) Then Viewer1.DisplayFromGdPictureImage(myImageID(ViewerEins - 1))
                    If myImageID(ViewerEins) Then Viewer2.DisplayFromGdPictureImage(myImageID(ViewerEins))
                    If myImageID(ViewerEins + 1) Then Viewer3.DisplayFromGdPictureImage(myImageID(ViewerEins + 1))

                ElseIf MyRaster = 4 Then
                    If myImageID(ViewerEins - 1) Then Viewer1.DisplayFromGdPictureImage(myImageID(ViewerEins - 1))
                    If myImageID(ViewerEins) Then Viewer2.DisplayFromGdPictureImage(myImageID(ViewerEins))
                    If myImageID(ViewerEins + 1) Then Viewer3.DisplayFromGdPictureImage(myImageID(ViewerEins + 1))
                    If myImageID(ViewerEins + 2) Then Viewer4.DisplayFromGdPictureImage(myImageID(ViewerEins + 2))

                ElseIf MyRaster = 6 Then
                    If myImageID(ViewerEins - 1) Then Viewer1.DisplayFromGdPictureImage(myImageID(ViewerEins - 1))
                    If myImageID(ViewerEins) Then Viewer2.DisplayFromGdPictureImage(myImageID(ViewerEins))
                    If myImageID(ViewerEins + 1) Then Viewer3.DisplayFromGdPictureImage(myImageID(ViewerEins + 1))
                    If myImageID(ViewerEins + 2) Then Viewer4.DisplayFromGdPictureImage(myImageID(ViewerEins + 2))
                    If myImageID(ViewerEins + 3) Then Viewer5.DisplayFromGdPictureImage(myImageID(ViewerEins + 3))
                    If myImageID(ViewerEins + 4) Then Viewer6.DisplayFromGdPictureImage(myImageID(ViewerEins + 4))

                ElseIf MyRaster = 9 Then
                    ' Nine consecutive slots are read, from ViewerEins - 1 through ViewerEins + 7.
                    If myImageID(ViewerEins - 1) Then Viewer1.DisplayFromGdPictureImage(myImageID(ViewerEins - 1))
                    If myImageID(ViewerEins) Then Viewer2.DisplayFromGdPictureImage(myImageID(ViewerEins))
                    If myImageID(ViewerEins + 1) Then Viewer3.DisplayFromGdPictureImage(myImageID(ViewerEins + 1))
                    If myImageID(ViewerEins + 2) Then Viewer4.DisplayFromGdPictureImage(myImageID(ViewerEins + 2))
                    If myImageID(ViewerEins + 3) Then Viewer5.DisplayFromGdPictureImage(myImageID(ViewerEins + 3))
                    If myImageID(ViewerEins + 4) Then Viewer6.DisplayFromGdPictureImage(myImageID(ViewerEins + 4))
                    If myImageID(ViewerEins + 5) Then Viewer7.DisplayFromGdPictureImage(myImageID(ViewerEins + 5))
                    If myImageID(ViewerEins + 6) Then Viewer8.DisplayFromGdPictureImage(myImageID(ViewerEins + 6))
                    If myImageID(ViewerEins + 7) Then Viewer9.DisplayFromGdPictureImage(myImageID(ViewerEins + 7))
                End If

                ' The image total is recounted on every call as the number of nonzero IDs in slots
                ' 0 to 199. Gaps are skipped rather than ending the count, and the array must hold
                ' at least 200 entries.
                Seitenanzahl = 0

                For i As Integer = 0 To 199
                    If myImageID(i) Then Seitenanzahl = Seitenanzahl + 1
                Next i
            End If

            ' The caption has the form first-last von total, where the last page is ViewerEins +
            ' LetztesRaster - 1, cut back to Seitenanzahl. The + binds tighter than &, so the sum
            ' is computed as a number. Example: ViewerEins 7, raster 4 and 8 pages give 10 > 8 and
            ' so 7-8 von 8; ViewerEins 1, raster 4 and 10 pages give 1-4 von 10.
            If Seitenanzahl = 0 Then
                Label4.Text = "Kein Inhalt"
            ElseIf ViewerEins + LetztesRaster - 1 > Seitenanzahl Then
                ' A single tile shows only its own page number, whether or not the range was cut
                ' back.
                If MyRaster = 1 Then
                    Label4.Text = ViewerEins & " von " & Seitenanzahl
                Else
                    ' When the grid runs past the end, the last page number becomes the range end.
                    Label4.Text = ViewerEins & "-" & Seitenanzahl & " von " & Seitenanzahl
                End If
            Else
                If MyRaster = 1 Then
                    Label4.Text = ViewerEins & " von " & Seitenanzahl
                Else
                    Label4.Text = ViewerEins & "-" & ViewerEins + LetztesRaster - 1 & " von " & Seitenanzahl
                End If
            End If

            ' Each tile is the FlowPanel size divided by the grid's columns and rows, minus 9
            ' pixels, with CInt rounding the Double quotient. Example: raster 6 on a 900 by 600
            ' panel has 3 columns and 2 rows, so each tile is 900/3 - 9 = 291 wide and 600/2 - 9 =
            ' 291 high.
            If MyRaster = 1 Then
                Viewer1.Width = FlowPanel.Width - 9
                Viewer1.Height = FlowPanel.Height - 9
                ' Only the single tile zooms to the viewer width and has its vertical scroll
                ' position set to 1. The multi-tile rasters use fit-to-viewer through
                ' SetViewerZoomMode instead.
                Viewer1.ZoomMode = GdPicture12.ViewerZoomMode.ZoomModeWidthViewer
                Viewer1.Visible = True
                Viewer1.SetVScrollBarPosition(1)

            ElseIf MyRaster = 2 Then
                ' Two tiles side by side, each half the width and the full height.
                Viewer1.Width = CInt(FlowPanel.Width / 2 - 9)
                Viewer1.Height = FlowPanel.Height - 9
                ' Every other tile copies Viewer1's size, so all cells of the grid match.
                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height
                Viewer1.Visible = True
                Viewer2.Visible = True
                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 3 Then
                Viewer1.Width = CInt(FlowPanel.Width / 3 - 9)
                Viewer1.Height = FlowPanel.Height - 9
                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width
                Viewer3.Height = Viewer1.Height
                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True
                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 4 Then
                ' A 2 by 2 grid: half the width and half the height per tile.
                Viewer1.Width = CInt(FlowPanel.Width / 2 - 9)
                Viewer1.Height = CInt(FlowPanel.Height / 2 - 9)
                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width
                Viewer3.Height = Viewer1.Height
                Viewer4.Width = Viewer1.Width
                Viewer4.Height = Viewer1.Height
                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True
                Viewer4.Visible = True
                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 6 Then
                ' Three columns by two rows.
                Viewer1.Width = CInt(FlowPanel.Width / 3 - 9)
                Viewer1.Height = CInt(FlowPanel.Height / 2 - 9)
                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width
                Viewer3.Height = Viewer1.Height
                Viewer4.Width = Viewer1.Width
                Viewer4.Height = Viewer1.Height
                Viewer5.Width = Viewer1.Width
                Viewer5.Height = Viewer1.Height
                Viewer6.Width = Viewer1.Width
                Viewer6.Height = Viewer1.Height
                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True
                Viewer4.Visible = True
                Viewer5.Visible = True
                Viewer6.Visible = True
                SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeFitToViewer)

            ElseIf MyRaster = 9 Then
                ' Three columns by three rows.
                Viewer1.Width = CInt(FlowPanel.Width / 3 - 9)
                Viewer1.Height = CInt(FlowPanel.Height / 3 - 9)
                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height
                Viewer3.Width = Viewer1.Width
                Viewer3.Height = Viewer1.Height
                Viewer4.Width = Viewer1.Width
                Viewer4.Height = Viewer1.Height
                Viewer5.Width = Viewer1.Width
                Viewer5.Height = Viewer1.Height
                Viewer6.Width = Viewer1.Width
                Viewer6.Height = Viewer1.Height
                Viewer7.Width = Viewer1.Width
                Viewer7.Height = Viewer1.Height
                Viewer8.Width = Viewer1.Width
                Viewer8.Height = Viewer1.Height
                Viewer9.Width = Viewer1.Width
                Viewer9.Height = Viewer1.Height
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

            ' The raster is kept per host form. For each open form with one of these names, the
            ' value goes to Registrierung.aRegWrite under Konfiguration and into the matching
            ' AnzeigeRaster field. With several of these forms open, several settings are updated
            ' in one call.
            For Each ofrmA As Form In My.Application.OpenForms
                If ofrmA.Name = "frmScannen" Then
                    Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Scan", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                    AnzeigeRasterScan = LetztesRaster
                ElseIf ofrmA.Name = "frmArchiv" Then
                    ' frmArchiv keeps one setting per content kind, chosen by Flag as D, B, S, P
                    ' or I. An empty Flag reuses the kind from the previous call. LastFlag is
                    ' updated even when Flag matches none of the five, and in that case nothing is
                    ' written.
                    If Flag = "" Then Flag = LastFlag
                    If Flag = "D" Then
                        Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Dokumente", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Dokumente = LetztesRaster
                    ElseIf Flag = "B" Then
                        Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Video", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Video = LetztesRaster
                    ElseIf Flag = "S" Then
                        Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Archiv_ScreenShot", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_ScreenShot = LetztesRaster
                    ElseIf Flag = "P" Then
                        Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Photo", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Photo = LetztesRaster
                    ElseIf Flag = "I" Then
                        Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Image", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Image = LetztesRaster
                    End If
                    LastFlag = Flag
                ElseIf ofrmA.Name = "frmVideo" Then
                    Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Video", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                    AnzeigeRasterVideo = LetztesRaster
                ElseIf ofrmA.Name = "frmFax" Then
                    Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Fax", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                    AnzeigeRasterFax = LetztesRaster
                ElseIf ofrmA.Name = "frmScreenShot" Then
                    Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_ScreenShot", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                    AnzeigeRasterScreenShot = LetztesRaster
                ElseIf ofrmA.Name = "frmPhoto" Then
                    Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Photo", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                    AnzeigeRasterPhoto = LetztesRaster
                ElseIf ofrmA.Name = "frmImage" Then
                    Registrierung.aRegWrite("Konfiguration", "Anzeigeraster_Image", CStr(LetztesRaster), Programmabschnitt.Allgemein)
                    AnzeigeRasterImage = LetztesRaster
                End If
            Next
            ' Called only on the content path, after the tiles are sized and the settings are
            ' written; the early no-content path skips it.
            SetzeFarbeKästchen()
        End If
    End Function

End Class
