' Updates an installed desktop program in place from a Windows Forms window. Its Shown handler
' finds the program's per-user registry configuration, waits for the main program to close and
' stops the fax server. It then fetches a service pack stored on the MySQL server, brings the
' database schemas up to date, migrates registry settings and swaps the executables, keeping the
' previous ones in bin\oldvers. When only the predecessor product's configuration exists, a
' separate path renames its MySQL data folders, moves its registry tree and replaces its shortcuts
' before running the same service-pack, database and file steps. All work runs on the UI thread,
' so progress is pushed out with Refresh and Application.DoEvents.
Imports System.ServiceProcess
Imports System.Math
Imports Microsoft.Win32
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Data

Public Class frmUpdate

    Dim ServicepackName As String = "SP26012020"
    ''' <summary>
    ''' Expected byte size of the service-pack archive; DownloadAndInstallServicePack accepts the
    ''' copy stored in the database only when its File4Size equals this value exactly.
    ''' </summary>
    Dim ServicepackGröße As Integer = 36275014
    ''' <summary>
    ''' Set only on the conversion path, right before UpgradeNowToArchifix runs.
    ''' </summary>
    Dim ArchifixUpgrade As Boolean = False

    ''' <summary>
    ''' key1 is the destination and key2 the source of a registry copy; RenameKey assigns both
    ''' before calling CopyKEY, which reads them, so CopyKEY depends on RenameKey having run first.
    ''' </summary>
    Private key1 As Microsoft.Win32.RegistryKey
    Private subKey1 As Microsoft.Win32.RegistryKey
    Private key2 As Microsoft.Win32.RegistryKey
    Private subKey2 As Microsoft.Win32.RegistryKey

    ''' <summary>
    ''' Runs the whole update once the window is visible. The steps depend on their order: processes
    ''' are waited for and stopped before any program file is touched, and the service pack is
    ''' fetched and marked before the database and files change. The handler finishes with End,
    ''' which ends the process without closing the form normally.
    ''' </summary>
    Private Sub frmUpdate_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Contains tests for a substring of the build number as text, so builds such as 117, 1170
        ' or 2117 all show the warning.
        If CStr(My.Application.Info.Version.Build).Contains("117") Then
            MsgBox("1. Stellen Sie sicher, dass alle Computer auf denen SeldeLin ausgeführt wird beendet werden (Im Menüpunkt: 'Menü\Beenden')." & vbCrLf &
                   "2. Ausnahme: SeldeLin Versionen ab 8.0.170 (die Versionsnummer steht im laufenden Zustand des SeldeLins unten rechts)." & vbCrLf & vbCrLf &
                   "Hinweis: Wird dieses Update ausgeführt und nicht alle Computer haben das Programm SeldeLin beendet, kann es zu Fehlern führen.")
        End If
        ' Show followed by DoEvents lets the window paint before the thread sleeps for five
        ' seconds; without it the blocked UI thread would show an unpainted window during the
        ' pause.
        Me.Show()
        Application.DoEvents()
        Threading.Thread.Sleep(5000)

        'Prüfen ob SeldeLin oder Archifix vorhanden ist
        'Prüfen ob SeldeLin vorhanden ist
        Try
            ' OpenSubKey returns Nothing when the key is missing, so GetValue then throws and the
            ' empty Catch moves on to the next check. A key whose SQL-Server value is empty or
            ' absent also counts as not installed.
            Dim tmpKey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\SeldeLin\Konfiguration")
            If tmpKey.GetValue("SQL-Server", "") <> "" Then
                tmpKey.Close()
                ' Jumps past the predecessor check and the not-found message straight to the
                ' update steps.
                GoTo SeldeLinVorhanden
            End If
        Catch
        End Try

        Try
            'Prüfen ob Archifix vorhanden ist
            Dim tmpKey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Archifix\Konfiguration")
            ' Same detection for the predecessor product; a non-empty SQL-Server value there is
            ' enough to choose the conversion path.
            If tmpKey.GetValue("SQL-Server", "") <> "" Then
                tmpKey.Close()
                ArchifixUpgrade = True
                ' The conversion path does its own service-pack, database and file work, so the
                ' process ends as soon as it returns instead of continuing with the steps below.
                UpgradeNowToArchifix()
                End
            End If
        Catch
        End Try

        ' Every message in this form is shown with the progress window hidden, and the window is
        ' made visible again afterwards wherever the update carries on.
        Me.Visible = False
        MsgBox("Es konnte weder SeldeLin noch Archifix auf dem Computer gefunden werden!")

        'seldelin installation vorhanden
        'Der Updater wird nun ausgeführt
SeldeLinVorhanden:
        ProgressBar1.Value = 2
        Application.DoEvents()

        'End SeldeLin - Fax Server
        Dim AnzahlVersuche As Integer = 1
        ' Set by BeendeDorbeTo when it kills a running fax server, so that at the end the fax
        ' server is started again only if one was running before the update.
        Dim RestartFaxServer As Boolean
        ' Passed ByRef to both process helpers, which each overwrite it with the process name they
        ' search for.
        Dim MyProzessname As String = Nothing
        ÜberprüfeObSeldeLinBeendetWurde(AnzahlVersuche, MyProzessname)
        ' The main program is only waited for and never killed, while the fax server is killed;
        ' the wait for the main program comes first.
        BeendeDorbeTo(AnzahlVersuche, RestartFaxServer, MyProzessname)

        ' Written before any other step, under the Konfiguration subkey.
        aRegWrite("Konfiguration", "InstallAssistent", "1")

        lbInformationsText.Text = "Update: Prüfe aktuellen Service-Pack"
        Me.Refresh()
        Application.DoEvents()

        'Check update
        If aRegRead("Update", ServicepackName) = "" Then
            'Downloading and install Servicepack if the registry is not set
            If DownloadAndInstallServicePack(ServicepackName, ServicepackGröße) = False Then
                ' On a failed service pack the old main executable is started again and the
                ' process ends; no program file has been moved at this point, so the old
                ' installation stays as it was.
                Me.Visible = False
                MsgBox("Fehler beim Aktualisieren des Service-Pack´s. Das Update wird abgebrochen. Bitte wenden Sie sich an den Support!")
                Process.Start(Application.StartupPath & "\SeldeLin.exe")
                End
            Else
                ' Reached only when the Update subkey had no value named after the service pack.
                ' aRegRead returns Nothing or "" in that case, and VB string comparison treats
                ' Nothing as equal to "". Writing "1" here makes later runs skip the download.
                aRegWrite("Update", ServicepackName, "1")
            End If
        End If

        lbInformationsText.Text = "Update: Prüfe Datenbankerweiterungen"
        Me.Refresh()
        Application.DoEvents()

        'Update DB
        If UpdateDatabase() = False Then
            ' UpdateDatabase returns False only when its connection cannot be opened, because it
            ' swallows failing schema statements, so this abort means the server could not be
            ' reached.
            Me.Visible = False
            MsgBox("sieren der Datenbank. Bitte wenden Sie sich an den Support!")
            Process.Start(Application.StartupPath & "\SeldeLin.exe")
            End
        End If

        lbInformationsText.Text = "Update: Erledige Registry-Änderungen"
        Me.Refresh()
        ' RegistryChanges only fills new setting names that are still empty, so running it again
        ' after a finished update changes nothing.
        Application.DoEvents()

        'Registry changes
        RegistryChanges()


        lbInformationsText.Text = "Update: Lösche alte Versionsstände"
        Me.Refresh()
        Application.DoEvents()

        ProgressBar1.Value = 3
        Application.DoEvents()

        'delete folder oldvers 
        If Directory.Exists(Application.StartupPath & "\bin\oldvers") = False Then Directory.CreateDirectory(Application.StartupPath & "\bin\oldvers")
        ' The backup folder is created if missing and earlier backups are deleted first, because
        ' File.Move throws when the destination file already exists.
        If File.Exists(Application.StartupPath & "\bin\oldvers\SeldeLin.exe") = True Then
            File.Delete(Application.StartupPath & "\bin\oldvers\SeldeLin.exe")
        End If

        If File.Exists(Application.StartupPath & "\bin\oldvers\SeldeLin - Fax Server.exe") = True Then
            File.Delete(Application.StartupPath & "\bin\oldvers\SeldeLin - Fax Server.exe")
        End If

        lbInformationsText.Text = "Update: Sichere alte SeldeLin Version"
        Me.Refresh()
        Application.DoEvents()

        'backup oldvers
        ProgressBar1.Value = 4
        Application.DoEvents()

        Try

            ' The current executable is moved rather than copied into the backup folder, which
            ' also clears its path for the new executable moved in below. A failure is reported
            ' and the update continues.
            If File.Exists(Application.StartupPath & "\SeldeLin.exe") = True Then
                File.Move(Application.StartupPath & "\SeldeLin.exe", Application.StartupPath & "\bin\oldvers\SeldeLin.exe")
            End If
        Catch ex As Exception
            Me.Visible = False
            MsgBox("SeldeLin konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im SeldeLin-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        lbInformationsText.Text = "Update: Sichere alte SeldeLin - Fax Server Version"
        Me.Refresh()
        Application.DoEvents()

        ProgressBar1.Value = 5
        Application.DoEvents()
        Try
            ' Same backup step for the fax-server executable, with the same rule that the old
            ' backup must be gone first.
            If File.Exists(Application.StartupPath & "\SeldeLin - Fax Server.exe") = True Then
                File.Move(Application.StartupPath & "\SeldeLin - Fax Server.exe", Application.StartupPath & "\bin\oldvers\SeldeLin - Fax Server.exe")
            End If
        Catch ex As Exception
            Me.Visible = False
            MsgBox("SeldeLin - Fax-Server konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im SeldeLin-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        lbInformationsText.Text = "Update: Aktualisiere SeldeLin"
        Me.Refresh()
        Application.DoEvents()

        'update ELA
        ProgressBar1.Value = 6
        Application.DoEvents()
        Try
            File.Move(Application.StartupPath & "\bin\update\SeldeLin.exe", Application.StartupPath & "\SeldeLin.exe")
        Catch ex As Exception
            Me.Visible = False
            MsgBox("SeldeLin konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im SeldeLin-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        lbInformationsText.Text = "Update: Aktualisiere SeldeLin Fax-Server"
        Me.Refresh()
        Application.DoEvents()

        'update ELAFS
        ProgressBar1.Value = 7
        Application.DoEvents()
        Try
            ' Same replacement for the fax-server executable, under the same condition that its
            ' old file has been moved out of the way.
            File.Move(Application.StartupPath & "\bin\update\SeldeLin - Fax Server.exe", Application.StartupPath & "\SeldeLin - Fax Server.exe")
        Catch ex As Exception
            Me.Visible = False
            MsgBox("SeldeLin - Fax Server konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im SeldeLin-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        lbInformationsText.Text = "Update: Beende das Update"
        Me.Refresh()
        Application.DoEvents()
        ProgressBar1.Value = 8

        'start ELA (und FS)
        Process.Start(Application.StartupPath & "\SeldeLin.exe")
        ' The main program is always started again. The fax server is started only when
        ' BeendeDorbeTo had to kill one, which keeps machines that were not running it unchanged.
        If RestartFaxServer = True Then
            Process.Start(Application.StartupPath & "\SeldeLin - Fax Server.exe")
        End If
        End
    End Sub

    ''' <summary>
    ''' Kills every running process with the fax-server name and sets RestartFaxServer for each one
    ''' found. After each kill it pauses one second and calls itself, so the list is fetched again
    ''' and any fax-server process still present is handled. The counter and the process name are
    ''' ByRef so the caller sees the values left by the last pass.
    ''' </summary>
    Private Sub BeendeDorbeTo(ByRef AnzahlVersucheDorbeToZuBeenden As Integer, ByRef RestartFaxServer As Boolean, ByRef MyProzessname As String)
        'Alle Prozesse SeldeLin beenden
        lbInformationsText.Text = "Update: Beende alle laufenden Prozesse von SeldeLin - Fax Server"
        Me.Refresh()
        Application.DoEvents()

        'SeldeLin - Fax Server
        AnzahlVersucheDorbeToZuBeenden = 1
        ' GetProcessesByName matches the process name without the .exe extension.
        MyProzessname = "SeldeLin - Fax Server"
        Dim proz As Process
        For Each proz In Process.GetProcessesByName(MyProzessname)
            If proz.ProcessName = MyProzessname Then
                RestartFaxServer = True
                ' Kill only requests termination and does not wait for it; the one-second sleep
                ' below gives the process time to exit before the next scan.
                proz.Kill()
                If AnzahlVersucheDorbeToZuBeenden = 10 Then
                    Me.Visible = False
                    MsgBox("SeldeLin - Fax Server konnte nicht beendet werden. Das Update wird abgebrochen!")
                    End
                End If
                Threading.Thread.Sleep(1000)
                AnzahlVersucheDorbeToZuBeenden += 1
                BeendeDorbeTo(AnzahlVersucheDorbeToZuBeenden, RestartFaxServer, MyProzessname)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Waits for the user to close the main program; it kills nothing. While a process of that name
    ''' is found, it sleeps one second, raises the counter and calls itself to scan again. With the
    ''' caller's start value of 1, the counter reaches 10 after nine one-second waits, and a process
    ''' still running then makes the update abort with End.
    ''' </summary>
    Private Sub ÜberprüfeObSeldeLinBeendetWurde(ByRef AnzahlÜberprüfungenObSeldeLinNochLäuft As Integer, ByRef MyProzessname As String)
        'SeldeLin
        lbInformationsText.Text = "Update: Beende alle laufenden Prozesse von SeldeLin"
        Me.Refresh()
        Application.DoEvents()

        MyProzessname = "SeldeLin"
        Dim proz1 As Process
        For Each proz1 In Process.GetProcessesByName(MyProzessname)
            If proz1.ProcessName = MyProzessname Then
                If AnzahlÜberprüfungenObSeldeLinNochLäuft = 10 Then
                    Me.Visible = False
                    MsgBox("SeldeLin konnte nicht beendet werden. Das Update wird abgebrochen!")
                    End
                End If
                Threading.Thread.Sleep(1000)
                AnzahlÜberprüfungenObSeldeLinNochLäuft += 1
                ÜberprüfeObSeldeLinBeendetWurde(AnzahlÜberprüfungenObSeldeLinNochLäuft, MyProzessname)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Converts an installation of the predecessor product. It waits for the old main program,
    ''' kills the old fax server, converts the MySQL data when the old database account can log in,
    ''' and moves the registry tree to the new key name. It then replaces the shortcuts and runs the
    ''' service-pack, database and executable-swap steps, with the executables taking the new file
    ''' names. The caller ends the process after this returns.
    ''' </summary>
    Private Sub UpgradeNowToArchifix()
        Dim MyProzessname As String
        Dim i As Integer
        ' Records whether the old fax server was running, so that the renamed fax server is
        ' started at the end only in that case.
        Dim ProzessFaxServerKIISelbstBeenden As Boolean

        'Do end medical
        ProgressBar1.Value = 2
        Application.DoEvents()
        ' i counts one-second waits, and reaching 10 with the program still running aborts the
        ' update. The GoTo back to the label restarts the scan with a fresh process list after
        ' each wait.
        i = 1
