' Drives a photo window inside the MDI main form. It fills the thumbnail viewer thumb in three
' ways: from a folder picked in the file explorer control, from one of three configured favourite
' folders at load, or from DICOM files converted to temporary images. Whenever the thumbnails, the
' selected patient, the archive tab or the description change, DarfArchivieren and the tooltip
' helpers recompute which ribbon buttons on MDIform are enabled and what their tooltips say. The
' three navigation panels are coupled: the patient and documentation panels open together, and the
' explorer panel takes the opposite state.
Imports SeldeLin.Common.Daten
Imports GdPicture12
Imports Elegant.Ui
Public Class frmPhoto
    Sub fakeNew()
    End Sub

    ''' <summary>
    ''' Runs before Load, while thumb is still empty, so the archive button starts disabled;
    ''' MenuebandEnableStandard(False) also calls DarfArchivieren again.
    ''' </summary>
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Attaches the form to the main window and fills its client area, so the ribbon buttons
        ' toggled below belong to that same MDIform.
        Me.MdiParent = MDIform
        Me.Dock = DockStyle.Fill


        SetFavoritMenueBandEnable()
        MenuebandEnableStandard(False)
        DarfArchivieren()
        SetDarfArchivierenTooltips(True)
    End Sub
    ''' <summary>
    ''' Picks the start-up content from Einstellungen.Photo_Favorit_Beim_Start_Laden. Keines opens
    ''' only the explorer panel. Favorit1 to Favorit3 load that favourite folder if it exists and
    ''' open the patient and documentation panels instead. Any exception is swallowed, and
    ''' MultiSelect is then not switched on.
    ''' </summary>
    Private Sub frmPhoto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FileInfo As IO.FileInfo

        Try
            If Einstellungen.Photo_Favorit_Beim_Start_Laden = Photo_Favorit_Beim_Start_Laden.Keines Then
                Me.navBarDoku.Expanded = False
                Me.navBarPatient.Expanded = False
                Me.navBarExplorer.Expanded = True
            ElseIf Einstellungen.Photo_Favorit_Beim_Start_Laden = Photo_Favorit_Beim_Start_Laden.Favorit1 Then
                If IO.Directory.Exists(Einstellungen.Photo_Favorit1_Verzeichnis) Then
                    ' Each loaded item is relabelled from its source path as the file name plus
                    ' its last write time in braces, formatted by the current culture; for
                    ' example, a.png becomes a.png {time}.
                    thumb.LoadFromDirectory(Einstellungen.Photo_Favorit1_Verzeichnis, False)
                    For i1 As Integer = 0 To thumb.ItemCount - 1
                        FileInfo = New System.IO.FileInfo(thumb.GetItemFileSource(i1))
                        thumb.SetItemText(i1, FileInfo.Name & " {" & FileInfo.LastWriteTime & "}")
                    Next i1
                End If
                Me.navBarDoku.Expanded = True
                Me.navBarPatient.Expanded = True
                Me.navBarExplorer.Expanded = False
            ElseIf Einstellungen.Photo_Favorit_Beim_Start_Laden = Photo_Favorit_Beim_Start_Laden.Favorit2 Then
                ' Same steps as Favorit1, using the second favourite folder.
                If IO.Directory.Exists(Einstellungen.Photo_Favorit2_Verzeichnis) Then
                    thumb.LoadFromDirectory(Einstellungen.Photo_Favorit2_Verzeichnis, False)
                    For i1 As Integer = 0 To thumb.ItemCount - 1
                        FileInfo = New System.IO.FileInfo(thumb.GetItemFileSource(i1))
                        thumb.SetItemText(i1, FileInfo.Name & " {" & FileInfo.LastWriteTime & "}")
                    Next i1
                End If
                Me.navBarDoku.Expanded = True
                Me.navBarPatient.Expanded = True
                Me.navBarExplorer.Expanded = False
            ElseIf Einstellungen.Photo_Favorit_Beim_Start_Laden = Photo_Favorit_Beim_Start_Laden.Favorit3 Then
                ' Same steps as Favorit1, using the third favourite folder.
                If IO.Directory.Exists(Einstellungen.Photo_Favorit3_Verzeichnis) Then
                    thumb.LoadFromDirectory(Einstellungen.Photo_Favorit3_Verzeichnis, False)
                    For i1 As Integer = 0 To thumb.ItemCount - 1
                        FileInfo = New System.IO.FileInfo(thumb.GetItemFileSource(i1))
                        thumb.SetItemText(i1, FileInfo.Name & " {" & FileInfo.LastWriteTime & "}")
                    Next i1
                End If
                Me.navBarDoku.Expanded = True
                Me.navBarPatient.Expanded = True
                Me.navBarExplorer.Expanded = False
            End If
            ' Reached only when nothing above threw; allows several thumbnails to be selected at
            ' once.
            thumb.MultiSelect = True
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Imports images from the configured DICOM source; an empty or missing path stops with a
    ''' message before anything is cleared.
    ''' </summary>
    Public Sub LoadDicomCD()

        If Einstellungen.DICOM_CD_Import = "" Then
            MsgBox("Bitte geben Sie zunächst in der Konfiguration das Laufwerk/Verzeichnis an, von welchem die Daten importiert werden sollen.")
            Exit Sub
        End If
        If Not IO.Directory.Exists(Einstellungen.DICOM_CD_Import) Then
            MsgBox("Bitte geben Sie zunächst in der Konfiguration das Laufwerk/Verzeichnis an, von welchem die Daten importiert werden sollen.")
            Exit Sub
        End If
        Try
            ' frmWork serves as a progress display; Refresh forces it to paint, because the whole
            ' scan runs inside this call without returning to the message loop.
            frmWork.Show()
            frmWork.txtWork.Text = "Durchsuche CD nach DICOM - Bildern..."
            frmWork.pb.Visible = False
            frmWork.Refresh()
            ' Existing thumbnails are removed first, so the import replaces the current view
            ' instead of adding to it.
            thumb.ClearAllItems()

            ' frmDICOM is used only for its DICOM component as a converter; it is kept hidden and
            ' is closed once all files are processed.
            frmDICOM.Visible = False

            LoadAllFiles(Einstellungen.DICOM_CD_Import, True)
            frmDICOM.Close()
            frmWork.Close()
            Me.navBarDoku.Expanded = True
            Me.navBarPatient.Expanded = True
            Me.navBarExplorer.Expanded = False
        Catch ex As Exception
            MsgBox("Daten konnten nicht geladen werden. Bitte prüfen Sie, ob die CD bereit ist und das richtige Laufwerk in der Konfiguration angegeben wurde.")
        End Try
    End Sub
    ''' <summary>
    ''' Recursively walks sSrcPath and converts every file whose name does not end in a listed
    ''' picture extension into a temporary image, which is added to thumb.
    ''' </summary>
    Public Sub LoadAllFiles(ByVal sSrcPath As String, Optional ByVal bSubFolder As Boolean = True)
        Try
            For Each sDocument As String In IO.Directory.GetFiles(sSrcPath)
                Dim sDoc As String = IO.Path.GetFileName(sDocument)
                ' Only the last three characters are compared, case-insensitively. So scan.dcm and
                ' an extensionless IM000001 (ending in 001) are tried as DICOM, photo.JPG is
                ' skipped, and img.jpeg (ending in peg) is also tried.
                If LCase(Strings.Right(sDoc, 3)) <> "jpg" And LCase(Strings.Right(sDoc, 3)) <> "bmp" And LCase(Strings.Right(sDoc, 3)) <> "ico" And LCase(Strings.Right(sDoc, 3)) <> "png" And LCase(Strings.Right(sDoc, 3)) <> "gif" And LCase(Strings.Right(sDoc, 3)) <> "tif" And LCase(Strings.Right(sDoc, 3)) <> "bmp" Then

                    frmWork.txtWork.Text = "Öffne DICOM-Bild: " & sDoc
                    frmWork.Refresh()
                    ' A file that cannot be read or saved throws inside this block and is skipped,
                    ' so one bad file does not stop the scan.
                    Try
                        ' Each file gets its own temp file, so thumb's items point at the
                        ' converted copies, not at the source files.
                        Dim tmp As String = GetNewTempFile()
                        frmDICOM.DICOM.DicomFilename = sSrcPath & "\" & sDoc
                        frmDICOM.DICOM.SaveImage(tmp)
                        frmDICOM.DICOM.DicomFilename = ""
                        thumb.AddItemFromFile(tmp)

                    Catch ex As Exception

                    End Try

                    ' Restores the scanning message after each file.
                    frmWork.txtWork.Text = "Durchsuche CD nach DICOM - Bildern..."
                    frmWork.Refresh()
                End If
            Next sDocument

            If bSubFolder Then
                For Each SubFolder As String In System.IO.Directory.GetDirectories(sSrcPath)
                    Dim sDoc As String = SubFolder.Substring(SubFolder.LastIndexOf("\") + 1)
                    ' Each subfolder is handled by its own call with its own catch, so an
                    ' unreadable subfolder is abandoned while its siblings are still visited. An
                    ' error in GetFiles or GetDirectories for the current folder ends this call
                    ' silently.
                    LoadAllFiles(SubFolder, True)
                Next SubFolder
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The three panel handlers keep one rule: the patient and documentation panels share a state
    ''' and the explorer panel has the opposite one, whichever panel the user toggled.
    ''' </summary>
    Private Sub navBarPatient_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarPatient.ExpandedChanged
        If navBarPatient.Expanded Then
            Me.navBarDoku.Expanded = True
            Me.navBarExplorer.Expanded = False
        Else
            Me.navBarDoku.Expanded = False
            Me.navBarExplorer.Expanded = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the patient handler, so toggling either patient-side panel moves both.
    ''' </summary>
    Private Sub navBarDoku_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarDoku.ExpandedChanged
        If navBarDoku.Expanded Then
            Me.navBarPatient.Expanded = True
            Me.navBarExplorer.Expanded = False
        Else
            Me.navBarPatient.Expanded = False
            Me.navBarExplorer.Expanded = True
        End If
    End Sub

    ''' <summary>
    ''' Collapsing the explorer reopens both patient-side panels, so collapsing any panel opens the
    ''' other side.
    ''' </summary>
    Private Sub navBarExplorer_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarExplorer.ExpandedChanged
        If navBarExplorer.Expanded Then
            Me.navBarPatient.Expanded = False
            Me.navBarDoku.Expanded = False
        Else
            Me.navBarPatient.Expanded = True
            Me.navBarDoku.Expanded = True
        End If
    End Sub

    Private Sub frmPhoto_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Keeps the explorer control 120 pixels shorter than the navigation bar; On Error Resume
        ' Next ignores any failure of this assignment during resizing.
        Me.ucDateiExplorer.Height = Me.NavigationBar.Height - 120
    End Sub

    ''' <summary>
    ''' Loads the thumbnails of the folder chosen in the explorer and labels each with its name and
    ''' last write time, as at start-up; an exception leaves thumb as it stood at the point of
    ''' failure.
    ''' </summary>
    Private Sub ucDateiExplorer_Verzeichniswechsel1(Verzeichnis As String) Handles ucDateiExplorer.Verzeichniswechsel
        Try
            thumb.LoadFromDirectory(Verzeichnis, False)
            Dim b As String
            Dim FileInfo As IO.FileInfo
            For i1 As Integer = 0 To thumb.ItemCount - 1
                FileInfo = New System.IO.FileInfo(thumb.GetItemFileSource(i1))
                b = FileInfo.Name
                thumb.SetItemText(i1, b & " {" & FileInfo.LastWriteTime & "}")
            Next i1
            thumb.MultiSelect = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selection changes, patient changes, archive tab and private archive changes, and an entered
    ''' description all re-evaluate the archive button the same way.
    ''' </summary>
    Private Sub thumb_ItemSelectionChanged(Idx As Integer, Selected As Boolean) Handles thumb.ItemSelectionChanged
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt_Patchange(NewPatNr As Integer) Handles ucPatientenkontakt.PatChange
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt_TabChanged(AnzeigePrivatArchiv As Boolean) Handles ucPatientenkontakt.TabChanged
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt_PrivatArchivChanged() Handles ucPatientenkontakt.PrivatArchivChanged
        DarfArchivieren()
    End Sub

    Private Sub ucDokumentation_BescheibungEingetragen(Sender As Object) Handles ucDokumentation.BeschreibungEingetragen
        DarfArchivieren()
    End Sub

    ''' <summary>
    ''' A second handler for the same explorer event. It reads thumb.ItemCount, so the ribbon state
    ''' depends on thumb already holding the new folder's items when it runs. An empty folder
    ''' disables marking, unmarking and deleting.
    ''' </summary>
    Private Sub ucDateiExplorer_Verzeichniswechsel(Verzeichnis As String) Handles ucDateiExplorer.Verzeichniswechsel
        If thumb.ItemCount > 0 Then
            MenuebandEnableStandard(True)
        Else
            MenuebandEnableStandard(False)
        End If
    End Sub
    ''' <summary>
    ''' Enables the archive ribbon button only when thumb has items, a patient is identified and a
    ''' keyword is set. Example: with 3 thumbnails, txtKdNr empty, the Privatarchiv tab shown with
    ''' an entry chosen in cboPrivatArchiv and a nonempty cboStichwort, the button is enabled. With
    ''' the same state but cboPrivatArchiv at index -1, it is disabled.
    ''' </summary>
    Private Sub DarfArchivieren(Optional ByVal Privatarchiv As Boolean = False)
        Dim b As Boolean = False

        ' If reading ItemCount throws, b stays False and the button is disabled.
        Try
            If thumb.ItemCount > 0 Then
                b = True
            Else
                b = False
            End If
        Catch ex As Exception

        End Try

        ' The patient condition is met either by a customer number or by a selected private
        ' archive entry while the selected tab's text contains Privatarchiv.
        If b = True And (Me.ucPatientenkontakt.txtKdNr.Text <> "" Or (Me.ucPatientenkontakt.Tab.SelectedTabPage.Text.Contains("Privatarchiv") And Me.ucPatientenkontakt.cboPrivatArchiv.SelectedIndex <> -1)) And Me.ucDokumentation.cboStichwort.Text <> "" Then
            MDIform.BtnFotoArchivieren.Enabled = True
            SetDarfArchivierenTooltips(False)
        Else
            MDIform.BtnFotoArchivieren.Enabled = False
            SetDarfArchivierenTooltips(True)

        End If

    End Sub
    ''' <summary>
    ''' Each favourite button is enabled exactly when its configured label is nonempty; its tooltip
    ''' then names the configured folder, which is not checked for existence here.
    ''' </summary>
    Private Sub SetFavoritMenueBandEnable()
        If Einstellungen.Photo_Favorit1_Bezeichnung <> "" Then
            MDIform.BtnFotoFreierButton1.Enabled = True
            SetFavourit1Tooltip(True)

        Else
            MDIform.BtnFotoFreierButton1.Enabled = False
            SetFavourit1Tooltip(False)
        End If
        If Einstellungen.Photo_Favorit2_Bezeichnung <> "" Then
            MDIform.BtnFotoFreierButton2.Enabled = True
            SetFavourit2Tooltip(True)

        Else
            MDIform.BtnFotoFreierButton2.Enabled = False
            SetFavourit2Tooltip(False)
        End If
        If Einstellungen.Photo_Favorit3_Bezeichnung <> "" Then
            MDIform.BtnFotoFreierButton3.Enabled = True
            SetFavourit3Tooltip(True)
        Else
            MDIform.BtnFotoFreierButton3.Enabled = False
            SetFavourit3Tooltip(False)
        End If
    End Sub
    ''' <summary>
    ''' Switches the marking, unmarking and deleting buttons together and re-runs DarfArchivieren,
    ''' so the archive button is refreshed with every call.
    ''' </summary>
    Public Sub MenuebandEnableStandard(enable As Boolean)
        If enable = True Then
            MDIform.BtnFotoMarkieren.Enabled = True
            MDIform.BtnFotoDemarkieren.Enabled = True
            MDIform.BtnFotoLöschen.Enabled = True
            SetMenuBandStandardtooltipsTest(True)
        Else
            MDIform.BtnFotoMarkieren.Enabled = False
            MDIform.BtnFotoDemarkieren.Enabled = False
            MDIform.BtnFotoLöschen.Enabled = False
            SetMenuBandStandardtooltipsTest(False)
        End If
        DarfArchivieren()

    End Sub
    ''' <summary>
    ''' The disable flag selects the explanatory text for a disabled button; callers pass the
    ''' opposite of the button's Enabled value.
    ''' </summary>
    Private Sub SetDarfArchivierenTooltips(disable As Boolean)
        ' Clearing first keeps texts from earlier calls from remaining on the button.
        MDIform.BtnFotoArchivieren.Ttip.RemoveAll()
        If disable Then
            MDIform.BtnFotoArchivieren.Ttip.SetToolTip(MDIform.BtnFotoArchivieren,
                                                            "Zum archivieren muss ein Foto ausgewählt, ein Patient ausgewählt und eine Beschriftung eingegeben werden")
        Else
            MDIform.BtnFotoArchivieren.Ttip.SetToolTip(MDIform.BtnFotoArchivieren,
                                                            "Archiviert das ausgewählte Foto.")
        End If

    End Sub
    ''' <summary>
    ''' Same pattern for the three standard buttons: each is cleared, then given either a
    ''' description of its action or a hint to select a folder with supported photos first.
    ''' </summary>
    Private Sub SetMenuBandStandardtooltipsTest(enable As Boolean)
        MDIform.BtnFotoMarkieren.Ttip.RemoveAll()
        MDIform.BtnFotoDemarkieren.Ttip.RemoveAll()
        MDIform.BtnFotoLöschen.Ttip.RemoveAll()


        If enable = True Then
            MDIform.BtnFotoMarkieren.Ttip.SetToolTip(MDIform.BtnFotoMarkieren,
                                                "Markiert alle angezeigten Fotos")
            MDIform.BtnFotoDemarkieren.Ttip.SetToolTip(MDIform.BtnFotoDemarkieren,
                                                            "Entfernt alle gesetzten Markierungen")
            MDIform.BtnFotoLöschen.Ttip.SetToolTip(MDIform.BtnFotoLöschen,
                                                            "Löscht das ausgewählte Foto")
        Else
            MDIform.BtnFotoMarkieren.Ttip.SetToolTip(MDIform.BtnFotoMarkieren,
                                                "Bitte zuerst einen Ordner mit Fotos im unterstützten Format auswählen")
            MDIform.BtnFotoDemarkieren.Ttip.SetToolTip(MDIform.BtnFotoDemarkieren,
                                                            "Bitte zuerst einen Ordner mit Fotos im unterstützten Format auswählen")
            MDIform.BtnFotoLöschen.Ttip.SetToolTip(MDIform.BtnFotoLöschen,
                                                            "Bitte zuerst einen Ordner mit Fotos im unterstützten Format auswählen")
        End If
    End Sub
    ''' <summary>
    ''' The enabled text inserts Photo_Favorit1_Verzeichnis directly after the colon, with no space.
    ''' </summary>
    Private Sub SetFavourit1Tooltip(enable As Boolean)
        MDIform.BtnFotoFreierButton1.Ttip.RemoveAll()
        If enable = True Then
            MDIform.BtnFotoFreierButton1.Ttip.SetToolTip(MDIform.BtnFotoFreierButton1,
                                               String.Format("Öffnet das folgende Verzeichnis:{0}", Einstellungen.Photo_Favorit1_Verzeichnis))
        Else
            MDIform.BtnFotoFreierButton1.Ttip.SetToolTip(MDIform.BtnFotoFreierButton1,
                                                            "Bitte zuerst unter Konfiguration und dann Fotos die Eigenschaft  Photo_FavoritX belegen")
        End If
    End Sub
    ''' <summary>
    ''' Same as SetFavourit1Tooltip, for the second favourite button and folder.
    ''' </summary>
    Private Sub SetFavourit2Tooltip(enable As Boolean)
        MDIform.BtnFotoFreierButton2.Ttip.RemoveAll()
        If enable = True Then
            MDIform.BtnFotoFreierButton2.Ttip.SetToolTip(MDIform.BtnFotoFreierButton2,
                                               String.Format("Öffnet das folgende Verzeichnis:{0}", Einstellungen.Photo_Favorit2_Verzeichnis))
        Else
            MDIform.BtnFotoFreierButton2.Ttip.SetToolTip(MDIform.BtnFotoFreierButton2,
                                                            "Bitte zuerst unter Konfiguration und dann Fotos die Eigenschaft  Photo_FavoritX belegen")
        End If
    End Sub
    ''' <summary>
    ''' Same as SetFavourit1Tooltip, for the third favourite button and folder.
    ''' </summary>
    Private Sub SetFavourit3Tooltip(enable As Boolean)
        MDIform.BtnFotoFreierButton3.Ttip.RemoveAll()
        If enable = True Then
            MDIform.BtnFotoFreierButton3.Ttip.SetToolTip(MDIform.BtnFotoFreierButton3,
                                               String.Format("Öffnet das folgende Verzeichnis:{0}", Einstellungen.Photo_Favorit3_Verzeichnis))
        Else
            MDIform.BtnFotoFreierButton3.Ttip.SetToolTip(MDIform.BtnFotoFreierButton3,
                                             "Bitte zuerst unter Konfiguration und dann Fotos die Eigenschaft  Photo_FavoritX belegen")
        End If
    End Sub
End Class
