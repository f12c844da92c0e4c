' Runs a fax server on a CAPI fax control: incoming calls are filtered by called number, received
' faxes are converted to TIFF, stored in the seldelin_z.Fax table and optionally printed, and a
' timer sends queued faxes. The shared flag FaxIsWorking serialises this work. It is set while a
' fax is being accepted or prepared, and it is cleared by the disconnect event, by FaxSent and at
' the end of each handler. SafeSendFaxID is set just before SendFax and cleared by FaxSent, so a
' later tick can tell that a send never reported back. FaxID and Versuche carry the queued row's
' index and dial count from the timer into FaxSent.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports GdPicture9
Imports SeldeLin.Common
Imports System.Threading
Imports ComponentPro.Net
Imports ComponentPro.Mail

Partial Public Class frmFaxServer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Logs every diagnostic message from the control and treats certain German and English
    ''' call-failure phrases as a failed send.
    ''' </summary>
    Private Sub FaxCAPI32_DebuggingMessage(ByVal sender As Object, ByVal e As AxCAPIControl.__FaxCAPI32_DebuggingMessageEvent) Handles FaxCAPI32.DebuggingMessage
        Log("FaxCAPI32_DebuggingMessage: " & e.msg)
        ' InStr returns a 1-based position or 0, so "> 1" is true only when the phrase appears
        ' somewhere after the first character of the message.
        If InStr(e.msg, "Unallocated (unassigned) number") > 1 Then
            FaxSent(False)
        End If
        If InStr(e.msg, "Zielgerät inkompatibel") > 1 Then
            FaxSent(False)
        End If
        If InStr(e.msg, "keine Antwort") > 1 Then
            FaxSent(False)
        End If
        If InStr(e.msg, "Fehlerhaftes Format der Telefonnummer") > 1 Then
            FaxSent(False)
        End If
        If InStr(e.msg, "reason Belegt") > 1 Then
            FaxSent(False)
        End If
        If InStr(e.msg, "No answer") > 1 Then
            FaxSent(False)
        End If
        If InStr(e.msg, "No route") > 1 Then
            FaxSent(False)
        End If
        If InStr(e.msg, "Anruf abgelehnt") > 1 Then
            FaxSent(False)
        End If

        ' The phrase "Normaler" is also handled as a failed send, the same as the explicit error
        ' phrases above.
        If InStr(e.msg, "Normaler") > 1 Then
            FaxSent(False)
        End If

    End Sub

    Private Sub FaxCAPI32_DebugPrint(ByVal sender As Object, ByVal e As AxCAPIControl.__FaxCAPI32_DebugPrintEvent) Handles FaxCAPI32.DebugPrint
        Log(e.msg)
    End Sub

    ''' <summary>
    ''' A dropped connection clears the busy flag so the timer and the incoming-call handler can
    ''' start new work.
    ''' </summary>
    Private Sub FaxCAPI32_Disconnected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FaxCAPI32.Disconnected
        Log("Verbindung wurde getrennt...")
        FaxIsWorking = False
    End Sub

    ''' <summary>
    ''' Converts the fax the control has just received from NewFile.sff to NewFile.tif with an
    ''' external tool, inserts it into seldelin_z.Fax as an incoming archive entry, prints it if a
    ''' printer is chosen, and removes the temporary files.
    ''' </summary>
    Private Sub FaxCAPI32_FaxReceived(ByVal sender As Object, ByVal e As EventArgs) Handles FaxCAPI32.FaxReceived
        Try
            Dim p As Process = New Process()
            Log("Neues Fax erhalten, starte Konvertierung...")

            ' Busy-waits until the control has released the received file, pumping UI messages so
            ' the form stays responsive.
            Do While IsFileInUse(TempVerzeichnis & "\SeldeLin\Fax\NewFile.sff")
                System.Windows.Forms.Application.DoEvents()
            Loop

            ' The converter runs in the fax temp folder with "-tif", so the relative name
            ' NewFile.sff is resolved there, and NewFile.tif, which the code reads next, is
            ' expected in the same folder.
            p.StartInfo.FileName = "con_s2b.exe"
            p.StartInfo.Arguments = "-tif NewFile.sff"

            p.StartInfo.WorkingDirectory = TempVerzeichnis & "\SeldeLin\Fax"
            p.StartInfo.UseShellExecute = True
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            p.Start()
            p.WaitForExit()
            p.Close()

            ' A fixed 10-second pause follows the converter's exit, and then the loop below waits
            ' until the TIFF is no longer locked before reading it.
            Thread.Sleep(10000)

            Do While IsFileInUse(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                System.Windows.Forms.Application.DoEvents()
            Loop

            Log("Konvertierung fertig, starte Archivierung...")

            Dim MyComm As New MySqlCommand()
            Dim DateiSize As UInt32
            Dim arrImage() As Byte
            Dim mstream As System.IO.FileStream
            Dim SQLCommand As String


            ' The whole TIFF is read into memory so that it can be stored as a blob parameter.
            mstream = New System.IO.FileStream(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            DateiSize = mstream.Length
            ' ReDim takes an upper bound, so the array has DateiSize + 1 elements; the extra
            ' element stays zero.
            ReDim arrImage(DateiSize)
            mstream.Read(arrImage, 0, DateiSize)
            mstream.Close()
            Log("Quelldatei verschlüsselt und in den Speicher gelesen")
            ' If the shared connection is not open, it is rebuilt from the server name in the
            ' registry; if that fails, the handler logs and leaves without storing the fax.
            If MyConn.State <> ConnectionState.Open Then
                Log("Verbindung zum SQL-Server ist unterbrochen. Verbinde neu mit dem SQL-Server")
                MyConn.ConnectionString = "Data Source=" & Registrierung.aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;"
                Try
                    MyConn.Open()
                    Log("Verbindung zum SQL-Server wurder wieder hergestellt")
                Catch ex As Exception
                    Log("Verbindung zum SQL-Server kann nicht wieder hergestellt werden.")
                    Log(ex.Message)
                    Log(ex.StackTrace)
                    Exit Sub
                End Try
            End If
            ' Every column is passed as a named ?-parameter, so the date, time and blob values are
            ' bound by the MySQL provider rather than formatted into the SQL text.
            SQLCommand = "INSERT INTO seldelin_z.Fax (ArchivEingang, Datum, Uhrzeit, AbsenderNummer, AbsenderName, KW, Monat, Jahr, Gesehen, Gedruckt, Bestätigung, FaxOK, Warteschlange, SendeDatum, SendeZeit, Anwahlen, LogFile, TIF_File_Size, TIF_File) VALUES (?ArchivEingang, ?Datum, ?Uhrzeit, ?AbsenderNummer, ?AbsenderName, ?KW, ?Monat, ?Jahr, ?Gesehen, ?Gedruckt, ?Bestätigung, ?FaxOK, ?Warteschlange, ?SendeDatum, ?SendeZeit, ?Anwahlen, ?LogFile, ?TIF_File_Size, ?TIF_File)"

            MyComm.Connection = MyConn
            MyComm.CommandText = SQLCommand

            ' ArchivEingang 1 marks the row as received. FaxOK 1 and Warteschlange 0 keep it out
            ' of the send queue that Timer1_Tick reads.
            MyComm.Parameters.AddWithValue("?ArchivEingang", 1)
            MyComm.Parameters.AddWithValue("?Datum", Now.Date)
            MyComm.Parameters.AddWithValue("?Uhrzeit", Now.TimeOfDay)
            MyComm.Parameters.AddWithValue("?AbsenderNummer", AnnahmeRufnummerFaxEmfang)
            MyComm.Parameters.AddWithValue("?AbsenderName", "")
            ' Week number with Monday as first day and the first week holding at least four days
            ' of the new year.
            MyComm.Parameters.AddWithValue("?KW", DatePart(DateInterval.WeekOfYear, Date.Now, vbMonday, vbFirstFourDays))
            ' Month and year are cut from the date's string form, which assumes the current
            ' culture renders it as dd.MM.yyyy: Left 5 gives "dd.MM" and Right 2 gives "MM"; Right
            ' 4 of the full string gives the year.
            MyComm.Parameters.AddWithValue("?Monat", Strings.Right(Strings.Left(Now.Date, 5), 2))
            MyComm.Parameters.AddWithValue("?Jahr", Strings.Right(Now.Date, 4))
            MyComm.Parameters.AddWithValue("?Gesehen", 0)

            ' An empty printer choice or "Nicht drucken" means no printout, and the same test
            ' decides below whether to print.
            If cboPrint.Text = "" Or cboPrint.Text = "Nicht drucken" Then
                MyComm.Parameters.AddWithValue("?Gedruckt", 0)
            Else
                MyComm.Parameters.AddWithValue("?Gedruckt", 1)
            End If
            MyComm.Parameters.AddWithValue("?Bestätigung", "")
            MyComm.Parameters.AddWithValue("?FaxOK", 1)

            MyComm.Parameters.AddWithValue("?Warteschlange", 0)
            MyComm.Parameters.AddWithValue("?SendeDatum", Now.Date)
            MyComm.Parameters.AddWithValue("?SendeZeit", Now.TimeOfDay)
            MyComm.Parameters.AddWithValue("?Anwahlen", 0)

            MyComm.Parameters.AddWithValue("?LogFile", "")
            MyComm.Parameters.AddWithValue("?TIF_File_Size", CInt(DateiSize))
            MyComm.Parameters.AddWithValue("?TIF_File", arrImage)

            MyComm.ExecuteNonQuery()
            MyComm.Parameters.Clear()
            Log("Fax in die Datenbank geschrieben")
            ' The TIFF is loaded as a GdPicture image, fitted onto the selected printer's page,
            ' and the image handle is released at once.
            If Not (cboPrint.Text = "" Or cboPrint.Text = "Nicht drucken") Then
                nImageID = oGdPictureImaging.CreateGdPictureImageFromFile(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                oGdPictureImaging.PrintSetActivePrinter(cboPrint.Text)
                oGdPictureImaging.PrintFit(nImageID)
                oGdPictureImaging.ReleaseGdPictureImage(nImageID)
                nImageID = 0
                Log("Ausdruck erstellt")
            End If


            ' The control's handle on the received file is closed before the temp files are
            ' deleted; a failed delete is only logged.
            FaxCAPI32.CloseFaxFile()
            Try
                If System.IO.File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.sff") = True Then
                    System.IO.File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.sff")
                End If
                If System.IO.File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.dat") = True Then
                    System.IO.File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.dat")
                End If
                If System.IO.File.Exists(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif") = True Then
                    System.IO.File.Delete(TempVerzeichnis & "\SeldeLin\Fax\NewFile.tif")
                End If
            Catch ex As Exception
                Log("Fehler beim löschen der temporären Dateien")
            End Try
            Log("Faxempfang erfolgreich abgeschlossen")
        Catch ex As Exception
            ' Any error while storing or printing clears the busy flag and logs the line number
            ' from the first stack frame.
            FaxIsWorking = False
            Dim stack As StackTrace = New StackTrace(ex, True)
            Log("Error in FaxReceived - Line number:" & stack.GetFrame(0).GetFileLineNumber().ToString())
            Log(ex.Message)
        End Try
        FaxIsWorking = False
    End Sub

    ''' <summary>
    ''' Decides whether to accept an incoming call: it is accepted only when the server is idle,
    ''' reception is not blocked, the control is not busy, and the called number matches an entry in
    ''' MSN.
    ''' </summary>
    Private Sub FaxCAPI32_IncomingCall(ByVal sender As System.Object, ByVal e As AxCAPIControl.__FaxCAPI32_IncomingCallEvent) Handles FaxCAPI32.IncomingCall
        Log("Neuer Anruf auf MSN: " & e.calledNr & " von " & e.callingNr)
        Log("ServerStatus: " & FaxCAPI32.isSending & " ~ " & FaxCAPI32.isConnected & " ~ " & FaxCAPI32.isReceiving & " ~ " & FaxIsWorking)
        ' While FaxIsWorking is true, AcceptFax is not set here at all; the same holds when the
        ' reception lock checkbox is ticked.
        If FaxIsWorking = False Then
            If chkSperreEmpfang.Checked = True Then Exit Sub

            ' The control's own sending, connected or receiving state rejects the call even when
            ' the flag is clear.
            If FaxCAPI32.isSending() = True Or FaxCAPI32.isConnected() = True Or FaxCAPI32.isReceiving() = True Then
                Log("Server ist schon am arbeiten. Fax wird abgelehnt.")
                FaxCAPI32.AcceptFax = False
                Exit Sub

            End If
            ' MSN is scanned from index 0 up to 50, and the first empty entry ends the list.
            For i = 0 To 50
                If MSN(i) = "" Then
                    Exit For
                End If
                ' Val turns the called number into a number before comparing, so leading zeros in
                ' e.calledNr do not matter. On a match, the caller's number is saved for the
                ' archive row written in FaxCAPI32_FaxReceived.
                If Val(e.calledNr) = MSN(i) Then
                    FaxIsWorking = True
                    Log("Fax wird angenommen....")
                    AnnahmeRufnummerFaxEmfang = e.callingNr
                    FaxCAPI32.AcceptFax = True
                    Exit Sub
                End If
            Next
            Log("Fax wird abgelehnt! MSN-Nummer stimmt nicht...")
            FaxCAPI32.AcceptFax = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the outcome of a send attempt for the row FaxID back to seldelin_z.Fax. On failure
    ''' the row is either rescheduled 10 minutes later or taken out of the queue, on success it is
    ''' marked sent, and then the send temp files are removed.
    ''' </summary>
    Private Sub FaxSent(ByVal Status As Boolean)
        Dim MyComm As New MySqlCommand


        Log("Event FaxSent wurde ausgeführt...")
        ' Clearing SafeSendFaxID tells Timer1_Tick that this attempt has been settled.
        SafeSendFaxID = 0
        Try


            If Status = False Then
                ' With a stored dial count of 4 or more, the row leaves the queue (Warteschlange
                ' 0). Otherwise it stays queued with a new send time; for example, Versuche 2
                ' writes Anwahlen 3 and a send time 10 minutes from now.
                Log("Das folgende Fax konnte nicht gesendet werden: " & FaxID)
                'fehlversuch(retry) wird erhöht:
                If Versuche > 3 Then
                    Log("Nach 3 Versuchen wird der Versand abgebrochen...")
                    MyComm.Connection = MyConn
                    ' FaxID is concatenated into the WHERE clause, while the changed values are
                    ' bound as parameters.
                    MyComm.CommandText = "UPDATE seldelin_z.Fax SET Warteschlange=?Warteschlange, Anwahlen=?Anwahlen WHERE `Index`=" & FaxID

                    MyComm.Parameters.AddWithValue("?Warteschlange", 0)
                    MyComm.Parameters.AddWithValue("?Anwahlen", Val(Versuche) + 1)

                    MyComm.ExecuteNonQuery()

                    Versuche = 0
                    FaxID = 0
                    Log("Datenbank Update erfolgreich")


                Else
                    ' DateAdd("n", 10, …) adds 10 minutes to the current time of day, and the same
                    ' value is stored as SendeZeit below, so Timer1_Tick skips the row until then.
                    Log("Versand Fehlgeschlagen, nächster Versand: " & Now.Date & " um " & DateAdd("n", 10, CStr(TimeOfDay)) & " für FaxID: " & FaxID)

                    MyComm.Connection = MyConn
                    MyComm.CommandText = "UPDATE seldelin_z.Fax SET SendeDatum=?SendeDatum, SendeZeit=?SendeZeit, Anwahlen=?Anwahlen WHERE `Index`=" & FaxID

                    MyComm.Parameters.AddWithValue("?SendeDatum", Now.Date)
                    MyComm.Parameters.AddWithValue("?SendeZeit", DateAdd("n", 10, CStr(TimeOfDay)))
                    MyComm.Parameters.AddWithValue("?Anwahlen", Val(Versuche) + 1)

                    MyComm.ExecuteNonQuery()
                    MyComm.Parameters.Clear()
                    Versuche = 0
                    FaxID = 0
                    Log("Datenbank Update erfolgreich")

                End If
                ' After a failure the control is disconnected, which also raises
                ' FaxCAPI32_Disconnected and clears FaxIsWorking.
                FaxCAPI32.Disconnect()
            Else

                Log("Fax erfolgreich gesendet und Datenbank wird aktualisiert! ID: " & FaxID)

                MyComm.Connection = MyConn
                ' On success the dial count is written as it was read, without the increment used
                ' on failure.
                MyComm.CommandText = "UPDATE seldelin_z.Fax SET FaxOK=1, Warteschlange=0, Anwahlen=" & Val(Versuche) & " WHERE `Index`=" & FaxID
                MyComm.ExecuteNonQuery()
                Log("Update der Datenbank erfolgreich...")
            End If
            ' If the temp files cannot be deleted, CreateSendTempFile switches to a new temp name
            ' so the next send does not reuse a locked file.
            Try
                If System.IO.File.Exists(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".sff") = True Then
                    System.IO.File.Delete(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".sff")
                End If
                If System.IO.File.Exists(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".tif") = True Then
                    System.IO.File.Delete(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".tif")
                End If
            Catch ex As Exception
                Log("Fehler beim löschen der temporären Dateien. Neue Temporäre Datei wird verwendet")
                CreateSendTempFile()
            End Try
        Catch ex As Exception
            FaxIsWorking = False
            Dim stack As StackTrace = New StackTrace(ex, True)
            Log("Error in FaxSent - Line number:" & stack.GetFrame(0).GetFileLineNumber().ToString())
            Log(ex.Message)
        End Try
        FaxIsWorking = False
        Log("Routine FaxSent abgeschlossen")

    End Sub


    ''' <summary>
    ''' The control reports whether the whole fax went through, and that maps straight onto the
    ''' success or failure path of FaxSent.
    ''' </summary>
    Private Sub FaxCAPI32_FaxSent(ByVal sender As System.Object, ByVal e As AxCAPIControl.__FaxCAPI32_FaxSentEvent) Handles FaxCAPI32.FaxSent
        FaxSent(e.fullSuccess)
    End Sub

    ''' <summary>
    ''' Polls the queue: when idle and sending is not blocked, it takes the first queued row that is
    ''' due, renders its stored document to a fax TIFF, converts that to SFF and hands it to the
    ''' control.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Not FaxIsWorking = True Then
            If chkSperreVersand.Checked = True Then Exit Sub
            ' The tick is skipped while the control is sending, connected or still connecting.
            If FaxCAPI32.isSending() = True Or FaxCAPI32.isConnected() = True Or FaxCAPI32.isConnecting() Then

                Exit Sub

            End If
            ' The log list is emptied once it holds more than 10000 entries.
            If lstLog.Items.Count > 10000 Then
                lstLog.Items.Clear()
            End If

            Try

                ' A send that was started but never reported back is settled here as a failure,
                ' which reschedules or dequeues that row.
                If SafeSendFaxID <> 0 Then
                    FaxSent(False)
                    Exit Sub
                End If


                ' The busy flag is set before the query, so an incoming call arriving during
                ' preparation is not accepted.
                FaxIsWorking = True
                Dim MyComm As New MySqlCommand


                Dim SQLCommand As String
                Dim SendeZeitbed As String
                Dim DateiSize As UInt32
                Dim arrImage() As Byte

                Log("Prüfe, ob neue Faxe versendet werden müssen...")

                MyComm.Connection = MyConn
                SQLCommand = "SELECT * FROM seldelin_z.Fax WHERE Warteschlange=1"
                MyComm.CommandText = SQLCommand
                ' myData is a shared reader field; any reader left open is closed first, and
                ' errors from that close are ignored.
                Try
                    If myData.IsClosed = False Then
                        myData.Close()
                    End If
                Catch ex As Exception

                End Try
                Try
                    Log("Stelle Abfrage an die Datenbank...")
                    myData = MyComm.ExecuteReader
                Catch ex As Exception
                    FaxIsWorking = False
                    Exit Sub
                End Try

                ' No queued rows ends the tick; otherwise the rows are scanned in reader order.
                If myData.HasRows = False Then
                    Log("Keine neuen Faxe für den Versand vorhanden...")
                    myData.Close()
                    FaxIsWorking = False
                    Exit Sub
                Else
                    Log("Neue Faxe vorhanden...")
                    While myData.Read()
                        ' These ordinals must match the column order of seldelin_z.Fax. The code
                        ' reads 0 as the row index, 4 as the target number, 13 as the queue flag,
                        ' 14 and 15 as send date and time, and 16 as the dial count.
                        Versuche = myData.GetString(16)
                        FaxID = myData.GetString(0)
                        SendeZeitbed = myData.GetString(15)
                        Log("Datumsbed.: Str14=" & CDate(myData.GetString(14)) & ", Now.Date=" & Now.Date & ", 1 ist = " & myData.GetString(13))
                        Log("Sendezeitbed: " & SendeZeitbed)

                        ' A row is due when its date (column 14) is today or earlier and its queue
                        ' flag (column 13) is 1, and then its time is checked.
                        If CDate(myData.GetString(14)) <= Now.Date And myData.GetString(13) = 1 Then

                            ' DateDiff("s", now, SendeZeitbed) <= 0 means the stored time is at or
                            ' before the current time; a row from an earlier day is due regardless
                            ' of its time.
                            If DateDiff("s", TimeOfDay, SendeZeitbed) <= 0 Or CDate(myData.GetString(14)) < Now.Date Then

                                Log("Faxversand wird vorbereitet für ID: " & FaxID)

                                ' A missing or empty fax number settles the row as a failed
                                ' attempt through FaxSent, and the tick stops there.
                                If myData.IsDBNull(4) Then
                                    Log("Faxnummer ist leer bei ID: " & FaxID)
                                    myData.Close()
                                    FaxSent(False)
                                    Exit Sub
                                End If

                                If myData.GetString(4) = "" Then
                                    Log("Faxnummer ist leer bei ID: " & FaxID)
                                    myData.Close()
                                    FaxSent(False)
                                    Exit Sub
                                End If


                                ' The outside-line prefix is put in front of the number, except
                                ' when the result starts with "000". For example, prefix "0" and
                                ' stored "0012345" give "00012345", so the stored number is used
                                ' unchanged.
                                If txtAmtvorwahl.Text = "" Then
                                    ZielRufnummer = myData.GetString(4)
                                Else
                                    ZielRufnummer = txtAmtvorwahl.Text & myData.GetString(4)
                                    If Strings.Left(ZielRufnummer, 3) = "000" Then
                                        ZielRufnummer = myData.GetString(4)
                                    End If
                                End If
                                Log("Fax wird an folgende Nummer gesendet: " & ZielRufnummer)
                                ' Old send temp files are removed first. If that fails, a fresh
                                ' temp directory and file name are prepared and the row is left
                                ' for a later tick.
                                FaxCAPI32.CloseFaxFile()


                                Try
                                    If System.IO.File.Exists(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".tif") = True Then
                                        System.IO.File.Delete(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".tif")
                                    End If
                                    If System.IO.File.Exists(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".sff") = True Then
                                        System.IO.File.Delete(TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".sff")
                                    End If
                                Catch ex As Exception
                                    logger.Error(ex, "Temporäre Dateien konten nict gelöscht werden")
                                    Log("Kann alte temporäre Datei zum Senden nicht löschen. Neue temporäre Datei wird erstellt")
                                    GetTempDir()
                                    CreateSendTempFile()
                                    myData.Close()
                                    FaxIsWorking = False
                                    Exit Sub
                                End Try

                                Log("Daten werden aus der Datenbank gelesen...")
                                ' The stored size decides how many bytes are copied out of the
                                ' TIF_File blob into the buffer.
                                DateiSize = myData.GetInt32("TIF_File_Size")
                                ReDim arrImage(DateiSize)
                                myData.GetBytes(myData.GetOrdinal("TIF_File"), 0, arrImage, 0, DateiSize)


                                Log("Daten werden ins Fax-Format gebracht...")
                                ' A return value of 0 means GdPicture could not open the bytes as
                                ' an image, and the data is then handled as a PDF.
                                Dim imageid As Integer = oGdPictureImaging.CreateGdPictureImageFromByteArray(arrImage)

                                ' The PDF converter writes the TIFF itself and returns a status
                                ' text that is logged.
                                If imageid = 0 Then
                                    Log(KonvertierePdfArraytoTiff(arrImage, TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".tif"))
                                Else
                                    ' A page count of 0 is handled as a single-page image:
                                    ' converted to 1 bit per pixel, scaled to width 1728 keeping
                                    ' the aspect ratio, and saved with CCITT3 compression.
                                    If oGdPictureImaging.TiffGetPageCount(imageid) = 0 Then
                                        oGdPictureImaging.ConvertTo1Bpp(imageid)
                                        oGdPictureImaging.ResizeWidthRatio(imageid, 1728, InterpolationMode.Bicubic)
                                        oGdPictureImaging.SaveAsTIFF(imageid, TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".tif", TiffCompression.TiffCompressionCCITT3)
                                    Else
                                        ' Multipage TIFFs get the same treatment page by page
                                        ' before they are saved as one multipage CCITT3 file.
                                        Dim Pagecount As Integer = oGdPictureImaging.TiffGetPageCount(imageid)
                                        For i As Integer = 1 To Pagecount
                                            oGdPictureImaging.TiffSelectPage(imageid, i)
                                            oGdPictureImaging.ConvertTo1Bpp(imageid)
                                            oGdPictureImaging.ResizeWidthRatio(imageid, 1728, InterpolationMode.Bicubic)
                                        Next
                                        oGdPictureImaging.TiffSaveMultiPageToFile(imageid, TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".tif", TiffCompression.TiffCompressionCCITT3)

                                    End If

                                    oGdPictureImaging.ReleaseGdPictureImage(imageid)
                                End If

                                ' A fixed 10-second pause comes before the external converter
                                ' reads the new TIFF.
                                Thread.Sleep(10000)

                                Log("Daten werden konvertiert...")

                                ' con_t2s.exe turns SendTempFile.tif into SendTempFile.sff in the
                                ' same folder, which is the file passed to SendFax.
                                Dim p As Process = New Process()
                                p.StartInfo.FileName = "con_t2s.exe"
                                p.StartInfo.Arguments = SendTempFile & ".tif"
                                p.StartInfo.WorkingDirectory = TempVerzeichnis & "\SeldeLin\Fax"
                                p.StartInfo.UseShellExecute = True
                                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                p.Start()
                                p.WaitForExit()
                                p.Close()


                                Thread.Sleep(10000)

                                Log("Fax wird jetzt gesendet....")
                                ' SafeSendFaxID is recorded before sending, so if no FaxSent event
                                ' arrives, the next tick marks this row as failed.
                                SafeSendFaxID = FaxID
                                Dim MsnNummer As String = ""
                                ' Refreshes the MSN list and returns the first MSN from the
                                ' database as the sending number; it stays empty if the table has
                                ' no rows.
                                AktualisiereLstMSN(MsnNummer)
                                FaxCAPI32.SendFax(ZielRufnummer, MsnNummer, txtAbsenderNr.Text, txtAbsender.Text, TempVerzeichnis & "\SeldeLin\Fax\" & SendTempFile & ".sff")
                                Log("Verbindung zur Datenbank wird geschlossen...")
                                myData.Close()
                                FaxIsWorking = False
                                Exit Sub
                            End If
                        End If
                    End While
                    ' Only one fax is started per tick; if no row was due, the reader is closed
                    ' here and the flag cleared below.
                    myData.Close()
                End If


            Catch ex As Exception
                Dim stack As StackTrace = New StackTrace(ex, True)
                Log("Error in Timer1_Tick - Line number:" & stack.GetFrame(0).GetFileLineNumber().ToString())
                Log(ex.Message)
                logger.Error(ex, "timetick Methode")
            End Try
            FaxIsWorking = False
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection, fills lstMSN with every MSN in seldelin_z.FaxMSN, and returns the
    ''' first one through the ByRef argument. The local MyConn and myData hide the form-level fields
    ''' of the same names.
    ''' </summary>
    Private Sub AktualisiereLstMSN(Optional ByRef MsnNummer As String = "")
        lstMSN.Items.Clear()
        Dim MyComm As New MySqlCommand
        Dim myData As MySqlDataReader
        Dim MyConn As New MySqlConnection
        Dim SQLCommand As String
        ' The connection string is built the same way as the reconnect in FaxCAPI32_FaxReceived,
        ' from the registry's SQL-Server value.
        MyConn.ConnectionString = "Data Source=" & Registrierung.aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;"
        MyComm.Connection = MyConn
        MyConn.Open()
        SQLCommand = "SELECT MSN FROM seldelin_z.FaxMSN"
        MyComm.CommandText = SQLCommand
        myData = MyComm.ExecuteReader
        ' The first Read happens before HasRows is checked, so the first row is read by column
        ' name and any further rows by ordinal 0 in the loop.
        myData.Read()
        If myData.HasRows = False Then
            myData.Close()
        Else
            lstMSN.Items.Add(myData.GetString("MSN"))
            MsnNummer = myData.GetString("MSN")
            While myData.Read()
                lstMSN.Items.Add(myData.GetString(0))
            End While
        End If
        MyConn.Close()
        myData.Close()
    End Sub

    ''' <summary>
    ''' Renders every page of a PDF held in memory into one multipage CCITT3 TIFF at Verzeichnis,
    ''' using the same 1-bit, width-1728 processing as image documents. It returns a status text for
    ''' the log.
    ''' </summary>
    Private Function KonvertierePdfArraytoTiff(ByVal rawData() As Byte, ByVal Verzeichnis As String) As String

        Dim strErrorInformation As String
        Dim oGdimag As New GdPictureImaging
        'Convert rawData to MemoryStream

        Dim oMemoryStream As New MemoryStream(rawData)
        'Load the PDF
        Try
            ' Open the PDF from a MemoryStream
            oGDPicturePdf.LoadFromStream(oMemoryStream)

            ' Each page is rendered at 200 dpi before being turned into black and white.
            Dim nPages As Integer = oGDPicturePdf.GetPageCount()
            Dim MultipageID As Integer
            For curPage As Integer = 1 To nPages
                oGDPicturePdf.SelectPage(curPage)
                Dim bwPage As Integer = oGDPicturePdf.RenderPageToGdPictureImageEx(200, True)
                ' Page 1 creates the multipage file, and each later page is appended to it through
                ' MultipageID.
                If curPage = 1 Then
                    oGdimag.ConvertTo1Bpp(bwPage)
                    oGdimag.ResizeWidthRatio(bwPage, 1728, InterpolationMode.Bicubic)
                    MultipageID = bwPage
                    oGdimag.TiffSaveAsMultiPageFile(MultipageID, Verzeichnis, TiffCompression.TiffCompressionCCITT3)
                    oGdimag.ReleaseGdPictureImage(bwPage)
                Else
                    oGdimag.ConvertTo1Bpp(bwPage)
                    oGdimag.ResizeWidthRatio(bwPage, 1728, InterpolationMode.Bicubic)
                    oGdimag.TiffAddToMultiPageFile(MultipageID, bwPage)
                    oGdimag.ReleaseGdPictureImage(bwPage)
                End If


            Next curPage

            ' Closing the multipage file completes it on disk before the PDF document is closed.
            oGdimag.TiffCloseMultiPageFile(MultipageID)
            oGdimag.ReleaseGdPictureImage(MultipageID)

            oGDPicturePdf.CloseDocument()

        Catch ex As Exception
            ' On any error, FaxIsWorking is cleared and an error text is returned instead of the
            ' success text; Timer1_Tick still goes on to the SFF conversion.
            logger.Error(ex, "KonvertierePDFtoTIF")
            FaxIsWorking = False
            strErrorInformation = "Fehler(siehe Logfile) beim lesen bzw. umwandeln des PDF-Dokuments in ein Tiff-Dokument!"

            Return strErrorInformation
        End Try
        strErrorInformation = "Pdf-Dokument erfolgreich in ein Tiff-Dokument umgewandelt."

        Return strErrorInformation
    End Function

    ''' <summary>
    ''' Each edit of the sender header text is written straight to the registry under
    ''' Konfiguration/Kopfzeile.
    ''' </summary>
    Private Sub txtAbsender_TextChanged(sender As Object, e As EventArgs) Handles txtAbsender.TextChanged
        Call Registrierung.aRegWrite("Konfiguration", "Kopfzeile", txtAbsender.Text, Programmabschnitt.FaxServer)
    End Sub

End Class