next123:
        MyProzessname = "Archifix - Medical Version.exe"
        For Each myProzess As Process In Process.GetProcessesByName(MyProzessname)
            If myProzess.ProcessName = MyProzessname Then
                If i = 10 Then
                    Me.Visible = False
                    MsgBox("Archifix - Medical Version konnte nicht beendet werden. Das Update wird abgebrochen!")
                    End
                End If
                Threading.Thread.Sleep(1000)
                i += 1
                GoTo next123
            End If
        Next


        'prüfen if kii is running
next999:
        ' Unlike the wait above, each matching fax-server process is killed, and the scan restarts
        ' after a one-second pause so that the kill has time to take effect.
        i = 1
        MyProzessname = "Archifix - Fax Server.exe"
        Dim myProzess1 As Process
        For Each myProzess1 In Process.GetProcessesByName(MyProzessname)
            If myProzess1.ProcessName = MyProzessname Then
                ProzessFaxServerKIISelbstBeenden = True
                myProzess1.Kill()

                If i = 10 Then
                    Me.Visible = False
                    MsgBox("Archifix - Fax Server konnte nicht beendet werden. Das Update wird abgebrochen!")
                    End
                End If
                Threading.Thread.Sleep(1000)
                i += 1
                GoTo next999
            End If
        Next

        Dim MyConn As New MySqlConnection
        MyConn.ConnectionString = "Data Source=127.0.0.1;User Id=archifix;Pwd=YOUR_DB_PASSWORD;"
        Try
            MyConn.Open()
            MyConn.Close()
            If UpgradeDBArchifixToSeldeLin() = False Then
                Me.Visible = False
                MsgBox("Das Upgrade wird abgebrochen!")
                End
            End If
        Catch
            'Alles OK, Archifix not installed
        End Try

        'Registry changes
        RenameKey("SOFTWARE\Archifix", "Software\SeldeLin")


        'Create Links
        UpgradeLinksArchifixToSeldeLin()

        ' The registry tree has been renamed and the shortcuts replaced by this point. Every later
        ' step reads its settings, including the database host, through aRegRead, which only looks
        ' under the new key name.
        aRegWrite("Konfiguration", "InstallAssistent", "1")

        'Check update
        If aRegRead("Update", ServicepackName) = "" Then
            'Downloading and install Servicepack if the registry is not set
            DownloadAndInstallServicePack(ServicepackName, ServicepackGröße)
            aRegWrite("Update", ServicepackName, "1")
        End If

        'Update DB
        If UpdateDatabase() = False Then
            Me.Visible = False
            MsgBox("Fehler beim Aktualisieren der Datenbank. Bitte wenden Sie sich an den Support!")
            End
        End If

        ProgressBar1.Value = 3
        Application.DoEvents()

        'delete folder oldvers 
        If Directory.Exists(Application.StartupPath & "\bin\oldvers") = False Then Directory.CreateDirectory(Application.StartupPath & "\bin\oldvers")
        ' The backup mirrors the main path: old backups are deleted first so that the moves into
        ' bin\oldvers do not fail on existing files.
        If File.Exists(Application.StartupPath & "\bin\oldvers\Archifix - Medical Version.exe") = True Then
            File.Delete(Application.StartupPath & "\bin\oldvers\Archifix - Medical Version.exe")
        End If

        If File.Exists(Application.StartupPath & "\bin\oldvers\Archifix - Fax Server.exe") = True Then
            File.Delete(Application.StartupPath & "\bin\oldvers\Archifix - Fax Server.exe")
        End If

        'backup oldvers
        ProgressBar1.Value = 4
        Application.DoEvents()

        Try
            If File.Exists(Application.StartupPath & "\Archifix - Medical Version.exe") = True Then
                File.Move(Application.StartupPath & "\Archifix - Medical Version.exe", Application.StartupPath & "\bin\oldvers\Archifix - Medical Version.exe")
            End If
        Catch ex As Exception
            Me.Visible = False
            MsgBox("Archifix konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im Archifix-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        ProgressBar1.Value = 5
        Application.DoEvents()
        Try
            If File.Exists(Application.StartupPath & "\Archifix - Fax Server.exe") = True Then
                File.Move(Application.StartupPath & "\Archifix - Fax Server.exe", Application.StartupPath & "\bin\oldvers\Archifix - Fax Server.exe")
            End If
        Catch ex As Exception
            Me.Visible = False
            MsgBox("Archifix - Fax-Server konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im Archifix-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        'update ELA
        ProgressBar1.Value = 6
        Application.DoEvents()
        Try
            File.Move(Application.StartupPath & "\bin\update\Archifix - Medical Version.exe", Application.StartupPath & "\SeldeLin.exe")
        Catch ex As Exception
            Me.Visible = False
            MsgBox("SeldeLin konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im SeldeLin-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        'update ELAFS
        ProgressBar1.Value = 7
        Application.DoEvents()
        Try
            File.Move(Application.StartupPath & "\bin\update\Archifix - Fax Server.exe", Application.StartupPath & "\SeldeLin - Fax Server.exe")
        Catch ex As Exception
            Me.Visible = False
            MsgBox("SeldeLin - Fax Server konnte nicht aktualisiert werden. Bitte prüfen Sie die Schreibrechte im SeldeLin-Verzeichnis! " & ex.Message)
            Me.Visible = True
        End Try

        'start ELA (und FS)
        ProgressBar1.Value = 8
        Process.Start(Application.StartupPath & "\SeldeLin.exe")
        ' Only a fax server that was killed above is started again.
        If ProzessFaxServerKIISelbstBeenden = True Then
            Process.Start(Application.StartupPath & "\SeldeLin - Fax Server.exe")
        End If
    End Sub


    ''' <summary>
    ''' Applies the schema changes to the shared z database and to the 26 per-letter databases, then
    ''' calls MailDatabaseUpdate to migrate mail data. Statements are wrapped in Try blocks, so a
    ''' table or column that already exists does not stop the rest. The function returns False only
    ''' when the connection cannot be opened and True otherwise, whatever statements failed. The
    ''' same MyCommand object is reused throughout, so settings made on it carry over to later
    ''' statements.
    ''' </summary>
    Private Function UpdateDatabase() As Boolean
        Dim MyCommand As New MySqlClient.MySqlCommand
        Dim MyConnection1 As New MySqlClient.MySqlConnection

        'close any old connections
        Try
            MyConnection1.Close()
        Catch
        End Try

        ' Only the server host comes from the registry; the account in the connection string is
        ' fixed.
        MyConnection1.ConnectionString = "Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;"

        Try
            MyConnection1.Open()
        Catch
            Return False
        End Try

        'Neue Tabellen hinzufügen
        Try
            MyCommand.Connection = MyConnection1
            ' CREATE TABLE IF NOT EXISTS lets these three statements run again without error. Most
            ' later CREATE TABLE statements lack that clause and rely on their own Try/Catch
            ' instead.
            MyCommand.CommandText = "CREATE TABLE IF NOT EXISTS `seldelin_z`.`ScannerOCR` ( `Index` INT NOT NULL AUTO_INCREMENT , `Titel` TEXT NULL , `Erkennung1` TEXT NULL , `Erkennung2` TEXT NULL , `PatStart` VARCHAR(255) NULL , `PatEnde` VARCHAR(255) NULL , `GebDat` VARCHAR(255) NULL , `Datum` VARCHAR(255) NULL , `Beschriftung` VARCHAR(255) NULL , `Notiz` TEXT NULL , `Postfächer` TEXT NULL , `Frei1` TEXT NULL , `Frei2` TEXT NULL , `Frei3` TEXT NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()

            MyCommand.CommandText = "CREATE TABLE IF NOT EXISTS `seldelin_z`.`Chat` ( `Index` INT NOT NULL AUTO_INCREMENT , `SenderID` INT NULL , `SenderName` VARCHAR(255) NULL , `EmfpängerID` INT NULL , `EmpfängerName` VARCHAR(255) NULL , `Nachricht` TEXT NULL , `Priorität` INT NULL , `Anzeige` INT NULL , `Gelesen` INT NULL , `Archiviert` INT NULL , `Frei1` TEXT NULL , `Frei2` TEXT NULL , `Frei3` TEXT NULL , `Frei4` INT NULL , `Frei5` INT NULL , PRIMARY KEY (`Index`) , INDEX `EmpID` (`EmfpängerID` ASC) , INDEX `EmpName` (`EmpfängerName` ASC) );"
            MyCommand.ExecuteNonQuery()

            MyCommand.CommandText = "CREATE TABLE IF NOT EXISTS `seldelin_z`.`Aufgaben` ( `Index` INT NOT NULL AUTO_INCREMENT , `Username` VARCHAR(255) NULL , `StartDatum` DATE NULL , `StartZeit` TIME NULL , `EndDatum` DATE NULL , `EndZeit` TIME NULL , `Prio` VARCHAR(255) NULL , `Betreff` TEXT NULL , `Beschreibung` MEDIUMTEXT NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()
        Catch

        End Try


        'Felder erweitern:
        Dim MyLetter As String = Nothing
        'Kontakte in Mandanten - Sonstiges
        Try

            ' Keys.A to Keys.Z are the codes 65 to 90, so Chr yields the upper-case letters "A" to
            ' "Z"; for Keys.A the first statement targets the Kontakte table of the database
            ' ending in "A". Unlike the later loops, this one does not lower-case the letter. One
            ' Try wraps the whole loop, so the first failing statement, for example a column that
            ' already exists in the A database, ends the loop for every remaining letter.
            For i As Keys = Keys.A To Keys.Z
                MyLetter = Chr(i)
                MyCommand.Connection = MyConnection1
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Kontakte ADD Sonstiges MEDIUMTEXT NULL;"
                MyCommand.ExecuteNonQuery()

                'Kontakte in Mandanten - Firma
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Kontakte ADD Firma VARCHAR(255) NULL;"
                MyCommand.ExecuteNonQuery()
            Next
        Catch

        End Try

        'Kontakte in seldelin_z - benutzer
        Try
            ' Adding a column that already exists makes MySQL raise an error, which the empty
            ' Catch treats as already done; the same holds for each ALTER ... ADD that follows.
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "ALTER TABLE seldelin_z.Benutzer ADD Postfachanzeige INT NULL;"
            MyCommand.ExecuteNonQuery()
        Catch

        End Try

        'eMails
        Try
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMails ADD Gelesen INT NULL;"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMails ADD UniqueID TEXT NULL;"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            MyCommand.Connection = MyConnection1
            ' Without IF NOT EXISTS this statement fails on a second run, and the Catch ignores
            ' that failure.
            MyCommand.CommandText = "CREATE TABLE `seldelin_z`.`emailautocomplete` (`Index` INT NOT NULL AUTO_INCREMENT , `UserID` INT NULL , `UserName` VARCHAR(250) NULL , `Mandant` VARCHAR(45) NULL , `eMailAdressen` VARCHAR(250) NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "CREATE  TABLE `seldelin_z`.`eMailUniqueID` ( `Index` INT NOT NULL AUTO_INCREMENT , `BenutzerID` INT NULL , `UniqueID` VARCHAR(255) NULL , `EmpfangDatum` VARCHAR(20) NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "CREATE  TABLE `seldelin_z`.`emailautocompletearchiv` ( `Index` INT NOT NULL AUTO_INCREMENT , `UserID` INT NULL , `Mandant` VARCHAR(45) NULL , `MailAdresse` VARCHAR(255) NULL , `KundenNr` VARCHAR(45) NULL , `Archiv` VARCHAR(255) NULL , `Kategorie` VARCHAR(255) NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMailUniqueID ADD TreeViewKonto Text NULL;"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            MyCommand.Connection = MyConnection1
            ' Both columns are widened to TEXT in one Try, so if the first MODIFY fails the second
            ' is not attempted.
            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMails MODIFY AbsenderEMail TEXT NULL"
            MyCommand.ExecuteNonQuery()
            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMails MODIFY ReplySendTo TEXT NULL"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "CREATE  TABLE `seldelin_z`.`datenimport` ( `Index` INT NOT NULL AUTO_INCREMENT , `Import` VARCHAR(255) NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        'Protkoll
        Try
            MyCommand.Connection = MyConnection1
            MyCommand.CommandText = "CREATE TABLE `seldelin_z`.`Protokoll` ( `Index` INT NOT NULL AUTO_INCREMENT , `BenutzerID` INT NULL , `Benutzername` VARCHAR(255) NULL , `Datum` VARCHAR(255) NULL , `Aktion` VARCHAR(255) NULL , `Details` TEXT NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        'Large DB Updates
        Try
            ' For each letter, lower-cased this time (Keys.C, code 67, gives "c"), this adds
            ' columns to FileNr and Konfig, sets CurrentDiskNr to 1, creates the Disk1 table with
            ' two indexes, and adds a Disk column to Data0 to Data9, Privat and eMails. Everything
            ' sits in one Try, so an exception on any letter stops the loop there and leaves the
            ' later letters unchanged. On a rerun, for example, the first ALTER on letter a
            ' already fails.
            For z As Keys = Keys.A To Keys.Z

                MyLetter = Chr(z)
                MyLetter = LCase(MyLetter)
                lbInformationsText.Text = "Großes Datenbank-Update - Create (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()

                MyCommand.Connection = MyConnection1
                ' CommandTimeout is in seconds and stays set on MyCommand for every later
                ' statement in this method, including the ALTERs on large tables below.
                MyCommand.CommandTimeout = 16000
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".FileNr ADD CurrentDiskNr INT NULL;"
                MyCommand.ExecuteNonQuery()

                ' db konfig add databaseversion number int null
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Konfig ADD DatabaseVersion INT NULL;"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Konfig ADD WorkingPC VARCHAR(255) NULL;"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Konfig ADD WorkingPCDate VARCHAR(255) NULL;"
                MyCommand.ExecuteNonQuery()


                'Set Disknr
                MyCommand.CommandText = "UPDATE seldelin_" & MyLetter & ".FileNr SET CurrentDiskNr=1 WHERE `Index`=1"
                ' Only the FileNr row with Index 1 gets CurrentDiskNr = 1; a table without such a
                ' row is left unchanged.
                MyCommand.ExecuteNonQuery()

                'create disk1
                MyCommand.CommandText = "CREATE TABLE `seldelin_" & MyLetter & "`.`Disk1` (`Index` INT NOT NULL AUTO_INCREMENT , `FileNr` INT NULL , `SourceTable` INT NULL , `BinFile` LONGBLOB NULL , `File_Size` INT NULL , `CopyBinFile` LONGBLOB NULL , `CopyFile_Size` INT NULL , `SigData` TEXT NULL , `VideoFile` LONGBLOB NULL , `Video_File_Size` INT NULL , PRIMARY KEY (`Index`) );"
                MyCommand.ExecuteNonQuery()
                MyCommand.CommandText = "CREATE INDEX IdxFileNr ON `seldelin_" & MyLetter & "`.`Disk1` (FileNr);"
                MyCommand.ExecuteNonQuery()
                MyCommand.CommandText = "CREATE INDEX IdxSourceTable ON `seldelin_" & MyLetter & "`.`Disk1` (SourceTable);"
                MyCommand.ExecuteNonQuery()

                'Add DiskNr to Data0-9
                lbInformationsText.Text = "Großes Datenbank-Update - Update Data0 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                ' Each table change gets its own status text and DoEvents, because ALTER on large
                ' tables can run long while the UI thread is blocked.
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data0 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data1 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data1 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data2 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data2 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data3 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data3 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data4 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data4 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data5 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data5 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data6 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data6 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data7 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data7 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data8 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data8 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Data9 (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data9 ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update Privat (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Privat ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

                lbInformationsText.Text = "Großes Datenbank-Update - Update eMails (" & MyLetter & ")"
                Me.Refresh()
                Application.DoEvents()
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".eMails ADD Disk INT NULL;"
                MyCommand.ExecuteNonQuery()

            Next
        Catch
        End Try

        Try
            MyCommand.Connection = MyConnection1
            'Public Folders db konifg add storepublicfolder int null
            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMailKonten ADD storepublicfolder INT NULL;"
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        'Tabelle emailkonto um kontobezeichnung erweiern
        lbInformationsText.Text = "Aktualisiere das Mail-System. Bitte warten..."
        ' Refresh repaints the window immediately without processing other pending messages.
        Me.Refresh()
        Try
            MyCommand.Connection = MyConnection1
            ' These three statements share one Try, so if the Kontobezeichnung column already
            ' exists, neither the TreeViewKonto column nor the spam-filter table is created in
            ' that run.
            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMailKonten ADD Kontobezeichnung VARCHAR (500);"
            MyCommand.ExecuteNonQuery()

            MyCommand.CommandText = "ALTER TABLE seldelin_z.eMails ADD TreeViewKonto VARCHAR (500);"
            MyCommand.ExecuteNonQuery()

            MyCommand.CommandText = "CREATE TABLE seldelin_z.eMailspamfilter ( `Index` INT NOT NULL AUTO_INCREMENT , `email_adresse` VARCHAR(400) NULL , `betreff` VARCHAR(400) NULL , `inhalt` MEDIUMTEXT NULL , PRIMARY KEY (`Index`) );"
            MyCommand.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        ' Changes the Beschreibung column of Data0 to Data9 in every letter's database to nullable
        ' TEXT. MailDatabaseUpdate is inside the same Try and runs only after all 26 letters have
        ' finished without an exception.
        Try
            'Test Large DB Updates
            For z As Keys = Keys.A To Keys.Z

                MyLetter = Chr(z)
                MyLetter = LCase(MyLetter)
                lbInformationsText.Text = "Tabelle: Beschreibung, im Mandanten (" & UCase(MyLetter) & ")"
                Me.Refresh()
                Application.DoEvents()

                MyCommand.Connection = MyConnection1
                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data0 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data1 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data2 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data3 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data4 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data5 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data6 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data7 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data8 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

                MyCommand.CommandText = "ALTER TABLE seldelin_" & MyLetter & ".Data9 modify Beschreibung text null"
                MyCommand.ExecuteNonQuery()

            Next

            MailDatabaseUpdate()
        Catch ex As Exception
            ' MyLetter still holds the letter being processed when the exception was raised, so
            ' the message names that database in upper case.
            MsgBox("Es ist ein Fehler beim Update - Datentypen der Tabelle: Beschereibung, im Mandanten (" & UCase(MyLetter) & ") aufgetrehten" & ex.Message)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Fills the account label columns that UpdateDatabase added. For each mail account whose
    ''' column 19 is null, it derives a label from column 16, writes it to the account and tags that
    ''' account's mails with it. Afterwards it shortens tree nodes containing "~", fills the
    ''' remaining nulls, copies labels into eMailUniqueID, adds indexes, widens columns and
    ''' reassigns the public folder. Three connections are needed because a MySqlDataReader keeps
    ''' its connection busy until closed: the account reader holds connection 1, the mail reader
    ''' connection 2, and the innermost queries use connection 3.
    ''' </summary>
    Public Sub MailDatabaseUpdate()
        'Datenbasarbeiten im Mail-System
        Dim MyCommand1 As New MySqlClient.MySqlCommand
        Dim MyCommand2 As New MySqlClient.MySqlCommand
        Dim MyCommand3 As New MySqlClient.MySqlCommand
        Dim MyConnection1 As New MySqlClient.MySqlConnection("Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;")
        Dim MyConnection2 As New MySqlClient.MySqlConnection("Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;")
        Dim MyConnection3 As New MySqlClient.MySqlConnection("Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;")
        Dim MyReader1 As MySqlDataReader
        Dim MyReader2 As MySqlDataReader
        Dim MyReader3 As MySqlDataReader = Nothing
        Dim FileSize As UInt32
        Dim Bytes() As Byte
        Try
            'Datenbasisveränderungen für E-Mail
            MyConnection1.Open()
            MyConnection2.Open()
            MyConnection3.Open()

            MyCommand1.Connection = MyConnection1
            MyCommand2.Connection = MyConnection2
            MyCommand3.Connection = MyConnection3
            ' CommandTimeout is an Integer, so the string "9999" is converted implicitly, giving
            ' 9999 seconds.
            MyCommand1.CommandTimeout = "9999"
            MyCommand2.CommandTimeout = "9999"
            MyCommand3.CommandTimeout = "9999"

            MyCommand1.CommandText = "Select * FROM seldelin_z.eMailKonten"
            MyReader1 = MyCommand1.ExecuteReader
            If MyReader1.HasRows = True Then
                Do While MyReader1.Read = True
                    'Überprüfen
                    If MyReader1.IsDBNull(19) = True Then

                        'Set Konto Kontobezeichnung
                        Dim EmailKontoName As String = MyReader1.GetString(16)
                        ' The label is column 16 with three characters swapped: "a.b_c\d" becomes
                        ' "a,b-c/d".
                        EmailKontoName = EmailKontoName.Replace(".", ",")
                        EmailKontoName = EmailKontoName.Replace("_", "-")
                        EmailKontoName = EmailKontoName.Replace("\", "/")

                        'Write name to eMailkonten
                        MyCommand2.Connection = MyConnection2
                        MyCommand2.Parameters.Clear()
                        MyCommand2.CommandText = "UPDATE seldelin_z.eMailKonten Set Kontobezeichnung=@Kontobezeichnung WHERE `Index`=@Index"
                        MyCommand2.Parameters.AddWithValue("@Kontobezeichnung", EmailKontoName)
                        MyCommand2.Parameters.AddWithValue("@Index", MyReader1.GetString(0))
                        MyCommand2.ExecuteNonQuery()


                        'Update Emails 
                        If MyReader1.GetString(2) = "POP3/SMTP" Then
                            ' For accounts of type "POP3/SMTP", only mails of the account's user
                            ' whose TreeViewNode is one of the four pst_ folders are checked. Each
                            ' of those is parsed from its stored raw bytes, and tagged only when
                            ' its To or From text contains column 16.
                            MyCommand2.Parameters.Clear()
                            MyCommand2.CommandText = "SELECT `Index`, TreeViewNode FROM seldelin_z.eMails WHERE BenutzerID=@BenutzerID"
                            MyCommand2.Parameters.AddWithValue("@BenutzerID", MyReader1.GetString(1))
                            MyReader2 = MyCommand2.ExecuteReader

                            If MyReader2.HasRows = True Then
                                Do While MyReader2.Read = True
                                    lbInformationsText.Text = "Aktualisiere das Mail-System. (" & MyReader2.GetString(0) & ")"
                                    Me.Refresh()
                                    If MyReader2.IsDBNull(1) = False AndAlso (MyReader2.GetString(1) = "pst_Gelöscht" Or MyReader2.GetString(1) = "pst_Eingang" Or MyReader2.GetString(1) = "pst_Entwürfe" Or MyReader2.GetString(1) = "pst_Gesendet") Then
                                        Try
                                            'get bytes
                                            MyCommand3.Parameters.Clear()
                                            ' The stored message is read through MyCommand3 on
                                            ' connection 3, because MyReader2 still holds
                                            ' connection 2.
                                            MyCommand3.CommandText = "SELECT FileSize, BinFile FROM seldelin_z.eMails WHERE `Index`=@Index"
                                            MyCommand3.Parameters.AddWithValue("@Index", MyReader2.GetString(0))
                                            MyReader3 = MyCommand3.ExecuteReader

                                            MyReader3.Read()
                                            ' Both FileSize and BinFile must be non-null;
                                            ' otherwise the reader is closed and the mail stays
                                            ' untagged.
                                            If MyReader3.IsDBNull(0) = False And MyReader3.IsDBNull(1) = False Then
                                                FileSize = MyReader3.GetInt32("FileSize")
                                                ReDim Bytes(0 To FileSize)
                                                MyReader3.GetBytes(MyReader3.GetOrdinal("BinFile"), 0, Bytes, 0, FileSize)
                                                ' The reader is closed right after the bytes are
                                                ' copied, because the UPDATE below runs on the same
                                                ' connection 3.
                                                MyReader3.Close()
                                                Dim MS As New MemoryStream(Bytes)
                                                ' The raw bytes are parsed into a mail message so
                                                ' that its To and From headers can be read as text.
                                                Dim m_Mail As New ComponentPro.Net.Mail.MailMessage(MS)
                                                'parse bytes

                                                Dim EmpfängerAdresse As String = m_Mail.To.ToString
                                                Dim AbsenderAdresse As String = m_Mail.From.ToString

                                                ' Lower-casing both sides makes this a
                                                ' case-insensitive substring test, so an account
                                                ' text that appears anywhere inside a longer address
                                                ' list still matches.
                                                If LCase(EmpfängerAdresse).Contains(LCase(MyReader1.GetString(16))) = True Or LCase(AbsenderAdresse).Contains(LCase(MyReader1.GetString(16))) = True Then
                                                    'update mail
                                                    MyCommand3.Parameters.Clear()
                                                    MyCommand3.CommandText = "UPDATE seldelin_z.eMails Set TreeViewKonto=@TreeViewKonto WHERE `Index`=@Index"
                                                    MyCommand3.Parameters.AddWithValue("@TreeViewKonto", EmailKontoName)
                                                    MyCommand3.Parameters.AddWithValue("@Index", MyReader2.GetString(0))
                                                    MyCommand3.ExecuteNonQuery()
                                                End If
                                            Else
                                                MyReader3.Close()
                                            End If
                                        Catch ex As Exception
                                            ' The reader may already be closed when parsing or the
                                            ' UPDATE failed, so it is closed only if still open.
                                            ' The failing mail is reported and the loop continues
                                            ' with the next one.
                                            If MyReader3.IsClosed = False Then MyReader3.Close()
                                            MsgBox("Fehler beim Update der Mail mit dem Index: " & MyReader2.GetString(0) & vbNewLine & ex.Message.ToString)
                                        End Try
                                    End If
                                Loop

                            End If

                            MyReader2.Close()

                        Else
                            'Update Emails of other Emailaccount
                            MyCommand2.Parameters.Clear()
                            ' Other account types need no parsing: a single UPDATE tags the user's
                            ' mails whose TreeViewNode starts with column 16 or is the deleted or
                            ' sent folder. For column 16 "box" the LIKE pattern is "box%", which
                            ' matches "box~Inbox".
                            MyCommand2.CommandText = "UPDATE seldelin_z.eMails SET TreeViewKonto=@TreeViewKonto WHERE BenutzerID=@BenutzerID AND( TreeViewNode LIKE @TreeViewNode or TreeViewNode ='pst_Gelöscht' or TreeViewNode='pst_Gesendet' )"
                            MyCommand2.Parameters.AddWithValue("@TreeViewKonto", EmailKontoName)
                            MyCommand2.Parameters.AddWithValue("@BenutzerID", MyReader1.GetString(1))
                            MyCommand2.Parameters.AddWithValue("@TreeViewNode", MyReader1.GetString(16) & "%")
                            MyCommand2.ExecuteNonQuery()
                        End If
                    End If

                Loop
                'Postfach allen mailkonten zuschreiben:
                MyCommand2.CommandText = "UPDATE seldelin_z.eMails SET TreeViewKonto='Persönliches Postfach'  where TreeViewNode='pst_Postfach'"
                ' Runs once, after all accounts, and only when eMailKonten had rows: mails in
                ' pst_Postfach get the fixed personal-mailbox label, replacing any label set in
                ' the loop.
                MyCommand2.ExecuteNonQuery()

            End If
            MyReader1.Close()


            lbInformationsText.Text = "Aktualisiere das Mail-System. (DB2)"
            Me.Refresh()
            'TreeViewNode von Unterordner anpassen
            Dim i As Integer = 0
            ' Repeats until the count of TreeViewNode values containing "~" is zero. Each value is
            ' cut after its first "~": "box~Inbox" has "~" at position 4 (InStr is 1-based) and
            ' length 9, so Right keeps the last 5 characters, "Inbox". When more than 100 such
            ' rows remain, the inner loop leaves after the first updated row and the count is
            ' taken again.
            Do
                MyCommand3.CommandText = "SELECT Count(TreeViewNode) FROM seldelin_z.eMails WHERE treeViewNode Like '%~%'"
                i = Convert.ToInt32(MyCommand3.ExecuteScalar)


                MyCommand1.CommandText = "Select TreeViewNode, 'Index' From seldelin_z.eMails where treeViewNode Like '%~%'"
                MyReader1 = MyCommand1.ExecuteReader
                Dim NewTreeNode As String = ""
                If MyReader1.HasRows = True Then
                    Do While MyReader1.Read = True
                        If MyReader1.IsDBNull(0) = False Then
                            lbInformationsText.Text = "Aktualisiere das Mail-System. (" & MyReader1.GetString(1) & ")"
                            Me.Refresh()
                            NewTreeNode = Strings.Right(MyReader1.GetString(0), MyReader1.GetString(0).Length - (InStr(MyReader1.GetString(0), "~")))
                            Dim EmailKontoName As String = Strings.Left(MyReader1.GetString(0), InStr(MyReader1.GetString(0), "~") - 1)
                            EmailKontoName = EmailKontoName.Replace(".", ",")
                            EmailKontoName = EmailKontoName.Replace("_", "-")
                            EmailKontoName = EmailKontoName.Replace("\", "/")
                            Dim Treenode As String = MyReader1.GetString(0)
                            Dim Index As String = MyReader1.GetString(1)
                            MyCommand2.Parameters.Clear()
                            MyCommand2.CommandText = "Update seldelin_z.eMails SET TreeViewNode = @NewTreeNode Where TreeViewNode = @TreeViewNode and 'Index' =@Index"
                            MyCommand2.Parameters.AddWithValue("@NewTreeNode", NewTreeNode)
                            MyCommand2.Parameters.AddWithValue("@TreeViewNode", MyReader1.GetString(0))
                            MyCommand2.Parameters.AddWithValue("@Index", MyReader1.GetString(1))
                            MyCommand2.ExecuteNonQuery()
                            If i > 100 Then Exit Do
                        End If
                    Loop
                End If
                MyReader1.Close()

            Loop Until i < 1


            'Postfach allen mailkonten zuschreiben:
            MyCommand2.CommandText = "UPDATE seldelin_z.eMails SET TreeViewKonto='Persönliches Postfach'  where TreeViewKonto is Null"
            ' Any mail still without a label falls to the personal mailbox, and unset read flags
            ' become 1.
            MyCommand2.ExecuteNonQuery()

            'Postfach allen mailkonten zuschreiben:
            MyCommand2.CommandText = "UPDATE seldelin_z.eMails SET Gelesen=1  where Gelesen is Null"
            MyCommand2.ExecuteNonQuery()
            MyReader1.Close()

            lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3)"
            Me.Refresh()
            'Kontobezeichnungen in eMailUniqueID eintragen
            MyCommand1.CommandText = "Select UniqueID, TreeViewKonto From seldelin_z.eMails"
            ' Copies each mail's label onto the eMailUniqueID rows with the same UniqueID; mails
            ' where either value is null are skipped.
            MyReader1 = MyCommand1.ExecuteReader
            If MyReader1.HasRows = True Then
                Do While MyReader1.Read = True
                    If MyReader1.IsDBNull(0) = False And MyReader1.IsDBNull(1) = False Then
                        lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.1." & MyReader1.GetString(0) & " )"
                        Me.Refresh()
                        MyCommand2.Parameters.Clear()
                        MyCommand2.CommandText = "Update seldelin_z.eMailUniqueID Set TreeViewKonto=@TreeViewKonto Where UniqueID=@UniqueID"
                        MyCommand2.Parameters.AddWithValue("@TreeViewKonto", MyReader1.GetString(1))
                        MyCommand2.Parameters.AddWithValue("@UniqueID", MyReader1.GetString(0))
                        MyCommand2.ExecuteNonQuery()
                    End If
                Loop
            End If
            MyReader1.Close()

            Try
                lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.2.1)"
                Me.Refresh()
                ' Each index has its own Try because CREATE INDEX fails when an index of that name
                ' already exists, as it will on later runs.
                MyCommand1.CommandText = "CREATE INDEX idx_eMails_TreeViewNode ON seldelin_z.eMails(TreeViewNode) "
                MyCommand1.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            Try
                lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.2.2)"
                Me.Refresh()
                MyCommand1.CommandText = "CREATE INDEX idx_eMails_TreeViewKonto ON seldelin_z.eMails(TreeViewKonto)"
                MyCommand1.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            Try
                lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.2.3)"
                Me.Refresh()
                MyCommand1.CommandText = "CREATE INDEX idx_eMails_Gelesen ON seldelin_z.eMails(Gelesen)"
                MyCommand1.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.2.4)"
                Me.Refresh()
                MyCommand1.CommandText = "Alter table seldelin_z.eMails modify AbsenderEMail text Null"
                MyCommand1.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.2.5)"
                Me.Refresh()
                MyCommand1.CommandText = "Alter table seldelin_z.eMails modify Absender text null"
                MyCommand1.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.2.6)"
                Me.Refresh()
                MyCommand1.CommandText = "Alter table seldelin_z.eMails modify DatumZeit  varchar(255) null "
                MyCommand1.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            lbInformationsText.Text = "Aktualisiere das Mail-System. (DB3.3)"
            Me.Refresh()



            ' Accounts and mails carrying the public-folder label get the BenutzerID 'public', and
            ' eMailUniqueID rows with that label get 0. The three updates share one Try, so a
            ' failure in one skips the ones after it.
            Try
                'Öffentliche Unterordner anpassen (TreeViewKonto UniqueID eMails) und  Kontoname TreeViewNode eMailskonten
                lbInformationsText.Text = "Aktualisiere das Mail-System(Öffentliche Ordnerstrucktur [EmailKonto])."
                Me.Refresh()
                'seldelin_z eMailKonten
                MyCommand2.CommandText = "UPDATE seldelin_z.emailkonten SET BenutzerID='public' where Kontobezeichnung='Öffentlicher Ordner'"
                MyCommand2.ExecuteNonQuery()

                lbInformationsText.Text = "Aktualisiere das Mail-System(Öffentliche Ordnerstrucktur [TreeViewKonto])."
                Me.Refresh()
                'seldelin_z eMails
                MyCommand2.CommandText = "UPDATE seldelin_z.eMails SET BenutzerID='public' where TreeViewKonto='Öffentlicher Ordner'"
                MyCommand2.ExecuteNonQuery()
                lbInformationsText.Text = "Aktualisiere das Mail-System(Öffentliche Ordnerstrucktur [UniqueID])."
                Me.Refresh()
                MyCommand2.CommandText = "UPDATE seldelin_z.eMailuniqueid SET BenutzerID=0 where TreeViewKonto='Öffentlicher Ordner'"
                MyCommand2.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            MyConnection1.Close()
            MyConnection2.Close()
            MyConnection3.Close()
            lbInformationsText.Text = "Aktualisiere das Mail-System. (Fertig)"
            Me.Refresh()
        Catch ex As Exception
            ' Any exception outside the inner Try blocks ends the whole mail migration with this
            ' message, and control returns to UpdateDatabase.
            MsgBox("Es ist ein Fehler bei den Datenbankarbeiten im Mail-System aufgetreten. " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Blocks the calling thread for MyTime milliseconds; while it waits, the window does not
    ''' repaint.
    ''' </summary>
    Public Sub Wait(ByVal MyTime As Integer)
        System.Threading.Thread.Sleep(MyTime)
    End Sub

    ''' <summary>
    ''' Reads a value from the program's key under HKCU\Software, in the subkey aBereich. On Error
    ''' Resume Next makes a missing subkey harmless: OpenSubKey returns Nothing, the failing
    ''' GetValue and Close calls are skipped, and the function returns Nothing, which VB string
    ''' comparisons treat as "". An existing key that lacks the value returns "" through the default
    ''' argument.
    ''' </summary>
    Private Function aRegRead(ByVal aBereich As String, ByVal aKey As String) As String 'aBereich sind alle primären Unterschlüßel (alles ohne "Konfiguration"). Bei einem Primären Unterschlüßel wird ein "" als aBereich übergeben. 
        On Error Resume Next
        Dim KeyValue As Microsoft.Win32.RegistryKey
        KeyValue = Registry.CurrentUser.OpenSubKey("Software\SeldeLin\" & aBereich)
        aRegRead = KeyValue.GetValue(aKey, "") 'Auslesen des Wertes
        KeyValue.Close()
    End Function


    ''' <summary>
    ''' Makes sure the program key and its Update subkey exist, then writes aValue as a string
    ''' value. CreateSubKey opens a key that already exists instead of failing, so the create calls
    ''' change nothing when the keys are there. Other subkeys such as Konfiguration are not created
    ''' here: if one is missing, OpenSubKey returns Nothing and SetValue throws to the caller. When
    ''' the function returns, it returns True.
    ''' </summary>
    Private Function aRegWrite(ByVal aBereich As String, ByVal aKey As String, ByVal aValue As String) As Boolean  'aBereich sind alle primären Unterschlüßel (alles ohne "Konfiguration"). Bei einem Primären Unterschlüßel wird ein "" als aBereich übergeben. 
        Dim Key As Microsoft.Win32.RegistryKey
        Dim KeyValue As Microsoft.Win32.RegistryKey
        Key = Registry.CurrentUser.OpenSubKey("Software", True)

        Dim subkeys() As String
        subkeys = Key.GetSubKeyNames()
        Dim I As Integer
        For I = 0 To subkeys.Count - 1
            If subkeys(I) = "SeldeLin" Then GoTo nächster1
        Next
        Key.CreateSubKey("SeldeLin")
nächster1:
        For I = 0 To subkeys.Count - 1
            If subkeys(I) = "SeldeLin\Update" Then GoTo nächster2
        Next
        Key.CreateSubKey("SeldeLin\Update")
nächster2:
        Key.Close()

        'probiert schon einmal, den key zu schreiben:
        KeyValue = Registry.CurrentUser.OpenSubKey("Software\SeldeLin\" & aBereich, True)
        ' SetValue infers the registry kind from the .NET type, and aValue is a String, so the
        ' value is stored as REG_SZ.
        KeyValue.SetValue(aKey, aValue) 'Schreiben des Wertes
        KeyValue.Close()
        Return True
    End Function

    Private Function DownloadAndInstallServicePack(ByVal ServicePackName As String, ByVal spFileSize As Long) As Boolean
        Dim MyCommand1 As New MySqlClient.MySqlCommand
        Dim MyConnection1 As New MySqlClient.MySqlConnection
        Dim MyReader As MySqlClient.MySqlDataReader
        Dim FileSize As UInt32
        Dim Bytes() As Byte


        lbInformationsText.Text = "Service Pack (" & ServicePackName & ") wird heruntergeladen.."
        Me.Refresh()

        MyConnection1 = New MySqlClient.MySqlConnection("Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;")

        Try


            ' The connection stays open across retries; each pass opens a new reader and closes it
            ' on both the success and the retry path.
            MyConnection1.Open()
            Do
                MyCommand1.Connection = MyConnection1
                MyCommand1.CommandText = "SELECT * FROM seldelin_z.DBFiles WHERE `Index`=1"
                MyReader = MyCommand1.ExecuteReader

                MyReader.Read()


                Try
                    'check file size
                    FileSize = MyReader.GetUInt32(MyReader.GetOrdinal("File4Size"))
                    ' With spFileSize 36275014, a stored size of 36275013 goes to tryNext; a null
                    ' size makes GetUInt32 throw, which also goes to tryNext.
                    If FileSize = 0 Then GoTo tryNext

                    If FileSize <> spFileSize Then GoTo tryNext
                Catch ex As Exception
                    GoTo tryNext
                End Try

                'delete files
                If File.Exists(Application.StartupPath & "\bin\update\" & ServicePackName) = True Then
                    ' The old archive is deleted first because FileMode.OpenOrCreate does not
                    ' truncate, so writing over a longer existing file would leave its old tail in
                    ' place.
                    File.Delete(Application.StartupPath & "\bin\update\" & ServicePackName)
                End If

                'get bytes
                ReDim Bytes(0 To FileSize)
                ' ReDim with upper bound FileSize creates FileSize + 1 elements, but GetBytes and
                ' Write both use FileSize as the count, so exactly FileSize bytes reach the file.
                MyReader.GetBytes(MyReader.GetOrdinal("File4"), 0, Bytes, 0, FileSize)

                Dim EmailFile1 As New FileStream(Application.StartupPath & "\bin\update\" & ServicePackName, FileMode.OpenOrCreate, FileAccess.Write)
                EmailFile1.Write(Bytes, 0, FileSize)
                EmailFile1.Close()

                MyReader.Close()
                Exit Do

' Reached when the stored pack is unusable; the reader is closed before the offline updater runs,
' and the loop then reads the row again.
tryNext:        MyReader.Close()

                'Offline-Update herunterladen und ausführen, damit der Service Pack in die Datenbank geschrieben wird
                If File.Exists(Application.StartupPath & "\bin\update\seldelin_offline_update.exe") = True Then
                    File.Delete(Application.StartupPath & "\bin\update\seldelin_offline_update.exe")
                End If
                ' The delete above is needed because DownloadFile without the overwrite argument
                ' does not replace an existing file.
                My.Computer.Network.DownloadFile("https://downloads.example/Updates/Offlineupdates/seldelin_offline_update.exe", Application.StartupPath & "\bin\update\seldelin_offline_update.exe")
                Threading.Thread.Sleep(5000)
                lbInformationsText.Text = "Service Pack wird in die Datenbank geschrieben.."
                Me.Refresh()
                ' SilentOfflineUpdate is "1" only while the offline updater runs and is set back
                ' to "0" after WaitForExit returns.
                aRegWrite("Update", "SilentOfflineUpdate", "1")
                Dim OfflineUpdate As New Process
                With OfflineUpdate.StartInfo
                    .FileName = "seldelin_offline_update.exe"
                    .Arguments = ""
                    .WorkingDirectory = Application.StartupPath & "\bin\update"
                    .UseShellExecute = True
                    .WindowStyle = ProcessWindowStyle.Hidden
                End With
                OfflineUpdate.Start()
                OfflineUpdate.WaitForExit()
                OfflineUpdate.Close()
                aRegWrite("Update", "SilentOfflineUpdate", "0")
                Threading.Thread.Sleep(1000)
            Loop

            lbInformationsText.Text = "Service Pack (" & ServicePackName & ") wird installiert.."
            Me.Refresh()
            ' Entries are extracted relative to the program folder with their stored paths kept,
            ' and each target file is deleted before its entry is extracted.
            zip.OpenZip(Application.StartupPath & "\bin\update\" & ServicePackName)
            zip.BasePath = Application.StartupPath
            zip.PreservePaths = True
            For i As Integer = 0 To (zip.FileCount - 1)
                If File.Exists(Application.StartupPath & "\" & zip.Filename(i)) Then
                    File.Delete(Application.StartupPath & "\" & zip.Filename(i))
                End If
                zip.ExtractFile(zip.Filename(i))
            Next
            zip.Close()

            lbInformationsText.Text = "Bitte warten Sie, bis das Update eingespielt wurde..."
            Me.Refresh()
            MyConnection1.Close()
            Return True
        Catch
            ' Every failure ends here with False; an open connection is closed first.
            If MyConnection1.State = ConnectionState.Open Then
                MyConnection1.Close()
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves a registry tree under HKCU. It creates the destination, copies the source's direct
    ''' subkeys and their values through CopyKEY, then deletes the whole source tree. Values stored
    ''' directly on the source key and subkeys more than one level deep are not copied. CopyKEY
    ''' swallows its own exceptions, so the source is deleted even when copying stopped partway.
    ''' </summary>
    Private Sub RenameKey(ByVal SchlüsselName, ByVal NeuerSchlüsselName)
        Registry.CurrentUser.CreateSubKey(NeuerSchlüsselName)
        key1 = Registry.CurrentUser.CreateSubKey(NeuerSchlüsselName)
        key2 = Registry.CurrentUser.OpenSubKey(SchlüsselName)
        CopyKEY()
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree(SchlüsselName)
    End Sub 'Ende: RenameKey()

    ' Methode um einen Schlüssel zu kopieren.
    Private Sub CopyKEY()
        ' Copies each subkey of key2 one level deep into key1, with all its values; both fields
        ' must already have been set by RenameKey.
        Try
            Dim RegKey1 As Microsoft.Win32.RegistryKey
            Dim sSubKeyName As String

            ' Schleife zum durchlaufen der Unterschlüssel.
            For Each sSubKeyName In key2.GetSubKeyNames()
                ' den Sub Schlüssel öffnen.
                RegKey1 = key2.OpenSubKey(sSubKeyName)
                ' Neuen Sub Schlüssel erstellen.
                Dim regkey2 = key1.CreateSubKey(sSubKeyName)

                Dim sValueName As String
                ' Werte hinzufügen.
                For Each sValueName In RegKey1.GetValueNames()
                    Dim oValue As Object
                    Dim oValueKind As Microsoft.Win32.RegistryValueKind
                    oValue = RegKey1.GetValue(sValueName)
                    oValueKind = RegKey1.GetValueKind(sValueName)
                    ' SetValue without a kind infers it from the value's .NET type, so for example
                    ' a REG_EXPAND_SZ value, which GetValue returns expanded by default, is
                    ' written back as a plain string.
                    regkey2.SetValue(sValueName, oValue)
                Next
            Next sSubKeyName
        Catch
        End Try
    End Sub 'Ende: CopyKEY()

    ''' <summary>
    ''' Numeric codes for the favourite loaded at start. RegistryChanges writes them through
    ''' aRegWrite, whose String parameter turns Favorit2 into "2".
    ''' </summary>
    Private Enum Photo_Favorit_Beim_Start_Laden
        KeineAktion = 0
        Favorit1 = 1
        Favorit2 = 2
        Favorit3 = 3
    End Enum

    ''' <summary>
    ''' Converts the predecessor's MySQL data. It asks for the root password until a login works or
    ''' the user enters nothing, creates the program's database account, and grants it rights from
    ''' localhost and from any host. It then reads datadir, stops the MySQL Windows service, renames
    ''' the 26 per-letter data folders to the new prefix, copies the new z folder back under the old
    ''' name and starts the service again. The folders are moved between Stop and Start so that the
    ''' server does not hold their files open while they move.
    ''' </summary>
    Private Function UpgradeDBArchifixToSeldeLin() As Boolean
        Dim MyConnection1 As New MySqlClient.MySqlConnection
        Dim MyCommand1 As New MySqlClient.MySqlCommand
        Dim RootPassword As String
        Dim DatenbankVerzeichnis As String = Nothing
        Dim MyReader As MySqlDataReader


        'Connect to the Server with the MySQL tool
        Me.Visible = False

        'connect with Mysql Root user
next1:  RootPassword = InputBox("Für das Upgrade der Datenbank wird das Root-Passwort vom SQL-Server benötigt. Bitte geben Sie dies nun ein. Sollte das Passwort nicht zur Verfügung stehen, so versuchen Sie als Passwort 'el' oder wenden Sie Sich an Ihren Systembetreuer.", "Root Passwort")

        ' An empty answer, which is also what InputBox returns on Cancel, ends the conversion with
        ' False; a wrong password loops back to the prompt.
        If RootPassword = "" Then
            Me.Visible = True
            Application.DoEvents()
            Return False
        End If

        MyConnection1.ConnectionString = "Data Source=127.0.0.1;User Id=root;Pwd=" & RootPassword & ";"
        Try
            MyConnection1.Open()
        Catch
            MsgBox("Das Passwort stimmt nicht...Sollte das Passwort nicht zur Verfügung stehen, so versuchen Sie als Passwort 'el' oder wenden Sie Sich an Ihren Systembetreuer.")
            GoTo next1
        End Try

        Me.Visible = True
        Application.DoEvents()

        Try

            'Make new user:
            MyCommand1.Connection = MyConnection1
            ' The four statements share one Try, so once the first one fails, the remaining ones
            ' are skipped and the stage 1 message is shown.
            MyCommand1.CommandText = "CREATE USER 'seldelin'@'localhost' IDENTIFIED BY '<PASSWORD>';"
            MyCommand1.ExecuteNonQuery()

            MyCommand1.CommandText = "GRANT ALL ON *.* to seldelin@'localhost' IDENTIFIED BY '<PASSWORD>';"
            MyCommand1.ExecuteNonQuery()

            MyCommand1.CommandText = "GRANT ALL ON *.* to seldelin@'%' IDENTIFIED BY '<PASSWORD>';"
            MyCommand1.ExecuteNonQuery()

            MyCommand1.CommandText = "FLUSH PRIVILEGES;"
            MyCommand1.ExecuteNonQuery()

        Catch ex As Exception
            Me.Visible = False
            MsgBox("Fehler beim Datenbank - Upgrade Stufe 1")

            UpgradeDBArchifixToSeldeLin = False
            MyConnection1.Close()


        End Try

        'Databasedirectory evaluieren
        MyCommand1.Connection = MyConnection1
        ' The data directory path is read from column 1 of the single result row.
        MyCommand1.CommandText = "SHOW VARIABLES WHERE Variable_Name='datadir'"

        Try
            MyReader = MyCommand1.ExecuteReader
            MyReader.Read()

            If MyReader.HasRows = True Then
                DatenbankVerzeichnis = MyReader.GetString(1)
            End If
            MyReader.Close()
            MyConnection1.Close()
        Catch
            Me.Visible = False
            MsgBox("Fehler beim Datenbank - Upgrade Stufe 2")

            UpgradeDBArchifixToSeldeLin = False
            MyConnection1.Close()
        End Try

        ' The service must be registered under the name MySQL; querying Status for a service that
        ' does not exist throws, which the Catch below reports as stage 3.
        Dim ServiceController1 As New System.ServiceProcess.ServiceController("MySQL")

        'Stop service MySQL
        Try

            ' Stop is requested only when the service is running, and WaitForStatus blocks without
            ' a timeout until it has stopped.
            If ServiceController1.Status = ServiceProcess.ServiceControllerStatus.Running Then

                ServiceController1.Stop()
                ServiceController1.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped)

            End If

        Catch
            Me.Visible = False
            MsgBox("Fehler beim Datenbank - Upgrade Stufe 3")

            UpgradeDBArchifixToSeldeLin = False
        End Try

        For y As Keys = Keys.A To Keys.Z
            Dim MyLetter As String = LCase(Chr(y))
            ' Folder names are appended directly to the datadir value, so that value must end with
            ' a path separator. For Keys.B (66) the old-prefix folder for "b" is renamed to the
            ' new-prefix folder for "b". Directory.Move throws when the source is missing or the
            ' target exists, and there is no Try here, so such an exception leaves the function.
            System.IO.Directory.Move(DatenbankVerzeichnis & "archifix_" & MyLetter, DatenbankVerzeichnis & "seldelin_" & MyLetter)
        Next

        ' Copies the converted z folder back under the old name, overwriting files, so both names
        ' hold the shared data afterwards.
        My.Computer.FileSystem.CopyDirectory(DatenbankVerzeichnis & "seldelin_z", DatenbankVerzeichnis & "archifix_z", True)

        'Start MySQL service
        Try
            ServiceController1.Start()
            ServiceController1.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running)


        Catch ex As Exception
            Me.Visible = False
            MsgBox("Fehler beim Datenbank - Upgrade Stufe 4")

            UpgradeDBArchifixToSeldeLin = False

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Replaces shortcuts in the user's desktop, start menu, old program-menu folder and start-up
    ''' folder, and in the all-users start-up, start menu and programs folders. In each, it deletes
    ''' every file whose lower-cased name contains the old product name. It then creates shortcuts
    ''' to the main program on the desktop, a new program-menu folder holding both executables, and
    ''' an all-users start-up link that passes /s.
    ''' </summary>
    Public Sub UpgradeLinksArchifixToSeldeLin()
        Dim WshShell As Object = CreateObject("WScript.Shell")
        Dim strLnkFiles As String = WshShell.SpecialFolders("Desktop") 'Desktop
        ' A trailing backslash is added only when missing, so the file names appended later form
        ' valid paths either way.
        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If
        Dim dInfo As New DirectoryInfo(strLnkFiles)
        Dim ProzessFaxServerKIISelbstBeenden As Boolean
        For Each fInfo As FileInfo In dInfo.GetFiles
            If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                fInfo.Delete()
            End If

        Next fInfo

        '1. SeldeLin
        CreateLink(Application.StartupPath & "\SeldeLin.exe", strLnkFiles & "SeldeLin.lnk", , "SeldeLin", Application.StartupPath, )

        strLnkFiles = WshShell.SpecialFolders("StartMenu") 'Startmenu $private

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If
        dInfo = New DirectoryInfo(strLnkFiles)

        For Each fInfo As FileInfo In dInfo.GetFiles
            If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                fInfo.Delete()
            End If

        Next fInfo

        strLnkFiles = WshShell.SpecialFolders("Programs") ' Programdateien$private

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If
        ' The old program-menu subfolder is only scanned when it exists, because GetFiles on a
        ' missing directory throws.
        dInfo = New DirectoryInfo(strLnkFiles & "Archifix\")
        If IO.Directory.Exists(strLnkFiles & "Archifix\") Then
            For Each fInfo As FileInfo In dInfo.GetFiles
                If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                    fInfo.Delete()
                End If

            Next fInfo
        End If

        strLnkFiles = WshShell.SpecialFolders("Programs") ' Programdateien$private

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If
        strLnkFiles &= "SeldeLin\"
        ' CreateDirectory does nothing when the folder already exists, so a rerun keeps the folder
        ' and just overwrites the two shortcuts.
        IO.Directory.CreateDirectory(strLnkFiles)

        '1. SeldeLin
        CreateLink(Application.StartupPath & "\SeldeLin.exe", strLnkFiles & "SeldeLin.lnk", , "SeldeLin", Application.StartupPath, )

        '2. SeldeLin Fax Server
        CreateLink(Application.StartupPath & "\SeldeLin - Fax Server.exe", strLnkFiles & "SeldeLin - Fax Server.lnk", , "SeldeLin - Fax Server", Application.StartupPath, )


        strLnkFiles = WshShell.SpecialFolders("StartUp") 'Startup $private

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If

        dInfo = New DirectoryInfo(strLnkFiles)
        For Each fInfo As FileInfo In dInfo.GetFiles
            If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                'prüfen ob Archifix Fax Server
                If LCase(fInfo.Name) = "archifix - fax server" Then
                    ' This flag is separate from the one in UpgradeNowToArchifix and only decides
                    ' whether a fax-server start-up link is created below.
                    ProzessFaxServerKIISelbstBeenden = True
                End If
                fInfo.Delete()
            End If

        Next


        strLnkFiles = WshShell.SpecialFolders("AllUsersStartUp") 'Public Startup $allusers

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If

        dInfo = New DirectoryInfo(strLnkFiles)
        For Each fInfo As FileInfo In dInfo.GetFiles
            If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                'prüfen ob Archifix Fax Server
                If LCase(fInfo.Name) = "archifix - fax server" Then
                    ProzessFaxServerKIISelbstBeenden = True
                End If
                fInfo.Delete()
            End If

        Next

        '1. SeldeLinStartUp
        CreateLink(Application.StartupPath & "\SeldeLin.exe", strLnkFiles & "SeldeLin.lnk", "/s", "SeldeLin", Application.StartupPath, )
        ' The fax-server start-up link is created only when a matching start-up entry was deleted
        ' above.
        If ProzessFaxServerKIISelbstBeenden = True Then
            '2. SeldeLin Fax Server
            CreateLink(Application.StartupPath & "\SeldeLin - Fax Server.exe", strLnkFiles & "SeldeLin - Fax Server.lnk", , "SeldeLin", Application.StartupPath, )

        End If

        strLnkFiles = WshShell.SpecialFolders("AllUsersStartMenu") 'Startmenu $allusers

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If

        dInfo = New DirectoryInfo(strLnkFiles)
        For Each fInfo As FileInfo In dInfo.GetFiles
            If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                fInfo.Delete()
            End If
        Next

        strLnkFiles = WshShell.SpecialFolders("AllUsersPrograms") 'Programdateien $allusers

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If

        dInfo = New DirectoryInfo(strLnkFiles)
        For Each fInfo As FileInfo In dInfo.GetFiles
            If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                fInfo.Delete()
            End If
        Next


        'last Startup, just checking if user has archifix shortcut and replace it with an SeldeLin shortcut
        strLnkFiles = WshShell.SpecialFolders("AllUsersStartUp") 'Public Startup $allusers

        If Strings.Right(strLnkFiles, 1) <> "\" Then 'Add a backslash if we need to
            strLnkFiles &= "\"
        End If

        ' A second pass over the all-users start-up folder deletes old-name entries again; the
        ' links just created there do not contain that name, so they are kept.
        dInfo = New DirectoryInfo(strLnkFiles)


        For Each fInfo As FileInfo In dInfo.GetFiles
            If InStr(LCase(fInfo.Name), "archifix") > 0 Then
                fInfo.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates a .lnk file through WScript.Shell's CreateShortcut, which returns a shortcut object
    ''' for the given path; nothing is written until Save. sLinkName must end in .lnk. Omitted
    ''' optional arguments are empty strings, so the shortcut's arguments, description and hotkey
    ''' stay empty.
    ''' </summary>
    Public Sub CreateLink(ByVal sFile As String, ByVal sLinkName As String, Optional ByVal sParameter As String = "", Optional ByVal sComment As String = "", Optional ByVal sWorkingDir As String = "", Optional ByVal sHotKey As String = "")

        '--- sLinkName has a .lnk extension at the end
        '--- sWorkingDir tells the app where to look for it's files (And no, it is NOT optional)
        '--- sComment is what will show in the tool tip
        '--- Hotkey is optional...and don't use ctrl+C...that one seems to take over the OS!

        With CreateObject("WScript.Shell").CreateShortcut(sLinkName)
            .TargetPath = sFile
            .WorkingDirectory = sWorkingDir
            .Arguments = sParameter
            .Description = sComment
            .HotKey = sHotKey
            .Save()
        End With

    End Sub

    ''' <summary>
    ''' On Windows XP, a notice is shown and the active form is closed. With the command line
    ''' exactly "/UpdateDatabase", only the database update runs and the process ends inside Load,
    ''' before the form is shown, so none of the Shown handler's steps run.
    ''' </summary>
    Private Sub frmUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Windows XP
        If LCase(My.Computer.Info.OSFullName).Contains("windows xp") Then
            MsgBox("Sehr geehrter SeldeLin-Anwender," & Chr(13) & Chr(10) & "die Weiterentwicklung von SeldeLin unter Windows XP wurde eingestellt. SeldeLin wird unter Windows XP nicht mehr mit Updates versorgt.")
            System.Windows.Forms.Form.ActiveForm.Close()
        End If


        'Commandline verarbeiten
        If Command() = "/UpdateDatabase" Then
            ' Command() returns the arguments after the program name, so extra arguments or a
            ' different spelling do not match and the normal update runs instead.
            UpdateDatabase()
            MsgBox("Database Update OK")
            End
        End If


    End Sub

    ''' <summary>
    ''' Migrates settings under Konfiguration from old value names to new ones. Each copy happens
    ''' only when the new value is empty and the old one has content, so a value set after an
    ''' earlier update is not overwritten.
    ''' </summary>
    Public Sub RegistryChanges()
        '4.5.2019 - SeldeLin Version 8.0.21.0

        'Photo Favorit1_Verzeichnis = KonfigUserDir1
        If aRegRead("Konfiguration", "Photo_Favorit1_Verzeichnis") = "" Then
            If aRegRead("Konfiguration", "KonfigUserDir1") <> "" Then
                aRegWrite("Konfiguration", "Photo_Favorit1_Verzeichnis", aRegRead("Konfiguration", "KonfigUserDir1"))
            End If
        End If
        'Photo Favorit2_Verzeichnis = KonfigUserDir2
        If aRegRead("Konfiguration", "Photo_Favorit2_Verzeichnis") = "" Then
            If aRegRead("Konfiguration", "KonfigUserDir2") <> "" Then
                aRegWrite("Konfiguration", "Photo_Favorit2_Verzeichnis", aRegRead("Konfiguration", "KonfigUserDir2"))
            End If
        End If
        'Photo Favorit3_Verzeichnis = KonfigUserDir3
        If aRegRead("Konfiguration", "Photo_Favorit3_Verzeichnis") = "" Then
            If aRegRead("Konfiguration", "KonfigUserDir3") <> "" Then
                aRegWrite("Konfiguration", "Photo_Favorit3_Verzeichnis", aRegRead("Konfiguration", "KonfigUserDir3"))
            End If
        End If

        'Photo Favorit1_Bezeichnung = KonfigButtonText1
        If aRegRead("Konfiguration", "Photo_Favorit1_Bezeichnung") = "" Then
            If aRegRead("Konfiguration", "KonfigButtonText1") <> "" Then
                aRegWrite("Konfiguration", "Photo_Favorit1_Bezeichnung", aRegRead("Konfiguration", "KonfigButtonText1"))
            End If
        End If
        'Photo Favorit2_Bezeichnung = KonfigButtonText2
        If aRegRead("Konfiguration", "Photo_Favorit2_Bezeichnung") = "" Then
            If aRegRead("Konfiguration", "KonfigButtonText2") <> "" Then
                aRegWrite("Konfiguration", "Photo_Favorit2_Bezeichnung", aRegRead("Konfiguration", "KonfigButtonText2"))
            End If
        End If
        'Photo Favorit3_Bezeichnung = KonfigButtonText3
        If aRegRead("Konfiguration", "Photo_Favorit3_Bezeichnung") = "" Then
            If aRegRead("Konfiguration", "KonfigButtonText3") <> "" Then
                aRegWrite("Konfiguration", "Photo_Favorit3_Bezeichnung", aRegRead("Konfiguration", "KonfigButtonText3"))
            End If
        End If

        'Photo Favorit_Beim_Start_Laden = KonfigPhotoLoad1-3
        If aRegRead("Konfiguration", "Photo_Favorit_Beim_Start_Laden") = "" Then
            ' The three checks run in order, and each runs only while the target is still empty,
            ' so the lowest-numbered old flag equal to "1" wins. With load flags "0", "1", "1" the
            ' result is "2", and the third check is skipped.
            If aRegRead("Konfiguration", "KonfigPhotoLoad1") <> "" Then
                If aRegRead("Konfiguration", "KonfigPhotoLoad1") = "1" Then
                    aRegWrite("Konfiguration", "Photo_Favorit_Beim_Start_Laden", Photo_Favorit_Beim_Start_Laden.Favorit1)
                End If
            End If
        End If

        If aRegRead("Konfiguration", "Photo_Favorit_Beim_Start_Laden") = "" Then
            If aRegRead("Konfiguration", "KonfigPhotoLoad2") <> "" Then
                If aRegRead("Konfiguration", "KonfigPhotoLoad2") = "1" Then
                    aRegWrite("Konfiguration", "Photo_Favorit_Beim_Start_Laden", Photo_Favorit_Beim_Start_Laden.Favorit2)
                End If
            End If
        End If

        If aRegRead("Konfiguration", "Photo_Favorit_Beim_Start_Laden") = "" Then
            If aRegRead("Konfiguration", "KonfigPhotoLoad3") <> "" Then
                If aRegRead("Konfiguration", "KonfigPhotoLoad3") = "1" Then
                    aRegWrite("Konfiguration", "Photo_Favorit_Beim_Start_Laden", Photo_Favorit_Beim_Start_Laden.Favorit3)
                End If
            End If
        End If

        If aRegRead("Konfiguration", "Photo_Bilder_nach_dem_Archivieren_löschen") = "" Then
            If aRegRead("Konfiguration", "PhotoDeleteFiles") = "1" Then
                ' The Boolean True passed to aRegWrite's String parameter is stored as the text
                ' "True".
                aRegWrite("Konfiguration", "Photo_Bilder_nach_dem_Archivieren_löschen", True)
            End If
        End If

    End Sub

End Class
