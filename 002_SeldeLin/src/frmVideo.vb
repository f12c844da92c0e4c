' Hosts the video MDI child form, which grabs still frames and records a video file from a capture
' device, or instead imports images dropped into a watched directory. Grabbed and imported images
' go into the shared myImageID table, where a zero entry marks a free slot, and each gets a clone
' in myImageIDOriginal. Load restores the previous session's images, registers Ctrl+B and Ctrl+V,
' then either shows the viewer, starts the import timer or connects to the device. Closing
' unregisters the hotkeys, and AutomatischesSpeichern writes the images to a backup TIFF (or the
' PDF document to a backup PDF); the TIFF is what the next Load reads back.
Imports System.IO
Imports GdPicture12
Imports SeldeLin.Common.Registrierung

Public Class frmVideo
    Const Key_NONE As Integer = 0
    ''' <summary>
    ''' WM_HOTKEY is the Windows message posted to the registering window when a hotkey fires; the
    ''' MOD_ values are bit flags that can be combined with Or for the fsModifier argument.
    ''' </summary>
    Const WM_HOTKEY As Integer = &H312
    Const MOD_ALT As Integer = &H1
    Const MOD_CONTROL As Integer = &H2
    Const MOD_SHIFT As Integer = &H4
    Const MOD_WIN As Integer = &H8
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' The id passed here identifies the hotkey in WM_HOTKEY messages and must be passed again to
    ''' UnregisterHotKey to remove it.
    ''' </summary>
    Private Declare Function RegisterHotKey Lib "user32" _
 (ByVal hWnd As IntPtr, _
 ByVal id As Integer, _
 ByVal fsModifier As Integer, _
 ByVal vk As Integer) As Integer

    Private Declare Sub UnregisterHotKey Lib "user32" _
(ByVal hWnd As IntPtr, _
 ByVal id As Integer)

    ''' <summary>
    ''' Sets MDI parent and docking like the constructor but skips InitializeComponent, so it only
    ''' suits an instance whose controls already exist.
    ''' </summary>
    Sub fakeNew()
        MdiParent = MDIform
        Dock = DockStyle.Fill

    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MdiParent = MDIform
        Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Hides the viewer, shows the capture control and hands the selected device number (1 to 3) to
    ''' ucVideo.LoadMyValues; each radio button is tested on its own, so with none checked nothing
    ''' is loaded.
    ''' </summary>
    Sub ConnectToDevice()
        Try
            ucViewer.Visible = False
            vcx.Visible = True
            If ucVideo.optDevice1.Checked Then
                ucVideo.LoadMyValues(1)
            End If
            If ucVideo.optDevice2.Checked Then
                ucVideo.LoadMyValues(2)
            End If
            If ucVideo.optDevice3.Checked Then
                ucVideo.LoadMyValues(3)
            End If
        Catch ex As Exception
            logger.Error(ex, "Connect to Device")
        End Try
    End Sub

    Sub DisconnectFromDevice()
        ' Stopping sits in its own Try so that a failing StopCapture still lets preview and
        ' connection be shut down and the viewer come back.
        Try
            vcx.StopCapture()
        Catch ex As Exception
            logger.Error(ex, "Stopt die Aufnahme")
        End Try

        Try
            vcx.PreviewFullScreen = False
            vcx.Preview = False
            vcx.Connected = False

            vcx.Visible = False

            ' Load deletes Film.wmv, so its presence means a recording was made in this session
            ' and the viewer is told a video exists.
            If File.Exists(Tempverzeichnis & "VideoFilme\Film.wmv") Then
                ucViewer.SetVideoVorhanden(True)
            End If
            ucViewer.Visible = True
            ucViewer.DoLoad()
        Catch ex As Exception
            logger.Error(ex, "Disconnect from Device")
        End Try
    End Sub

    ''' <summary>
    ''' lblVideo text doubles as the recording state: "W" while starting, "A" recording, "P" paused,
    ''' empty after an abort. Any exception is discarded by the empty Catch, leaving the label as it
    ''' was last set.
    ''' </summary>
    Sub StartStopVideo()
        If Not Directory.Exists(Tempverzeichnis & "VideoFilme") Then
            Directory.CreateDirectory(Tempverzeichnis & "VideoFilme")
        End If
        Try
            If Not vcx.IsCapturing() Then
                'Video starten
                MDIform.lblVideo.Text = "W"
                ' DoEvents lets the label repaint before the capture calls run.
                Application.DoEvents()
                ' An existing Film.wmv is resumed rather than replaced, so later starts in one
                ' session continue the same file.
                If File.Exists(Tempverzeichnis & "VideoFilme\Film.wmv") Then
                    vcx.ResumeCapture()
                    MDIform.lblVideo.Text = "A"
                    Exit Sub
                Else
                    vcx.CapFilename = Tempverzeichnis & "VideoFilme\Film.wmv"

                    ' An empty quality selection aborts before any profile lookup.
                    If ucVideo.cboVideoqualität.Text = "" Then
                        MsgBox("Bevor SeldeLin Filme aufzeichnen kann, muss in der Konfiguration die Qualität der Video-Filme angegeben werden.", MsgBoxStyle.Exclamation, "Abbruch...")
                        MDIform.lblVideo.Text = ""
                        Exit Sub
                    End If

                    ' The quality text must equal a profile name exactly; if it equals the name of
                    ' profile 2, ProfileIndex becomes 2 and control jumps to AufnahmeStarten.
                    For i As Integer = 0 To vcx.GetProfileCount() - 1
                        If vcx.GetProfileName(i) = ucVideo.cboVideoqualität.Text Then
                            vcx.ProfileIndex = i
                            GoTo AufnahmeStarten
                        End If
                    Next
                    ' Reached only when no profile name matched the selected quality.
                    MDIform.lblVideo.Text = "A"
                    Application.DoEvents()

                    MsgBox("Fehler beim identifizieren des Video-Codecs! Bitte konfigurieren Sie zunächst den VideoCodec.", MsgBoxStyle.Critical, "Abbruch...")
                    Exit Sub
                End If
