' Switches the right-hand viewer area between grids of one, two, three, four, six or nine page
' viewers and fills them from a loaded PDF or from an array of image IDs, starting at the page
' held in ViewerEins. SetRaster sets the right-click options and then hides every viewer. It loads
' pages into the slots, writes a "x-y von n" page label, and sizes and shows the grid. Finally it
' stores the chosen grid for each open form, both in the registry and in shared setting fields.
' The PDF takes priority over the image array whenever it has pages, and Seitenanzahl, ViewerEins,
' LetztesRaster and LastFlag are state shared with the rest of the control.
Imports GdPicture12
Imports SeldeLin.Common


Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

#Region "Deklarationen"


#End Region

#Region "Properties"

    ''' <summary>
    ''' Lays out MyRaster viewers and saves that choice. MyRaster is expected to be 1, 2, 3, 4, 6 or
    ''' 9: any other value loads at most the document into Viewer1, sizes nothing and leaves every
    ''' viewer hidden. Flag picks the archive category and only has an effect while a form named
    ''' frmArchiv is open.
    ''' </summary>
    Public Function SetRaster(ByVal MyRaster As Integer, Optional Flag As String = "") As Boolean

        ' The six right-click options depend on two facts: whether more than one viewer is shown
        ' and whether the PDF has pages. In a grid the first five options are off, and the sixth
        ' is on only when the PDF has no pages. In single view all six are on without PDF pages,
        ' while with PDF pages the fourth and sixth are turned off.
        If MyRaster > 1 Then
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False, True)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False, False)
            End If
        Else
            If oGDPicturePDFucViewerRight.GetPageCount = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, True, True, True)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, False, True, False)
            End If
        End If

        ' Stored before the content check, so the label math and registry writes below use this
        ' grid, and so the value is kept even when the method leaves early because nothing is
        ' loaded.
        LetztesRaster = MyRaster

        ' The whole body runs twice with the same inputs, so pages are loaded, the label is set
        ' and the settings are written a second time. The only way to leave after one pass is the
        ' empty-content exit in the first pass.
        For Loop1 As Integer = 0 To 1

            ' ViewerEins is the 1-based first page of the grid. Zero is treated as unset and moved
            ' to page 1, so the first image slot reads index 0 rather than -1.
            If ViewerEins = 0 Then
                ViewerEins = 1
            End If

            ' Or on the two integers is nonzero when an image ID sits in slot 0 or the PDF has
            ' pages. When both are zero the label reads "Kein Inhalt" and the loop ends before any
            ' viewer is hidden or laid out and before any setting is written.
            If nImageID_2(0) Or oGDPicturePDFucViewerRight.GetPageCount Then
            Else
                Label4.Text = "Kein Inhalt"
                Exit For

            End If

            ' The video panel's visibility follows the shared VideoVorhanden flag on every call,
            ' whatever grid is chosen.
            pnlVideo.Visible = VideoVorhanden


            ControlName = ""

            ' All nine viewers are hidden first, and only those the chosen grid needs are made
            ' visible again at the end. Switching from nine to four therefore leaves viewers five
            ' to nine hidden.
            Viewer1.Visible = False
            Viewer2.Visible = False
            Viewer3.Visible = False
            Viewer4.Visible = False
            Viewer5.Visible = False
            Viewer6.Visible = False
            Viewer7.Visible = False
            Viewer8.Visible = False
            Viewer9.Visible = False


            ' DoAnnBurn is called before ClearViewer, so it works on the viewers' current contents
            ' before they are reset for the new grid.
            DoAnnBurn()
            ClearViewer()


            ' A PDF with any pages wins over the image array. Here Seitenanzahl is the PDF page
            ' count, whereas the image branch counts the IDs itself.
            If oGDPicturePDFucViewerRight.GetPageCount Then
                ' Viewer1 receives the document before the grid value is checked, so an unlisted
                ' grid value still leaves the PDF loaded in Viewer1.
                Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                '26.01.2019
                Seitenanzahl = oGDPicturePDFucViewerRight.GetPageCount
                ' Slot k shows page ViewerEins + k - 1 only if that page exists; any later slot is
                ' cleared so no page from an earlier call stays behind. Example: 5 pages, grid 4
                ' and ViewerEins 3 put pages 3, 4 and 5 into Viewer1 to Viewer3 and clear Viewer4.
                ' Viewer1's page is not checked against the count.
                If MyRaster = 1 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                    Viewer1.DisplayPage(ViewerEins)
                ElseIf MyRaster = 2 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                    Viewer1.DisplayPage(ViewerEins)
                    If ViewerEins + 1 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If
                ElseIf MyRaster = 3 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                    Viewer1.DisplayPage(ViewerEins)

                    If ViewerEins + 1 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If ViewerEins + 2 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If
                ElseIf MyRaster = 4 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                    Viewer1.DisplayPage(ViewerEins)

                    If ViewerEins + 1 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If ViewerEins + 2 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                    If ViewerEins + 3 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If
                ElseIf MyRaster = 6 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                    Viewer1.DisplayPage(ViewerEins)

                    If ViewerEins + 1 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If ViewerEins + 2 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                    If ViewerEins + 3 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If

                    If ViewerEins + 4 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer5.DisplayPage(ViewerEins + 4)
                    Else
                        Viewer5.Clear()
                    End If

                    If ViewerEins + 5 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer6.DisplayPage(ViewerEins + 5)
                    Else
                        Viewer6.Clear()
                    End If
                ElseIf MyRaster = 9 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                    Viewer1.DisplayPage(ViewerEins)

                    If ViewerEins + 1 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If ViewerEins + 2 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                    If ViewerEins + 3 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If

                    If ViewerEins + 4 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer5.DisplayPage(ViewerEins + 4)
                    Else
                        Viewer5.Clear()
                    End If

                    If ViewerEins + 5 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer6.DisplayPage(ViewerEins + 5)
                    Else
                        Viewer6.Clear()
                    End If

                    If ViewerEins + 6 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer7.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer7.DisplayPage(ViewerEins + 6)
                    Else
                        Viewer7.Clear()
                    End If

                    If ViewerEins + 7 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer8.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer8.DisplayPage(ViewerEins + 7)
                    Else
                        Viewer8.Clear()
                    End If

                    If ViewerEins + 8 <= oGDPicturePDFucViewerRight.GetPageCount Then
                        Viewer9.DisplayFromGdPicturePDF(oGDPicturePDFucViewerRight)
                        Viewer9.DisplayPage(ViewerEins + 8)
                    Else
                        Viewer9.Clear()
                    End If
                End If

            Else
                ' nImageID_2 is zero-based while ViewerEins is 1-based, so slot k reads index
                ' ViewerEins + k - 2, and Viewer1 reads ViewerEins - 1. A zero ID means no image.
                ' Such slots are skipped here rather than cleared, which leaves them as the
                ' earlier ClearViewer call left them.
                If MyRaster = 1 Then

                    If nImageID_2(ViewerEins - 1) Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_2(ViewerEins - 1))
                    End If

                    If nImageID_2(ViewerEins - 1) Then
                        Label4.Text = "1" & " von " & Seitenanzahl
                    Else
                        Label4.Text = "0" & " von " & "0"
                    End If

                ElseIf MyRaster = 2 Then
                    If nImageID_2(ViewerEins - 1) Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_2(ViewerEins - 1))
                    End If

                    If nImageID_2(ViewerEins) Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_2(ViewerEins))
                    End If
                ElseIf MyRaster = 3 Then
                    If nImageID_2(ViewerEins - 1) Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_2(ViewerEins - 1))
                    End If

                    If nImageID_2(ViewerEins) Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_2(ViewerEins))
                    End If

                    ' Example: grid 3 with ViewerEins 4 reads indices 3, 4 and 5 into Viewer1 to
                    ' Viewer3.
                    If nImageID_2(ViewerEins + 1) Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 1))
                    End If

                ElseIf MyRaster = 4 Then
                    If nImageID_2(ViewerEins - 1) Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_2(ViewerEins - 1))
                    End If

                    If nImageID_2(ViewerEins) Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_2(ViewerEins))
                    End If

                    If nImageID_2(ViewerEins + 1) Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 1))
                    End If

                    If nImageID_2(ViewerEins + 2) Then
                        Viewer4.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 2))
                    End If

                ElseIf MyRaster = 6 Then
                    If nImageID_2(ViewerEins - 1) Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_2(ViewerEins - 1))

                    End If

                    If nImageID_2(ViewerEins) Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_2(ViewerEins))
                    End If

                    If nImageID_2(ViewerEins + 1) Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 1))
                    End If

                    If nImageID_2(ViewerEins + 2) Then
                        Viewer4.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 2))
                    End If

                    If nImageID_2(ViewerEins + 3) Then
                        Viewer5.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 3))
                    End If

                    If nImageID_2(ViewerEins + 4) Then
                        Viewer6.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 4))
                    End If


                ElseIf MyRaster = 9 Then
                    ' Example: grid 9 with ViewerEins 10 reads indices 9 to 17 into Viewer1 to
                    ' Viewer9.
                    If nImageID_2(ViewerEins - 1) Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_2(ViewerEins - 1))

                    End If

                    If nImageID_2(ViewerEins) Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_2(ViewerEins))
                    End If

                    If nImageID_2(ViewerEins + 1) Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 1))
                    End If

                    If nImageID_2(ViewerEins + 2) Then
                        Viewer4.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 2))
                    End If

                    If nImageID_2(ViewerEins + 3) Then
                        Viewer5.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 3))
                    End If

                    If nImageID_2(ViewerEins + 4) Then
                        Viewer6.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 4))
                    End If

                    If nImageID_2(ViewerEins + 5) Then
                        Viewer7.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 5))
                    End If

                    If nImageID_2(ViewerEins + 6) Then
                        Viewer8.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 6))
                    End If

                    If nImageID_2(ViewerEins + 7) Then
                        Viewer9.DisplayFromGdPictureImage(nImageID_2(ViewerEins + 7))
                    End If
                End If


                ' For images the page count is the number of nonzero IDs among indices 0 to 199,
                ' so nImageID_2 must hold at least 200 elements. Gaps count the same as contiguous
                ' entries: IDs at indices 0, 1 and 5 give 3.
                Seitenanzahl = 0
                For iCount As Integer = 0 To 199
                    If nImageID_2(iCount) Then
                        Seitenanzahl += 1
                    End If
                Next

            End If

            ' The label shows the first and last visible page and the total. The last page is
            ' ViewerEins + LetztesRaster - 1, capped at Seitenanzahl, and single view shows only
            ' the first page.
            If Seitenanzahl = 0 Then
                Label4.Text = "Kein Inhalt"
            ElseIf ViewerEins + LetztesRaster - 1 > Seitenanzahl Then
                If MyRaster = 1 Then
                    Label4.Text = ViewerEins & " von " & Seitenanzahl
                Else
                    Label4.Text = ViewerEins & "-" & Seitenanzahl & " von " & Seitenanzahl
                End If
            Else

                If MyRaster = 1 Then
                    Label4.Text = ViewerEins & " von " & Seitenanzahl
                Else
                    ' Example: 8 pages, grid 4 and ViewerEins 1 give "1-4 von 8".
                    Label4.Text = ViewerEins & "-" & ViewerEins + LetztesRaster - 1 & " von " & Seitenanzahl
                End If
            End If

            ' Every viewer in a grid gets the same size: the panel's width and height divided by
            ' the grid's factors, minus 9 pixels. The factors are 2 by 1, 3 by 1, 2 by 2, 3 by 2
            ' and 3 by 3. Sizes are always assigned before the viewers are made visible.
            If MyRaster = 1 Then
                Viewer1.Width = FlowPanel.Width - 9
                Viewer1.Height = FlowPanel.Height - 9
                Viewer1.ZoomMode = ViewerZoomMode.ZoomModeWidthViewer
                Viewer1.Visible = True
                ' Single view additionally zooms the page to the viewer's width and sets the
                ' vertical scroll bar to position 1.
                Viewer1.SetVScrollBarPosition(1)

            ElseIf MyRaster = 2 Then

                ' The "/" operator yields a Double, which is converted to the Integer Width on
                ' assignment with round-half-to-even. For a panel 901 pixels wide, 901 / 2 - 9 =
                ' 441.5, which becomes 442.
                Viewer1.Width = FlowPanel.Width / 2 - 9
                Viewer1.Height = FlowPanel.Height - 9

                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height

                Viewer1.Visible = True
                Viewer2.Visible = True
            ElseIf MyRaster = 3 Then

                Viewer1.Width = FlowPanel.Width / 3 - 9
                Viewer1.Height = FlowPanel.Height - 9

                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height

                Viewer3.Width = Viewer1.Width
                Viewer3.Height = Viewer1.Height

                Viewer1.Visible = True
                Viewer2.Visible = True
                Viewer3.Visible = True
            ElseIf MyRaster = 4 Then

                Viewer1.Width = FlowPanel.Width / 2 - 9
                Viewer1.Height = FlowPanel.Height / 2 - 9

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
            ElseIf MyRaster = 6 Then

                Viewer1.Width = FlowPanel.Width / 3 - 9
                Viewer1.Height = FlowPanel.Height / 2 - 9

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
            ElseIf MyRaster = 9 Then

                ' Example: a 900 by 600 panel gives each of the nine viewers 291 by 191 pixels.
                Viewer1.Width = FlowPanel.Width / 3 - 9
                Viewer1.Height = FlowPanel.Height / 3 - 9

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
            End If


            '-------------------------------------------------------------------------------------------------------
            '10.03.2017
            For Each frm As Form In My.Application.OpenForms

                ' Each open form with one of these names gets the grid written to the registry
                ' under "Konfiguration" and copied into its matching setting field, so the choice
                ' is stored per form. If several of these forms are open at once, each one's
                ' setting is written in the same call.
                If frm.Name = "frmScannen" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Scan", LetztesRaster, Programmabschnitt.Allgemein)
                    AnzeigeRasterScan = LetztesRaster

                ElseIf frm.Name = "frmArchiv" Then

                    If Flag = "" Then
                        Flag = LastFlag
                    End If

                    If Flag = "D" Then

                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Dokumente", LetztesRaster, Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Dokumente = LetztesRaster

                    ElseIf Flag = "B" Then

                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Video", LetztesRaster, Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Video = LetztesRaster

                    ElseIf Flag = "S" Then

                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_ScreenShot", LetztesRaster, Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_ScreenShot = LetztesRaster

                    ElseIf Flag = "P" Then

                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Photo", LetztesRaster, Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Photo = LetztesRaster

                    ElseIf Flag = "I" Then

                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Image", LetztesRaster, Programmabschnitt.Allgemein)
                        AnzeigeRasterArchiv_Image = LetztesRaster

                    End If

                    LastFlag = Flag
                ElseIf frm.Name = "frmVideo" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Video", LetztesRaster, Programmabschnitt.Allgemein)
                    AnzeigeRasterVideo = LetztesRaster

                ElseIf frm.Name = "frmFax" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Fax", LetztesRaster, Programmabschnitt.Allgemein)
                    AnzeigeRasterFax = LetztesRaster

                ElseIf frm.Name = "frmScreenShot" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_ScreenShot", LetztesRaster, Programmabschnitt.Allgemein)
                    AnzeigeRasterScreenShot = LetztesRaster

                ElseIf frm.Name = "frmPhoto" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Photo", LetztesRaster, Programmabschnitt.Allgemein)
                    AnzeigeRasterPhoto = LetztesRaster

                ElseIf frm.Name = "frmImage" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Image", LetztesRaster, Programmabschnitt.Allgemein)
                    AnzeigeRasterImage = LetztesRaster

                End If

            Next
            '-------------------------------------------------------------------------------------------------------


            SetzeFarbeKästchen()

        Next

    End Function

#End Region

End Class
