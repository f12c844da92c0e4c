' Reads fixed data from a scanned letter with Tesseract OCR and transfers it into the
' documentation and patient-contact controls. OCR_Erkennedaten recognises the top third of the
' image and picks the first configuration row in dt_OCRKonfig whose keyword occurs in that text.
' It then fills the shared OCRDaten fields either with literal values from that row or with OCR
' results from regions the row describes. OCR_LadeDaten must run afterwards: it acts only when
' OCRDaten.OCR_Erfolgreich is set, fills the document fields and then searches dt_ELPatDaten for
' the patient with progressively looser filters. The two filter helpers escape values placed
' inside DataView filter strings.
Imports System.IO
Module OCRErkennung

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted DataView filter literal;
    ''' appending "" turns Nothing into an empty string.
    ''' </summary>
    Private Function FilterText(ByVal Wert As String) As String
        Return Replace(Wert & "", "'", "''")
    End Function

    ''' <summary>
    ''' Escapes a value for a LIKE pattern by wrapping the wildcard and bracket characters in
    ''' brackets so they match literally, and doubles quotes. For O'Ne*l the result is O''Ne[*]l, to
    ''' which callers then append their own trailing * wildcard.
    ''' </summary>
    Private Function FilterLike(ByVal Wert As String) As String
        Dim Ergebnis As String = ""
        For Each Zeichen As Char In Wert & ""
            Select Case Zeichen
                Case "*"c, "%"c, "["c, "]"c
                    Ergebnis &= "[" & Zeichen & "]"
                Case "'"c
                    Ergebnis &= "''"
                Case Else
                    Ergebnis &= Zeichen
            End Select
        Next
        Return Ergebnis
    End Function

    ''' <summary>
    ''' Does nothing unless OCR_Erkennedaten marked the last recognition successful. Clears the
    ''' documentation control first, so fields not supplied by the OCR data end up empty instead of
    ''' keeping the previous document's values.
    ''' </summary>
    Public Sub OCR_LadeDaten(ByVal ControlKontakt As ucPatientenkontakt, ByVal ControlDoku As ucDokumentation)
        If OCRDaten.OCR_Erfolgreich = True Then
            ControlDoku.ClearAll()
            Try
                ' Only a value IsDate accepts is copied, and both Text and Value of the date box
                ' are set; any failure leaves the cleared date in place.
                If IsDate(OCRDaten.OCR_Briefdatum) Then
                    ControlDoku.txtDatum.Text = OCRDaten.OCR_Briefdatum
                    ControlDoku.txtDatum.Value = CDate(OCRDaten.OCR_Briefdatum)
                End If

            Catch
            End Try
            ControlDoku.txtNotiz.Text = OCRDaten.OCR_Notiz
            ControlDoku.cboStichwort.Text = OCRDaten.OCR_Beschriftung
            ' The mailbox list arrives as a tilde-separated string. Every list entry equal to one
            ' of the first 51 parts (indexes 0 to 50) is checked, and entries already checked stay
            ' checked.
            Dim ArrPostf() As String = Split(OCRDaten.OCR_Postfächer, "~")
            Try
                For i As Integer = 0 To ControlDoku.cboPostfach.Items.Count - 1
                    For e As Integer = 0 To Math.Min(50, UBound(ArrPostf))
                        If ControlDoku.cboPostfach.Items.Item(i) = ArrPostf(e) Then
                            ControlDoku.cboPostfach.SetItemCheckState(i, Windows.Forms.CheckState.Checked)
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try
            ControlKontakt.SelectTab(ucPatientenkontakt.MyTabPage.Patient)

            Dim vornamevar$
            Dim dataViewpat As DataView = New DataView(dt_ELPatDaten)
            ' Without a recognised name no patient search runs, and the document fields filled
            ' above remain.
            If Not OCRDaten.OCR_Patientenname = "" Then

                Dim nachnamevar$
                ' Splits at the first comma, else at the first space; text after the separator
                ' becomes vornamevar and text before it nachnamevar. Müller, Hans gives Right(12 -
                ' 7 = 5) = " Hans", trimmed to Hans, and Left(6) = Müller. Hans Müller gives
                ' vornamevar Müller and nachnamevar Hans, which the swapped filters below handle.
                ' With no separator vornamevar stays Nothing, which VB compares equal to an empty
                ' string.
                If InStr(OCRDaten.OCR_Patientenname, ",") > 0 Then
                    vornamevar = Trim(Microsoft.VisualBasic.Right(OCRDaten.OCR_Patientenname, (Len(OCRDaten.OCR_Patientenname) - InStr(OCRDaten.OCR_Patientenname, ","))))
                    nachnamevar = Left(OCRDaten.OCR_Patientenname, InStr(OCRDaten.OCR_Patientenname, ",") - 1)
                Else
                    If InStr(OCRDaten.OCR_Patientenname, " ") > 0 Then
                        vornamevar = Trim(Microsoft.VisualBasic.Right(OCRDaten.OCR_Patientenname, (Len(OCRDaten.OCR_Patientenname) - InStr(OCRDaten.OCR_Patientenname, " "))))
                        nachnamevar = Left(OCRDaten.OCR_Patientenname, InStr(OCRDaten.OCR_Patientenname, " ") - 1)
                    Else
                        nachnamevar = OCRDaten.OCR_Patientenname
                    End If
                End If
                Try

                    ' Filters are tried from strictest to loosest, and the first one returning a
                    ' row jumps to lsuche. Each name pair is also tried with the two parts
                    ' swapped, because the split above cannot tell which order the letter used.
                    ' The birth date must equal the OCR text exactly as stored in PV__GEB.
                    If IsDate(OCRDaten.OCR_Geburtsdatum) And Not vornamevar = "" And Not nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_Name LIKE '" & FilterLike(nachnamevar) & "*' AND PV_VORN LIKE '" & FilterLike(vornamevar) & "*' AND PV__GEB='" & FilterText(OCRDaten.OCR_Geburtsdatum) & "'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If

                    If IsDate(OCRDaten.OCR_Geburtsdatum) And Not vornamevar = "" And Not nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_Name LIKE '" & FilterLike(vornamevar) & "*' AND PV_VORN LIKE '" & FilterLike(nachnamevar) & "*' AND PV__GEB='" & FilterText(OCRDaten.OCR_Geburtsdatum) & "'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If
                    ' With only one name part available, that part is tried against the first name
                    ' and then against the surname, still combined with the birth date.
                    If IsDate(OCRDaten.OCR_Geburtsdatum) And Not vornamevar = "" And nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_VORN LIKE '" & FilterLike(vornamevar) & "*' AND PV__GEB='" & FilterText(OCRDaten.OCR_Geburtsdatum) & "'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If
                    If IsDate(OCRDaten.OCR_Geburtsdatum) And Not vornamevar = "" And nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_Name LIKE '" & FilterLike(vornamevar) & "*' AND PV__GEB='" & FilterText(OCRDaten.OCR_Geburtsdatum) & "'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If
                    If IsDate(OCRDaten.OCR_Geburtsdatum) And vornamevar = "" And Not nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_VORN LIKE '" & FilterLike(nachnamevar) & "*' AND PV__GEB='" & FilterText(OCRDaten.OCR_Geburtsdatum) & "'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If
                    If IsDate(OCRDaten.OCR_Geburtsdatum) And vornamevar = "" And Not nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_Name LIKE '" & FilterLike(nachnamevar) & "*' AND PV__GEB='" & FilterText(OCRDaten.OCR_Geburtsdatum) & "'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If
                    ' Name-only matches come after every birth-date combination, so a date match
                    ' is preferred whenever one exists.
                    If Not vornamevar = "" And Not nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_Name LIKE '" & FilterLike(nachnamevar) & "*' AND PV_VORN LIKE '" & FilterLike(vornamevar) & "*'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If
                    If Not vornamevar = "" And Not nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV_Name LIKE '" & FilterLike(vornamevar) & "*' AND PV_VORN LIKE '" & FilterLike(nachnamevar) & "*'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If
                    ' Birth date alone is used only when no name part could be extracted.
                    If IsDate(OCRDaten.OCR_Geburtsdatum) And vornamevar = "" And nachnamevar = "" Then
                        dataViewpat.RowFilter = "PV__GEB='" & FilterText(OCRDaten.OCR_Geburtsdatum) & "'"

                        If dataViewpat.Count > 0 Then
                            GoTo lsuche
                        End If
                    End If

                Catch
                End Try


                ' Reached when no filter found a row or a filter raised an error, leaving the
                ' patient selection unchanged.
                Exit Sub
