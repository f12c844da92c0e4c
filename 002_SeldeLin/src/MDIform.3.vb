' Holds three jobs of the main window: the startup path that connects to the MySQL server and may
' download and launch a newer program build, the TWAIN scan loop with its WIA fallback, and the
' handlers that add a clipboard image or a desktop screenshot to the open document. The scan and
' import code share GdPicture image handles through the myImageID, myImageIDOriginal and
' myImageIDStapelScan arrays and the oGdPictureImaging instance. DoStart must run before anything
' that needs the database or the user list. DoScan hands OCR work to frmScannen.bkOCR and waits
' for it before loading the recognised data.
Imports System.Management
Imports MySql.Data.MySqlClient
Imports GdPicture12
Imports ElegantMenus
Imports System.Text
Imports System.IO
Imports Elegant.Ui
Imports SeldeLin.Common

Partial Public Class MDIform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs at startup. It stops early with the form visible when no server address is set. It ends
    ''' the process when the connection fails. Otherwise it compares the build number stored in
    ''' seldelin_z.Konfig with the running build and may install an update. Every exception is only
    ''' logged, so a failed update check leaves the program running normally.
    ''' </summary>
    Private Sub DoStart()
        Try

            If Einstellungen.SQL_Server_IP_Adresse = "" Then
                MsgBox("Bitte geben Sie entweder den Computernamen oder die IP-Adresse des SQL-Servers an.")
                Visible = True
                Return
            End If

            Dim tmpCommand As New MySql.Data.MySqlClient.MySqlCommand

            Dim tmpData As String
            Dim tmpCommand2 As New MySql.Data.MySqlClient.MySqlCommand
            ' A failed connection ends the whole process through End, so nothing after this point
            ' runs without a server.
            If aConnectToMySQL(Einstellungen.SQL_Server_IP_Adresse, "") = False Then

                MsgBox("Fehler beim Verbinden mit dem SQL-Server (" & Einstellungen.SQL_Server_IP_Adresse & "). Bitte prüfen Sie die IP-Adresse und ob in der Firewall der Port 3306 freigegeben ist. SeldeLin wird beendet.")
                End
            End If

            LoadUserList()

            ' Both side-bar modes have the bar hidden and made almost transparent while startup
            ' runs.
            If Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.SideBar_Links_Einblendbar Or Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.SideBar_Rechts_Fest Then
                frmSideBar.Visible = False
                frmSideBar.Opacity = 0.01
                frmSideBarBack.Visible = False
            End If
            ' Shows the next progress step on the splash screen. Refresh draws it at once because
            ' the rest of the method blocks the UI thread.
            frmStartScreen.pic4.Visible = True
            frmStartScreen.lbl4.Visible = True
            frmStartScreen.Refresh()
            Dim tmpConnection As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            Using (tmpConnection)
                tmpConnection.Open()

                tmpCommand2.Connection = tmpConnection

                ' Data5 holds the newest build number the server offers. A value of "-" or an
                ' empty string switches the update check off.
                tmpCommand2.CommandText = "SELECT Data5, Data6 FROM seldelin_z.Konfig WHERE Data1=1"
                Dim myReader As MySql.Data.MySqlClient.MySqlDataReader
                myReader = tmpCommand2.ExecuteReader
                myReader.Read()

                ' An empty result closes the reader here. The Close after the If then runs on a
                ' reader that is already closed.
                If myReader.HasRows = False Then
                    myReader.Close()
                ElseIf Not (myReader.GetString(0) = "-" Or myReader.GetString(0) = "") Then

                    ' LastUpdateVersion is written just before an update is launched. Every branch
                    ' here clears it, so it only affects the very next start.
                    If aRegRead("Konfiguration", "LastUpdateVersion") = "" Then
                        aRegWrite("Konfiguration", "LastUpdateVersion", "", 0)
                    Else
                        ' A stored build equal to the running one means the last start already
                        ' launched an update from this same build. The check is skipped once, so
                        ' an update that did not raise the build is not downloaded again on every
                        ' start.
                        If CInt(aRegRead("Konfiguration", "LastUpdateVersion")) = My.Application.Info.Version.Build Then
                            aRegWrite("Konfiguration", "LastUpdateVersion", "", 0)
                            myReader.Close()
                            Exit Sub
                        Else
                            aRegWrite("Konfiguration", "LastUpdateVersion", "", 0)
                        End If
                    End If

                    ' Worked example: Data5 = "512" with a running build of 510 starts the
                    ' download, while "510" or lower falls through and ends the method normally. A
                    ' non-numeric Data5 other than "-" makes CInt throw, and the Catch only logs
                    ' it.
                    If CInt(myReader.GetString(0)) > My.Application.Info.Version.Build Then

                        ' On Windows XP the user only gets a notice, and startup continues without
                        ' updating.
                        If LCase(My.Computer.Info.OSFullName).Contains("windows xp") Then
                            MsgBox("Sehr geehrter SeldeLin-Anwender/in," & vbCrLf & "die Weiterentwicklung von SeldeLin unter Windows XP wurde eingestellt. SeldeLin wird unter Windows XP nicht mehr mit Updates versorgt.")
                            Exit Sub
                        End If

                        Me.Visible = False
                        frmStartScreen.Visible = False
                        If System.IO.Directory.Exists(Application.StartupPath & "\bin\update") = False Then
                            System.IO.Directory.CreateDirectory(Application.StartupPath & "\bin\update")
                        End If

                        frmWork.Show()
                        frmWork.txtWork.Text = "Update wird vorbereitet..."
                        frmWork.pb.Visible = False
                        Application.DoEvents()
                        frmWork.Refresh()
                        ' Records the build being left behind for the check on the next start, and
                        ' also stores it under UpdateNews.
                        aRegWrite("Konfiguration", "LastUpdateVersion", My.Application.Info.Version.Build, 0)
                        aRegWrite("Konfiguration", "UpdateNews", My.Application.Info.Version.Build, 0)
                        myReader.Close()
                        tmpCommand2.Connection = tmpConnection
                        ' Row Index 1 of DBFiles carries three blobs, each with a matching size
                        ' column: the main program, the fax server and the updater.
                        tmpData = "SELECT * FROM seldelin_z.DBFiles WHERE `Index`=1"
                        tmpCommand2.CommandText = tmpData
                        myReader = tmpCommand2.ExecuteReader()
                        myReader.Read()

                        Dim tmpBytes() As Byte
                        Dim tmpLaenge As UInteger

                        ' ReDim with upper bound tmpLaenge makes tmpLaenge + 1 elements. Only the
                        ' first tmpLaenge bytes are read from the blob and written to disk.
                        tmpLaenge = myReader.GetUInt32(myReader.GetOrdinal("File1Size"))
                        ReDim tmpBytes(tmpLaenge)
                        myReader.GetBytes(myReader.GetOrdinal("File1"), 0, tmpBytes, 0, tmpLaenge)
                        Dim FileSpeicher As New FileStream(Application.StartupPath & "\bin\update\SeldeLin.exe", FileMode.OpenOrCreate, FileAccess.Write)
                        FileSpeicher.Write(tmpBytes, 0, tmpLaenge)
                        FileSpeicher.Close()

                        tmpLaenge = myReader.GetUInt32(myReader.GetOrdinal("File2Size"))
                        ReDim tmpBytes(tmpLaenge)
                        myReader.GetBytes(myReader.GetOrdinal("File2"), 0, tmpBytes, 0, tmpLaenge)
                        Dim FileSpeicher2 As New FileStream(Application.StartupPath & "\bin\update\SeldeLin - Fax Server.exe", FileMode.OpenOrCreate, FileAccess.Write)
                        FileSpeicher2.Write(tmpBytes, 0, tmpLaenge)
                        FileSpeicher2.Close()

                        ' The old updater is deleted first, so OpenOrCreate below writes a fresh
                        ' file instead of opening the existing one.
                        System.IO.File.Delete(Application.StartupPath & "\SeldeLin - Update.exe")

                        tmpLaenge = myReader.GetUInt32(myReader.GetOrdinal("File3Size"))
                        ReDim tmpBytes(tmpLaenge)
                        myReader.GetBytes(myReader.GetOrdinal("File3"), 0, tmpBytes, 0, tmpLaenge)
                        Dim FileSpeicher3 As New FileStream(Application.StartupPath & "\SeldeLin - Update.exe", FileMode.OpenOrCreate, FileAccess.Write)
                        FileSpeicher3.Write(tmpBytes, 0, tmpLaenge)
                        FileSpeicher3.Close()

                        ' Waits for the background worker to finish before the program is
                        ' unloaded. Wait is called once per second until IsBusy turns false.
                        Do While bkWorker2.IsBusy() = True
                            Wait(1000)
                        Loop

                        ' With automatic updates switched off the user decides. Declining shows
                        ' the main window again and leaves the downloaded files in place.
                        If Einstellungen.Kein_Automatisches_Update = True Then

                            If MsgBox("Es liegt ein neues Update von SeldeLin vor. Möchten Sie das Update jetzt einspielen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Frage...") = MsgBoxResult.Yes Then
                                myReader.Close()
                                tmpConnection.Close()
                                ' DoUnload runs before the updater starts and End follows straight
                                ' after, so the updater never competes with a running instance.
                                DoUnload(True)
                                System.Diagnostics.Process.Start(Application.StartupPath & "\SeldeLin - Update.exe")
                                End
                            Else
                                Visible = True
                                myReader.Close()
                                frmWork.Close()
                                Exit Sub
                            End If
                        Else
                            myReader.Close()
                            tmpConnection.Close()
                            DoUnload(True)
                            System.Diagnostics.Process.Start(Application.StartupPath & "\SeldeLin - Update.exe")
                            End
                        End If
                    End If
                End If
                myReader.Close()
            End Using

        Catch ex As Exception

            logger.Error(ex, "DoStart")

        End Try

    End Sub
    ''' <summary>
    ''' Scans pages into the first free slot of myImageID. It uses TWAIN when the configured driver
    ''' opens and WIA otherwise. With StapelScan false it keeps an unprocessed clone and starts OCR
    ''' on the first page. With StapelScan true it hands every handle to the stack-scan dialog.
    ''' Errors are shown to the user and logged.
    ''' </summary>
    Public Sub DoScan(ByVal StapelScan As Boolean, Optional ByVal NoDuplex As Boolean = False)

        Try
            Dim tmpMyImageID As Integer

            Dim pdf As New GdPicturePDF
            Dim OcrJaNein As Boolean = False

            ' Closes any source and source manager left open, so the open call below starts from a
            ' clean TWAIN state.
            oGdPictureImaging.TwainCloseSource()
            oGdPictureImaging.TwainCloseSourceManager(Me.Handle)

            If oGdPictureImaging.TwainOpenSource(Me.Handle, frmScannen.ucScannerKonfig.cboKonfigScannerDriver.Text) = True Then

                ' Takes the first of the 200 slots still holding 0. When every slot is in use,
                ' tmpMyImageID keeps its default of 0.
                For i = 0 To 199
                    If myImageID(i) = 0 Then
                        tmpMyImageID = i
                        Exit For
                    End If
                Next


                If frmScannen.ucScannerKonfig.cboKonfigScannerDriver.Items.Count > 0 Then
                    If frmScannen.ucScannerKonfig.cboKonfigScannerDriver.Text <> "" Then
                        If oGdPictureImaging.TwainOpenSource(Me.Handle, frmScannen.ucScannerKonfig.cboKonfigScannerDriver.Text) = False Then
                            MsgBox("Kann Scanner-Treiber nicht laden! Bitte prüfen Sie, ob der Scanner angeschlossen ist...")
                            Exit Sub
                        End If
                    Else
                        MsgBox("Bitte wählen Sie über Menü -> Konfiguration zunächst einen Scanner-Treiber aus.")
                        Exit Sub
                    End If
                Else
                    MsgBox("Keine Scanner-Treiber verfügbar !")
                    Exit Sub
                End If


                ' Hides the driver's own dialog and progress indicators, so the scan runs only
                ' with the settings set below.
                oGdPictureImaging.TwainSetHideUI(True)
                oGdPictureImaging.TwainSetIndicators(False)

                oGdPictureImaging.TwainSetAutoScan(True)
                ' Duplex follows what the device reports. Next the forced-duplex setting can
                ' switch it on, and NoDuplex switches it off last, so NoDuplex always wins.
                If oGdPictureImaging.TwainGetDuplexMode = GdPicture12.TwainDuplexMode.TWDX_NONE Then
                    oGdPictureImaging.TwainEnableDuplex(False)
                Else
                    oGdPictureImaging.TwainEnableDuplex(True)
                End If

                If Einstellungen.Duplex_Modus_erzwingen = True Then oGdPictureImaging.TwainEnableDuplex(True)
                If NoDuplex = True Then oGdPictureImaging.TwainEnableDuplex(False)

                ' "Hoch" and "Brilliant" set 300 and 600 dpi for every colour mode. "Standard"
                ' sets 200 dpi only when one of the three known colour modes matches below.
                If DudQualität.Text = "Hoch" Then oGdPictureImaging.TwainSetResolution(300)
                If DudQualität.Text = "Brilliant" Then oGdPictureImaging.TwainSetResolution(600)



                ' Each colour mode pairs a TWAIN pixel type with its bit depth: 1 bit black and
                ' white, 8 bit grey or 24 bit RGB.
                If DudFarbe.Text = "SchwarzWeiß" Then
                    If DudQualität.Text = "Standard" Then oGdPictureImaging.TwainSetResolution(200)
                    oGdPictureImaging.TwainSetPixelType(GdPicture12.TwainPixelType.TWPT_BW)
                    oGdPictureImaging.TwainSetBitDepth(1)
                ElseIf DudFarbe.Text = "Graustufen" Then
                    If DudQualität.Text = "Standard" Then oGdPictureImaging.TwainSetResolution(200)
                    oGdPictureImaging.TwainSetPixelType(GdPicture12.TwainPixelType.TWPT_GRAY)
                    oGdPictureImaging.TwainSetBitDepth(8)
                ElseIf DudFarbe.Text = "Farbe" Then
                    If DudQualität.Text = "Standard" Then oGdPictureImaging.TwainSetResolution(200)
                    oGdPictureImaging.TwainSetPixelType(GdPicture12.TwainPixelType.TWPT_RGB)
                    oGdPictureImaging.TwainSetBitDepth(24)
                End If

                ' "Standard" and "Dokumenteneinzug" both use the feeder if the device has one. Any
                ' other tray value turns the feeder and auto feed off.
                If DudSchacht.Text = "Standard" Or DudSchacht.Text = "Dokumenteneinzug" Then
                    oGdPictureImaging.TwainSetAutoFeed(True)
                    oGdPictureImaging.TwainSelectFeeder(oGdPictureImaging.TwainHasFeeder)

                Else
                    oGdPictureImaging.TwainSelectFeeder(False)
                    oGdPictureImaging.TwainSetAutoFeed(False)
                End If
                Dim tmpTreshold As Double
                ' Schwach uses the highest threshold (99.8) and Stark the lowest (99.0). When the
                ' filter is off, tmpTreshold stays 0 but is never used, because the blank check
                ' below is skipped.
                If Einstellungen.Filter_für_leere_Seiten = EnumScannerWeissFilter.Normal Then
                    tmpTreshold = 99.4
                ElseIf Einstellungen.Filter_für_leere_Seiten = EnumScannerWeissFilter.Schwach Then
                    tmpTreshold = 99.8
                ElseIf Einstellungen.Filter_für_leere_Seiten = EnumScannerWeissFilter.Stark Then
                    tmpTreshold = 99.0
                End If
                ' Acquires one page per pass. A single flatbed scan leaves after the first pass.
                ' Otherwise the loop repeats while the TWAIN state is still above source-enabled,
                ' that is, while the source has more pages to send. Every pass stores its page in
                ' the same slot tmpMyImageID.
                Do

                    Me.BringToFront()
                    ' BringToFront before and after the acquire keeps the main window in front of
                    ' any window the driver brings up.
                    myImageID(tmpMyImageID) = oGdPictureImaging.TwainAcquireToGdPictureImage(Me.Handle)
                    Me.BringToFront()

                    If myImageID(tmpMyImageID) <> 0 Then

                        ' The clone keeps the unprocessed page before blank removal, despeckle,
                        ' deskew and border cropping change the working image.
                        If StapelScan = False Then myImageIDOriginal(tmpMyImageID) = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(tmpMyImageID))


                        If Einstellungen.Filter_für_leere_Seiten <> EnumScannerWeissFilter.Ausschalten Then
                            ' A page judged blank has its handle released and its slot reset to 0,
                            ' so it is not treated as a scanned page.
                            If oGdPictureImaging.IsBlank(myImageID(tmpMyImageID), tmpTreshold) = True Then
                                oGdPictureImaging.ReleaseGdPictureImage(myImageID(tmpMyImageID))
                                myImageID(tmpMyImageID) = 0
                            End If
                        End If

                        ' Removing isolated 2x2 dots only makes sense for 1-bit images, so grey
                        ' and colour scans skip it.
                        If oGdPictureImaging.GetBitDepth(myImageID(tmpMyImageID)) = 1 Then oGdPictureImaging.FxBitonalRemoveIsolatedDots2x2(myImageID(tmpMyImageID))
                        oGdPictureImaging.AutoDeskew(myImageID(tmpMyImageID), 12, Color.White, 0.25, False)
                        oGdPictureImaging.CropBlackBordersEx(myImageID(tmpMyImageID))

                        If StapelScan = False Then
                            ' OcrJaNein limits OCR to the first kept page of a normal scan. A
                            ' separate clone goes into OCRImageID, so the worker does not share
                            ' the handle being processed here.
                            If OcrJaNein = False Then
                                If Einstellungen.OCR_Dokumentenerkennung_Deaktivieren = False Then
                                    OCRImageID = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(tmpMyImageID))
                                    If frmScannen.bkOCR.IsBusy = False Then
                                        frmScannen.bkOCR.RunWorkerAsync()
                                    End If
                                    OcrJaNein = True
                                End If
                            End If
                        End If
                    End If
                Loop While Not (DudSchacht.Text = "Flachbett" And StapelScan = False) AndAlso oGdPictureImaging.TwainGetState() > GdPicture12.TwainStatus.TWAIN_SOURCE_ENABLED

                oGdPictureImaging.TwainCloseSource()
                oGdPictureImaging.TwainCloseSourceManager(Me.Handle)
            Else
                'Kein TwainTreiber geladen.

                ScannenUeberWiaTreiber(StapelScan, NoDuplex)

            End If

            GUI.BringFormToFront(Me.Handle.ToInt64, Me)
            ' Only slot 0 is tested, so this block runs when a page sits in the first slot.
            If myImageID(0) <> 0 Then

                If StapelScan = False Then
                    If Einstellungen.OCR_Dokumentenerkennung_Deaktivieren = False Then
                        ' Keeps the UI responsive with DoEvents until the OCR worker ends, and
                        ' only then loads its results into the contact and documentation controls.
                        If frmScannen.bkOCR.IsBusy = True Then
                            frmWork.Show()
                            frmWork.pb.Visible = False
                            frmWork.txtWork.Text = "Warte auf OCR-Daten..."
                            frmWork.Refresh()
                            Application.DoEvents()
                            Do While frmScannen.bkOCR.IsBusy = True
                                Application.DoEvents()
                            Loop
                            frmWork.Close()
                        End If


                        OCRErkennung.OCR_LadeDaten(frmScannen.UcPatientenkontakt1, frmScannen.UcDokumentation1)

                    End If
                Else

                    ' A stack scan moves all 200 handles into myImageIDStapelScan and clears both
                    ' working arrays. The stack-scan dialog then owns the pages, and the next scan
                    ' starts with free slots.
                    For i = 0 To 199
                        myImageIDStapelScan(i) = myImageID(i)
                        myImageID(i) = 0
                        myImageIDOriginal(i) = 0
                    Next

                    frmStapelScanNeu.ShowDialog()
                    frmStapelScanNeu.Dispose()

                End If
            End If

            frmScannen.ucViewer.DoLoad()
            Application.DoEvents()
            frmScannen.UcDokumentation1.cboStichwort.Focus()

        Catch ex As Exception
            MsgBox(ex.Message)

            logger.Error(ex)

        End Try


    End Sub
    ''' <summary>
    ''' Opens the import dialog modally and disposes it afterwards, so the next click builds a fresh
    ''' instance.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnScannenImportieren.Click

        frmScannenImport.ShowDialog()
        frmScannenImport.Dispose()

    End Sub

    ''' <summary>
    ''' Adds a clipboard image to the document in the scan viewer. When no document is loaded, the
    ''' image is shown on its own. Otherwise it is appended as a new PDF or TIFF page through
    ''' ScanModul, depending on how the viewer holds the document.
    ''' </summary>
    Private Sub Button14_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnScannenEinfügen.Click
        Dim myImportImageID As Integer = oGdPictureImaging.CreateGdPictureImageFromClipboard

        If myImportImageID = 0 Then
            MsgBox("Kein unterstütztes Format(zB. JPEG oder PNG) in der Zwischenablage gefunden!")
            Exit Sub
        End If

        ' For Stream and ByteArray sources the viewer's content is copied into a new
        ' MemoryBlockStream and rewound before the page is appended. The viewer's own stream is
        ' only read.
        If frmScannen.UcViewerNeu1.DataType <> ucViewerNeu.Source.null Then

            Dim memstream As New SeldeLin.Common.MemoryBlockStream
            If frmScannen.UcViewerNeu1.DataType = ucViewerNeu.Source.Stream Then
                frmScannen.UcViewerNeu1.GdViewerStream.Position = 0
                frmScannen.UcViewerNeu1.GdViewerStream.CopyTo(memstream)
                memstream.Position = 0
                ' The document format, not the source type, decides whether the page is added as
                ' PDF or TIFF.
                If frmScannen.UcViewerNeu1._documentFormat = ucViewerNeu.EnumDocumentFormat.PDF Then
                    If ScanModul.addGdpIdToPdfStream(memstream, myImportImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                Else
                    If ScanModul.addGdpIdToTiffStream(memstream, myImportImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                End If
            ElseIf frmScannen.UcViewerNeu1.DataType = ucViewerNeu.Source.Tiff Then
                If ScanModul.addGdpIdToTiffStream(memstream, myImportImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
            ElseIf frmScannen.UcViewerNeu1.DataType = ucViewerNeu.Source.ByteArray Then
                memstream = New SeldeLin.Common.MemoryBlockStream(frmScannen.UcViewerNeu1.GdViewerByteArray)
                frmScannen.UcViewerNeu1.GdViewerStream.Position = 0
                frmScannen.UcViewerNeu1.GdViewerStream.CopyTo(memstream)
                memstream.Position = 0
                If frmScannen.UcViewerNeu1._documentFormat = ucViewerNeu.EnumDocumentFormat.PDF Then
                    If ScanModul.addGdpIdToPdfStream(memstream, myImportImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                Else
                    If ScanModul.addGdpIdToTiffStream(memstream, myImportImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                End If
            End If
            ' The viewer is closed first and then reopened from the combined stream. A failed
            ' append only shows a message, and the stream is still displayed.
            frmScannen.UcViewerNeu1.CloseDocument()
            frmScannen.UcViewerNeu1.ZeigeDokumentAn(memstream)
        Else
            frmScannen.UcViewerNeu1.CloseDocument()
            frmScannen.UcViewerNeu1.ZeigeDokumentAn(myImportImageID)
        End If
    End Sub

    ''' <summary>
    ''' Captures the whole desktop into a new GdPicture image and adds it to the screenshot viewer
    ''' the same way clipboard images are added to the scan viewer. TIFF pages go through
    ''' ScreenshotModul and PDF pages through ScanModul.
    ''' </summary>
    Public Sub DoScreenShot()
        Dim oIPScreenShot As New GdPicture12.GdPictureImaging

        ' The main window is hidden, and DoEvents plus a 500 ms wait give the desktop time to
        ' repaint without it before the capture.
        visible = False

        Application.DoEvents()
        Wait(500)
        ' A separate GdPictureImaging instance takes the capture. oGdPictureImaging only supplies
        ' the desktop window handle.
        Dim myTmpImageID As Integer = oIPScreenShot.CreateGdPictureImageFromHwnd(oGdPictureImaging.GetDesktopHwnd())

        If myTmpImageID = 0 Then
            MsgBox("Es wurde kein Screenshot erstellt!")
            Exit Sub
        End If

        If frmScreenShot.UcViewerNeu1.DataType <> ucViewerNeu.Source.null Then

            Dim memstream As New SeldeLin.Common.MemoryBlockStream
            If frmScreenShot.UcViewerNeu1.DataType = ucViewerNeu.Source.Stream Then
                frmScreenShot.UcViewerNeu1.GdViewerStream.Position = 0
                frmScreenShot.UcViewerNeu1.GdViewerStream.CopyTo(memstream)
                memstream.Position = 0
                If frmScreenShot.UcViewerNeu1._documentFormat = ucViewerNeu.EnumDocumentFormat.PDF Then
                    If ScanModul.addGdpIdToPdfStream(memstream, myTmpImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                Else
                    If ScreenshotModul.addGdpIdToTiffStream(memstream, myTmpImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                End If
            ElseIf frmScreenShot.UcViewerNeu1.DataType = ucViewerNeu.Source.Tiff Then
                If ScreenshotModul.addGdpIdToTiffStream(memstream, myTmpImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
            ElseIf frmScreenShot.UcViewerNeu1.DataType = ucViewerNeu.Source.ByteArray Then
                memstream = New SeldeLin.Common.MemoryBlockStream(frmScreenShot.UcViewerNeu1.GdViewerByteArray)
                frmScreenShot.UcViewerNeu1.GdViewerStream.Position = 0
                frmScreenShot.UcViewerNeu1.GdViewerStream.CopyTo(memstream)
                memstream.Position = 0
                If frmScreenShot.UcViewerNeu1._documentFormat = ucViewerNeu.EnumDocumentFormat.PDF Then
                    If ScanModul.addGdpIdToPdfStream(memstream, myTmpImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                Else
                    If ScreenshotModul.addGdpIdToTiffStream(memstream, myTmpImageID) = False Then MessageBox.Show("Dokument konnte nicht aus der Zwischenablage eingefügt werden.", "Fehler")
                End If
            End If
            ' As with clipboard images, the viewer is reopened on the combined stream, or on the
            ' bare image when no document was loaded.
            frmScreenShot.UcViewerNeu1.CloseDocument()
            frmScreenShot.UcViewerNeu1.ZeigeDokumentAn(memstream)
        Else
            frmScreenShot.UcViewerNeu1.CloseDocument()
            frmScreenShot.UcViewerNeu1.ZeigeDokumentAn(myTmpImageID)
        End If


        visible = True
    End Sub
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnScreenShotScreenshotErzeugen.Click

        DoScreenShot()

    End Sub
    ''' <summary>
    ''' Flushes the scan form's PDF stream before handing it to ScanModul.DoScan, the module method,
    ''' not this form's DoScan, with the arguments True and False.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnScannenStapelScannen.Click
        frmScannen.PdfScanStream.Flush()
        ScanModul.DoScan(frmScannen.PdfScanStream, True, False)

    End Sub
End Class