AufnahmeStarten:
                vcx.StartCapture()
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
                MDIform.lblVideo.Text = "A"
                Application.DoEvents()
            Else
                If MDIform.lblVideo.Text = "P" Then
                    vcx.ResumeCapture()
                    MDIform.lblVideo.Text = "A"
                Else
                    vcx.PauseCapture()
                    MDIform.lblVideo.Text = "P"
                End If
                Application.DoEvents()
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Works only while the device is connected. The frame goes through the clipboard because the
    ''' GdPicture image is created from it; the clipboard is cleared before and after. The image
    ''' takes the first free slot, and its JPEG (quality 100, named by image ID) in BilderTemp is
    ''' what Load reloads next time. lblBilder shows slot plus one, so slot 4 shows 5. With no free
    ''' slot the frame is dropped.
    ''' </summary>
    Public Sub CreatePicture()

        Try
            If vcx.Connected Then
                Clipboard.Clear()
                'add bitmap to the clipboard
                BildInZwischenablage(vcx.GrabFrame())

                'nach einem freien Bild suchen

                For i As Integer = 0 To 199
                    If myImageID(i) = 0 Then
                        'Bild in GdPicture laden 
                        myImageID(i) = oGdPictureImaging.CreateGdPictureImageFromClipboard()
                        myImageIDOriginal(i) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(i))
                        oGdPictureImaging.SaveAsJPEG(myImageID(i), Tempverzeichnis & "BilderTemp\img" & myImageID(i).ToString() & ".jpg", 100)
                        MDIform.lblBilder.Text = i + 1
                        My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Beep)
                        Exit For
                    End If
                Next

                Clipboard.Clear()
            End If
        Catch
        End Try
    End Sub

    Private Sub frmVideo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' IDs 2 and 3 are the ones registered in Load; saving runs afterwards and empties the
            ' image table.
            UnregisterHotKey(MDIform.Handle, 2)
            UnregisterHotKey(MDIform.Handle, 3)
        Catch ex As EntryPointNotFoundException
            ' Without user32 (Mono) no hotkey was registered.
        End Try
        AutomatischesSpeichern()
    End Sub

    Private Sub frmVideo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.B And e.Control Then
            CreatePicture()
        ElseIf e.KeyCode = Keys.V And e.Control Then
            StartStopVideo()
        End If
    End Sub

    Private Sub frmVideo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Double buffering with user painting reduces flicker when the viewer and capture
            ' control swap.
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint, True)
            SuspendLayout()
            NavigationBarGroup4.Expanded = False
            ' Zero means the raster was never set, so it defaults to 6.
            If AnzeigeRasterVideo = 0 Then AnzeigeRasterVideo = 6
            ucViewer.SetRaster(AnzeigeRasterVideo, "")
            ucViewer.Visible = False

            '*** Videodevices auflisten
            ucVideo.cboTreiber.Text = ""
            ucVideo.cboTreiber.Items.Clear()
            ' Fills the driver list with device names by index, then selects the driver stored
            ' under the registry section "Video Settings1".
            For gedeivceT As Integer = 0 To vcx.GetVideoDeviceCount() - 1
                ucVideo.cboTreiber.Items.Add(vcx.GetVideoDeviceName(gedeivceT))
            Next

            ucVideo.cboTreiber.Text = aRegRead("Video Settings1", "Treiber")

            ucVideo.optDevice1.Checked = True

            ' Removing the old film makes the first start of each session begin a new recording
            ' instead of resuming.
            If File.Exists(Tempverzeichnis & "VideoFilme\Film.wmv") Then
                File.Delete(Tempverzeichnis & "VideoFilme\Film.wmv")
            End If

            VideoIsLoading = False

            ucViewer.SetViewerZoomMode(ViewerZoomMode.ZoomModeFitToViewer)

            ' Asc of an upper-case letter equals its virtual key code (B is 66). IDs 2 and 3 must
            ' match the ones unregistered in FormClosing. These hotkeys go to the MDI form's
            ' handle, while KeyDown covers the case where this form has focus.
            ' Without user32 (Mono) there is no global hotkey; KeyDown covers Ctrl+B and Ctrl+V.
            Try
                RegisterHotKey(MDIform.Handle, 2, MOD_CONTROL, Asc("B"))
                RegisterHotKey(MDIform.Handle, 3, MOD_CONTROL, Asc("V"))
            Catch ex As EntryPointNotFoundException
            End Try

            ' Becomes true only when JPEGs from BilderTemp were loaded, which decides below
            ' whether the viewer is shown instead of import or device.
            Dim Bilddirectory As Boolean = False

            ' Three cases: without BilderTemp it is created and nothing restored; with a backup
            ' TIFF that is restored; otherwise the JPEGs in BilderTemp are reloaded.
            If Not Directory.Exists(Tempverzeichnis & "BilderTemp") Then
                Directory.CreateDirectory(Tempverzeichnis & "BilderTemp")
            ElseIf File.Exists(Tempverzeichnis & "VideoSono_temp_backup.tif") Then

                For i As Integer = 0 To 199
                    If myImageID(i) = 0 Then
                        Dim gdid As Integer
                        gdid = oGdPictureImaging.CreateGdPictureImageFromFile(Tempverzeichnis & "VideoSono_temp_backup.tif")
                        ' Pages go into consecutive slots starting at the first free one, so a
                        ' 3-page TIFF with slot 0 free fills slots 0, 1 and 2.
                        If oGdPictureImaging.TiffIsMultiPage(gdid) Then
                            Dim counter As Integer = i
                            For page As Integer = 1 To oGdPictureImaging.TiffGetPageCount(gdid)
                                oGdPictureImaging.TiffSelectPage(gdid, page)
                                myImageID(counter) = oGdPictureImaging.CreateClonedGdPictureImage(gdid)
                                myImageIDOriginal(counter) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(counter))
                                counter += 1
                            Next
                        Else
                            myImageID(i) = gdid
                            myImageIDOriginal(i) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(i))
                        End If
                        oGdPictureImaging.ReleaseGdPictureImage(gdid)
                        ' The backup is deleted after restoring, so it is read only once.
                        File.Delete(Tempverzeichnis & "VideoSono_temp_backup.tif")
                        Exit For
                    End If
                Next
            Else
                Dim di As DirectoryInfo
                Dim myDir As String = Tempverzeichnis & "BilderTemp"
                di = New DirectoryInfo(myDir)
                'minium ein passendes Bild gefunden wird
                For Each oFile As FileInfo In di.GetFiles()
                    ' The extension is the last three characters in lower case, so "img12.JPG"
                    ' matches; each match takes the next free slot.
                    If LCase(Strings.Right(oFile.Name, 3)) = "jpg" Then
                        For i As Integer = 0 To 199
                            If myImageID(i) = 0 Then
                                'Bild in GdPicture laden 

                                myImageID(i) = oGdPictureImaging.CreateGdPictureImageFromFile(oFile.FullName)
                                myImageIDOriginal(i) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(i))

                                MDIform.lblBilder.Text = i + 1
                                Bilddirectory = True
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
            ' Restoring from the backup TIFF leaves Bilddirectory false, so that path still goes
            ' on to import or device connection.
            If Bilddirectory Then
                vcx.Visible = False
                ucViewer.Visible = True
            Else
                If Einstellungen.VideoSono_Import_Von_Verzeichnis_Statt_Grabber Then
                    'Verzeichnis überwachen

                    If Not Directory.Exists(Einstellungen.VideoSono_Import_Verzeichnis) Then
                        ' With the import directory missing only the message is shown; neither the
                        ' timer nor the device is started.
                        MsgBox("Das Verzeichnis für den Video import ist nicht vorhanden oder erreichbar. (" & Einstellungen.VideoSono_Import_Verzeichnis & ")")
                    Else
                        'Verzeichnisimportwerden

                        vcx.Visible = False
                        ucViewer.Visible = True
                        tmrDirImport.Enabled = True
                    End If
                Else
                    ConnectToDevice()
                End If
            End If
        Catch ex As Exception
            logger.Error(ex, "frmvideo_load")
        End Try
    End Sub

    ''' <summary>
    ''' The viewer fills the form right of the navigation bar and the capture control is laid
    ''' exactly over it, so toggling Visible switches views without new layout. Nothing moves while
    ''' VideoIsLoading is set.
    ''' </summary>
    Private Sub DoResize()
        If Not VideoIsLoading Then
            ucViewer.Height = Height
            ucViewer.Top = 0
            ucViewer.Left = NavigationBar.Width
            ucViewer.Width = Me.Width - NavigationBar.Width


            vcx.Height = ucViewer.Height
            vcx.Width = ucViewer.Width
            vcx.Top = ucViewer.Top
            vcx.Left = ucViewer.Left


            NavigationBar.Height = Height
        End If
    End Sub

    Private Sub frmVideo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        DoResize()
    End Sub

    ''' <summary>
    ''' Each tick imports every file and subfolder; errors are ignored so the next tick tries again.
    ''' </summary>
    Private Sub tmrDirImport_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDirImport.Tick
        Try

            If Directory.Exists(Einstellungen.VideoSono_Import_Verzeichnis) Then
                Dim di As DirectoryInfo = New DirectoryInfo(Einstellungen.VideoSono_Import_Verzeichnis)
                SonoImportRekursiv(di)

                ' Directory.Delete without the recursive flag throws on a non-empty folder, which
                ' ends the tick through the Catch.
                For Each oDir As DirectoryInfo In di.GetDirectories()
                    Directory.Delete(oDir.FullName)
                Next
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Walks the folder depth-first, loading each image file into the next free slot and deleting
    ''' everything it has processed.
    ''' </summary>
    Private Sub SonoImportRekursiv(ByVal oDir As DirectoryInfo)
        Dim dirInDir As DirectoryInfo
        Dim oFile As FileInfo
        Dim counter As Integer = 0
        For Each oFile In oDir.GetFiles()
            ' Matching is by lower-cased suffix: "a.jpeg" matches on four characters, "a.TIF" on
            ' three, while "a.tiff" ends in "iff" and is deleted as a non-image.
            If LCase(Strings.Right(oFile.Name, 3)) = "jpg" Or LCase(Strings.Right(oFile.Name, 4)) = "jpeg" Or LCase(Strings.Right(oFile.Name, 3)) = "bmp" Or LCase(Strings.Right(oFile.Name, 3)) = "tif" Then
                ' Files still held by another process are skipped and left for a later tick.
                If Not Daten.IsFileInUse(oFile.FullName) Then
                    For i As Integer = 0 To 199
                        If myImageID(i) = 0 Then
                            'Bild in GdPicture laden 
                            Do
                                myImageID(i) = oGdPictureImaging.CreateGdPictureImageFromFile(oFile.FullName)
                                If Not myImageID(i) = 0 Then
                                    Exit Do
                                End If
                                counter += 1
                                If counter >= 3 Then
                                    counter = 0
                                    Exit Do
                                End If
                                Wait(100)
                            Loop
                            MDIform.lblBilder.Text = i + 1
                            Exit For
                        End If
                    Next
                    ' The file is deleted whether or not it was loaded or a slot was free.
                    File.Delete(oFile.FullName)

                    ucViewer.SetRaster(AnzeigeRasterVideo, "")
                    Beep()
                End If
            Else
                File.Delete(oFile.FullName)
            End If
        Next

        ' Each subfolder is emptied by the recursive call before it is removed.
        For Each dirInDir In oDir.GetDirectories()
            SonoImportRekursiv(dirInDir)
            Directory.Delete(dirInDir.FullName)
        Next
    End Sub

    Private Sub frmVideo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        DoResize()
    End Sub

    Private Sub ComControl_KlickLinks(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComControl.KlickLinks
        CreatePicture()
    End Sub

    Private Sub ComControl_KlickRechts(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComControl.KlickRechts
        StartStopVideo()
    End Sub

    ''' <summary>
    ''' Old backups are deleted first. If the PDF document has no pages, images are written in slot
    ''' order to a multipage TIFF: the first non-zero slot starts the file using the compression
    ''' from GDPicture.ErmittleBesteTiffKomprimeierung, and later ones are appended. Every slot is
    ''' released and zeroed, so the table is empty afterwards. Otherwise the PDF is saved and
    ''' disposed and the image table is left untouched.
    ''' </summary>
    Sub AutomatischesSpeichern()
        If File.Exists(Tempverzeichnis & "VideoSono_temp_backup.tif") Then
            File.Delete(Tempverzeichnis & "VideoSono_temp_backup.tif")
        End If
        If File.Exists(Tempverzeichnis & "VideoSono_temp_backup.pdf") Then
            File.Delete(Tempverzeichnis & "VideoSono_temp_backup.pdf")
        End If
        If oGDPicturePDF.GetPageCount() = 0 Then
            'MultiPageTiff erstellen

            Dim multiPageTiff As Integer
            For i As Integer = 0 To 200
                If myImageID(i) <> 0 Then
                    If multiPageTiff = 0 Then
                        multiPageTiff = myImageID(i)
                        Dim compression As TiffCompression = GDPicture.ErmittleBesteTiffKomprimeierung(myImageID(i))
                        oGdPictureImaging.TiffSaveAsMultiPageFile(myImageID(i), Tempverzeichnis & "VideoSono_temp_backup.tif", compression)
                    Else
                        oGdPictureImaging.TiffAddToMultiPageFile(multiPageTiff, myImageID(i))
                    End If
                    oGdPictureImaging.ReleaseGdPictureImage(myImageID(i))
                End If
                myImageID(i) = 0

            Next


            If multiPageTiff <> 0 Then
                oGdPictureImaging.TiffCloseMultiPageFile(multiPageTiff)

                oGdPictureImaging.ReleaseGdPictureImage(multiPageTiff)
            End If
        Else
            oGDPicturePDF.SaveToFile(Tempverzeichnis & "VideoSono_temp_backup.pdf")
            oGDPicturePDF.Dispose()
        End If

    End Sub

End Class
