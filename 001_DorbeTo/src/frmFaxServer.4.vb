' Turns fax documents dropped into a scan folder into archived database records, and stores the
' form's settings as they are edited. The Shown handler hides the form and starts Timer2. Timer2
' then polls the folder. It passes each PDF or TIFF file that no other process holds open to
' ReadFromDirectory. ReadFromDirectory renders a PDF into a black-and-white multipage TIFF, or
' reads a TIFF's bytes directly. It can print the result, inserts it into the Fax table, and then
' deletes the file. Files that yield no bytes are moved to a folder for defective documents. The
' shared FaxIsWorking flag stops polling while it is set, and ReadFromDirectory clears it when it
' finishes.
Imports SeldeLin.Common
Imports MySql.Data.MySqlClient
Imports GdPicture9
Imports System.IO
Imports System.Text

Partial Public Class frmFaxServer
    Inherits System.Windows.Forms.Form

#Region "Steuerelemente"

#End Region

#Region "Private Daten"

    ' Fax

#End Region

#Region "Logging"

#End Region

#Region "TextChanged"

    ''' <summary>
    ''' Absenderkennung wurde geändert
    ''' </summary>
    Private Sub txtAbsenderNr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAbsenderNr.TextChanged
        ' Runs on every keystroke, so the registry always holds the box's current text, including
        ' partial input.
        Registrierung.aRegWrite("Konfiguration", "AbsenderKennung", txtAbsenderNr.Text, Programmabschnitt.SeldeLin_FaxServer)
    End Sub

    ''' <summary>
    ''' Drucker wurde geändert
    ''' </summary>
    Private Sub cboPrint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrint.SelectedIndexChanged
        ' The printer name stored here is the same text ReadFromDirectory compares against empty
        ' or "Nicht drucken" to decide whether to print.
        Registrierung.aRegWrite("Konfiguration", "FaxServerPrinter", cboPrint.Text, Programmabschnitt.SeldeLin_FaxServer)
    End Sub

    ''' <summary>
    ''' Amtvorwahl wurde geändert
    ''' </summary>
    Private Sub txtAmtvorwahl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmtvorwahl.TextChanged
        Registrierung.aRegWrite("Konfiguration", "Amtvorwahl", txtAmtvorwahl.Text, Programmabschnitt.SeldeLin_FaxServer)
    End Sub


    ' IsFileInUSe
    ' ***********
    Function IsFileInUse(ByVal fullFilePath As String) As Boolean
        Dim fileNum As Integer

        ' FreeFile returns the next unused legacy file number, which is used for the lock attempt
        ' below.
        fileNum = FreeFile()

        If Not System.IO.File.Exists(fullFilePath) Then
            'No such file exists.
            Return False
        End If

        Try

            ' Opening the file read/write with an exclusive lock fails if another process still
            ' has it open, for example while a fax program is still writing the file; that failure
            ' is what reports "in use".
            FileOpen(fileNum, fullFilePath, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
        Catch ex As Exception

            ' The file is already open.
            Return True

        Finally

            ' Finally also runs after the Return True in the Catch, so the number is always handed
            ' back.
            FileClose(fileNum)

        End Try
        Return False
    End Function


    Private Sub frmFaxServer_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The server runs hidden; from here on all work is driven by Timer2.
        Me.Visible = False
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    '''  Scanverzeichnis auswählen
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try

            ' Auswählen
            FolderBrowse.ShowDialog()
            ' If the dialog is cancelled, SelectedPath keeps its previous value. Assigning it
            ' fires txtScanFolder_TextChanged, which saves the folder to the registry.
            txtScanFolder.Text = FolderBrowse.SelectedPath

            ' Wenn der Pfad existiert - Watcher setzen
            If Directory.Exists(txtScanFolder.Text) Then
                ' The watcher only receives an existing folder; a non-existent path is still saved
                ' as text and is then skipped by Timer2's Directory.Exists check.
                watcher.Path = txtScanFolder.Text
            End If

        Catch ex As Exception
            Dim st As StackTrace = New StackTrace(ex, True)
            Log("Error in Button5_Click - Line number:" + st.GetFrame(0).GetFileLineNumber().ToString)
            Log(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Das Scanverzeichnis wurde geändert
    ''' </summary>
    Private Sub txtScanFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScanFolder.TextChanged
        Registrierung.aRegWrite("Konfiguration", "FaxServer_ScanFolder", txtScanFolder.Text, Programmabschnitt.SeldeLin_FaxServer)
    End Sub

    ' Fax einlesen
    ' ************
    Private Sub ReadFromDirectory(ByVal Filename As String, Optional ByVal Format As String = "pdf")
        Dim InputImage As Integer
        Dim oGdPicturePDF As New GdPicturePDF
        Dim oStatus As GdPictureStatus

        Dim PageCount As Integer
        Dim intPCT As Integer

        Dim TIFFImage As Integer
        Dim FilePath As String

        Dim DestinationLength As UInteger
        Dim DestinationByteArray As Byte()
        Dim ByteLength As Integer
        Dim fs As FileStream
        Dim Cmd As New MySqlCommand

        ' Zähler für das versuchen das Dokument zu laden. 
        Dim cnt As Integer = 0

        ' Filename from directory
        FilePath = Path.GetFileName(Filename)
        ' The name without its extension becomes the sender number, e.g. "12345.pdf" gives
        ' "12345". Timer2 only passes files with a .pdf, .tif or .tiff extension, so a dot is
        ' always found.
        FilePath = FilePath.Substring(0, FilePath.LastIndexOf("."))

        ' Achtung Fritz!Fax die hängen noch etwas mit dran...
        If cbFritzfax.Checked = True Then FilePath = Strings.Right(FilePath, FilePath.Length - (FilePath.LastIndexOf(".") + 1))

        ' The sender-number parsing above runs outside the Try. An exception there therefore
        ' reaches Timer2_Tick's handler instead of the Catch below.
        Log("Neues Fax aus Verzeichnis erhalten, starte Konvertierung...")

        Try


            ' Wir lesen eine PDF - Datei
            If Format = "pdf" Then

                ' Öffnen der PDF Datei - 3 Versuche.
                Do
                    ' Up to three load attempts, each followed by a 10-second pause. A good file
                    ' costs 10 seconds and a failing one 30. A status of 0 (OK) ends the loop
                    ' early, and after three failures processing continues anyway.
                    cnt += 1
                    ' Filename = pdffile, use true for memory safe loading
                    oStatus = oGdPicturePDF.LoadFromFile(Filename, True)

                    ' PDF - Datei wird noch fertig kopiert. 10 Sekunden Sicherheitspause.
                    Threading.Thread.Sleep(10000)
                Loop While (cnt <> 3) AndAlso (oStatus <> 0)

                ' Pages are numbered from 1. Each is rendered at 150 DPI and reduced to 1 bit per
                ' pixel, which keeps the stored TIFF small.
                PageCount = oGdPicturePDF.GetPageCount
                For intPCT = 1 To PageCount
                    oGdPicturePDF.SelectPage(intPCT)
                    InputImage = oGdPicturePDF.RenderPageToGdPictureImage(150, True)

                    'Binary threshold
                    oGdPictureImaging.ConvertTo1Bpp(InputImage)

                    If intPCT = 1 Then
                        ' The first page creates the multipage TIFF. Later pages are inserted at
                        ' their own page number, so the page order matches the PDF.
                        TIFFImage = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(InputImage)
                    Else
                        oGdPictureImaging.TiffInsertPageFromGdPictureImage(TIFFImage, intPCT, InputImage)
                    End If

                    ' Each rendered page image is released once it has been copied into the TIFF,
                    ' so only the TIFF stays in memory.
                    oGdPictureImaging.ReleaseGdPictureImage(InputImage)
                Next

                oGdPicturePDF.CloseDocument()
                cnt += 1

                ' Produces the byte array stored in the database. DestinationLength is converted
                ' to ByteLength for the TIF_File_Size column.
                oGdPictureImaging.SaveAsByteArray(TIFFImage, DestinationByteArray, DestinationLength, DocumentFormat.DocumentFormatTIFF, 4)
                ByteLength = CInt(DestinationLength)

                ' PDF löschen
                If IsNothing(DestinationByteArray) = False Then
                    ' The PDF is removed only once TIFF bytes exist. A PDF that yielded nothing
                    ' stays on disk for the defective-document branch below.
                    File.Delete(Filename)
                End If
            ElseIf Format = "tif" Then
                ' Ich hab da schon ein fertiges TIF
                fs = New FileStream(Filename, FileMode.Open, FileAccess.Read)

                ' For a ready TIFF the whole file is read into an array of exactly its length,
                ' with no conversion.
                DestinationLength = CUInt(fs.Length)
                ReDim DestinationByteArray(CInt(DestinationLength) - 1)

                fs.Read(DestinationByteArray, 0, CInt(DestinationLength))
                fs.Close()

                ByteLength = CInt(DestinationLength)
            End If

            If IsNothing(DestinationByteArray) = False Then
                ' Printing is skipped when no printer is chosen or "Nicht drucken" is selected;
                ' the same test sets the Gedruckt column.
                If Not (cboPrint.Text = "" Or cboPrint.Text = "Nicht drucken") Then
                    'print
                    oGdPictureImaging.PrintSetActivePrinter(cboPrint.Text)
                    oGdPictureImaging.PrintFit(TIFFImage)
                    lstLog.Items.Add("Ausdruck erstellt")
                    lstLog.SelectedIndex = lstLog.Items.Count - 1
                End If

                oGdPictureImaging.ReleaseGdPictureImage(TIFFImage)

                Log("Konvertierung fertig, starte Archivierung...")

                ' Jetzt schreiben wir das Fax in die Datenbank
                Dim Con As New MySqlConnection("Data Source=" + Registrierung.aRegRead("Konfiguration", "SQL-Server") + ";User Id=seldelin;Pwd=<PASSWORD>;")
                Con.Open()
                Cmd.Connection = Con
                ' Daten einsetzen
                Cmd.CommandText = "INSERT INTO seldelin_z.Fax (ArchivEingang, Datum, Uhrzeit, AbsenderNummer, AbsenderName, KW, Monat, Jahr, Gesehen, Gedruckt, Bestätigung, FaxOK, Warteschlange, SendeDatum, SendeZeit, Anwahlen, LogFile, TIF_File_Size, TIF_File) VALUES (?ArchivEingang, ?Datum, ?Uhrzeit, ?AbsenderNummer, ?AbsenderName, ?KW, ?Monat, ?Jahr, ?Gesehen, ?Gedruckt, ?Bestätigung, ?FaxOK, ?Warteschlange, ?SendeDatum, ?SendeZeit, ?Anwahlen, ?LogFile, ?TIF_File_Size, ?TIF_File)"
                ' A new record is marked as incoming (ArchivEingang 1), unseen (Gesehen 0) and OK.
                ' The send date and time fields simply repeat the receipt time.
                Cmd.Parameters.AddWithValue("?ArchivEingang", 1)
                Cmd.Parameters.AddWithValue("?Datum", Now.Date)
                Cmd.Parameters.AddWithValue("?Uhrzeit", Now.TimeOfDay)
                Cmd.Parameters.AddWithValue("?AbsenderNummer", FilePath)
                Cmd.Parameters.AddWithValue("?AbsenderName", "")
                ' Week number counting Monday as the first day, with week 1 being the first week
                ' that has at least four days.
                Cmd.Parameters.AddWithValue("?KW", DatePart(DateInterval.WeekOfYear, Date.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays))
                ' Month and year are cut from the date converted to text, so this depends on the
                ' culture. With a dd.MM.yyyy format, the first five characters are day and month,
                ' the last two of those are the month, and the last four characters are the year.
                Cmd.Parameters.AddWithValue("?Monat", Strings.Right(Strings.Left(Now.Date, 5), 2))
                Cmd.Parameters.AddWithValue("?Jahr", Strings.Right(Now.Date, 4))
                Cmd.Parameters.AddWithValue("?Gesehen", 0)
                If cboPrint.Text = "" Or cboPrint.Text = "Nicht drucken" Then
                    Cmd.Parameters.AddWithValue("?Gedruckt", 0)
                Else
                    Cmd.Parameters.AddWithValue("?Gedruckt", 1)
                End If
                Cmd.Parameters.AddWithValue("?Bestätigung", "")
                Cmd.Parameters.AddWithValue("?FaxOK", 1)
                Cmd.Parameters.AddWithValue("?Warteschlange", 0)
                Cmd.Parameters.AddWithValue("?SendeDatum", Now.Date)
                Cmd.Parameters.AddWithValue("?SendeZeit", Now.TimeOfDay)
                Cmd.Parameters.AddWithValue("?Anwahlen", 0)
                Cmd.Parameters.AddWithValue("?LogFile", "")
                Cmd.Parameters.AddWithValue("?TIF_File_Size", ByteLength)
                Cmd.Parameters.AddWithValue("?TIF_File", DestinationByteArray)
                Cmd.ExecuteNonQuery()
                ' Clearing the parameters lets the same command object be reused without duplicate
                ' parameter names.
                Cmd.Parameters.Clear()
                Con.Close()

                Log("Fax in die Datenbank geschrieben. Fax - Import erfolgreich!")

                'Fax löschen
                ' ***********
                File.Delete(Filename)
                Log("Fax wurde von der Platte gelöscht...")
            Else

                oGdPictureImaging.ReleaseGdPictureImage(TIFFImage)

                ' Verzeichnis anlegen
                If Directory.Exists(TempVerzeichnis + "\SeldeLin\Fax\DefekteFaxDokumente\") Then
                    Dim Filename1 As String
                    Filename1 = Path.GetFileName(Filename)
                    My.Computer.FileSystem.MoveFile(Filename, TempVerzeichnis + "\SeldeLin\Fax\DefekteFaxDokumente\" + Filename1)
                Else
                    IO.Directory.CreateDirectory(TempVerzeichnis + "\SeldeLin\Fax\DefekteFaxDokumente\")
                    Dim Filename1 As String
                    Filename1 = Path.GetFileName(Filename)
                    My.Computer.FileSystem.MoveFile(Filename, TempVerzeichnis + "\SeldeLin\Fax\DefekteFaxDokumente\" + Filename1)
                End If

                Log("Fax(Absendernummer: " + FilePath + ") Dokumetn konnte nicht gelesen werden")

            End If

            'Flag auf Fax zurücksetzen
            ' **************************
            FaxIsWorking = False

        Catch ex As Exception
            ' The flag is also cleared on failure; otherwise Timer2 would stop picking up further
            ' faxes.
            FaxIsWorking = False
            ' The line number of the first stack frame is logged to help locate the failing call.
            ' It is only available when debug symbols are present.
            Dim st As StackTrace = New StackTrace(ex, True)
            Log("Error in ReadFromDirectory - Line number:" + st.GetFrame(0).GetFileLineNumber().ToString)
            Log(ex.Message)
            logger.Error(ex, "ReadFromDirectory")

        End Try

        Return

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The export always overwrites faxserver_log.txt in the program folder with the current
        ' contents of the log list.
        Dim FaxServerLog As String = Application.StartupPath + "\faxserver_log.txt"
        Dim objWriter As StreamWriter = Nothing

        Dim strB As New StringBuilder

        If File.Exists(FaxServerLog) = True Then File.Delete(FaxServerLog)

        Try
            For intA = 0 To lstLog.Items.Count - 1
                strB.Append(lstLog.Items.Item(intA))
                strB.AppendLine()
            Next

            ' Encoding.Default writes with the system's ANSI code page. Errors while writing are
            ' caught and discarded, and the Finally closes the writer if it was created.
            objWriter = New StreamWriter(FaxServerLog, False, System.Text.Encoding.Default)
            objWriter.Write(strB.ToString())
            objWriter.Flush()
        Catch ex As Exception

        Finally
            If IsNothing(objWriter) = False Then
                objWriter.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Timer für die Faxverarbeitung
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim scanDir As IO.DirectoryInfo
        Dim scanFile As IO.FileInfo
        Dim di As String

        ' While FaxIsWorking is set, the tick does nothing, so a running import is not started a
        ' second time.
        If FaxIsWorking = False Then

            Try
                ' Ist das Scv - Verzeichnis vorhanden
                ' ************************************
                If Directory.Exists(txtScanFolder.Text) = True Then
                    di = txtScanFolder.Text
                    ' A trailing backslash is removed except at a drive root, e.g. "D:\Faxe\"
                    ' becomes "D:\Faxe" while "C:\" stays as it is.
                    If di.EndsWith("\") And di.Length > 3 Then di = di.Substring(0, di.Length - 1)
                    scanDir = New DirectoryInfo(di)
                    ' Files are handled one after another inside a single tick. Each call to
                    ' ReadFromDirectory, including its pauses, finishes before the next file is
                    ' checked.
                    For Each scanFile In scanDir.GetFiles
                        ' Fax schreiben
                        ' *************
                        If IsFileInUse(scanFile.FullName) = False Then
                            ' Fax aus PDF - Datei
                            If LCase(scanFile.Extension) = ".pdf" Then
                                ' The extension is compared in lower case, so ".PDF" also matches.
                                ' Files with other extensions are left in the folder.
                                ReadFromDirectory(scanFile.FullName, "pdf")
                            End If

                            If LCase(scanFile.Extension) = ".tif" Then
                                ReadFromDirectory(scanFile.FullName, "tif")
                            End If
                            ' ".tif" and ".tiff" go through the same TIFF path.
                            If LCase(scanFile.Extension) = ".tiff" Then
                                ReadFromDirectory(scanFile.FullName, "tif")
                            End If

                        End If ' haben wir eine Datei gefunden
                    Next ' Haben wir Dateien im Verzeichnis

                End If

            Catch ex As Exception
                Dim st As StackTrace = New StackTrace(ex, True)
                Log("Error in Timer2 - Line number:" + st.GetFrame(0).GetFileLineNumber().ToString)
                Log(ex.Message)
            End Try

        End If
    End Sub

#End Region

#Region "Mailversand"
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Inserts the [FaxNr] placeholder into the mail subject.
        txtMailBetreff.Text = "[FaxNr]"
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Inserts the same placeholder into the mail body.
        txtMailNachricht.Text = "[FaxNr]"
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Runs the mail timer's handler immediately, as if the timer had ticked.
        tmrMail_Tick(sender, New System.EventArgs())
    End Sub

#End Region



End Class
