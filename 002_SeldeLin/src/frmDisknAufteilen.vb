' Moves rows out of an oversized "disk" table in a MySQL schema into numbered sibling tables that
' stay under a size limit, one row per pass, and repoints the matching Data row to the new table
' number. Loading the form lists the disk tables with their sizes. Start packs the selected grid
' row into an AusgewälteDisk and hands it to two background workers: one optimizes the source
' table, and the other waits for it and then runs the move loop. Each pass of the loop calls
' neueDiskFindenUndErstellen to pick or create the target table. Log text, grid refreshes and
' progress bar style changes are sent to the UI thread through Invoke. Form fields such as
' FertigeVerschobeneDaten, StopVorgang and DiskAuswahl carry the move count, the interrupted state
' and the source table name between the worker and the UI code.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.ComponentModel
Imports NLog

Public Class frmDisknAufteilen
    ''' <summary>
    ''' Set by BtnStop_Click and by any error caught in the move loop. After the loop it decides
    ''' whether the interrupted message or the finished message is written. The loop condition
    ''' itself does not read it.
    ''' </summary>
    Private StopVorgang As Boolean = False
    Private DiskAuswahl As String ' Wird als Parameter an die Statusausgabefunktion übergeben
    Private Mandant As String
    ''' <summary>
    ''' Rows moved so far, incremented once per completed pass. neueDiskFindenUndErstellen reads it
    ''' to decide when to optimize, and the move loop uses it for progress, the halfway size check
    ''' and the refresh every 10 rows.
    ''' </summary>
    Private FertigeVerschobeneDaten As Integer = 0
    Private Dateninsgesammt As Integer
    ''' <summary>
    ''' Half the row count, by integer division. For example, 5001 rows give 2500, so the source
    ''' size is re-read once, on the pass where 2500 rows have already been moved.
    ''' </summary>
    Private Prüfintervall As Integer
    Private IntervallDurchlauf As Integer = 2
    Private classLogger As Logger = LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' Values of the selected grid row, passed as the argument to both background workers. The
    ''' values stay strings as read from the grid, and the size is the MB value from column 3.
    ''' </summary>
    Private Class AusgewälteDisk
        Public DiskAuswahl As String
        Public Mandant As String
        Public AnzahlDaten As String
        Public DiskauswahlGröße As String
        ''' <summary>
        ''' Maximum size in MB for target tables. The move loop also stops once the source table is
        ''' measured below this value.
        ''' </summary>
        Public GrößeZukünftigerdisks As Integer


    End Class

    ''' <summary>
    ''' One row of the source disk table without its blob columns. Index identifies the row to copy
    ''' and delete, and FileNr with SourceTable locates the matching Data row.
    ''' </summary>
    Private Class DatensatzDisk
        Private _Index As Integer
        Private _FileNr As Integer
        Private _SourceTable As Integer
        Private _File_Size As Integer
        Private _CopyFile_Size As Integer

        Public Property Index As Integer
            Get
                Return _Index
            End Get
            Set(ByVal value As Integer)
                _Index = value
            End Set
        End Property

        Public Property FileNr As Integer
            Get
                Return _FileNr
            End Get
            Set(ByVal value As Integer)
                _FileNr = value
            End Set
        End Property

        Public Property SourceTable As Integer
            Get
                Return _SourceTable
            End Get
            Set(ByVal value As Integer)
                _SourceTable = value
            End Set
        End Property

        Public Property File_Size As Integer
            Get
                Return _File_Size
            End Get
            Set(ByVal value As Integer)
                _File_Size = value
            End Set
        End Property

        Public Property Copyfile_Size As Integer
            Get
                Return _CopyFile_Size
            End Get
            Set(ByVal value As Integer)
                _CopyFile_Size = value
            End Set
        End Property
    End Class 'Hält Disk Contente

    ''' <summary>
    ''' The matching row of table Data&lt;SourceTable&gt;. Of its fields, only Index is used later,
    ''' to repoint its Disk column.
    ''' </summary>
    Private Class DatensatzData
        Public Index As Integer
        Public FileNr As Integer
        Public PatNr As Integer
        Public Disk As Integer
        Public datum As String
        Public Beschreibung As String
    End Class 'Hält Data Content

    ''' <summary>
    ''' Passed as Object to SchreibeLogEintrag. Unterbrochen False replaces the textbox with a full
    ''' entry, and True appends only Nachricht.
    ''' </summary>
    Private Class LogfileDaten
        Public Index As String
        Public Filenummer As Integer
        Public Sourcetable As Integer
        Public File_Size As Integer
        Public Copyfile_Size As Integer
        Public diskauswahl As String
        Public neuedisk As String
        Public fertigerschobeneDaten As Integer
        Public Unterbrochen As Boolean
        Public Nachricht As String
    End Class 'Hält Inhalt für Logfiles, Content, für Update von Forms

    ''' <summary>
    ''' These delegates let code on the worker thread run UI methods on the form's thread through
    ''' Control.Invoke.
    ''' </summary>
    Private Delegate Sub SchreibeLogEintragDelegate(LogDaten As Object) ' Custom Delegate
    Private Delegate Sub AktualisiereÜbersichtDelegate() ' Custom Delegate
    Private Delegate Sub changeProgressbarstyledeligate() ' Custom Delegate

    Private Sub frmDisknAufteilen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tbl As New DataTable
        Dim DiskgrößeMB As Double
        Using DB As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
            ' Lists disk tables from every schema on the server that hold more than 1500 bytes of
            ' data. The schema column is shown as Mandant.
            Dim da As New MySqlDataAdapter("Select Table_Schema, table_name, Table_rows, Data_length FROM information_schema.tables where Table_name Like 'disk%' and DATA_LENGTH > 1500", DB)

            da.Fill(tbl)
            DiskVolumeGrid.DataSource = tbl
        End Using
        DiskVolumeGrid.Columns(0).HeaderText = "Mandant"
        DiskVolumeGrid.Columns(1).HeaderText = "Tabelle"
        DiskVolumeGrid.Columns(2).HeaderText = "Daten"
        DiskVolumeGrid.Columns(3).HeaderText = "Größe in MB"

        ' Converts column 3 from bytes to MB with two decimals, in place. For example, 3221225472
        ' / 1048576 = 3072. BtnStart_Click later reads this MB value.
        For i As Integer = 0 To DiskVolumeGrid.RowCount - 1 Step 1
            DiskgrößeMB = CDbl(DiskVolumeGrid.Rows(i).Cells(3).Value) 'Größe Byte
            DiskgrößeMB = Math.Round(DiskgrößeMB / (1024 * 1024), 2) 'Größe MB
            DiskVolumeGrid.Rows(i).Cells(3).Value = DiskgrößeMB

        Next


        BtnStop.Enabled = False


    End Sub


    ''' <summary>
    ''' Needs a selected grid row, because SelectedRows(0) becomes the source table. Start and
    ''' Beenden stay disabled until the move worker completes or Stop is pressed.
    ''' </summary>
    Private Sub BtnStart_Click(sender As Object, e As EventArgs) Handles BtnStart.Click
        BtnStart.Enabled = False
        BtnBeenden.Enabled = False
        Dim Disk1 As New AusgewälteDisk
        Disk1.DiskAuswahl = CStr(DiskVolumeGrid.Item(1, DiskVolumeGrid.SelectedRows().Item(0).Index).Value)
        Disk1.Mandant = CStr(DiskVolumeGrid.Item(0, DiskVolumeGrid.SelectedRows().Item(0).Index).Value)
        Disk1.AnzahlDaten = CStr(DiskVolumeGrid.Item(2, DiskVolumeGrid.SelectedRows().Item(0).Index).Value)
        Disk1.DiskauswahlGröße = CStr(DiskVolumeGrid.Item(3, DiskVolumeGrid.SelectedRows().Item(0).Index).Value)
        Disk1.GrößeZukünftigerdisks = 1500
        TbLogFile.Text = (" Initialisiere Datenbank für den Aufteilungsprozess." & vbNewLine & " Bitte Warten!" & vbNewLine & " Dies kann einige Minuten dauern." & vbNewLine & vbNewLine)
        ' The bar shows Marquee while the optimization runs. BgwAufteilen_DoWork toggles it back
        ' to Continuous once that worker finishes.
        Fortschritt.Style = ProgressBarStyle.Marquee
        BgwOptimiereTabelle.RunWorkerAsync(Disk1)
        ' Each pass reports the count before it is incremented (0, 1, 2 ...), so values stay below
        ' this maximum until the final report sets it to Maximum.
        Fortschritt.Maximum = CDbl(Disk1.AnzahlDaten) + 1
        ' Starts immediately, but its DoWork waits until BgwOptimiereTabelle is no longer busy, so
        ' the moves always begin after the optimization.
        BgwAufteilen.RunWorkerAsync(Disk1)
        BtnStop.Enabled = True
    End Sub

    ''' <summary>
    ''' Called from the worker thread. Counts upward from the number in the given table name until
    ''' it finds Disk&lt;n&gt; in schema Mandant with a size in MB no greater than Maxgröße,
    ''' creating any missing table along the way, and returns "disk&lt;n&gt;".
    ''' </summary>
    Public Function neueDiskFindenUndErstellen(ByVal Disk As String, ByVal Mandant As String, ByVal Maxgröße As Integer) As String
        Dim Disknr As Integer
        Dim FreieDiskGefunden As Boolean = False
        ' Takes everything after the first four characters, so "disk12" gives 12. The search
        ' therefore starts at the source table's own number.
        Disknr = Strings.Right(Disk, Disk.Length - 4)


        Dim cmd As New MySqlCommand
        Dim dr As MySqlDataReader

        Using DB As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
            DB.Open()
            cmd.Connection = DB


            Do


                ' While the move count is a multiple of 3000, including 0 before the first move,
                ' every table checked in this call is optimized first so its reported size
                ' reflects freed space. Invoke is needed because this code runs on the worker
                ' thread, and the two calls switch the bar to Marquee and back.
                If FertigeVerschobeneDaten Mod 3000 = 0 Then 'Optimize Table wird ausgeführt bei jeden 3000 verschobenen Dokumenten
                    Fortschritt.Invoke(New changeProgressbarstyledeligate(AddressOf changeprogrssbarstyle))
                    'Optimize Table
                    cmd.CommandTimeout = 120000 'Timeout erhöht, Optimize Table kann sonst einige Zeit dauern
                    ' CommandTimeout on MySqlCommand is in seconds.
                    cmd.CommandText = "Optimize Table " & Mandant & ".Disk" & CStr(Disknr) & ";"
                    cmd.ExecuteNonQuery()
                    Fortschritt.Invoke(New changeProgressbarstyledeligate(AddressOf changeprogrssbarstyle))

                End If

                ' Returns data plus index size in MB, rounded to two decimals. No row means no
                ' table with that name exists yet.
                cmd.CommandText = "Select round(((data_length + index_length) / 1024 / 1024), 2) FROM information_schema.TABLES WHERE table_schema = @Schema AND table_name = @Tabelle;"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@Schema", Mandant)
                cmd.Parameters.AddWithValue("@Tabelle", "Disk" & CStr(Disknr))
                dr = cmd.ExecuteReader
                dr.Read()
                If (dr.HasRows()) Then ' Disk Vorhanden
                    ' CInt rounds to whole MB. With a limit of 1500, a size of 1500.4 becomes 1500
                    ' and is accepted, while 1500.6 becomes 1501 and the search moves on.
                    If (CInt(dr.GetString(0)) > Maxgröße) Then 'Disk Größe prüfen
                        Disknr = Disknr + 1 'disk Größer als Max, Nächste Disk prüfen
                    Else
                        FreieDiskGefunden = True
                        Disk = "disk" + Disknr.ToString 'Neue Freie Diskname
                    End If
                    dr.Close()
                Else ' Neue Tabellen + Indexanlegen, aktuelle Nummer in Filenummer notieren
                    ' Creates Disk<n> with the disk column set, because the INSERT ... SELECT * in
                    ' the move loop relies on this column order. It also adds both indexes and
                    ' stores n as CurrentDiskNr in row 1 of the FileNr table. FreieDiskGefunden
                    ' stays False, so the next pass measures the new empty table and accepts it.
                    dr.Close()
                    cmd.Connection = DB
                    cmd.CommandText = "CREATE TABLE `" & Mandant & "`.`Disk" & CStr(Disknr) & "` (`Index` INT NOT NULL AUTO_INCREMENT , `FileNr` INT NULL , `SourceTable` INT NULL , `BinFile` LONGBLOB NULL , `File_Size` INT NULL , `CopyBinFile` LONGBLOB NULL , `CopyFile_Size` INT NULL , `SigData` TEXT NULL , `VideoFile` LONGBLOB NULL , `Video_File_Size` INT NULL , PRIMARY KEY (`Index`) );"
                    cmd.ExecuteNonQuery()
                    'Index anlegen
                    cmd.CommandText = "CREATE INDEX IdxFileNr ON `" & Mandant & "`.`Disk" & CStr(Disknr) & "` (FileNr);"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "CREATE INDEX IdxSourceTable ON `" & Mandant & "`.`Disk" & CStr(Disknr) & "` (SourceTable);"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = ("UPDATE " & Mandant & ".FileNr SET CurrentDiskNr=" & CStr(Disknr) & " WHERE `Index`=1")
                    cmd.ExecuteNonQuery()
                    Disk = "disk" + Disknr.ToString 'Neue Freie Diskname
                    dr.Close()


                End If
            Loop Until FreieDiskGefunden


        End Using
        ' The name keeps the four-character "disk" prefix, which the caller strips to get the
        ' number.
        Return Disk
    End Function

    ''' <summary>
    ''' Only requests cancellation. The move loop checks for it at the start of its next pass, so
    ''' the current row still finishes its copy, repoint and delete. The buttons are re-enabled
    ''' right away.
    ''' </summary>
    Private Sub BtnStop_Click(sender As Object, e As EventArgs) Handles BtnStop.Click
        StopVorgang = True
        BgwAufteilen.CancelAsync()
        BgwOptimiereTabelle.CancelAsync()
        Fortschritt.Style = ProgressBarStyle.Continuous
        BtnStop.Enabled = False
        BtnStart.Enabled = True
        BtnBeenden.Enabled = True
    End Sub


    ''' <summary>
    ''' Runs on every replacement made by SchreibeLogEintrag, so the latest entry stays in view.
    ''' </summary>
    Private Sub TbLogFile_TextChanged(sender As Object, e As EventArgs) Handles TbLogFile.TextChanged
        ' set the current caret position to the end
        TbLogFile.SelectionStart = TbLogFile.Text.Length
        ' scroll it automatically
        TbLogFile.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Each pass takes one row from the source table, copies it to a target table, points its Data
    ''' row at that table and deletes the source row. It stops when the source is empty, when
    ''' cancellation is pending, or when the halfway check measures the source below the limit.
    ''' </summary>
    Private Sub BgwAufteilen_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgwAufteilen.DoWork

        ' Loops without pausing until the optimize worker reports it is no longer busy.
        Do While BgwOptimiereTabelle.IsBusy 'Warte auf Abschluss der Vorbereitungen

        Loop
        ' Toggles the Marquee style set in BtnStart_Click back to Continuous.
        Fortschritt.Invoke(New changeProgressbarstyledeligate(AddressOf changeprogrssbarstyle))


        Dim DiskData As New DatensatzDisk
        Dim Data As New DatensatzData
        Dim Logfilecontent As New LogfileDaten
        Dim NeueDisk As String

        'Setze die Parameter
        Dim GrößeZukünftigerdisks As Integer = e.Argument.GrößeZukünftigerDisks
        ' These are late-bound reads from the AusgewälteDisk argument. The MB string is converted
        ' to Integer, so "2345.67" becomes 2346.
        Dim DiskauswahlGröße As Integer = e.Argument.Diskauswahlgröße
        Dim Anzahldaten As Integer = e.Argument.Anzahldaten
        Dim Mandant As String = e.Argument.Mandant


        'Logdatei
        Dim LogFile As New FileInfo("LogFiles\DiskAufteilen\" & Date.Now.ToString("dd-MM-yyyy") + "_" + "Logfile_Diskaufteilen.txt")
        DiskAuswahl = e.Argument.Diskauswahl
        ' Each day gets its own log file under a path relative to the working directory, and
        ' repeated runs on the same day append to it.
        If Not IO.Directory.Exists("LogFiles\DiskAufteilen\") Then
            IO.Directory.CreateDirectory("LogFiles\DiskAufteilen\")
        End If
        Dim Logfilewrite As StreamWriter = LogFile.AppendText


        Dim cmd As New MySqlCommand
        Dim dr As MySqlDataReader
        Using DB1 As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung

            Prüfintervall = Anzahldaten \ 2
            Dateninsgesammt = Anzahldaten

            ' Reset here so that only a stop or an error during this run marks it as interrupted.
            StopVorgang = False

            ' Because Loop Until is tested at the end, at least one pass runs.
            Do
                Try


                    If TryCast(sender, BackgroundWorker).CancellationPending Then
                        e.Cancel = True
                        Exit Do

                    End If

                    DB1.Open()
                    cmd.Connection = DB1
                    'Datensatz Disk Lesen
                    cmd.CommandText = "SELECT `Index`, filenr, Sourcetable, File_Size, CopyFile_Size FROM " & Mandant & "." & DiskAuswahl & " limit 1"
                    ' "limit 1" with no ORDER BY takes whichever row the server returns first.
                    ' Each pass deletes the row it copied, so the next pass gets a different row.
                    dr = cmd.ExecuteReader
                    dr.Read()
                    If (dr.HasRows()) Then
                        DiskData.Index = CInt(dr.GetString(0))
                        DiskData.FileNr = CInt(dr.GetString(1))
                        DiskData.SourceTable = CInt(dr.GetString(2))
                        DiskData.File_Size = CInt(dr.GetString(3))
                        DiskData.Copyfile_Size = CInt(dr.GetString(4))
                        dr.Close()
                    Else
                        ' An empty source ends the loop without setting StopVorgang, so the
                        ' finished message is logged.
                        MsgBox(Mandant & "." & DiskAuswahl & " enthält keine Daten !")
                        dr.Close()
                        Exit Do 'Diskaufteilen ist beendet
                    End If


                    DB1.Close()
                    DB1.Open()
                    cmd.Connection = DB1
                    'Datensatz Data lesen
                    cmd.CommandText = "SELECT `Index`, FileNr, PatNr, Disk, Datum, Beschreibung  FROM " & Mandant & ".Data" & DiskData.SourceTable & " WHERE FileNr=" & CStr(DiskData.FileNr) & " limit 1"
                    dr = cmd.ExecuteReader
                    dr.Read()
                    If (dr.HasRows()) Then
                        Data.Index = CInt(dr.GetString(0))
                        Data.FileNr = CInt(dr.GetString(1))
                        Data.PatNr = CInt(dr.GetString(2))
                        Data.Disk = CInt(dr.GetString(3))
                        Data.datum = CStr(dr.GetString(4))
                        Data.Beschreibung = CStr(dr.GetString(5))
                    Else
                        MsgBox(Mandant & "." & DiskAuswahl & " enthält keine Daten !")
                        dr.Close()
                    End If
                    dr.Close()
                    DB1.Close()

                    'Werte für Aktuelles Loggen laden
                    Logfilecontent.Index = DiskData.Index
                    Logfilecontent.Filenummer = DiskData.FileNr
                    Logfilecontent.Sourcetable = DiskData.SourceTable
                    Logfilecontent.File_Size = DiskData.File_Size
                    Logfilecontent.Copyfile_Size = DiskData.Copyfile_Size
                    Logfilecontent.diskauswahl = DiskAuswahl
                    Logfilecontent.neuedisk = NeueDisk
                    Logfilecontent.fertigerschobeneDaten = FertigeVerschobeneDaten  'Diese Variable ist jetzt immer auf der aktuellen Stufe, minimiert mehrere Funktionsaufrufe
                    Logfilecontent.Unterbrochen = False ' Daten für aktuellen Logeintrag
                    Logfilecontent.Nachricht = "" 'Bleibt immer Leer, für Aktuelle Logeinträge

                    Cursor.Current = Cursors.WaitCursor 'Warte, in einigen Benutern macht es warte pfeil nicht automatisch, könnte ein Fehler sein

                    ' The target is chosen again on every pass. Once a target's measured size
                    ' passes the limit, moves continue into the next number.
                    NeueDisk = neueDiskFindenUndErstellen(DiskAuswahl, Mandant, GrößeZukünftigerdisks)
                    DB1.Open()
                    cmd.Connection = DB1
                    ' The steps run in a fixed order: copy, then repoint, then delete. The row
                    ' therefore exists in its new table before the Data row refers to it, and is
                    ' removed from the source only afterwards. The copy keeps the original Index
                    ' value.
                    cmd.CommandText = "Insert INTO " & Mandant & "." & NeueDisk & " Select * From " & Mandant & "." & DiskAuswahl & " Where `Index`=" & CStr(DiskData.Index)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    cmd.Connection = DB1
                    ' Strips the "disk" prefix to get the number, so "disk7" gives 7.
                    cmd.CommandText = "Update " & Mandant & ".Data" & DiskData.SourceTable & " set Disk=" & Strings.Right(NeueDisk, NeueDisk.Length - 4) & " where `Index`=" & CStr(Data.Index)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    cmd.Connection = DB1
                    cmd.CommandText = "Delete From " & Mandant & "." & DiskAuswahl & " Where `Index`=" & CStr(DiskData.Index)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    ' The test is for exact equality, so the size is re-read only once. Before
                    ' that, DiskauswahlGröße keeps its starting value, which is why the loop
                    ' condition cannot end the loop earlier.
                    If FertigeVerschobeneDaten = Prüfintervall Then ' erst nach dem verschieben von der Hälfte aller Daten die Disk auf neue Größe prüfen
                        cmd.Connection = DB1
                        cmd.CommandText = "SELECT round(((data_length + index_length) / 1024 / 1024), 2) FROM information_schema.TABLES WHERE table_schema = @Schema AND table_name = @Tabelle;"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@Schema", Mandant)
                        cmd.Parameters.AddWithValue("@Tabelle", DiskAuswahl)
                        dr = cmd.ExecuteReader
                        dr.Read()
                        If (dr.HasRows()) Then
                            DiskauswahlGröße = CInt(dr.GetString(0))
                        End If
                    End If

                    ' Invoke waits for SchreibeLogEintrag to finish on the UI thread, so
                    ' TbLogFile.Text holds this entry when it is written to the file below.
                    TbLogFile.Invoke(New SchreibeLogEintragDelegate(AddressOf SchreibeLogEintrag), Logfilecontent)
                    'Aktualisiere Data Grid View Übersicht (Aktuelle Statistik)
                    If FertigeVerschobeneDaten Mod 10 = 0 Then
                        ' Refreshes the grid every 10 moves, including at count 0.
                        DiskVolumeGrid.Invoke(New AktualisiereÜbersichtDelegate(AddressOf aktualisiereÜbersicht))
                    End If

                    'Aktuellen Logeintrag in Datei schreiben
                    Logfilewrite.Write(TbLogFile.Text)
                    TryCast(sender, BackgroundWorker).ReportProgress(Logfilecontent.fertigerschobeneDaten) 'Update Fortschrittsbalken
                    DB1.Close()
                    ' Incremented after the progress report, which is why the reported values run
                    ' from 0.
                    FertigeVerschobeneDaten += 1 ' Für aktuellen Logeintrag


                Catch ex As Exception

                    ' The error is shown in a message box, sent to NLog and written to the file.
                    ' StopVorgang marks the run as interrupted, but the loop goes on with the next
                    ' pass.
                    MsgBox(ex.ToString)
                    classLogger.Error(ex)
                    Logfilewrite.Write("Fehler:" & ex.ToString & vbNewLine & vbNewLine)
                    DB1.Close()
                    StopVorgang = True 'Abbruchbedigung
                End Try

            Loop Until DiskauswahlGröße < GrößeZukünftigerdisks

        End Using

        'Bei StopVorgang = True  abbruchprozess
        TryCast(sender, BackgroundWorker).ReportProgress(Fortschritt.Maximum) 'Update Fortschrittsbalken End


        ' Both branches close the writer, so the log file is flushed and released whichever way
        ' the run ended.
        If StopVorgang = True Then
            Logfilecontent.Unterbrochen = True 'Daten Für Aktuellen Logeintrag
            Logfilecontent.Nachricht = Date.Now.ToString + vbNewLine + "-----------UNTERBROCHEN-----------" 'Daten Für Aktuellen Logeintrag
            TbLogFile.Invoke(New SchreibeLogEintragDelegate(AddressOf SchreibeLogEintrag), Logfilecontent)
            Logfilewrite.Write(Date.Now.ToString + vbNewLine + "-----------UNTERBROCHEN-----------" + vbNewLine + vbNewLine)
            Logfilewrite.Close()
        Else

            ' Here Unterbrochen only switches SchreibeLogEintrag to append mode for the finished
            ' message.
            Logfilecontent.Unterbrochen = True 'Daten Für Aktuellen Logeintrag
            Logfilecontent.Nachricht = Date.Now.ToString + " Fertig" 'Daten Für Aktuellen Logeintrag
            TbLogFile.Invoke(New SchreibeLogEintragDelegate(AddressOf SchreibeLogEintrag), Logfilecontent)
            Logfilewrite.Write("Fertig")
            Logfilewrite.Close()
        End If

    End Sub


    Private Sub BgwAufteilen_Progresschanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BgwAufteilen.ProgressChanged
        ' Receives the moved count as reported by the worker, not a percentage.
        Fortschritt.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' LogDaten is read late-bound and must carry the LogfileDaten members.
    ''' </summary>
    Public Sub SchreibeLogEintrag(LogDaten As Object)
        If LogDaten.unterbrochen = False Then
            ' Replaces the whole text, so the textbox holds only the latest entry, which is what
            ' the move loop appends to the file.
            TbLogFile.Text = (Date.Now.ToString + vbNewLine _
                            + "Dokument:" + vbNewLine _
                            + "Index=" + LogDaten.Index.ToString + "   Filenummer=" & LogDaten.FileNummer & "   SourceTable=" & LogDaten.SourceTable & "    Größe Der Datei=" & LogDaten.File_Size & "Byte   Größe der Kopie=" & LogDaten.Copyfile_Size & "Byte" & vbNewLine _
                            & "Wird von '" & LogDaten.DiskAuswahl & "' nach " & LogDaten.NeueDisk & "' verschoben" & vbNewLine _
                            & vbNewLine)
        Else
            TbLogFile.AppendText(LogDaten.Nachricht & vbNewLine & vbNewLine)
        End If

    End Sub

    ''' <summary>
    ''' Uses the same query and MB conversion as the Load handler. Rebinding the DataSource
    ''' recreates the columns, so the headers are set again.
    ''' </summary>
    Public Sub aktualisiereÜbersicht()
        Dim tbl As New DataTable
        Dim DiskgrößeMB As Double
        Using DB As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
            Dim da As New MySqlDataAdapter("Select Table_Schema, table_name, Table_rows, Data_length FROM information_schema.tables where Table_name Like 'disk%' and DATA_LENGTH > 1500", DB)

            da.Fill(tbl)
            DiskVolumeGrid.DataSource = tbl
        End Using
        DiskVolumeGrid.Columns(0).HeaderText = "Mandant"
        DiskVolumeGrid.Columns(1).HeaderText = "Tabelle"
        DiskVolumeGrid.Columns(2).HeaderText = "Daten"
        DiskVolumeGrid.Columns(3).HeaderText = "Größe in MB"

        For i As Integer = 0 To DiskVolumeGrid.RowCount - 1 Step 1
            DiskgrößeMB = CDbl(DiskVolumeGrid.Rows(i).Cells(3).Value) 'Größe Byte
            DiskgrößeMB = Math.Round(DiskgrößeMB / (1024 * 1024), 2) 'Größe MB
            DiskVolumeGrid.Rows(i).Cells(3).Value = DiskgrößeMB

        Next

    End Sub

    ''' <summary>
    ''' e.Error is set only by exceptions that escape DoWork. Errors inside the move loop's Try are
    ''' handled there.
    ''' </summary>
    Private Sub BgwAufteilen_RunWorkercompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwAufteilen.RunWorkerCompleted
        If Not e.Error Is Nothing Then
            MessageBox.Show("Fehler, für weitere Information siehe Logfile und Logfile-Datei")
            TbLogFile.AppendText("Fehler:" & e.Error.Message & vbNewLine & vbNewLine)
        End If
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        BtnBeenden.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs OPTIMIZE TABLE on the selected source table, reading Mandant and DiskAuswahl late-bound
    ''' from the argument. It never checks CancellationPending, so Stop does not interrupt a running
    ''' optimization.
    ''' </summary>
    Private Sub OptimiereTabelle_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgwOptimiereTabelle.DoWork
        Dim DiskDataOptimizer As New MySqlCommand
        Using DB As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
            DB.Open()
            DiskDataOptimizer.Connection = DB
            DiskDataOptimizer.CommandTimeout = 120000 'Timeout erhöht, Optimize Table kann sonst einige Zeit dauern
            DiskDataOptimizer.CommandText = "Optimize Table " & e.Argument.Mandant & "." & e.Argument.DiskAuswahl & ";"
            DiskDataOptimizer.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Toggles the bar style. neueDiskFindenUndErstellen calls it in pairs around each optimize,
    ''' and BgwAufteilen_DoWork calls it once after the first optimization.
    ''' </summary>
    Private Sub changeprogrssbarstyle()
        If Fortschritt.Style = ProgressBarStyle.Continuous Then
            Fortschritt.Style = ProgressBarStyle.Marquee
        Else
            Fortschritt.Style = ProgressBarStyle.Continuous
        End If
    End Sub

    Private Sub BtnBeenden_Click(sender As Object, e As EventArgs) Handles BtnBeenden.Click
        ' Only reachable while no run is active, because Beenden is disabled between Start and
        ' completion or Stop.
        Close()
    End Sub
End Class
