' Imports documents from an external patient archive into this application. The archive directory
' is taken from the registry or a folder dialog, and ConntectToDB reads its archilino.ini, opens
' the shared ADODB connection dbsql and loads every patient into dt, which btnArchilinoSuche
' filters into GridArchilino. Clicking a patient fills dt_archiv from five archive tables.
' Clicking an entry converts its file through konverter into the temp file ltdat.tif and shows it
' in viewer. Button3 saves the shown entry and Button4 saves every entry by filling Signatur from
' the matching record and calling SaveToDatabase with ltdat.tif, while btnFileImport and Button7
' do the same for one freely chosen file shown in viewer2.
Imports System.Data.OleDb
Imports System.IO
Imports SeldeLin.Common

Public Class frmArchilinoImport

    'Das ist die eigentliche Conn zur archilino .mdb's
    Public dbsql As New ADODB.Connection
    ''' <summary>
    ''' Filled once per connection in ConntectToDB; searches only put a DataView filter over it and
    ''' never query the database again.
    ''' </summary>
    Private dt As New DataTable()         ' Tabelle für genau alle Patienten
    Private dt_archiv As New DataTable()  ' Tabelle für die Archiv-Register des Patienten
    ''' <summary>
    ''' Set when a row in GridArchilino is clicked; its last digit picks the numbered subfolder in
    ''' file paths, so patient 1234 reads from folders ending in 4.
    ''' </summary>
    Private ArchilinoPatNr As Integer     ' Nummer des ausgewählten Patienten im Archilino
    Private ViewerImageID As Integer      ' ID zur Identifikation des aktuellen Viewer-Inhaltes
    ''' <summary>
    ''' Used only by Button4, which logs any exception from its import loop.
    ''' </summary>
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    ' Verdoppelt Hochkommas, damit ein Wert sicher in eine Abfrage eingesetzt werden kann
    Private Function SqlText(ByVal wert As Object) As String
        ' Nothing and DBNull become an empty string, and each single quote is doubled, so O'Brien
        ' becomes O''Brien and stays inside a quoted literal of a RowFilter or SQL text.
        Dim text As String = If(wert Is Nothing OrElse IsDBNull(wert), "", CStr(wert))
        Return text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Connects to the archive database named by archilino.ini in txtArchilino and copies all
    ''' patients into dt; a failed Firebird open shows its own message and returns, and any other
    ''' failure shows the general directory message.
    ''' </summary>
    Private Sub ConntectToDB()

        Try
            Dim rs As New ADODB.Recordset   'Datenbankverbindung zum Archilino
            Dim reg As New clsINIDatei      'Das ist zum lesen der INI archilino.ini
            Dim Modus As String
            Dim connection As String
            Dim oleDB As New System.Data.OleDb.OleDbDataAdapter

            reg.Pfad = txtArchilino.Text & "\archilino.ini"
            Modus = reg.WertLesen("SQL", "Modus", "", 1024)
            connection = reg.WertLesen("SQL", "Connection", "", 1024)

            ' Only the exact value "SQL" picks the Firebird driver with the ini's Connection value
            ' as DBNAME; any other Modus, including an empty one, opens Database\archiv7.mdb below
            ' the chosen directory.
            If Modus = "SQL" Then
                Try
                    dbsql.Open("DRIVER=Firebird/InterBase(r) driver; UID=archilino; PWD=<ARCHILINO_DB_PASSWORD>; DBNAME=" & connection)
                Catch ex As Exception
                    MsgBox("Kann die Verbindung zum Firebird SQL-Server nicht herstellen: " & ex.Message)
                    Exit Sub
                End Try
            Else
                dbsql.Open("DRIVER={Microsoft Access Driver (*.mdb)}; DBQ=" & txtArchilino.Text & "\Database\archiv7.mdb")
            End If

            ' The column order matters: btnArchilinoSuche sets grid headers by index 0 to 5, and
            ' GridArchilino_CellClick reads PatNr from column 0.
            rs.Open("SELECT PatNr, Vorname, Name, PLZ, Ort, Geburtsdatum FROM Patienten", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            'Fill the DataSet.

            RecordsetEinlesen(dt, rs)
            ' The recordset is closed so rs can be released while dt keeps the copied rows.
            rs.Close()
        Catch
            ' Reached for errors outside the Firebird open, such as a missing ini file, a missing
            ' archiv7.mdb or a failing patient query.
            MsgBox("Entweder ist das Archilino-Verzeichnis nicht richtig oder es kann keine Verbindung mit der Datenbank hergestellt werden. Bitte prüfen Sie das Verzeichnis oder melden Sie sich beim Support")
        End Try


    End Sub

    ''' <summary>
    ''' Hides this form while the patient search runs as a modal dialog, then writes the Patient1
    ''' fields as one summary line; Button3 and Button4 only check that this text is not empty.
    ''' </summary>
    Private Sub btnSeldeLinSuche_Click(sender As Object, e As EventArgs) Handles btnSeldeLinSuche.Click
        Me.Visible = False
        My.Forms.frmPatientensuche.ShowDialog()
        My.Forms.frmPatientensuche.Close()
        txtSeldeLinPat.Text = Patient1.PatientenNummer & ", " & Patient1.Vorname & " " & Patient1.Nachname & ", " & Patient1.Straße & ", " & Patient1.Postleitzahl & " " & Patient1.Ort & ", " & Patient1.Geburtsdatum
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Lets the user pick the archive directory and connects to it at once.
    ''' </summary>
    Private Sub btnArchilinoVerzeichnis_Click(sender As Object, e As EventArgs) Handles btnArchilinoVerzeichnis.Click

        My.Forms.MDIform.FolderBrowse.ShowDialog()
        txtArchilino.Text = My.Forms.MDIform.FolderBrowse.SelectedPath

        ' Only a non-empty path is stored under Konfiguration/ImportArchilino_Verzeichnis, which
        ' the Load handler reads back on the next start.
        If Not txtArchilino.Text = "" Then
            'Verzeichnis speichern in Registry
            Call Registrierung.aRegWrite("Konfiguration", "ImportArchilino_Verzeichnis", txtArchilino.Text, CType(0, Programmabschnitt))

            'Jetzt verbinden mit DB und alle Patienten in ein Datagrid laden
            ConntectToDB()

        End If

    End Sub

    ''' <summary>
    ''' Errors from Close are swallowed, for example when dbsql was never opened because no valid
    ''' directory was set.
    ''' </summary>
    Private Sub frmArchilinoImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Datenbankverbindung (NICHT SQL Server!) zur MDB-Datei schließen
        Try
            dbsql.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reconnects automatically with the stored directory; if it was renamed or removed, dt stays
    ''' empty until a new directory is chosen.
    ''' </summary>
    Private Sub frmArchilinoImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Jetzt zuerst die Registry nach dem (vorhandenen) Archilino-Verzeichnis durchsuchen.
        txtArchilino.Text = Registrierung.aRegRead("Konfiguration", "ImportArchilino_Verzeichnis")
        ' An empty registry value means no directory was ever chosen, so no connection is tried.
        If Not txtArchilino.Text = "" Then

            'Jetzt schauen, ob Verzeichnis immer noch da ist (kann umbenannt worden sein)
            If Directory.Exists(txtArchilino.Text) Then
                ConntectToDB()
            End If

        End If

        ' Preset for the date that Button7 stores with a freely imported file.
        txtDatum.Value = Date.Now

    End Sub

    ''' <summary>
    ''' Interprets the search text in a fixed order: a date matches Geburtsdatum exactly, text
    ''' starting with a digit matches PatNr, text with a comma is read as "Name, Vorname" with both
    ''' as prefixes, and anything else is a surname prefix.
    ''' </summary>
    Private Sub btnArchilinoSuche_Click(sender As Object, e As EventArgs) Handles btnArchilinoSuche.Click
        Dim dv As New DataView(dt)
        Dim NachnameBereich As String
        Dim VornameBereich As String

        ' The date test must come first because dates such as 01.02.1970 also start with a digit
        ' and would otherwise be read as a patient number.
        If IsDate(txtArchilinoPat.Text) Then
            dv.RowFilter = "Geburtsdatum='" & txtArchilinoPat.Text & "'"
        Else
            ' Only the first character is tested, but CInt then converts the whole text, so the
            ' input must be a complete number.
            If IsNumeric(Microsoft.VisualBasic.Left(txtArchilinoPat.Text, 1)) Then
                dv.RowFilter = "PatNr='" & CInt(txtArchilinoPat.Text) & "'"
            Else
                If InStr(txtArchilinoPat.Text, ",") > 0 Then
                    ' For "Meier, Anna" the comma is at position 6, so Vorname is Trim of the last
                    ' 11 - 6 = 5 characters (" Anna" becomes "Anna") and Nachname is the first 5
                    ' characters "Meier"; Nachname is not trimmed.
                    VornameBereich = Trim(Microsoft.VisualBasic.Right(txtArchilinoPat.Text, Len(txtArchilinoPat.Text) - InStr(txtArchilinoPat.Text, ",")))
                    NachnameBereich = Microsoft.VisualBasic.Left(txtArchilinoPat.Text, InStr(txtArchilinoPat.Text, ",") - 1)
                    ' The trailing * makes each LIKE a prefix match in the DataView expression, so
                    ' "Mei, An" also finds Meier, Anna.
                    dv.RowFilter = "Name LIKE '" & SqlText(NachnameBereich) & "*' AND Vorname LIKE '" & SqlText(VornameBereich) & "*'"
                Else
                    dv.RowFilter = "Name LIKE '" & SqlText(txtArchilinoPat.Text) & "*'"
                End If
            End If

        End If

        ' The grid keeps the view as its data source; setting dv to Nothing only drops the local
        ' reference.
        GridArchilino.DataSource = dv
        dv = Nothing

        ' Indices follow the SELECT column order in ConntectToDB: PatNr, Vorname, Name, PLZ, Ort,
        ' Geburtsdatum.
        GridArchilino.Columns(0).HeaderText = "PatNr"
        GridArchilino.Columns(0).Width = 50
        GridArchilino.Columns(1).HeaderText = "Vorname"
        GridArchilino.Columns(1).Width = 80
        GridArchilino.Columns(2).HeaderText = "Name"
        GridArchilino.Columns(2).Width = 80
        GridArchilino.Columns(3).HeaderText = "PLZ"
        GridArchilino.Columns(3).Width = 50
        GridArchilino.Columns(4).HeaderText = "Ort"
        GridArchilino.Columns(4).Width = 90
        GridArchilino.Columns(5).HeaderText = "Geburtsd."
        GridArchilino.Columns(5).Width = 90
        GridArchilino.Refresh()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads every archive entry of the clicked patient into dt_archiv from the five tables and
    ''' shows them in Archiv, newest first.
    ''' </summary>
    Private Sub GridArchilino_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridArchilino.CellClick

        ' Klick auf die Spaltenüberschrift ignorieren
        If e.RowIndex < 0 Then Exit Sub

        'Ermittle die Nummer des entsprechenden Patienten
        Dim rs As New ADODB.Recordset
        Dim oleDB As New System.Data.OleDb.OleDbDataAdapter

        ' Die alten Einträge löschen
        Archiv.DataSource = Nothing
        ' The grid is unbound first so Rows.Clear can run, and dt_archiv is emptied so the next
        ' patient's rows are not added to the previous patient's.
        Archiv.Rows.Clear()
        dt_archiv.Clear()

        ' Ermittle die Nr. des anzuzeigenden Patienten
        ArchilinoPatNr = CInt(GridArchilino.Item(0, e.RowIndex).Value)

        ' RecordsetEinlesen appends, so the rows from all five tables end up in dt_archiv with the
        ' same three columns. The type letter in DateiNr tells them apart.
        rs.Open("SELECT DateiNr, Datum, Stichwort FROM Dokumente WHERE PatNr=" & ArchilinoPatNr, dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        RecordsetEinlesen(dt_archiv, rs)
        rs.Close()

        rs.Open("SELECT DateiNr, Datum, Stichwort FROM Bilder WHERE PatNr=" & ArchilinoPatNr, dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        RecordsetEinlesen(dt_archiv, rs)
        rs.Close()

        rs.Open("SELECT DateiNr, Datum, Stichwort FROM Photo WHERE PatNr=" & ArchilinoPatNr, dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        RecordsetEinlesen(dt_archiv, rs)
        rs.Close()

        rs.Open("SELECT DateiNr, Datum, Stichwort FROM ScreenShot WHERE PatNr=" & ArchilinoPatNr, dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        RecordsetEinlesen(dt_archiv, rs)
        rs.Close()

        rs.Open("SELECT DateiNr, Datum, Stichwort FROM Paint WHERE PatNr=" & ArchilinoPatNr, dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        RecordsetEinlesen(dt_archiv, rs)
        rs.Close()

        Archiv.DataSource = dt_archiv
        ' Column 1 is Datum, so descending order puts the newest entry at the top.
        Archiv.Sort(Archiv.Columns(1), System.ComponentModel.ListSortDirection.Descending)

        ' Column 0 holds DateiNr, whose first letter is the entry type, so a narrow column is
        ' enough.
        Archiv.Columns(0).HeaderText = "A"
        Archiv.Columns(0).Width = 15
        Archiv.Columns(1).HeaderText = "Datum"
        Archiv.Columns(1).Width = 100
        Archiv.Columns(2).HeaderText = "Stichwort"
        Archiv.Columns(2).Width = 250
        Archiv.Refresh()
    End Sub

    Private Sub GridArchilino_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridArchilino.CellContentClick

    End Sub

    ''' <summary>
    ''' Converts the clicked archive entry and shows it in viewer; DateiNr is split into a type
    ''' letter and a file name.
    ''' </summary>
    Private Sub Archiv_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Archiv.CellClick
        Dim strFile As String
        ' Klick auf die Spaltenüberschrift ignorieren
        If e.RowIndex < 0 Then Exit Sub

        Dim archilinoverzeichnis As String = txtArchilino.Text
        Dim filename As String
        Dim Notiz As String

        ' Drops the first character of DateiNr; for "D0815" the file name is "0815".
        filename = Microsoft.VisualBasic.Right(Archiv.Item(0, e.RowIndex).Value, Len(Archiv.Item(0, e.RowIndex).Value) - 1)

        If Microsoft.VisualBasic.Left(Archiv.Item(0, e.RowIndex).Value, 1) = "B" Then
            strFile = archilinoverzeichnis & "\patbild\pbild" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
        End If
        If Microsoft.VisualBasic.Left(Archiv.Item(0, e.RowIndex).Value, 1) = "D" Then
            strFile = archilinoverzeichnis & "\patbild\scan" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
        End If
        If Microsoft.VisualBasic.Left(Archiv.Item(0, e.RowIndex).Value, 1) = "I" Then
            strFile = archilinoverzeichnis & "\patbild\image" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
        End If
        If Microsoft.VisualBasic.Left(Archiv.Item(0, e.RowIndex).Value, 1) = "P" Then
            strFile = archilinoverzeichnis & "\patbild\photo" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
        End If
        If Microsoft.VisualBasic.Left(Archiv.Item(0, e.RowIndex).Value, 1) = "S" Then
            strFile = archilinoverzeichnis & "\patbild\screen" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
        End If


        ' If the file is not on disk, nothing happens and the viewer keeps its previous content.
        If File.Exists(strFile) Then

            ' The viewer may still show the previous ltdat.tif, so it is closed before that file
            ' is deleted and written again.
            viewer.CloseDocument()

            If File.Exists(Tempverzeichnis & "ltdat.tif") Then
                File.Delete(Tempverzeichnis & "ltdat.tif")
            End If

            ' konverter returns "OK" on success or otherwise a text that is shown as the error
            ' message.
            Notiz = konverter.ArchilinoExtractFile(strFile, Tempverzeichnis & "ltdat.tif", False)
            If Notiz = "OK" Then
                viewer.DisplayFromFile(Tempverzeichnis & "ltdat.tif")
                lblInfo.Text = "Gesamtzahl der Seiten/Bilder: " & CStr(viewer.PageCount) & " (Hinweis: Blättern mit dem Mausrad möglich)"
                ' The full DateiNr is stored only after a successful display; Button3 uses it to
                ' find the table and record of the entry now on screen.
                lblInfo.Tag = Archiv.Item(0, e.RowIndex).Value
            Else
                MsgBox("Beim öffnen der Datei ist ein Fehler aufgetreten: " & Notiz)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Takes the focus when the mouse enters so the mouse wheel scrolls the pages, as the hint in
    ''' lblInfo says.
    ''' </summary>
    Private Sub viewer_MouseEnter(sender As Object, e As EventArgs) Handles viewer.MouseEnter
        viewer.Focus()
    End Sub

    ''' <summary>
    ''' Same focus rule so the wheel scrolls the archive list under the pointer.
    ''' </summary>
    Private Sub Archiv_MouseEnter(sender As Object, e As EventArgs) Handles Archiv.MouseEnter
        Archiv.Focus()
    End Sub

    ''' <summary>
    ''' Same focus rule for the patient grid.
    ''' </summary>
    Private Sub GridArchilino_MouseEnter(sender As Object, e As EventArgs) Handles GridArchilino.MouseEnter
        GridArchilino.Focus()
    End Sub

    ''' <summary>
    ''' Saves the entry shown in viewer to the patient in CurrentPatNr, using the archive record's
    ''' date, keyword, note and time.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim rs As ADODB.Recordset

        ' PageCount below 1 means no entry has been opened yet, so there is nothing to save.
        If viewer.PageCount < 1 Then
            Me.Visible = False
            MsgBox("Bitte öffnen Sie zuerst einen Eintrag aus dem Archiv")
            Me.Visible = True
            Exit Sub
        End If

        If txtSeldeLinPat.Text = "" Then
            Me.Visible = False
            MsgBox("Bitte wählen Sie einen Patienten, welchem die Daten zugerodnet werden sollen (Schritt 4)")
            Me.Visible = True
            Exit Sub
        End If

        rs = New ADODB.Recordset

        ' The form is locked with a wait cursor during the save and unlocked after the success
        ' message.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        ' The type letter of the stored DateiNr selects the table: D Dokumente, B Bilder, I Paint,
        ' P Photo, S ScreenShot.
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "D" Then
            rs.Open("SELECT * FROM Dokumente WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "B" Then
            rs.Open("SELECT * FROM Bilder WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "I" Then
            rs.Open("SELECT * FROM Paint WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "P" Then
            rs.Open("SELECT * FROM Photo WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "S" Then
            rs.Open("SELECT * FROM ScreenShot WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If

        ' Fixed values for every import from the archive: standard rights, client "a", empty
        ' archive and category.
        Signatur.Rechte = "Standard"
        Signatur.Mandant = "a"
        Signatur.Archiv = ""
        Signatur.Kategorie = ""
        ' The target patient comes from CurrentPatNr. txtSeldeLinPat is only checked for being
        ' non-empty, and CInt requires a numeric value.
        Signatur.KontaktNr = CStr(CInt(CurrentPatNr))
        If Not IsDBNull(rs.Fields("Datum").Value) Then
            Signatur.Datum = rs.Fields("Datum").Value
        Else
            dbDatum = Date.Now
        End If

        If Not IsDBNull(rs.Fields("Stichwort").Value) Then
            Signatur.Stichwort = rs.Fields("Stichwort").Value
        Else
            dbStichwort = ""
        End If

        If Not IsDBNull(rs.Fields("Notiz").Value) Then
            Signatur.Notiz = rs.Fields("Notiz").Value
        Else
            dbNotiz = ""
        End If

        Try
            ' Keeps the last 8 characters of Uhrzeit, so a value whose text ends in "14:05:33"
            ' gives "14:05:33"; if the field cannot be read, the current time of day is used.
            Signatur.Zeit = Microsoft.VisualBasic.Right(rs.Fields("Uhrzeit").Value, 8)
        Catch
            Signatur.Zeit = TimeOfDay
        End Try

        ' The type letter of the entry is passed on as the flag of the saved document.
        Signatur.Flag = Microsoft.VisualBasic.Left(lblInfo.Tag, 1)
        ' The converted temp file ltdat.tif is what gets stored, so it must still hold the shown
        ' entry at this point.
        SaveToDatabase(False, Tempverzeichnis & "ltdat.tif")
        rs.Close()

        Me.Visible = False
        MsgBox("Daten wurden übernommen...")
        Me.Visible = True
        Me.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Imports every listed entry of the patient: for each row it repeats the display steps of
    ''' Archiv_CellClick and the save steps of Button3, so the viewer finally shows the last
    ''' imported entry.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim rs As ADODB.Recordset
        Dim archilinoverzeichnis, filename, strFile, Notiz As String

        Try
            ' An empty list means no patient was clicked or the patient has no entries.
            If Archiv.RowCount < 1 Then
                Me.Visible = False
                MsgBox("Es sind keine Daten zum Übernehmen vorhanden. Bitte wählen Sie einen Patienten aus...")
                Me.Visible = True
                Exit Sub
            End If

            If txtSeldeLinPat.Text = "" Then
                Me.Visible = False
                MsgBox("Bitte wählen Sie einen Patienten, welchem die Daten zugerodnet werden sollen (Schritt 4)")
                Me.Visible = True
                Exit Sub
            End If

            rs = New ADODB.Recordset
            archilinoverzeichnis = txtArchilino.Text

            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            ' Rows are processed in the grid's current order, which is newest first after the sort
            ' in GridArchilino_CellClick.
            For i As Integer = 0 To Archiv.RowCount - 1

                Me.Cursor = Cursors.WaitCursor
                filename = Microsoft.VisualBasic.Right(Archiv.Item(0, i).Value, Len(Archiv.Item(0, i).Value) - 1)

                If Microsoft.VisualBasic.Left(Archiv.Item(0, i).Value, 1) = "B" Then
                    strFile = archilinoverzeichnis & "\patbild\pbild" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
                End If
                If Microsoft.VisualBasic.Left(Archiv.Item(0, i).Value, 1) = "D" Then
                    strFile = archilinoverzeichnis & "\patbild\scan" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
                End If
                If Microsoft.VisualBasic.Left(Archiv.Item(0, i).Value, 1) = "I" Then
                    strFile = archilinoverzeichnis & "\patbild\image" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
                End If
                If Microsoft.VisualBasic.Left(Archiv.Item(0, i).Value, 1) = "P" Then
                    strFile = archilinoverzeichnis & "\patbild\photo" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
                End If
                If Microsoft.VisualBasic.Left(Archiv.Item(0, i).Value, 1) = "S" Then
                    strFile = archilinoverzeichnis & "\patbild\screen" & Microsoft.VisualBasic.Right(ArchilinoPatNr, 1) & "\" & filename
                End If

                ' Rows whose file is missing are skipped without a message.
                If File.Exists(strFile) Then
                    viewer.CloseDocument()

                    'Prüfen, ob die Tempdatei "ltdat.tif" schon existiert. Falls JA löschen
                    If File.Exists(Tempverzeichnis & "ltdat.tif") Then
                        File.Delete(Tempverzeichnis & "ltdat.tif")
                    End If

                    Notiz = konverter.ArchilinoExtractFile(strFile, Tempverzeichnis & "ltdat.tif", False)
                    If Notiz = "OK" Then
                        viewer.DisplayFromFile(Tempverzeichnis & "ltdat.tif")
                        lblInfo.Text = "Gesamtzahl der Seiten/Bilder: " & CStr(viewer.PageCount) & " (Hinweis: Blättern mit dem Mausrad möglich)"
                        lblInfo.Tag = Archiv.Item(0, i).Value
                    Else
                        MsgBox("Beim öffnen der Datei ist ein Fehler aufgetreten: " & Notiz)
                    End If

                    ' lblInfo.Tag was just set to this row's DateiNr, so the lookup finds the
                    ' record of the file now converted.
                    If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "D" Then
                        rs.Open("SELECT * FROM Dokumente WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    End If
                    If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "B" Then
                        rs.Open("SELECT * FROM Bilder WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    End If
                    If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "I" Then
                        rs.Open("SELECT * FROM Paint WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    End If
                    If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "P" Then
                        rs.Open("SELECT * FROM Photo WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    End If
                    If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "S" Then
                        rs.Open("SELECT * FROM ScreenShot WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    End If

                    Signatur.Rechte = "Standard"
                    Signatur.Mandant = "a"
                    Signatur.Archiv = ""
                    Signatur.Kategorie = ""
                    Signatur.KontaktNr = CStr(CInt(CurrentPatNr))
                    If Not IsDBNull(rs.Fields("Datum").Value) Then
                        Signatur.Datum = rs.Fields("Datum").Value
                    Else
                        dbDatum = Date.Now
                    End If

                    If Not IsDBNull(rs.Fields("Stichwort").Value) Then
                        Signatur.Stichwort = rs.Fields("Stichwort").Value
                    Else
                        dbStichwort = ""
                    End If

                    If Not IsDBNull(rs.Fields("Notiz").Value) Then
                        Signatur.Notiz = rs.Fields("Notiz").Value
                    Else
                        dbNotiz = ""
                    End If

                    Try
                        Signatur.Zeit = Microsoft.VisualBasic.Right(rs.Fields("Uhrzeit").Value, 8)
                    Catch
                        Signatur.Zeit = TimeOfDay
                    End Try

                    Signatur.Flag = Microsoft.VisualBasic.Left(lblInfo.Tag, 1)
                    SaveToDatabase(False, Tempverzeichnis & "ltdat.tif")
                    ' Closing here is required because the same recordset object is opened again
                    ' in the next pass of the loop.
                    rs.Close()

                End If
            Next
            Me.Visible = False
            MsgBox("Daten wurden übernommen...")
            Me.Visible = True
            Me.Enabled = True
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Any exception ends the loop and is only logged.
            logger.Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Loads a single file chosen by the user into viewer2, trying two converter variants.
    ''' </summary>
    Private Sub btnFileImport_Click(sender As Object, e As EventArgs) Handles btnFileImport.Click
        Dim rc As String

        My.Forms.MDIform.OpenFileDialog1.ShowDialog()
        txtFileImport.Text = My.Forms.MDIform.OpenFileDialog1.FileName

        If Not txtFileImport.Text = "" Then

            If File.Exists(txtFileImport.Text) Then

                ' viewer2 may still show ltdat.tif, so it is closed before the file is deleted.
                viewer2.CloseDocument()

                'Prüfen, ob die Tempdatei "ltdat.tif" schon existiert. Falls JA löschen
                If File.Exists(Tempverzeichnis & "ltdat.tif") Then
                    File.Delete(Tempverzeichnis & "ltdat.tif")
                End If

                rc = konverter.ArchilinoExtractFile(txtFileImport.Text, Tempverzeichnis & "ltdat.tif", False)

                Select Case rc
                    Case "OK"
                        viewer2.DisplayFromFile(Tempverzeichnis & "ltdat.tif")
                        lblInfo1.Text = "Gesamtzahl der Seiten/Bilder: " & CStr(viewer2.PageCount) & " (Hinweis: Blättern mit dem Mausrad möglich)"
                    Case Else
                        ' Any result other than "OK" from the first converter leads to a second
                        ' try with ArchilinoExtractFilev6; only when that also fails is its
                        ' message shown.
                        rc = konverter.ArchilinoExtractFilev6(txtFileImport.Text, Tempverzeichnis & "ltdat.tif", False)
                        Select Case rc
                            Case "OK"
                                viewer2.DisplayFromFile(Tempverzeichnis & "ltdat.tif")
                                lblInfo1.Text = "Gesamtzahl der Seiten/Bilder: " & CStr(viewer2.PageCount) & " (Hinweis: Blättern mit dem Mausrad möglich)"
                            Case Else
                                MsgBox("Beim öffnen der Datei ist ein Fehler aufgetreten: " & rc)
                        End Select
                End Select

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same patient search as btnSeldeLinSuche, but the summary goes to txtPatInfo for the single
    ''' file import.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.Visible = False
        My.Forms.frmPatientensuche.ShowDialog()
        My.Forms.frmPatientensuche.Close()
        txtPatInfo.Text = Patient1.PatientenNummer & ", " & Patient1.Vorname & " " & Patient1.Nachname & ", " & Patient1.Straße & ", " & Patient1.Postleitzahl & " " & Patient1.Ort & ", " & Patient1.Geburtsdatum
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Saves the file shown in viewer2 to the patient in CurrentPatNr with the date, keyword and
    ''' note typed by the user.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim rs As ADODB.Recordset

        If viewer2.PageCount < 1 Then
            Me.Visible = False
            MsgBox("Bitte öffnen Sie zuerst eine Datei")
            Me.Visible = True
            Exit Sub
        End If

        If txtPatInfo.Text = "" Then
            Me.Visible = False
            MsgBox("Bitte wählen Sie einen Patienten, welchem die Daten zugerodnet werden sollen (Schritt 2)")
            Me.Visible = True
            Exit Sub
        End If

        Signatur.Flag = ""

        ' Each of the five archive names sets Flag to "D"; any other text in cboArchiv leaves it
        ' empty and stops at the next check.
        If cboArchiv.Text = "Dokumente" Then
            Signatur.Flag = "D"
        End If

        If cboArchiv.Text = "Bilder" Then
            Signatur.Flag = "D"
        End If

        If cboArchiv.Text = "Photos" Then
            Signatur.Flag = "D"
        End If

        If cboArchiv.Text = "ScreenShots" Then
            Signatur.Flag = "D"
        End If

        If cboArchiv.Text = "Images" Then
            Signatur.Flag = "D"
        End If

        If Signatur.Flag = "" Then
            Me.Visible = False
            MsgBox("Bitte wählen Sie in der Dokumentation ein Archiv aus")
            Me.Visible = True
            Exit Sub
        End If

        If txtStichwort.Text = "" Then
            Me.Visible = False
            MsgBox("Bitte wählen Sie in der Dokumentation ein Stichwort aus")
            Me.Visible = True
            Exit Sub
        End If

        rs = New ADODB.Recordset

        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "D" Then
            rs.Open("SELECT * FROM Dokumente WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "B" Then
            rs.Open("SELECT * FROM Bilder WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "I" Then
            rs.Open("SELECT * FROM Paint WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "P" Then
            rs.Open("SELECT * FROM Photo WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        If Microsoft.VisualBasic.Left(lblInfo.Tag, 1) = "S" Then
            rs.Open("SELECT * FROM ScreenShot WHERE DateiNr='" & SqlText(lblInfo.Tag) & "'", dbsql, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If

        Signatur.Rechte = "Standard"
        Signatur.Mandant = "a"
        Signatur.Archiv = ""
        Signatur.Kategorie = ""
        Signatur.KontaktNr = CStr(CInt(CurrentPatNr))
        ' Date, keyword and note come from the form fields here, not from an archive record.
        Signatur.Datum = Format(CDate(txtDatum.Text), "dd.MM.yyy")
        Signatur.Stichwort = txtStichwort.Text
        Signatur.Notiz = txtNotiz.Text
        ' The current time of day is stored as the time of this import.
        Signatur.Zeit = TimeOfDay

        SaveToDatabase(False, Tempverzeichnis & "ltdat.tif")

        Me.Visible = False
        MsgBox("Daten wurde übernommen...")
        Me.Visible = True
        Me.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Closing the form also closes dbsql through the FormClosing handler.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the focus so the mouse wheel scrolls the pages in viewer2.
    ''' </summary>
    Private Sub viewer2_MouseEnter(sender As Object, e As EventArgs) Handles viewer2.MouseEnter
        viewer2.Focus()
    End Sub


    ''' <summary>
    ''' Runs the same search as the button when Enter is released in the search box.
    ''' </summary>
    Private Sub txtArchilinoPat_KeyUp(sender As Object, e As KeyEventArgs) Handles txtArchilinoPat.KeyUp
        ' Startet die Patientensuche nach Anklick von 'Enter'
        If e.KeyCode = Keys.Enter Then
            btnArchilinoSuche_Click(sender, New System.EventArgs)
        End If
    End Sub
End Class