lsuche:
                ' Only the first matching row is used even when several patients match. Columns 0
                ' to 6 are read by position, so dt_ELPatDaten must keep the order number, first
                ' name, surname, street, postal code, town, birth date. CInt followed by CStr
                ' normalises the number, e.g. 00042 becomes 42.
                CurrentPatNr = CStr(CInt(dataViewpat.Item(0).Item(0)))

                Patient1.PatientenNummer = CStr(CInt(dataViewpat.Item(0).Item(0)))
                Patient1.Vorname = Trim(dataViewpat.Item(0).Item(1))
                Patient1.Nachname = Trim(dataViewpat.Item(0).Item(2))
                Patient1.Straße = Trim(dataViewpat.Item(0).Item(3))
                Patient1.Postleitzahl = Trim(dataViewpat.Item(0).Item(4))
                Patient1.Ort = Trim(dataViewpat.Item(0).Item(5))
                Patient1.Geburtsdatum = Trim(dataViewpat.Item(0).Item(6))
                Patient1.Mandant = dbMandant
                ControlKontakt.LoadPat()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets every OCRDaten field and the success flag before anything else. A missing image or no
    ''' matching configuration row therefore leaves empty values and OCR_Erfolgreich False for
    ''' OCR_LadeDaten.
    ''' </summary>
    Public Sub OCR_Erkennedaten()
        Dim lbrief$
        Dim dataView As DataView = New DataView(dt_OCRKonfig)

        Dim datcontkt As DataView = New DataView(dt_Kontakte)
        OCRDaten.OCR_Beschriftung = ""
        OCRDaten.OCR_Briefdatum = ""
        OCRDaten.OCR_Geburtsdatum = ""
        OCRDaten.OCR_Notiz = ""
        OCRDaten.OCR_Patientenname = ""
        OCRDaten.OCR_Postfächer = ""

        OCRDaten.OCR_Erfolgreich = False
        ' With an image ID of 0, nothing is recognised and nothing is released.
        If OCRImageID = 0 Then
            Exit Sub
        End If
        Try
            ' The engine is reinitialised and the region reset before each recognition, and
            ' cleared after it; every region read below repeats this sequence.
            oGdPictureImaging.OCRTesseractReinit()
            oGdPictureImaging.ResetROI()
            oGdPictureImaging.OCRTesseractSetOCRContext(GdPicture12.OCRContext.OCRContextDocument)
            ' Only the top third of the page is read for the keyword search. The region is given
            ' as left, top, width, height, and Int truncates the height, e.g. 3508 / 3 gives 1169.
            oGdPictureImaging.SetROI(0, 0, oGdPictureImaging.GetWidth(OCRImageID), Int(oGdPictureImaging.GetHeight(OCRImageID) / 3))
            ' Images not already 1 bit per pixel are binarised in place with Sauvola thresholding,
            ' so later region reads also work on the converted image.
            If oGdPictureImaging.GetPixelFormat(OCRImageID) <> Imaging.PixelFormat.Format1bppIndexed Then
                oGdPictureImaging.ConvertTo1BppSauvola(OCRImageID, 0.12, 10, 4)
            End If

            ' German language data is loaded from the OCR folder below the application's start
            ' directory.
            lbrief = oGdPictureImaging.OCRTesseractDoOCR(OCRImageID, ("deu"), Application.StartupPath & "\OCR")
            oGdPictureImaging.OCRTesseractClear()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            ' Rows are checked in DataView order. The first row whose column 2 text occurs in the
            ' recognised text, ignoring case, is the only one applied; Exit For below stops the
            ' search.
            For i As Integer = 0 To dataView.Count - 1

                If InStr(LCase(lbrief), LCase(dataView.Item(i).Row.Item(2))) > 0 Then
                    ' Column 10 holds the tilde-separated mailbox list that OCR_LadeDaten later
                    ' checks.
                    OCRDaten.OCR_Postfächer = dataView.Item(i).Row.Item(10)
                    ' A value of the form ox:left:top:width:height:xo describes a region to read;
                    ' splitting at colons gives ox at index 0, the four numbers at 1 to 4 and xo
                    ' at 5. For ox:100:200:800:60:xo the region starts at 100,200 and is 800 wide
                    ' and 60 high. Any other value is used as a literal. Reading a region
                    ' overwrites lbrief, which no longer matters because no further keyword
                    ' comparison happens once a row matched.
                    If Left(dataView.Item(i).Row.Item(7), 3) = "ox:" And Right(dataView.Item(i).Row.Item(7), 3) = ":xo" Then
                        Dim arrText() As String = Split(dataView.Item(i).Row.Item(7), ":")
                        oGdPictureImaging.OCRTesseractReinit()
                        oGdPictureImaging.ResetROI()
                        oGdPictureImaging.OCRTesseractSetOCRContext(GdPicture12.OCRContext.OCRContextDocument)
                        oGdPictureImaging.SetROI(arrText(1), arrText(2), arrText(3), arrText(4))
                        lbrief = oGdPictureImaging.OCRTesseractDoOCR(OCRImageID, ("deu"), Path.Combine(Application.StartupPath, "OCR"))
                        oGdPictureImaging.OCRTesseractClear()
                        ' Texts shorter than 9 characters are ignored. Otherwise everything before
                        ' the first digit is dropped, then characters are removed from the end
                        ' until IsDate accepts the rest, which is reformatted with dots. Datum:
                        ' 12.03.2021 Seite 1 becomes 12.03.2021 Seite 1 and then shrinks to a
                        ' parseable date. If no digit or date is found, OCR_Briefdatum stays
                        ' empty.
                        If lbrief.Length >= 9 Then
                            Try
                                For i2 As Integer = 1 To lbrief.Length
                                    If Asc(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(lbrief, i2), 1)) > 47 And Asc(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(lbrief, i2), 1)) < 58 Then
                                        lbrief = Microsoft.VisualBasic.Right(lbrief, Len(lbrief) - i2 + 1)
                                        For i1 As Integer = 1 To lbrief.Length
                                            If IsDate(Microsoft.VisualBasic.Left(lbrief, Len(lbrief) - i1 + 1)) Then
                                                lbrief = Microsoft.VisualBasic.Left(lbrief, Len(lbrief) - i1 + 1)
                                                lbrief = Format(CDate(lbrief), "dd.MM.yyy")
                                                OCRDaten.OCR_Briefdatum = lbrief
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                        End If
                    Else
                        ' A literal date value is taken only if it parses; otherwise the letter
                        ' date stays empty.
                        If IsDate(dataView.Item(i).Row.Item(7)) Then
                            OCRDaten.OCR_Briefdatum = dataView.Item(i).Row.Item(7)
                        End If
                    End If

                    If Left(dataView.Item(i).Row.Item(8), 3) = "ox:" And Right(dataView.Item(i).Row.Item(8), 3) = ":xo" Then
                        Dim arrText() As String = Split(dataView.Item(i).Row.Item(8), ":")
                        oGdPictureImaging.OCRTesseractReinit()
                        oGdPictureImaging.ResetROI()
                        oGdPictureImaging.OCRTesseractSetOCRContext(GdPicture12.OCRContext.OCRContextDocument)
                        oGdPictureImaging.SetROI(arrText(1), arrText(2), arrText(3), arrText(4))
                        lbrief = oGdPictureImaging.OCRTesseractDoOCR(OCRImageID, ("deu"), Application.StartupPath & "\OCR")
                        oGdPictureImaging.OCRTesseractClear()
                        ' The raw OCR text is stored unchanged as the keyword caption, without
                        ' trimming.
                        OCRDaten.OCR_Beschriftung = lbrief
                    Else
                        OCRDaten.OCR_Beschriftung = dataView.Item(i).Row.Item(8)
                    End If

                    If Left(dataView.Item(i).Row.Item(9), 3) = "ox:" And Right(dataView.Item(i).Row.Item(9), 3) = ":xo" Then
                        Dim arrText() As String = Split(dataView.Item(i).Row.Item(9), ":")
                        oGdPictureImaging.OCRTesseractReinit()
                        oGdPictureImaging.ResetROI()
                        oGdPictureImaging.OCRTesseractSetOCRContext(GdPicture12.OCRContext.OCRContextDocument)
                        oGdPictureImaging.SetROI(arrText(1), arrText(2), arrText(3), arrText(4))
                        lbrief = oGdPictureImaging.OCRTesseractDoOCR(OCRImageID, ("deu"), Application.StartupPath & "\OCR")
                        oGdPictureImaging.OCRTesseractClear()
                        OCRDaten.OCR_Notiz = lbrief
                    Else
                        OCRDaten.OCR_Notiz = dataView.Item(i).Row.Item(9)
                    End If

                    ' Patient name (column 4) and birth date (column 6) are filled only from
                    ' regions; a literal value in these columns is ignored.
                    If Left(dataView.Item(i).Row.Item(4), 3) = "ox:" And Right(dataView.Item(i).Row.Item(4), 3) = ":xo" Then
                        Dim arrText() As String = Split(dataView.Item(i).Row.Item(4), ":")
                        oGdPictureImaging.OCRTesseractReinit()
                        oGdPictureImaging.ResetROI()
                        oGdPictureImaging.OCRTesseractSetOCRContext(GdPicture12.OCRContext.OCRContextDocument)
                        oGdPictureImaging.SetROI(arrText(1), arrText(2), arrText(3), arrText(4))
                        lbrief = oGdPictureImaging.OCRTesseractDoOCR(OCRImageID, ("deu"), Application.StartupPath & "\OCR")
                        oGdPictureImaging.OCRTesseractClear()
                        OCRDaten.OCR_Patientenname = lbrief
                    End If
                    If Left(dataView.Item(i).Row.Item(6), 3) = "ox:" And Right(dataView.Item(i).Row.Item(6), 3) = ":xo" Then
                        Dim arrText() As String = Split(dataView.Item(i).Row.Item(6), ":")
                        oGdPictureImaging.OCRTesseractReinit()
                        oGdPictureImaging.ResetROI()
                        oGdPictureImaging.OCRTesseractSetOCRContext(GdPicture12.OCRContext.OCRContextDocument)
                        oGdPictureImaging.SetROI(arrText(1), arrText(2), arrText(3), arrText(4))
                        lbrief = oGdPictureImaging.OCRTesseractDoOCR(OCRImageID, ("deu"), Application.StartupPath & "\OCR")
                        oGdPictureImaging.OCRTesseractClear()
                        OCRDaten.OCR_Geburtsdatum = lbrief
                    End If
                    ' Success is flagged even when region reads returned empty text, so
                    ' OCR_LadeDaten will still clear and refill the controls.
                    OCRDaten.OCR_Erfolgreich = True
                    Exit For
                End If
            Next
            ' The image is released after the loop and in the catch below, so once this method
            ' returns after recognition, OCRImageID refers to a released image.
            oGdPictureImaging.ReleaseGdPictureImage(OCRImageID)

        Catch
            oGdPictureImaging.ReleaseGdPictureImage(OCRImageID)
        End Try

    End Sub

End Module
