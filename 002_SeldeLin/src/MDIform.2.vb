' Main MDI window start-up, shortcut handling and shutdown. On load it runs the install check,
' reads the command line and settings, applies per-view grid sizes from the registry, points the
' GDT folder watcher at its directory, registers the global Ctrl+Alt+S hotkey, then calls DoStart
' and starts the mail worker. Keyboard input in KeyUp, and hotkey or session-end messages in
' WndProc, send work to the open child forms. DoUnload waits for the background worker, releases
' forms and the hotkey, and saves settings last. The Pb1 and Version properties raise
' PropertyChanged so that bound controls follow their values.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.PowerPacks
Imports RXCCOMLib
Imports System.ComponentModel
Imports System.Data.OleDb
Imports ComponentPro.Mail
Imports ComponentPro.NetworkSecure
Imports NorvoZo
Imports NorvoZo.Serialization
Imports NorvoZo.Barcodes
Imports NorvoZo.DocumentServer.OCR
Imports NorvoZo.DocumentServer.PDF
Imports NorvoZo.Tools
Imports System.Net.Mail
Imports MimeKit
Imports SeldeLin.Common


Partial Public Class MDIform
    Inherits System.Windows.Forms.Form
    Implements INotifyPropertyChanged

#Region "---------------- create Menu marrow down ---------------------------------"

    ''' <summary>
    ''' Win32 message number for a hotkey registered with RegisterHotKey; WParam carries the id
    ''' given at registration.
    ''' </summary>
    Private Const WM_HOTKEY As Integer = &H312
    ''' <summary>
    ''' Win32 message sent when the session is ending; WndProc answers it by going offline before
    ''' the default handling runs.
    ''' </summary>
    Private Const WM_QUERYENDSESSION As Integer = &H11

    ''' <summary>
    ''' Escape closes the whole workspace. Each open child form with a known name has its matching
    ''' button handler called while AutoDataSave is True. The window is then hidden and all forms
    ''' are unloaded. Errors raised while walking the open forms are swallowed, so the window still
    ''' hides and unloads.
    ''' </summary>
    Private Sub MDIform_Keyup(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Dim frm As Form

            ' The flag is set only for the length of the loop and is reset before UnloadAllForms
            ' runs.
            AutoDataSave = True
            Try
                For Each frm In My.Application.OpenForms
                    If frm.Name = "frmScannen" Then
                        Button50_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmArchiv" Then
                    ElseIf frm.Name = "frmVideo" Then
                        Button27_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmFax" Then
                        Button23_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmScreenShot" Then
                        Button24_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmPhoto" Then
                        Button29_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmDateien" Then
                        btnDateien_Archivieren_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmImage" Then
                        Button44_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmEMail" Then
                        Button41_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmMainScreen" Then
                        Button71_Click(sender, New EventArgs)
                    ElseIf frm.Name = "frmChromeBrowser" Then
                        Button2_Click(sender, New EventArgs)
                    End If
                Next
            Catch
            End Try
            ' These steps run even when a handler failed, because the empty Catch above lets
            ' control fall through.
            Me.Visible = False
            AutoDataSave = False
            Call GUI.UnloadAllForms()
        ElseIf e.KeyData = (Keys.S Or Keys.Control Or Keys.Alt) Then
            ' von ScreenShot
            DoScreenShot()
        ElseIf e.KeyCode = Keys.Down Then
            ' wenn schon zuviel runter gedrückt worden ist, dann Fenster schließen
            Dim frm As Form
            Try
                For Each frm In My.Application.OpenForms
                    If frm.Name = "frmFax" Then
                        ' navBarFax.Tag holds the zero-based grid row of the fax being shown. For
                        ' example, with Tag 4 and RowCount 5, 4+1 equals 5, so there is no next
                        ' fax and frmWork is closed instead.
                        If CInt(frmFax.navBarFax.Tag) + 1 = frmFax.ucFaxJournal.Grid1.RowCount Then
                            frmWork.Close()
                        Else
                            ' Otherwise the row index moves on and the fax whose key is in column
                            ' 0 of that row is read. With Tag 2 and RowCount 5 the index becomes 3
                            ' and the title reads "Fax 4 von 5".
                            frmFax.navBarFax.Tag = CInt(frmFax.navBarFax.Tag) + 1
                            Call ReadFromFaxDatabase(frmFax.ucFaxJournal.Grid1(0, CInt(frmFax.navBarFax.Tag)).Value)
                            frmFax.navBarFax.Title = "   Fax Journal (Fax " & (CInt(frmFax.navBarFax.Tag) + 1) & " von " & frmFax.ucFaxJournal.Grid1.RowCount & ")"
                            ' Leaves after the first fax form is handled, so one key press moves
                            ' by exactly one row.
                            Exit Sub
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        ElseIf e.KeyCode = Keys.Up Then
            ' wenn schon zuvoel hoch gedrückt worden ist, dann wird routine auch unterbrochen
            Dim frm As Form
            Try
                For Each frm In My.Application.OpenForms
                    If frm.Name = "frmFax" Then
                        ' At row 0 there is no earlier fax, so the key is ignored.
                        If CInt(frmFax.navBarFax.Tag) = 0 Then
                        Else
                            frmFax.navBarFax.Tag = CInt(frmFax.navBarFax.Tag) - 1
                            ' Same steps as Down in reverse: the index drops by one, that row's
                            ' fax is loaded and the one-based position is shown in the title.
                            Call ReadFromFaxDatabase(frmFax.ucFaxJournal.Grid1(0, CInt(frmFax.navBarFax.Tag)).Value)
                            frmFax.navBarFax.Title = "   Fax Journal (Fax " & (CInt(frmFax.navBarFax.Tag) + 1) & " von " & frmFax.ucFaxJournal.Grid1.RowCount & ")"
                            Exit Sub
                        End If
                    End If
                Next
            Catch
            End Try

        ElseIf (e.Shift And e.Alt And e.Control) And (e.KeyCode = Keys.O) Then
            frm_OCR_test.ShowDialog()
        ElseIf (e.Shift And e.Alt And e.Control) And (e.KeyCode = Keys.D) Then
            frmDisknAufteilen.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Messages are checked before MyBase.WndProc, which runs last on every path, so the form keeps
    ''' its default message handling.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_QUERYENDSESSION Then GeheOffline()
        If m.Msg = WM_HOTKEY Then
            Dim id As IntPtr = m.WParam
            ' The id matches the one passed to RegisterHotKey. The Load handler registers only id
            ' 1, so cases 2 and 3 fire only if those ids are registered by some other call.
            Select Case id.ToInt32
                Case 1 ' ShortCutID=1=STRG+ALT+S= Screenshot
                    Application.DoEvents()
                    ' The patient handover file el_pat.gdt is evaluated first, from the custom GDT
                    ' folder when that is active and otherwise from the per-user folder under the
                    ' start-up path. The screenshot can then be tied to the current patient.
                    If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True Then
                        GDTSchnittstelle.GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
                    Else
                        GDTSchnittstelle.GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
                    End If
                    ' DoEvents between the steps lets the window repaint and gain focus before the
                    ' screenshot form loads and the capture is taken.
                    Application.DoEvents()
                    Me.Show()
                    Application.DoEvents()
                    Me.BringToFront()
                    Application.DoEvents()
                    Me.Activate()
                    Application.DoEvents()
                    LoadForm(LoadFormNames.ScreenShot)
                    Application.DoEvents()
                    ' Switches to the ribbon tab at index 4, the fifth tab, before capturing.
                    Ribbon.CurrentTabPage = Ribbon.TabPages(4)
                    Application.DoEvents()
                    DoScreenShot()
                Case 2 ' ShortCutID=2=STRG+ALT+P= Photo
                    frmVideo.CreatePicture()
                Case 3 ' ShortCutID=3=STRG+ALT+V= Video
                    frmVideo.StartStopVideo()
            End Select
        End If
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Shutdown sequence. It polls bkWorker2 once a second, showing a wait message, so that forms
    ''' are never unloaded while that worker is still running. Settings are saved only after forms,
    ''' image memory and the hotkey have been released.
    ''' </summary>
    Public Sub DoUnload(Optional ByVal DontCloseForms As Boolean = False)
        Do While bkWorker2.IsBusy = True
            frmWork.Show()
            frmWork.txtWork.Text = "Beenden wird vorbereitet..."
            frmWork.pb.Visible = False
            Application.DoEvents()
            frmWork.Refresh()
            Wait(1000)
        Loop
        Application.DoEvents()
        Call UnloadAllForms()
        ClearImageRAM()
        Application.DoEvents()
        Try
            ' Frees hotkey id 1, the one registered in MDIform_Load.
            UnregisterHotKey(Me.Handle, 1)
        Catch ex As EntryPointNotFoundException
            ' Without user32 (Mono) no hotkey was registered.
        End Try
        ' Programmeinstellungen speichern
        Call EinstellungenSpeichern()
    End Sub
    ''' <summary>
    ''' Start-up sequence. Its order matters: the settings must be loaded before the Einstellungen
    ''' values are read for button captions and the GDT folder.
    ''' </summary>
    Private Sub MDIform_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SetDatabinding()

#Region "------------------ Create Directories"

        ' Anwendung Installation
        AppIsLoading = True

        ' A stored value of "1" marks the install assistant as done. If it is still not "1" after
        ' the dialog closes, End stops the whole process.
        If aRegRead("Konfiguration", "InstallAssistent") <> "1" Then
            frmInstall.ShowDialog()
            frmInstall.Dispose()
            If aRegRead("Konfiguration", "InstallAssistent") <> "1" Then End
        End If
        ' Start Screen anzeigen
        frmStartScreen.Show()


        ' manipulation for commandline Parameter
        Dim arrSWEProcArr() As String = Environment.GetCommandLineArgs.ToArray()
        Dim swe As Integer

        ' Index 0 of GetCommandLineArgs is the program path, so only later arguments are checked.
        ' Matching ignores case: "/S" sets silent start and "/install" shows the install dialog
        ' again.
        If arrSWEProcArr.Count - 1 >= 1 Then
            For swe = 1 To arrSWEProcArr.Count - 1
                If LCase(arrSWEProcArr(swe)) = "/s" Then
                    SilentStart = True
                ElseIf LCase(arrSWEProcArr(swe)) = "/install" Then
                    frmInstall.ShowDialog()
                    frmInstall.Dispose()
                End If
            Next
        End If
        StartSequenz = True

        Dim gd As New GdPicture12.LicenseManager
        gd.RegisterKEY("YOUR-GDPICTURE-LICENSE-KEY-1")
        gd.RegisterKEY("YOUR-GDPICTURE-LICENSE-KEY-2")

        ' Built from major, minor and build, for example 3.1.42 gives "SeldeLin v3.1.42". Setting
        ' the property raises PropertyChanged before the caption is set.
        Version = "SeldeLin v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Me.Text = Version


        '   create Module Config Onstart
        Call EinstellungenLaden()

        ' Shared temp folder under the user's temp path, created if it is missing.
        Tempverzeichnis = System.IO.Path.GetTempPath + "SeldeLin\"
        If Not Directory.Exists(Tempverzeichnis) Then Directory.CreateDirectory(Tempverzeichnis)

        Dim p As Integer
        ' Drives 0 to 10 are tried in order, and the first non-empty serial wins. If none answers,
        ' FestplattenSN stays empty. Without WMI (Mono) the search throws NotImplementedException,
        ' and no serial is known either.
        Try
            For p = 0 To 10
                FestplattenSN = GetHDDSerial(p)

                If FestplattenSN <> "" Then Exit For
            Next
        Catch ex As NotImplementedException
        End Try

        ' Each view's grid size falls back to its own default when the value converts to 0. For
        ' example, a value for Anzeigeraster_Video that converts to 0 gives 6, while a stored 3 is
        ' kept as it is.
        AnzeigeRasterScan = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Scan"))
        If AnzeigeRasterScan = 0 Then AnzeigeRasterScan = 2

        AnzeigeRasterArchiv_Dokumente = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Archiv_Dokumente"))
        If AnzeigeRasterArchiv_Dokumente = 0 Then AnzeigeRasterArchiv_Dokumente = 2
        AnzeigeRasterArchiv_Video = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Archiv_Video"))
        If AnzeigeRasterArchiv_Video = 0 Then AnzeigeRasterArchiv_Video = 4
        AnzeigeRasterArchiv_ScreenShot = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Archiv_ScreenShot"))
        If AnzeigeRasterArchiv_ScreenShot = 0 Then AnzeigeRasterArchiv_ScreenShot = 1
        AnzeigeRasterArchiv_Photo = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Archiv_Photo"))
        If AnzeigeRasterArchiv_Photo = 0 Then AnzeigeRasterArchiv_Photo = 4
        AnzeigeRasterArchiv_Image = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Archiv_Image"))
        If AnzeigeRasterArchiv_Image = 0 Then AnzeigeRasterArchiv_Image = 1
        AnzeigeRasterVideo = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Video"))
        If AnzeigeRasterVideo = 0 Then AnzeigeRasterVideo = 6
        AnzeigeRasterScreenShot = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_ScreenShot"))
        If AnzeigeRasterScreenShot = 0 Then AnzeigeRasterScreenShot = 4
        AnzeigeRasterPhoto = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Photo"))
        If AnzeigeRasterPhoto = 0 Then AnzeigeRasterPhoto = 6
        AnzeigeRasterFax = stringToInt(aRegRead("Konfiguration", "Anzeigeraster_Fax"))
        If AnzeigeRasterFax = 0 Then AnzeigeRasterFax = 1
        ' The image view always uses one column; no registry value is read for it.
        AnzeigeRasterImage = 1
        ' Only this exact stored value sets SupportIsOnline.
        If aRegRead("Konfiguration", "SupportTeam") = "Yippie" Then
            SupportIsOnline = True
        End If

        dbSQLServer = aRegRead("Konfiguration", "SQL-Server")

        eMail_StatusLastSendenUndEmpfangen = Now


        ' A missing value is created as an empty string. PraxisStempel is then left unchanged for
        ' this run.
        If aRegRead("Konfiguration", "PraxisStempel") Is Nothing Then
            aRegWrite("Konfiguration", "PraxisStempel", "")
        Else
            PraxisStempel = aRegRead("Konfiguration", "PraxisStempel")
        End If
        ' Favourite button captions are replaced only by non-empty names, so unset favourites keep
        ' their designer text.
        If Einstellungen.Photo_Favorit1_Bezeichnung <> "" Then BtnFotoFreierButton1.Text = Einstellungen.Photo_Favorit1_Bezeichnung
        If Einstellungen.Photo_Favorit2_Bezeichnung <> "" Then BtnFotoFreierButton2.Text = Einstellungen.Photo_Favorit2_Bezeichnung
        If Einstellungen.Photo_Favorit3_Bezeichnung <> "" Then BtnFotoFreierButton3.Text = Einstellungen.Photo_Favorit3_Bezeichnung


        If Einstellungen.Dateien_Favorit1_Bezeichnung <> "" Then BtnDateienFreierButton1.Text = Einstellungen.Dateien_Favorit1_Bezeichnung
        If Einstellungen.Dateien_Favorit2_Bezeichnung <> "" Then BtnDateienFreierButton2.Text = Einstellungen.Dateien_Favorit2_Bezeichnung
        If Einstellungen.Dateien_Favorit3_Bezeichnung <> "" Then BtnDateienFreierButton3.Text = Einstellungen.Dateien_Favorit3_Bezeichnung

#End Region

        ' The start screen shows each finished start-up stage by revealing its picture and label.
        frmStartScreen.pic2.Visible = True
        frmStartScreen.lbl2.Visible = True
        frmStartScreen.Refresh()

        ' The custom GDT folder is used only when it is switched on and exists. Otherwise the
        ' per-user folder is created if needed. In both branches the chosen folder is written to
        ' the GDTVerzeichnis registry value.
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv = True AndAlso Directory.Exists(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis) Then
            aRegWrite("Konfiguration", "GDTVerzeichnis", Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis)
            ' FileSystemWatcher.Path throws for a missing directory, so it is set only after
            ' existence is checked or the folder has been created.
            ' Mono's watcher takes the path as it is (MONO_IOMAP maps only file access).
            GDTWatcher.Path = Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis.Replace("\"c, Path.DirectorySeparatorChar)
        Else
            If Directory.Exists(Application.StartupPath & "\GDT_" & Environment.UserName) = False Then
                Directory.CreateDirectory(Application.StartupPath & "\GDT_" & Environment.UserName)
                aRegWrite("Konfiguration", "GDTVerzeichnis", Application.StartupPath & "\GDT_" & Environment.UserName)
            Else
                aRegWrite("Konfiguration", "GDTVerzeichnis", Application.StartupPath & "\GDT_" & Environment.UserName)
            End If
            GDTWatcher.Path = (Application.StartupPath & "\GDT_" & Environment.UserName).Replace("\"c, Path.DirectorySeparatorChar)
        End If

        ' Hotkeys laden
        ' Without user32 (Mono) there is no global hotkey; Ctrl+Alt+S still works in the window
        ' (MDIform_Keyup).
        Try
            ' Modifier value 3 combines the Win32 flags MOD_ALT (1) and MOD_CONTROL (2). Key code
            ' 83 is the letter S. Together they give the global Ctrl+Alt+S that arrives in WndProc
            ' as id 1.
            RegisterHotKey(Me.Handle, 1, 3, 83)
        Catch ex As EntryPointNotFoundException
        End Try
        frmStartScreen.pic3.Visible = True
        frmStartScreen.lbl3.Visible = True
        frmStartScreen.Refresh()

        ' Runs after the hotkey and the GDT watcher are set up.
        DoStart()


        ' Mailroutine starten
        If bkWorkerMail.IsBusy = False Then bkWorkerMail.RunWorkerAsync()

        ' Resets the cursor once the start-up work in this handler is done.
        Me.Cursor = Cursors.Arrow
    End Sub


#End Region


#Region "Nach Programmstart"

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   Nach Programmstart
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Property Pb1Value As Integer
        Get
            ' The Pb1 properties feed the shared progress bar and its label through data binding.
            ' Each setter stores the value and raises PropertyChanged, even when the value has not
            ' changed.
            Return _pb1value
        End Get
        Set(ByVal Value As Integer)
            _pb1value = Value
            ' The string must match the property name exactly, or bound controls will not update.
            OnPropertyChanged("Pb1Value")
        End Set
    End Property
    Public Property Pb1Visible As Boolean
        Get
            Return _pb1visible
        End Get
        Set(ByVal Value As Boolean)
            _pb1visible = Value
            OnPropertyChanged("Pb1Visible")
        End Set
    End Property
    Public Property Pb1Max As Integer
        Get
            Return _pb1max
        End Get
        Set(ByVal Value As Integer)
            _pb1max = Value
            OnPropertyChanged("Pb1Max")
        End Set
    End Property
    Public Property Pb1Lable As String
        Get
            Return _pb1lable
        End Get
        Set(ByVal Value As String)
            _pb1lable = Value
            ' The event name keeps the property's own spelling, "Pb1Lable", so that bindings match
            ' it.
            OnPropertyChanged("Pb1Lable")
        End Set
    End Property
    Public Property Pb1lableVisible As Boolean
        Get
            Return _pb1lablevisible
        End Get
        Set(ByVal Value As Boolean)
            _pb1lablevisible = Value
            OnPropertyChanged("Pb1lableVisible")
        End Set
    End Property
    Public Property Version As String
        Get
            Return _version
        End Get
        Set(ByVal Value As String)
            _version = Value
            OnPropertyChanged("Version")
        End Set
    End Property
    Public Property Pb1ProgressbarStyle As ProgressBarStyle
        Get
            Return _pb1progressbarstyle
        End Get
        Set(ByVal Value As ProgressBarStyle)
            _pb1progressbarstyle = Value
            OnPropertyChanged("Pb1ProgressbarStyle")
        End Set
    End Property


    ''' <summary>
    ''' Central raise point for every property here. A subclass can override it to react to any
    ''' change.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged([property] As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs([property]))
    End Sub

#End Region

End Class
