' Collects fax recipients on a form and queues one fax record per recipient in a MySQL table.
' Recipients are typed in or picked from a grid. The grid is bound either to the in-memory table
' dt_Adressen or to a FoxPro address book read through ADODB, and the AdressbuchELverwenden flag
' decides which grid layout, filter and fax column apply. On send, the form's Tag picks the
' document source: a per-user spool file, archived documents exported as PDF, or the shared PDF or
' image ids built into a multipage TIFF. Each set of bytes goes to WriteFaxToDatabase, and the
' spool file is deleted after the loop.
Imports System.IO
Imports ADODB
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports System.Text
Imports System.Windows.Forms
Imports System.Media
Imports System.Security.Cryptography
Imports SeldeLin.Common

Public Class frmFaxSenden
    ''' <summary>
    ''' False means the grid shows dt_Adressen, whose fax number is column 11. True means the FoxPro
    ''' address book, whose fax number is column 5. Every handler that reads grid cells branches on
    ''' this flag.
    ''' </summary>
    Dim AdressbuchELverwenden As Boolean = False

    ''' <summary>
    ''' Handles cmdSenden. The form is hidden for the whole run and only made visible again on the
    ''' early-exit paths. For each recipient the document bytes are rebuilt and written as their own
    ''' row.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmdSenden.Click
        Dim fileData As Byte()
        Dim FileSize As UInt32
        Dim st As IO.Stream
        Dim i As Integer
        Using memStream As New System.IO.MemoryStream
            Visible = False

            If lstEmpfänger.Items.Count < 1 Then
                MsgBox("Bitte geben Sie eine Fax-Nummer ein, an welche das Fax versendet werden soll.")
                Visible = True
                Exit Sub
            End If

            For x As Integer = 0 To lstEmpfänger.Items.Count - 1
            Next
            'SeldeLin Daten auslesen
            frmWork.Show()
            frmWork.pb.Visible = False
            ' The document is produced once per recipient. For example, three recipients with an
            ' empty Tag read the spool file three times and insert three rows.
            For tx As Integer = 0 To lstEmpfänger.Items.Count - 1
                frmWork.txtWork.Text = ("Erstelle Faxdatei für den Empfänger (" & tx + 1 & ")...")
                frmWork.Refresh()
                Application.DoEvents()
                Try
                    ' ClearFaxNummer keeps only digits and '+'. An entry such as "abc" therefore
                    ' cleans to "" and that recipient is skipped. Any exception while cleaning is
                    ' handled the same way.
                    If ClearFaxNummer(lstEmpfänger.Items(tx)) = "" Then
                        frmWork.Visible = False
                        MsgBox("Es wurde eine leere Empfängernummer vergeben. Dieses Fax wurde übersprungen")
                        frmWork.Visible = True
                        Continue For
                    End If
                Catch
                    frmWork.Visible = False
                    MsgBox("Es wurde eine leere oder ungültige Empfängernummer vergeben. Dieses Fax wurde übersprungen")
                    frmWork.Visible = True
                    Continue For
                End Try
                ' An empty Tag reads the spool file, whose name includes the Windows user name so
                ' each user has a separate file.
                If Tag = "" Then
                    st = New IO.FileStream(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat", IO.FileMode.Open, IO.FileAccess.Read)
                    FileSize = st.Length
                    ' ReDim takes an upper bound, so the array gets FileSize + 1 elements. Read
                    ' fills the first FileSize of them, and FileSize stays the file length.
                    ReDim fileData(FileSize)
                    st.Read(fileData, 0, FileSize)
                    st.Close()
                Else
                    ' The archive branch writes its rows itself inside this block, which is why
                    ' the write step below is skipped for "Archiv". With two documents in Faxliste
                    ' and three recipients, six rows are inserted.
                    If Tag = "Archiv" Then
                        '*******************************************************************

                        If frmAusgabeNeu.Faxliste.Count >= 1 Then
                            For Each faxDokument As Dokument In frmAusgabeNeu.Faxliste
                                Using pdfStream As New MemoryBlockStream
                                    ' The viewer's loaded document is what SaveDocumentToPDF
                                    ' exports, so the document has to be read into the viewer
                                    ' before saving.
                                    ArchivModul.ReadFromDatabaseNew(faxDokument, False, Nothing)
                                    frmArchiv.UcViewerNeu1.GdViewer1.SaveDocumentToPDF(pdfStream)
                                    fileData = pdfStream.ToArray()
                                    FileSize = fileData.Length
                                    WriteFaxToDatabase(fileData, FileSize, tx)
                                End Using
                            Next
                        Else
                            Using pdfStream As New MemoryBlockStream
                                ArchivModul.ReadFromDatabaseNew(frmAusgabeNeu.FaxDocument, False, Nothing)
                                frmArchiv.UcViewerNeu1.GdViewer1.SaveDocumentToPDF(pdfStream)
                                fileData = pdfStream.ToArray()
                                FileSize = fileData.Length
                                WriteFaxToDatabase(fileData, FileSize, tx)
                            End Using
                        End If

                        '*******************************************************************
                    Else


                        ' When the shared PDF has no pages, the fax is assembled from myImageID
                        ' slots 0 to 199, where a nonzero id is a page. With ids in slots 0, 1 and
                        ' 2, slot 0 creates the TIFF, then slot 1 is inserted at position 2 and
                        ' slot 2 at position 3.
                        If oGDPicturePDF.GetPageCount = 0 Then
                            i = 0
                            myImageIDtoSave = 0
                            For I6 As Integer = 0 To 199
                                If myImageID(I6) <> 0 Then
                                    If i = 0 Then
                                        myImageIDtoSave = oGdPictureImaging.TiffCreateMultiPageFromGdPictureImage(myImageID(I6))
                                        i = 1
                                    Else
                                        oGdPictureImaging.TiffInsertPageFromGdPictureImage(myImageIDtoSave, I6 + 1, myImageID(I6))
                                    End If
                                End If
                            Next I6
                            ' SaveAsByteArray fills fileData and FileSize itself. Only the
                            ' combined TIFF is released; the ids in myImageID are left as they
                            ' are.
                            oGdPictureImaging.SaveAsByteArray(myImageIDtoSave, fileData, FileSize, GdPicture12.DocumentFormat.DocumentFormatTIFF, 4)
                            oGdPictureImaging.ReleaseGdPictureImage(myImageIDtoSave)
                        Else
                            ' memStream comes from the Using block that wraps the whole recipient
                            ' loop.
                            oGDPicturePDF.SaveToStream(memStream)
                            fileData = memStream.ToArray()
                            FileSize = fileData.Length
                        End If
                    End If
                End If
                ' Output under 100 bytes counts as a failed build. The progress form closes, this
                ' form reappears and the remaining recipients are abandoned. Rows already written
                ' for earlier recipients stay in the table.
                If Tag <> "Archiv" Then
                    frmWork.txtWork.Text = "Speichere Fax in die Datenbank..."
                    frmWork.Refresh()
                    Application.DoEvents()
                    If FileSize < 100 Then
                        frmWork.Close()
                        MsgBox("Fehler beim erzeugen der Fax-Datei! Bitte wenden Sie sich an den Support unter 0123-456789")
                        Show()
                        Exit Sub
                    Else
                        WriteFaxToDatabase(fileData, FileSize, tx)
                    End If
                End If
            Next
        End Using
        ' The spool file is deleted whatever source was used. Deletion errors are ignored so the
        ' form still closes.
        frmWork.Close()

        Try
            If System.IO.File.Exists(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat") Then
                System.IO.File.Delete(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
            End If
        Catch
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens its own connection for each call and inserts one queued row. Warteschlange is 1;
    ''' Anwahlen, FaxOK and ArchivEingang are 0; and the send date and time are set to the current
    ''' moment. lstCount is the recipient index used to look the number up again.
    ''' </summary>
    Private Sub WriteFaxToDatabase(ByVal TIFFData() As Byte, ByVal FileSize As UInt32, lstCount As Integer)

        Dim sSQLCommand As String
        Dim DBCmd As New MySql.Data.MySqlClient.MySqlCommand
        ' Der einzelne Datensatz wird per INSERT-Command geschrieben.
        'Einen Connect für die SQL-Datenbankverbindung aufbauen
        Dim DBcon3 As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Einstellungen.SQL_Server_IP_Adresse & ";User Id=seldelin;Pwd=<PASSWORD>;")
        DBcon3.Open()
        sSQLCommand = "INSERT INTO seldelin_z.Fax (ArchivEingang, Datum, Uhrzeit, Warteschlange, SendeDatum, SendeZeit, TIF_File_Size, TIF_File, Anwahlen, AbsenderNummer, FaxOK) VALUES (?ArchivEingang, ?Datum, ?Uhrzeit, ?Warteschlange, ?SendeDatum, ?SendeZeit, ?TIF_File_Size, ?TIF_File, ?Anwahlen, ?AbsenderNummer, ?FaxOK)"
        ' Die SQL-Daten in das DBCmd Objekt  übertragen 
        DBCmd.Connection = DBcon3
        DBCmd.CommandText = sSQLCommand
        ' CommandTimeout is in seconds, so a single insert may take up to 400 seconds before it
        ' fails.
        DBCmd.CommandTimeout = 400   ' Timeout kann bei Bedarf erhöht werden, Wert in Sekunden
        ' Der SQL-Text wird zerlegt und die einzelnen Variablen mit Daten gefüllt

        DBCmd.Parameters.AddWithValue("?ArchivEingang", 0)
        DBCmd.Parameters.AddWithValue("?Datum", Now.Date)
        DBCmd.Parameters.AddWithValue("?Uhrzeit", Now.TimeOfDay)
        DBCmd.Parameters.AddWithValue("?Warteschlange", 1)

        DBCmd.Parameters.AddWithValue("?SendeDatum", Now.Date)
        DBCmd.Parameters.AddWithValue("?SendeZeit", Now.TimeOfDay)
        DBCmd.Parameters.AddWithValue("?Anwahlen", 0)
        ' The number is cleaned again from the list entry at lstCount, with the same
        ' ClearFaxNummer result the send loop checked for emptiness.
        DBCmd.Parameters.AddWithValue("?AbsenderNummer", ClearFaxNummer(lstEmpfänger.Items(lstCount)))

        ' CInt throws OverflowException for sizes above 2,147,483,647.
        DBCmd.Parameters.AddWithValue("?TIF_File_Size", CInt(FileSize))
        DBCmd.Parameters.AddWithValue("?TIF_File", TIFFData)

        DBCmd.Parameters.AddWithValue("?FaxOK", 0)

        'Übergabe des Datenbank-Befehls und ausführen des SQL-Code
        DBCmd.ExecuteNonQuery()
        ' Die Daten müssen gelöscht werden, sonst wird in die noch bestehende Verknüpfung hineingeschrieben.
        DBCmd.Parameters.Clear()
        ' Die Verbindung zum SQL-Server wieder trennen, sonst sammeln sich geöffnete Verbindungen an.
        DBcon3.Close()
    End Sub


    ''' <summary>
    ''' Walks the string by removing its first character on each pass and keeps only characters with
    ''' codes 48 to 57 (digits) or 43 ('+'). For example, "+49 (30) 123-4" becomes "+49301234". If
    ''' nothing is kept, Fax stays Nothing, which VB's = treats as equal to "", so the caller's
    ''' empty check still catches it.
    ''' </summary>
    Private Function ClearFaxNummer(ByVal FaxNummer As String) As String
        Dim Faxnr As String
        Dim Fax As String
        Do Until FaxNummer = ""
            ' And binds tighter than Or, so this reads as "digit, or plus sign".
            If Asc(Strings.Left(FaxNummer, 1)) > 47 And Asc(Strings.Left(FaxNummer, 1)) < 58 Or Asc(Strings.Left(FaxNummer, 1)) = 43 Then
                Fax = Fax & Strings.Left(FaxNummer, 1)
            End If
            FaxNummer = Strings.Right(FaxNummer, Len(FaxNummer) - 1)
        Loop
        Faxnr = Fax
        Return Faxnr
    End Function

    Private Sub cmdAbbrechen_Click(sender As Object, e As EventArgs) Handles cmdAbbrechen.Click
        ' File.Delete raises no error when the file is already gone.
        System.IO.File.Delete(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
        Close()
    End Sub

    Private Sub frmFaxSenden_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled before CbMandant gets its first entry selected. That selection is
        ' what LoadElAdressen later reads as the mandant.
        KontaktSuche()
        lstEmpfänger.Items.Clear()
        CbMandant.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Prepares user text for a DataView RowFilter LIKE literal. The characters *, %, [ and ] are
    ''' wrapped in brackets so they match literally, and a single quote is doubled so it stays
    ''' inside the quoted literal. For example, "O'Neil 50%" becomes "O''Neil 50[%]".
    ''' </summary>
    Private Function MaskiereFilterWert(ByVal Wert As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In Wert
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Rebinds the grid to the selected address book, with the filter and column layout for that
    ''' source. The grid is hidden first and only shown again at the end of each branch, so any
    ''' exception leaves it hidden and is swallowed.
    ''' </summary>
    Sub KontaktSuche()
        Try
            Dim view As New DataView(dt_Adressen)

            DgEmailAdressen.Visible = False

            If AdressbuchELverwenden = False Then

                If txtSuche.Text <> "" Then
                    Dim suche As String = MaskiereFilterWert(txtSuche.Text)
                    ' Name, Vorname and Fax match anywhere in the value, while PLZ and Ort must
                    ' start with the search text. For example, "10" matches PLZ 10115 but not
                    ' 31010.
                    view.RowFilter = "Name LIKE '*" & suche & "*' OR Vorname LIKE '*" & suche & "*' OR PLZ LIKE '" & suche & "*' OR Ort LIKE '" & suche & "*'OR Fax LIKE '*" & suche & "*'"
                End If

                '######
                DgEmailAdressen.DataSource = view
                view = Nothing

                ' Columns are addressed by position in dt_Adressen. Column 11, the fax number, is
                ' the index the double-click and add handlers read.
                DgEmailAdressen.Columns(0).Visible = False
                DgEmailAdressen.Columns(1).HeaderText = " Fachrichtung"
                DgEmailAdressen.Columns(1).Width = 140

                DgEmailAdressen.Columns(2).Visible = False

                DgEmailAdressen.Columns(3).HeaderText = "Vorname"
                DgEmailAdressen.Columns(3).Width = 140
                DgEmailAdressen.Columns(4).HeaderText = "Nachname"
                DgEmailAdressen.Columns(4).Width = 140

                DgEmailAdressen.Columns(5).Visible = False
                DgEmailAdressen.Columns(6).HeaderText = "PLZ"
                DgEmailAdressen.Columns(6).Width = 70
                DgEmailAdressen.Columns(7).HeaderText = "Ort"
                DgEmailAdressen.Columns(7).Width = 140

                DgEmailAdressen.Columns(8).Visible = False
                DgEmailAdressen.Columns(9).Visible = False
                DgEmailAdressen.Columns(10).Visible = False

                DgEmailAdressen.Columns(11).HeaderText = "Fax Nr."
                DgEmailAdressen.Columns(11).Width = 140
                DgEmailAdressen.Columns(12).Visible = False
                DgEmailAdressen.Columns(13).Visible = False
                DgEmailAdressen.Columns(14).Visible = False
                DgEmailAdressen.Columns(15).Visible = False
                DgEmailAdressen.Columns(16).Visible = False

                DgEmailAdressen.Visible = True
                DgEmailAdressen.Refresh()
            Else
                ' The FoxPro tables are read again on every call, so each search keystroke in this
                ' mode hits the files.
                Dim ds As DataTable = LoadElAdressen()

                Dim view2 As New DataView(ds)

                If txtSuche.Text <> "" Then
                    Dim suche As String = MaskiereFilterWert(txtSuche.Text)
                    view2.RowFilter = "pv_name LIKE '*" & suche & "*' OR pv_vorn LIKE '*" & suche & "*' OR pv__plz LIKE '" & suche & "*' OR pv__ort LIKE '" & suche & "*'OR pv__fax LIKE '*" & suche & "*'"
                End If

                DgEmailAdressen.DataSource = view2

                ' The column positions follow the field order of the SELECT in LoadElAdressen,
                ' which puts pv__fax at index 5.
                DgEmailAdressen.Columns(0).HeaderText = "Vorname"
                DgEmailAdressen.Columns(0).Width = 140
                DgEmailAdressen.Columns(1).HeaderText = "Nachame"
                DgEmailAdressen.Columns(1).Width = 140
                DgEmailAdressen.Columns(2).HeaderText = "PLZ"
                DgEmailAdressen.Columns(2).Width = 80
                DgEmailAdressen.Columns(3).HeaderText = "Ort"
                DgEmailAdressen.Columns(3).Width = 120
                DgEmailAdressen.Columns(4).HeaderText = "Straße"
                DgEmailAdressen.Columns(4).Width = 180
                DgEmailAdressen.Columns(5).HeaderText = "Fax Nr."
                DgEmailAdressen.Columns(5).Width = 160

                DgEmailAdressen.Visible = True
                DgEmailAdressen.Refresh()

                '#######

            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSuche_TextChanged(sender As Object, e As EventArgs) Handles txtSuche.TextChanged
        ' Every change to the search text rebuilds the view from scratch.
        KontaktSuche()
        txtSuche.Focus()
    End Sub

    Private Sub Grid1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgEmailAdressen.CellDoubleClick
        ' A double-click on the header row arrives with RowIndex -1.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        If AdressbuchELverwenden = False Then
            If Trim(DgEmailAdressen.Item(11, e.RowIndex).Value) <> "" Then
                ' Only separators are removed here. Full cleaning to digits and '+' happens at
                ' send time.
                lstEmpfänger.Items.Add(EntferneTrennzeichenAusFaxnummer(Trim(DgEmailAdressen.Item(11, e.RowIndex).Value)))
            End If
        ElseIf Trim(DgEmailAdressen.Item(5, e.RowIndex).Value) <> "" Then
            lstEmpfänger.Items.Add(EntferneTrennzeichenAusFaxnummer(Trim(DgEmailAdressen.Item(5, e.RowIndex).Value)))
        End If
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        If Trim(TextBox1.Text) <> "" Then
            ' Typed numbers are stored as entered. ClearFaxNummer strips unwanted characters when
            ' the fax is sent.
            lstEmpfänger.Items.Add(TextBox1.Text)
            TextBox1.Text = ""
            TextBox1.Focus()
        End If
    End Sub

    Private Sub TextBox1_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Enter Then
            If Trim(TextBox1.Text) <> "" Then
                lstEmpfänger.Items.Add(TextBox1.Text)
                TextBox1.Text = ""
                ' Enter moves focus to the send button, while Button1 returns focus to the text
                ' box for further input.
                cmdSenden.Focus()
            End If
        End If
    End Sub

    Private Sub lstEmpfänger_KeyUp(sender As Object, e As KeyEventArgs) Handles lstEmpfänger.KeyUp
        If e.KeyCode = Keys.Delete Then
            If lstEmpfänger.SelectedIndex > -1 Then
                ' The Delete key removes the selected entry by its index.
                lstEmpfänger.Items.RemoveAt(lstEmpfänger.SelectedIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The mandant is the first character of CbMandant's text, so empty text becomes a null char.
    ''' "A" or a null char maps to a space as the folder suffix, giving "Data " for A and "DataB"
    ''' for B. Returns Nothing when EL_Verzeichnis is empty or the folder does not exist.
    ''' </summary>
    Function LoadElAdressen() As DataTable
        Dim ConCategory As String
        Dim mandant As Char
        mandant = CbMandant.Text

        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter
        Dim Con As New ADODB.Connection
        Dim rs As New ADODB.Recordset

        If Einstellungen.EL_Verzeichnis <> "" Then
            If mandant = "A" Or mandant = vbNullChar Then
                mandant = " "
            End If
            If IO.Directory.Exists(Einstellungen.EL_Verzeichnis & "Data" & mandant) Then
                ConCategory = "Driver={Microsoft Visual FoxPro Driver};SourceType=DBF;SourceDB=" & Einstellungen.EL_Verzeichnis & "Data" & mandant & ";"
                Con.Open(ConCategory)

                ' Joins el_pv with el_pv2 on pv__pat to attach fax numbers. The cursor is static
                ' and read-only, since the rows are only copied into dt.
                rs.Open("SELECT  el_pv.pv_vorn, el_pv.PV_NAME, el_pv.PV__PLZ, el_pv.PV__ORT, el_pv.PV__Str, el_pv2.pv__fax  FROM el_pv.dbf, el_pv2.dbf where el_pv.pv__pat = el_pv2.pv__pat", Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

                dt.Clear()

                RecordsetEinlesen(dt, rs)

                rs.Close()
                Con.Close()
                Return dt

            End If
        End If
        Return Nothing
    End Function

    Private Sub btnElAdressenLaden_Click(sender As Object, e As EventArgs) Handles btnElAdressenLaden.Click
        If AdressbuchELverwenden = False Then
            ' Switching sources rebuilds the grid at once. The mandant controls are only visible
            ' while the dt_Adressen book is shown.
            AdressbuchELverwenden = True
            KontaktSuche()
            btnElAdressenLaden.Text = "SeldeLin Adressbuch Laden"
            LbMandant.Visible = False
            CbMandant.Visible = False
            btnElAdressenLaden.Width = 354
        Else
            AdressbuchELverwenden = False
            KontaktSuche()
            btnElAdressenLaden.Text = "EL Adressbuch Laden"
            LbMandant.Visible = True
            CbMandant.Visible = True
            btnElAdressenLaden.Width = 232
        End If

    End Sub

    ''' <summary>
    ''' Removes only '-', '/', '\' and spaces. Characters such as parentheses remain until
    ''' ClearFaxNummer runs at send time.
    ''' </summary>
    Private Function EntferneTrennzeichenAusFaxnummer(ByVal Faxnummer As String) As String
        Faxnummer = Faxnummer.Replace("-", "")
        Faxnummer = Faxnummer.Replace("/", "")
        Faxnummer = Faxnummer.Replace("\", "")
        Faxnummer = Faxnummer.Replace(" ", "")
        Return Faxnummer
    End Function

    Private Sub BtnFaxNrAusListeHinzufügen_Click(sender As Object, e As EventArgs) Handles BtnFaxNrAusListeHinzufügen.Click
        Try
            If AdressbuchELverwenden = False Then
                ' Uses the first selected row. With no selection, SelectedRows(0) throws, the
                ' empty Catch swallows it and nothing is added.
                If Trim(DgEmailAdressen.Item(11, DgEmailAdressen.SelectedRows(0).Index).Value) = "" Then
                    Exit Sub
                End If

                lstEmpfänger.Items.Add(EntferneTrennzeichenAusFaxnummer(Trim(DgEmailAdressen.Item(11, DgEmailAdressen.SelectedRows(0).Index).Value)))
            Else
                If Trim(DgEmailAdressen.Item(5, DgEmailAdressen.SelectedRows(0).Index).Value) = "" Then
                    Exit Sub
                End If

                lstEmpfänger.Items.Add(EntferneTrennzeichenAusFaxnummer(Trim(DgEmailAdressen.Item(5, DgEmailAdressen.SelectedRows(0).Index).Value)))
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BtnLöschen_Click(sender As Object, e As EventArgs) Handles BtnLöschen.Click
        If lstEmpfänger.SelectedIndex > -1 Then
            ' Remove takes the first list entry equal to the selected item, so with duplicate
            ' numbers the earliest copy is removed.
            lstEmpfänger.Items.Remove(lstEmpfänger.SelectedItem)
        End If
    End Sub


End Class
