' Lays out a grid of up to nine GdPicture viewers in the left viewer control and fills them with
' consecutive pages. Pages come from the shared GdPicturePDF document, or from the nImageID_1
' array of image IDs when that document has no pages. SetRaster takes the cell count and sets the
' right-click options. It then hides every viewer, loads pages starting at ViewerEins, writes the
' page-range text into Label4, and sizes and shows the needed cells. Last, it saves the grid size
' in the registry and in a module variable for each known form that is open. The PDF object, image
' ID array, ViewerEins, Seitenanzahl, LetztesRaster and LastFlag are class state that this method
' reads and updates.
Imports System.Convert
Imports SeldeLin.modDatensicherheit
Imports SeldeLin.modErrorLogging
Imports SeldeLin.modRegistryWork
Imports System.IO.File
Imports System.IO.Directory
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports SeldeLin.Common.Datenbank.DB_Framework
Imports SeldeLin.Common
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Globalization.DateTimeFormatInfo
Imports Microsoft.VisualBasic.FileIO
Imports GdPicture12
Imports GdPicturePDF12
Imports ComponentPro.Mail
Partial Public Class ucViewerLeft
    Inherits UserControl

    ''' <summary>
    ''' MyRaster is the number of cells. Only 1, 2, 3, 4, 6 and 9 fill, size or show viewers. Any
    ''' other value still updates the right-click options, the label and the saved setting, but all
    ''' nine viewers stay hidden. Flag selects the archive category when frmArchiv is open; an empty
    ''' Flag reuses the category from the previous call.
    ''' </summary>
    Public Function SetRaster(ByVal MyRaster As Int32, Optional ByVal Flag As String = "") As Boolean

        ' The right-click options depend on grid versus single view and on whether the PDF has
        ' pages. In a grid, all six flags are False except the sixth, which is True only when the
        ' PDF has no pages. In single view (any value of 1 or less), all are True without PDF
        ' pages; with PDF pages the fourth and sixth are False.
        If MyRaster > 1 Then
            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False, True)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(False, False, False, False, False, False)
            End If
        Else

            If oGDPicturePDFucViewerLeft.GetPageCount() = 0 Then
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, True, True, True)
            Else
                SetzeVerfuegbareOptionFuerRechteMaustaste(True, True, True, False, True, False)
            End If


        End If

        ' This is set before the loop because the label range and the registry writes below use
        ' LetztesRaster, not MyRaster. The value stays in class state after the call.
        LetztesRaster = MyRaster

        Dim i As Integer = 0

        ' Both passes run the same steps with the same inputs. Only the no-content exit ends the
        ' method during the first pass.
        For i = 0 To 1

            ' ViewerEins is the 1-based page shown in Viewer1. A value of 0 is treated as page 1,
            ' so the image index ViewerEins - 1 used below never drops below 0.
            If ViewerEins = 0 Then ViewerEins = 1

            'Prüfen ob überhaupt Inhalt am Bildschirm anzeigen 
            If (nImageID_1(0) Or oGDPicturePDFucViewerLeft.GetPageCount()) = 0 Then

                ' The bitwise Or of image slot 0 and the PDF page count is 0 only when both are 0.
                ' Image slots after slot 0 are not checked. On this exit the viewers keep their
                ' current visibility and content, because hiding and clearing happen only after
                ' this test.
                Label4.Text = "Kein Inhalt"
                Exit Function

            End If

            pnlVideo.Visible = VideoVorhanden

            ControlName = ""

            ' All nine viewers are hidden on every pass. The layout block further down shows only
            ' as many as the grid needs, so cells left over from a larger previous grid disappear.
            Viewer1.Visible = False
            Viewer2.Visible = False
            Viewer3.Visible = False
            Viewer4.Visible = False
            Viewer5.Visible = False
            Viewer6.Visible = False
            Viewer7.Visible = False
            Viewer8.Visible = False
            Viewer9.Visible = False

            DoAnnBurn()

            ClearViewer()

            ' PDF mode is used whenever the document has pages. The image array is used only when
            ' the document is empty.
            If oGDPicturePDFucViewerLeft.GetPageCount() <> 0 Then

                Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                ' In PDF mode the page count for the label is the document's page count.
                Seitenanzahl = oGDPicturePDFucViewerLeft.GetPageCount()

                If MyRaster = 1 Then

                    ' Viewer1 loads page ViewerEins without a range check, so ViewerEins must
                    ' already lie between 1 and the page count.
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                    Viewer1.DisplayPage(ViewerEins)

                ElseIf MyRaster = 2 Then

                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                    Viewer1.DisplayPage(ViewerEins)

                    ' Each further cell shows the next page only if that page exists; otherwise
                    ' the cell is cleared, so no stale page from an earlier call stays visible.
                    If (ViewerEins + 1) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                ElseIf MyRaster = 3 Then
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                    Viewer1.DisplayPage(ViewerEins)

                    If (ViewerEins + 1) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If (ViewerEins + 2) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                ElseIf MyRaster = 4 Then

                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                    Viewer1.DisplayPage(ViewerEins)

                    If (ViewerEins + 1) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If (ViewerEins + 2) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                    If (ViewerEins + 3) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If

                ElseIf MyRaster = 6 Then

                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                    Viewer1.DisplayPage(ViewerEins)

                    If (ViewerEins + 1) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If (ViewerEins + 2) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                    If (ViewerEins + 3) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If

                    If (ViewerEins + 4) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer5.DisplayPage(ViewerEins + 4)
                    Else
                        Viewer5.Clear()
                    End If

                    If (ViewerEins + 5) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer6.DisplayPage(ViewerEins + 5)
                    Else
                        Viewer6.Clear()
                    End If

                ElseIf MyRaster = 9 Then

                    ' Cell k shows page ViewerEins + k - 1. Example: a 9-cell grid with ViewerEins
                    ' = 5 and 10 pages. Viewer1 to Viewer6 show pages 5 to 10, and Viewer7 to
                    ' Viewer9 are cleared because 5 + 6 = 11 is greater than 10.
                    Viewer1.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                    Viewer1.DisplayPage(ViewerEins)

                    If (ViewerEins + 1) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer2.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer2.DisplayPage(ViewerEins + 1)
                    Else
                        Viewer2.Clear()
                    End If

                    If (ViewerEins + 2) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer3.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer3.DisplayPage(ViewerEins + 2)
                    Else
                        Viewer3.Clear()
                    End If

                    If (ViewerEins + 3) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer4.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer4.DisplayPage(ViewerEins + 3)
                    Else
                        Viewer4.Clear()
                    End If

                    If (ViewerEins + 4) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer5.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer5.DisplayPage(ViewerEins + 4)
                    Else
                        Viewer5.Clear()
                    End If

                    If (ViewerEins + 5) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer6.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer6.DisplayPage(ViewerEins + 5)
                    Else
                        Viewer6.Clear()
                    End If

                    If (ViewerEins + 6) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer7.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer7.DisplayPage(ViewerEins + 6)
                    Else
                        Viewer7.Clear()
                    End If

                    If (ViewerEins + 7) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer8.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer8.DisplayPage(ViewerEins + 7)
                    Else
                        Viewer8.Clear()
                    End If

                    If (ViewerEins + 8) <= oGDPicturePDFucViewerLeft.GetPageCount() Then
                        Viewer9.DisplayFromGdPicturePDF(oGDPicturePDFucViewerLeft)
                        Viewer9.DisplayPage(ViewerEins + 8)
                    Else
                        Viewer9.Clear()
                    End If

                End If

            Else

                ' In image mode nImageID_1 is 0-based while ViewerEins is 1-based. Viewer1
                ' therefore reads slot ViewerEins - 1, and cell k reads slot ViewerEins + k - 2. A
                ' slot holding 0 counts as empty; that viewer is not loaded here and is not
                ' cleared, unlike in the PDF branch.
                If MyRaster = 1 Then
                    If nImageID_1(ViewerEins - 1) <> 0 Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_1(ViewerEins - 1))
                    End If
                    If nImageID_1(ViewerEins - 1) <> 0 Then
                        ' This text uses the Seitenanzahl left from before the recount below.
                        ' Label4 is written again after both branches.
                        Label4.Text = "1 von " & Seitenanzahl
                    Else
                        Label4.Text = "0 von 0"
                    End If

                ElseIf MyRaster = 2 Then
                    If nImageID_1(ViewerEins - 1) <> 0 Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_1(ViewerEins - 1))
                    End If
                    If nImageID_1(ViewerEins) <> 0 Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_1(ViewerEins))
                    End If

                ElseIf MyRaster = 3 Then
                    If nImageID_1(ViewerEins - 1) <> 0 Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_1(ViewerEins - 1))
                    End If
                    If nImageID_1(ViewerEins) <> 0 Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_1(ViewerEins))
                    End If
                    If nImageID_1(ViewerEins + 1) <> 0 Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 1))
                    End If

                ElseIf MyRaster = 4 Then
                    If nImageID_1(ViewerEins - 1) <> 0 Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_1(ViewerEins - 1))
                    End If
                    If nImageID_1(ViewerEins) <> 0 Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_1(ViewerEins))
                    End If
                    If nImageID_1(ViewerEins + 1) <> 0 Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 1))
                    End If
                    If nImageID_1(ViewerEins + 2) <> 0 Then
                        Viewer4.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 2))
                    End If

                ElseIf MyRaster = 6 Then
                    If nImageID_1(ViewerEins - 1) <> 0 Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_1(ViewerEins - 1))
                    End If
                    If nImageID_1(ViewerEins) <> 0 Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_1(ViewerEins))
                    End If
                    If nImageID_1(ViewerEins + 1) <> 0 Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 1))
                    End If
                    If nImageID_1(ViewerEins + 2) <> 0 Then
                        Viewer4.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 2))
                    End If
                    If nImageID_1(ViewerEins + 3) <> 0 Then
                        Viewer5.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 3))
                    End If
                    If nImageID_1(ViewerEins + 4) <> 0 Then
                        Viewer6.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 4))
                    End If

                ElseIf MyRaster = 9 Then
                    ' Example: with ViewerEins = 1, the nine cells read slots 0 through 8. With
                    ' ViewerEins = 3, they read slots 2 through 10.
                    If nImageID_1(ViewerEins - 1) <> 0 Then
                        Viewer1.DisplayFromGdPictureImage(nImageID_1(ViewerEins - 1))
                    End If
                    If nImageID_1(ViewerEins) <> 0 Then
                        Viewer2.DisplayFromGdPictureImage(nImageID_1(ViewerEins))
                    End If
                    If nImageID_1(ViewerEins + 1) <> 0 Then
                        Viewer3.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 1))
                    End If
                    If nImageID_1(ViewerEins + 2) <> 0 Then
                        Viewer4.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 2))
                    End If
                    If nImageID_1(ViewerEins + 3) <> 0 Then
                        Viewer5.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 3))
                    End If

                    If nImageID_1(ViewerEins + 4) <> 0 Then
                        Viewer6.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 4))
                    End If
                    If nImageID_1(ViewerEins + 5) <> 0 Then
                        Viewer7.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 5))
                    End If
                    If nImageID_1(ViewerEins + 6) <> 0 Then
                        Viewer8.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 6))
                    End If
                    If nImageID_1(ViewerEins + 7) <> 0 Then
                        Viewer9.DisplayFromGdPictureImage(nImageID_1(ViewerEins + 7))
                    End If
                End If


                ' In image mode the page count is the number of non-zero IDs in slots 0 to 199, no
                ' matter where they sit. For example, IDs in slots 0, 1 and 5 give 3, even though
                ' the grid reads slots by position.
                Seitenanzahl = 0
                For C1% = 0 To 199
                    If nImageID_1(C1%) <> 0 Then
                        Seitenanzahl = Seitenanzahl + 1
                    End If
                Next


            End If
            ' The label is built from Seitenanzahl and LetztesRaster for either mode. Single view
            ' shows one page number; a grid shows a from-to range.
            If Seitenanzahl = 0 Then
                Label4.Text = "Kein Inhalt"
            ElseIf (ViewerEins + LetztesRaster - 1) > Seitenanzahl Then
                If MyRaster = 1 Then
                    Label4.Text = ViewerEins & " von " & Seitenanzahl
                Else
                    Label4.Text = ViewerEins & "-" & Seitenanzahl & " von " & Seitenanzahl
                End If
            Else
                If MyRaster = 1 Then
                    Label4.Text = ViewerEins & " von " & Seitenanzahl
                Else
                    ' Otherwise the full grid range is shown. Example: ViewerEins = 1, 4 cells, 10
                    ' pages gives "1-4 von 10".
                    Label4.Text = ViewerEins & "-" & ViewerEins + LetztesRaster - 1 & " von " & Seitenanzahl
                End If
            End If

            ' Single view fills the panel less 9 pixels in each direction. It is the only layout
            ' that sets a zoom mode and resets the vertical scroll position. Grid cells keep
            ' whatever zoom their viewers already have.
            If MyRaster = 1 Then
                Viewer1.Width = FlowPanel.Width - 9
                Viewer1.Height = FlowPanel.Height - 9
                Viewer1.ZoomMode = ViewerZoomMode.ViewerZoomModeFitToViewerWidth

                Viewer1.Visible = True
                Viewer1.SetVScrollBarPosition(1)

            ElseIf MyRaster = 2 Then
                ' Cells are sized as columns by rows: 2 is 2×1, 3 is 3×1, 4 is 2×2, 6 is 3×2 and 9
                ' is 3×3. Each cell gets 9 pixels less than its share. The other viewers copy
                ' Viewer1's size, so every visible cell matches.
                Viewer1.Width = FlowPanel.Width / 2 - 9
                Viewer1.Height = FlowPanel.Height - 9
                Viewer2.Width = Viewer1.Width
                Viewer2.Height = Viewer1.Height
                Viewer1.Visible = True
                Viewer2.Visible = True

            ElseIf MyRaster = 3 Then
                ' The / operator gives a Double, which is rounded when stored in the Integer size.
                ' Example: a panel width of 1000 in three columns gives 1000 / 3 - 9 = 324.33,
                ' stored as 324.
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

            Dim frmkey As Form

            ' Every open form is checked, not just the first match. If several of the listed forms
            ' are open, each one's setting is written through aRegWrite under "Konfiguration" and
            ' copied to its module variable, all with the same grid size.
            For Each frmkey In My.Application.OpenForms
                If frmkey.Name = "frmScannen" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Scan", LetztesRaster)
                    AnzeigeRasterScan = LetztesRaster

                ElseIf frmkey.Name = "frmArchiv" Then

                    ' An empty Flag falls back to the category from the previous call. Because
                    ' Flag itself is reassigned here, the second pass uses the same category.
                    If Flag = "" Then Flag = LastFlag

                    ' Each archive category (D, B, S, P, I) keeps its own saved grid size. Any
                    ' other letter writes nothing.
                    If Flag = "D" Then
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Dokumente", LetztesRaster)
                        AnzeigeRasterArchiv_Dokumente = LetztesRaster
                    ElseIf Flag = "B" Then
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Video", LetztesRaster)
                        AnzeigeRasterArchiv_Video = LetztesRaster
                    ElseIf Flag = "S" Then
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_ScreenShot", LetztesRaster)
                        AnzeigeRasterArchiv_ScreenShot = LetztesRaster
                    ElseIf Flag = "P" Then
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Photo", LetztesRaster)
                        AnzeigeRasterArchiv_Photo = LetztesRaster
                    ElseIf Flag = "I" Then
                        aRegWrite("Konfiguration", "Anzeigeraster_Archiv_Image", LetztesRaster)
                        AnzeigeRasterArchiv_Image = LetztesRaster
                    End If

                    ' The flag is remembered even when it matched no category, so a later call
                    ' without a flag again writes nothing for frmArchiv.
                    LastFlag = Flag


                ElseIf frmkey.Name = "frmVideo" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Video", LetztesRaster)
                    AnzeigeRasterVideo = LetztesRaster

                ElseIf frmkey.Name = "frmFax" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Fax", LetztesRaster)
                    AnzeigeRasterFax = LetztesRaster

                ElseIf frmkey.Name = "frmScreenShot" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_ScreenShot", LetztesRaster)
                    AnzeigeRasterScreenShot = LetztesRaster

                ElseIf frmkey.Name = "frmPhoto" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Photo", LetztesRaster)
                    AnzeigeRasterPhoto = LetztesRaster

                ElseIf frmkey.Name = "frmImage" Then

                    aRegWrite("Konfiguration", "Anzeigeraster_Image", LetztesRaster)
                    AnzeigeRasterImage = LetztesRaster

                End If
            Next

            ' This runs at the end of each pass, after the visible cells, the label and the saved
            ' grid size are updated.
            SetzteFarbeKästchen()

        Next 'Loop 2x wegen Wechsel zwischen Raster und Einzelseite, sonst werden die Buttons nicht richtig geschaltet

    End Function

End Class
