' Runs the main window's start-up, ribbon navigation and several ribbon button actions for
' scanning, video, archive and tray handling. When the window is shown it applies the stored
' visual style, runs the login dialog, loads the start form and optionally shows a news dialog
' before clearing modSQLReg.AppIsLoading. Archiving a scan sets one of two flags that the first
' background worker reads to pick a patient or a private save. The second worker loads lookup
' lists and the licence, prepares the spool folder and virtual printer, and points the spool file
' watcher at that folder. Most shared state lives in modSQLReg and in the My.Forms default form
' instances.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.IO
Imports System.Drawing.Printing
Imports Ionic.Zip
Imports DICOMLib
Imports SeldeLin.Common
Imports Elegant.Ui
Imports MySql.Data.MySqlClient

Partial Public Class MDIform
    Inherits System.Windows.Forms.Form
    Implements INotifyPropertyChanged

    ' RasterXChange-Drucker
    Dim RGB_PrinterFactory As New RXCCOMLib.PrinterFactory
    ''' <summary>
    ''' Wenn das Hauptfenster gezeichnet werden soll, so markiert man es mit True, wenn es bereit ist, so muss es wieder auf False gesetzt werden, wenn nicht, so wird die Anwendung eintöten
    ''' </summary>
    ''' <remarks></remarks>
    Public Bitte_warten_status As Boolean = False
    ''' <summary>
    ''' One logger for the class; the second background worker writes printer and watcher set-up
    ''' failures here instead of stopping.
    ''' </summary>
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger

    Public GdpimagingIdListe As New List(Of Integer)
    Public GdpImagIdListeStapelscan As New List(Of Integer)
    ''' <summary>
    ''' Starts as True and is not changed by the code in this class.
    ''' </summary>
    Public StapelScanLeer As Boolean = True

    ' Stopwatch-Klasse deklarieren, um benötigte Zeit zu messen
    Public StoppUhr As New Stopwatch

    ''' <summary>
    ''' Start-up order matters: style, then login, then ribbon and start form, and only at the end
    ''' is AppIsLoading cleared.
    ''' </summary>
    Private Sub MDIform_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' An empty stored style falls back to Office2013Azure; otherwise the stored number is cast
        ' to the enum, e.g. "3" selects VisualStyles value 3.
        If Registrierung.aRegRead("Konfiguration", "Style") = "" Then
            GUI.SwitchStyle(modSQLReg.VisualStyles.Office2013Azure, Me)
        Else
            GUI.SwitchStyle(CType(CInt(Registrierung.aRegRead("Konfiguration", "Style")), modSQLReg.VisualStyles), Me)
        End If
        ' The splash screen is closed and DoEvents lets it disappear before the login window
        ' appears.
        My.Forms.frmStartScreen.Close()
        Application.DoEvents()
        My.Forms.frmLogin.Show()
        ' With automatic login, DoLogin(True) runs against the already shown login form, and that
        ' form is closed only if the login succeeds; otherwise it stays open for manual entry.
        If modSQLReg.Einstellungen.Automatische_Benutzeranmeldung Then
            If My.Forms.frmLogin.DoLogin(True) Then
                My.Forms.frmLogin.Close()
            End If
        Else
            ' The form was shown non-modally just above, and ShowDialog throws on a form that is
            ' already visible, so it is hidden first.
            My.Forms.frmLogin.Visible = False
            My.Forms.frmLogin.ShowDialog()
            My.Forms.frmLogin.Close()
        End If
        ' DoLogin hides the login dialog and may then show a message box; after such nested
        ' dialogs Mono leaves the main window disabled.
        Enabled = True
        ' Changing the current page raises CurrentTabPageChanged, which loads the form for that
        ' page's caption; the start form is then loaded explicitly as well.
        Ribbon.CurrentTabPage = Ribbon.TabPages(10)
        GUI.LoadForm(modSQLReg.LoadFormNames.Start)
        ' In silent start the window stays hidden until the tray icon is clicked.
        If modSQLReg.SilentStart Then
            Me.Visible = False
        End If
        ' The PDF import timer only runs when that setting is on; otherwise nothing in this class
        ' starts it.
        If modSQLReg.Einstellungen.PDF_über_ePrinter_importieren Then
            tmrPDFtoEPrinter.Enabled = True
        End If
        ' A non-empty stored news value is handed to the news form through its timer's Tag before
        ' the dialog opens; the form is hidden first for the same ShowDialog reason as the login
        ' form.
        If Registrierung.aRegRead("Konfiguration", "UpdateNews") <> "" Then
            My.Forms.frmSeldeLinNews.Visible = False
            My.Forms.frmSeldeLinNews.LoadProductHistory()
            My.Forms.frmSeldeLinNews.tmrLoadData.Tag = Registrierung.aRegRead("Konfiguration", "UpdateNews")
            My.Forms.frmSeldeLinNews.tmrLoadData.Enabled = True
            My.Forms.frmSeldeLinNews.ShowDialog()
            My.Forms.frmSeldeLinNews.Close()
        End If
        modSQLReg.AppIsLoading = False
    End Sub

    Public Sub New()
        Elegant.Ui.RibbonLicenser.LicenseKey = "<ELEGANT-UI-LICENSE-KEY>"
        Dim gdPictureLicense As New GdPicture12.LicenseManager
        gdPictureLicense.RegisterKEY("<GDPICTURE-LICENSE-KEY-1>")
        gdPictureLicense.RegisterKEY("<GDPICTURE-LICENSE-KEY-2>")
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Maps the selected ribbon page to the form to load, using its caption text; a caption with no
    ''' match loads nothing.
    ''' </summary>
    Private Sub Ribbon_CurrentTabPageChanged(sender As Object, e As EventArgs) Handles Ribbon.CurrentTabPageChanged
        Me.Cursor = Cursors.WaitCursor
        ' While the start sequence runs, any page change only shows a wait message and loads
        ' nothing.
        If modSQLReg.StartSequenz Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("Bitte warten, SeldeLin Einstellungen werden geladen!", "SeldeLin")
            Exit Sub
        End If
        ' Reading the caption can throw, e.g. when no page is current; any exception here just
        ' ends the handler.
        Try
            If Ribbon.CurrentTabPage.Text = "" Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ' Lets the wait cursor appear before a possibly slow form load.
        Application.DoEvents()
        ' Captions are compared exactly and case-sensitively, so renaming a ribbon page breaks its
        ' mapping here.
        If Ribbon.CurrentTabPage.Text = "Scannen" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Scannen)
        End If
        If Ribbon.CurrentTabPage.Text = "Archiv" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Archiv)
        End If
        If Ribbon.CurrentTabPage.Text = "Video/Sono" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Video)
        End If
        If Ribbon.CurrentTabPage.Text = "Fax" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Fax)
        End If
        If Ribbon.CurrentTabPage.Text = "ScreenShot" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.ScreenShot)
        End If
        If Ribbon.CurrentTabPage.Text = "Foto" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Photo)
        End If
        If Ribbon.CurrentTabPage.Text = "Dateien" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Dateien)
        End If
        If Ribbon.CurrentTabPage.Text = "ImageTool" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.ImageTool)
        End If
        If Ribbon.CurrentTabPage.Text = "E-Mail" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.eMail)
        End If
        If Ribbon.CurrentTabPage.Text = "Internet" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Internet)
        End If
        If Ribbon.CurrentTabPage.Text = "Start" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Start)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs on a worker thread; the patient flag is checked first and exits, so if both flags are
    ''' set only the patient save runs and the private flag stays set for the next run.
    ''' </summary>
    Private Sub BkWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles bkWorker1.DoWork
        If bkSaveToDatabase Then
            Try
                ' False selects the patient or contact archive; a False result only shows a
                ' message, while an exception is logged.
                If Not modSQLReg.SaveToDatabase(False, "") Then
                    MsgBox("Beim Archivieren des letzten Vorgangs ist ein Fehler aufgetreten! Bitte melden Sie dies dem Support und wiederholen Sie den Archivierungsvorgang!", MsgBoxStyle.Exclamation, "Fehler...")
                End If
            Catch ex As Exception
                modSQLReg.LogFile(ex, True, "")
            End Try
            ' Each flag is reset after its save, whether it succeeded, failed or threw.
            bkSaveToDatabase = False
            Exit Sub
        End If
        If bkSaveToDatabasePrivat Then
            Try
                If Not modSQLReg.SaveToDatabase(True, "") Then
                    MsgBox("Beim Archivieren des letzten Vorgangs ist ein Fehler aufgetreten! Bitte melden Sie dies dem Support und wiederholen Sie den Archivierungsvorgang!", MsgBoxStyle.Exclamation, "Fehler...")
                End If
            Catch ex As Exception
                modSQLReg.LogFile(ex, True, "")
            End Try
            bkSaveToDatabasePrivat = False
        End If
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles BtnVideoSonoVerbinden.Click
        My.Forms.frmVideo.ConnectToDevice()
    End Sub

    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles BtnVideoSonoTrennen.Click
        My.Forms.frmVideo.DisconnectFromDevice()
    End Sub

    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles BtnVideoSonoBildErzeugen.Click
        My.Forms.frmVideo.CreatePicture()
    End Sub

    ''' <summary>
    ''' Archives the current scan: checks the licence, decides between patient and private archive,
    ''' archives, then either loads the next part of a batch scan or resets the scan stream.
    ''' </summary>
    Private Sub Button50_Click(sender As Object, e As EventArgs) Handles BtnScannenArchivieren.Click
        If Not modSQLReg.LizenzScanner Then
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 0123 - 456 789")
            Exit Sub
        End If
        ' Only the patient and contact tabs archive to a person; any other tab archives privately.
        If Trim(My.Forms.frmScannen.UcPatientenkontakt1.Tab.SelectedTabPage.Text) = "Zum Kontakt" Or Trim(My.Forms.frmScannen.UcPatientenkontakt1.Tab.SelectedTabPage.Text) = "Zum Patient" Then
            ' A patient number of "0" means nothing is selected; with AutoDataSave set the message
            ' is suppressed but archiving still stops.
            If CDbl(modSQLReg.CurrentPatNr) = 0 Then
                If Not modSQLReg.AutoDataSave Then
                    MsgBox("Es ist kein Patient oder Kontakt ausgewählt zu dem archiviert werden soll...")
                End If
                Exit Sub
            End If
            bkSaveToDatabase = True
        Else
            bkSaveToDatabasePrivat = True
        End If
        ' Shows the work dialog and lets it paint before the blocking archive call.
        My.Forms.frmWork.Show()
        My.Forms.frmWork.txtWork.Text = "Archivierung wird durchgeführt..."
        My.Forms.frmWork.pb.Visible = False
        My.Forms.frmWork.Refresh()
        Application.DoEvents()
        ScanModul.ArchiviereScan()
        My.Forms.frmScannen.UcDokumentation1.cboStichwort.Text = ""
        My.Forms.frmScannen.UcViewerNeu1.CloseDocument()
        My.Forms.frmWork.Close()
        ' A non-empty rest stream holds the remaining pages of a batch scan. The scan stream is
        ' emptied and rewound, and the rest stream rewound, so CopyTo copies the rest from its
        ' start into an empty stream.
        If My.Forms.frmScannen.PdfStapelScanRestStream.Length <> 0 Then
            My.Forms.frmScannen.PdfScanStream.SetLength(0)
            My.Forms.frmScannen.PdfScanStream.Position = 0
            My.Forms.frmScannen.PdfStapelScanRestStream.Position = 0
            My.Forms.frmScannen.PdfStapelScanRestStream.CopyTo(My.Forms.frmScannen.PdfScanStream)
            My.Forms.frmStapelScanNeu.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            My.Forms.frmStapelScanNeu.Dispose()
            ' If the batch dialog was cancelled, the copied pages stay in the stream but are not
            ' displayed.
            If Not ScanModul.StappelscanAbgebrochen Then
                My.Forms.frmScannen.UcViewerNeu1.ZeigeDokumentAn(My.Forms.frmScannen.PdfScanStream)
            End If
            My.Forms.frmScannen.UcDokumentation1.cboStichwort.Focus()
        Else
            ' Without remaining batch pages the old stream is released and replaced with a new
            ' empty one.
            My.Forms.frmScannen.PdfScanStream.Dispose()
            My.Forms.frmScannen.PdfScanStream = New MemoryBlockStream()
        End If
        My.Forms.frmScannen.FolderWatcherCheck()
    End Sub

    ''' <summary>
    ''' Leaves the scan view; the first non-zero of the 200 myImageID slots counts as unarchived
    ''' data.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles BtnScannenZurück.Click
        For i As Integer = 0 To 199
            If modSQLReg.myImageID(i) <> 0 Then
                ' Yes means the user wants to archive first, so the window stays; No hides it and
                ' unloads all forms. The loop ends at the first non-zero slot either way.
                If MsgBox("Sie haben noch nicht alle Daten archiviert. Die Daten vor dem Verlassen von SeldeLin archivieren?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Hinweis...") = MsgBoxResult.Yes Then
                    Exit Sub
                End If
                Me.Visible = False
                GUI.UnloadAllForms()
                Exit Sub
            End If
        Next
        Me.Visible = False
        GUI.UnloadAllForms()
    End Sub

    ''' <summary>
    ''' Restores the window from the tray; TopMost is set only for the duration so the window comes
    ''' in front of others, then reset at the end.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        TopMost = True
        ShowIcon = True
        MyBase.Show()
        Application.DoEvents()
        WindowState = FormWindowState.Maximized
        ShowIcon = False
        Application.DoEvents()
        Me.BringToFront()
        Application.DoEvents()
        ' If the start page is already current, setting it again would not raise the change event,
        ' so the start form is loaded directly.
        If Ribbon.CurrentTabPage.Text = "Start" Then
            GUI.LoadForm(modSQLReg.LoadFormNames.Start)
        Else
            Ribbon.CurrentTabPage = Ribbon.TabPages(10)
        End If
        TopMost = False
    End Sub

    ''' <summary>
    ''' Leaves the archive view only if the viewer reports it saved or may continue.
    ''' </summary>
    Private Sub Button60_Click(sender As Object, e As EventArgs) Handles BtnArchivZurück.Click
        If My.Forms.frmArchiv.UcViewerNeu1.SaveAndContinue() Then
            Me.Visible = False
            ' The "Brennen" temp folder is created if missing, otherwise its files are deleted;
            ' subfolders are not touched.
            If Not Directory.Exists(modSQLReg.Tempverzeichnis & "Brennen") Then
                Directory.CreateDirectory(modSQLReg.Tempverzeichnis & "Brennen")
            Else
                For Each sFile As String In Directory.GetFiles(modSQLReg.Tempverzeichnis & "Brennen")
                    File.Delete(sFile)
                Next
            End If
            GUI.UnloadAllForms()
        End If
    End Sub

    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles BtnArchivLöschen.Click
        DeleteDocumentFromArchiv()
    End Sub

    ''' <summary>
    ''' Deletes the selected archive entry after an admin check and a typed confirmation, then logs
    ''' the deletion and reloads the list.
    ''' </summary>
    Public Sub DeleteDocumentFromArchiv()
        If Not modSQLReg.UserIsAdmin Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        ' One command object serves all statements; its parameters build up across them and are
        ' cleared only after the protocol insert.
        Using conn As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
            Dim cmd As New MySqlCommand
            conn.Open()
            Try
                If Trim(My.Forms.frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text) = "Privatarchiv" Then
                    ' Only the answer "ja", in any letter case, confirms; anything else, including
                    ' Cancel, deletes nothing. Subitem 1 holds the FileNr, 2 the date and 3 the
                    ' label.
                    If LCase(InputBox("Möchten Sie die Daten ( " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text & " ) wirklich unwiderruflich löschen???" & vbCrLf & vbCrLf & "Bestätigen Sie bitte den Vorgang, indem Sie unten ''ja'' eintippen und auf ''OK'' klicken.", "V O R S I C H T !!!")) = "ja" Then
                        cmd.Connection = conn
                        ' The ?FileNr parameter is added once and reused by both DELETE
                        ' statements.
                        cmd.Parameters.AddWithValue("?FileNr", My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text)
                        cmd.CommandText = "DELETE FROM seldelin_" & modSQLReg.dbMandant & ".Privat WHERE FileNr=?FileNr"
                        cmd.ExecuteNonQuery()
                        ' E-mail rows in the pst_Postfach node whose attachment field equals the
                        ' same FileNr are removed as well.
                        cmd.CommandText = "DELETE FROM seldelin_z.eMails WHERE TreeViewNode='pst_Postfach' AND Anhänge=?FileNr"
                        cmd.ExecuteNonQuery()
                        ' The protocol insert reuses the command, so ?FileNr is still in the
                        ' collection next to the new parameters.
                        cmd.CommandText = "INSERT INTO seldelin_z.Protokoll (BenutzerID, Benutzername, Datum, Aktion, Details) VALUES (?BenutzerID, ?Benutzername, ?Datum, ?Aktion, ?Details)"
                        cmd.Parameters.AddWithValue("?BenutzerID", modSQLReg.LoginBenutzer(0))
                        cmd.Parameters.AddWithValue("?Benutzername", modSQLReg.LoginBenutzer(1))
                        cmd.Parameters.AddWithValue("?Datum", DateTime.Now.ToString())
                        cmd.Parameters.AddWithValue("?Aktion", "Gelöscht")
                        cmd.Parameters.AddWithValue("?Details", "Aus dem Privatarchiv wurde folgendes Objekt gelöscht: " & vbCrLf & vbCrLf & "Objekt-ID: " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text & vbCrLf & " Datum: " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(2).Text & vbCrLf & "Beschriftung: " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text & vbCrLf & "Patientennummer = " & My.Forms.frmArchiv.ucPatientenkontakt.txtKdNr.Text)
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        ' Reloads the private archive with the current archive and category
                        ' selection so the deleted entry disappears.
                        My.Forms.frmArchiv.ucArchiv.LoadPrivatArchiv(My.Forms.frmArchiv.ucPatientenkontakt.cboPrivatArchiv.Text, My.Forms.frmArchiv.ucPatientenkontakt.cboPrivatKategorie.Text)
                        My.Forms.frmArchiv.ucViewer.ClearViewer()
                    End If
                ElseIf LCase(InputBox("Möchten Sie die Daten ( " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text & " ) wirklich unwiderruflich löschen???" & vbCrLf & vbCrLf & "Bestätigen Sie bitte den Vorgang, indem Sie unten ''ja'' eintippen und auf ''OK'' klicken.", "V O R S I C H T !!!")) = "ja" Then
                    cmd.Connection = conn
                    cmd.Parameters.AddWithValue("?FileNr", My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text)
                    ' The patient table is picked by the last character of CurrentPatNr in the
                    ' tenant schema, e.g. patient number "10457" with tenant "a" deletes from
                    ' seldelin_a.Data7. The list and CurrentPatNr must refer to the same patient.
                    cmd.CommandText = "DELETE FROM seldelin_" & modSQLReg.dbMandant & ".Data" & Strings.Right(modSQLReg.CurrentPatNr, 1) & " WHERE FileNr=?FileNr"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "DELETE FROM seldelin_z.eMails WHERE TreeViewNode='pst_Postfach' AND Anhänge=?FileNr"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "INSERT INTO seldelin_z.Protokoll (BenutzerID, Benutzername, Datum, Aktion, Details) VALUES (?BenutzerID, ?Benutzername, ?Datum, ?Aktion, ?Details)"
                    cmd.Parameters.AddWithValue("?BenutzerID", modSQLReg.LoginBenutzer(0))
                    cmd.Parameters.AddWithValue("?Benutzername", modSQLReg.LoginBenutzer(1))
                    cmd.Parameters.AddWithValue("?Datum", DateTime.Now.ToString())
                    cmd.Parameters.AddWithValue("?Aktion", "Gelöscht")
                    cmd.Parameters.AddWithValue("?Details", "Aus dem Patientenarchiv wurde folgendes Objekt gelöscht: " & vbCrLf & vbCrLf & "Objekt-ID: " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text & " Datum: " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(2).Text & vbCrLf & "Beschriftung: " & My.Forms.frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text & vbCrLf & "Patientennummer = " & My.Forms.frmArchiv.ucPatientenkontakt.txtKdNr.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    ' The patient archive is reloaded for CurrentPatNr, the same number that chose
                    ' the table above.
                    My.Forms.frmArchiv.ucArchiv.LoadArchiv(modSQLReg.CurrentPatNr, "")
                    My.Forms.frmArchiv.ucViewer.ClearViewer()
                End If
            Catch ex As ArgumentException
                MessageBox.Show("Bitte selektieren Sie das Dokument in der Auswahlliste.", "Hinweis")
            End Try
        End Using
        ' These panels are hidden and the image memory cleared even when the deletion was
        ' cancelled.
        If My.Forms.frmArchiv.Panel1.Visible Then
            My.Forms.frmArchiv.Panel1.Visible = False
        End If
        If My.Forms.frmArchiv.pnlEMail.Visible Then
            My.Forms.frmArchiv.pnlEMail.Visible = False
        End If
        GDPicture.ClearImageRAM()
        My.Forms.frmScannen.UcViewerNeu1.CloseDocument()
    End Sub

    ''' <summary>
    ''' Runs the slow start-up loading on a worker thread; the load calls run in this order before
    ''' the licence is fetched.
    ''' </summary>
    Private Sub BkWorker2_DoWork(sender As Object, e As DoWorkEventArgs) Handles bkWorker2.DoWork
        modSQLReg.CheckAndCreateSQLDisk()
        modSQLReg.LadeAuswahllisten()
        modSQLReg.LoadStichwortListen()
        modSQLReg.LoadPrivatArchivKonfig()
        modSQLReg.LoadSyncELÄrzteAdressen()
        modSQLReg.LoadAufgabenliste()
        modSQLReg.LoadMailAutoComplete()
        modSQLReg.LoadELPatDaten()
        modSQLReg.LoadKontakte()
        modSQLReg.LoadAdressen()
        modSQLReg.LoadOCRKonfig()
        Lizenzierung.GetLicenceFromServer()
        Try
            If Not Directory.Exists(modSQLReg.Tempverzeichnis) Then
                Directory.CreateDirectory(modSQLReg.Tempverzeichnis)
            End If
            If Not Directory.Exists(Application.StartupPath & "\Spool") Then
                Directory.CreateDirectory(Application.StartupPath & "\Spool")
            End If
            ' If a printer named "SeldeLin Drucker" already exists, Exit Try skips creating and
            ' configuring it.
            For Each sPrinter As String In PrinterSettings.InstalledPrinters
                If sPrinter = "SeldeLin Drucker" Then
                    Exit Try
                End If
            Next
            ' Creates the printer and configures JPEG-compressed TIFF output at 200 by 200 dpi;
            ' Set applies the settings.
            RGB_ePrinter = RGB_PrinterFactory("", "SeldeLin Drucker")
            RGB_ePrinter.ProtectionKey = "<RASTERXCHANGE-PROTECTION-KEY>"
            RGB_ePrinter.ProtectionDevCode = "<RASTERXCHANGE-DEV-CODE>"
            RGB_DevMode = RGB_ePrinter.DevMode
            RGB_DevMode.Format = RXCCOMLib.ImageFormat.format_TIFF
            RGB_DevMode.PaperForm = 9
            RGB_DevMode.PaperOrientation = 1
            RGB_DevMode.HorzResolution = CInt("200")
            RGB_DevMode.VertResolution = CInt("200")
            RGB_DevMode.Crop = 0
            RGB_DevMode("Image Type") = "RGB:8"
            RGB_DevMode("Compression") = "JPEG"
            ' The watcher below filters for NewFile_ plus the user name with .dat, so this name
            ' pattern and that filter must stay in step.
            RGB_DevMode.OutputFileName = Application.StartupPath & "\Spool\NewFile_$(User).dat"
            RGB_DevMode.PostPrintApplication = ""
            RGB_DevMode.SaveModel = RXCCOMLib.SaveModel.perDocument
            RGB_DevMode.Brightness = 0
            ' Each print job overwrites the previous output file instead of creating a new name.
            RGB_DevMode.CollisionResolution = RXCCOMLib.CollisionResolution.overwrite
            RGB_DevMode.Contrast = 0
            RGB_DevMode.Gamma = 0
            RGB_DevMode.[Set]()
        Catch ex As Exception
            logger.Error(ex, "Lade RGB-Printer RasterXChange im bkWorker2")
        End Try
        Try
            ' Mono's watcher takes the path as it is (MONO_IOMAP maps only file access), so the
            ' separators are made those of the system.
            ePrinterWatcher.Path = (Application.StartupPath & "\Spool\").Replace("\"c, Path.DirectorySeparatorChar)
            ' Only this user's output file is watched, so several users sharing the spool folder
            ' each see only their own file.
            ePrinterWatcher.Filter = "NewFile_" & Environment.UserName & ".dat"
            ' A leftover output file from an earlier run is removed.
            If File.Exists(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat") Then
                File.Delete(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
            End If
        Catch ex As Exception
            logger.Error(ex, "Weiter ohne Drucker im bkWorker2")
        End Try
        ' The internet update check is skipped when deactivated.
        If Not modSQLReg.deactivated Then
            SeldeLin.Update.CheckForInternetUpdates()
        End If
        ' Set last, after all lists, the licence and the printer are prepared.
        modSQLReg.DoConstantChecksNow = True
    End Sub

End Class
