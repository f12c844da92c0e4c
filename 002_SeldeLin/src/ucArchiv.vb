' Lists a patient's archived documents, or the entries of a private archive, in the ListView lv
' and opens the row the user picks. LoadArchiv and LoadPrivatArchiv query MySQL and rebuild lv
' with the same eight-column layout, where column 1 holds the FileNr. LoadFileNr, LoadObject and
' the selection handler read that column to find a row, load it into a Dokument and pass it to
' ReadFromDatabaseNew. The Isbusy flag stops a second load from starting while one is running. The
' search box and the archive combo reload the list according to which tab of
' frmArchiv.ucPatientenkontakt is selected.
Imports SeldeLin.Common
Imports Ionic.Zip
Imports MySql.Data.MySqlClient
Imports NLog
Imports GdPicture12

Public Class ucArchiv
    Public Event MenueBandenable(Sender As Object, e As Boolean)
    Private logger As Logger = NLog.LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' Set after each selection handled by lv_SelectedIndexChanged to the FileNr text of the
    ''' selected row. It stays 0 until the first selection.
    ''' </summary>
    Public CurrentFileNr As Integer = 0
    ''' <summary>
    ''' Guards lv_SelectedIndexChanged against starting a second load. It is set True for the
    ''' duration of a load and cleared on every exit path, including the early exits in LoadObject.
    ''' </summary>
    Dim Isbusy As Boolean = False

    Dim Privatarchiv As Boolean

    Public Delegate Sub TestDelegate(ByRef Test As Object)

    ''' <summary>
    ''' Anhand von FileNr und PatNr das Dokument laden und anzeigen.
    ''' </summary>
    ''' <param name="FileNr">Integer</param>
    Public Sub LoadFileNr(ByVal FileNr As Integer)
        ' Scans the rows in order and compares column 1, read as an integer, with FileNr. Only the
        ' first match is loaded, and no match does nothing. CInt throws if a row's FileNr text is
        ' not numeric.
        Dim z As Integer
        If lv.Items.Count <> 0 Then
            For z = 0 To lv.Items.Count - 1
                If CInt(lv.Items.Item(z).SubItems.Item(1).Text) = FileNr Then
                    LoadObject(z)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Dokument laden und anzeigen
    ''' </summary>
    ''' <param name="RowIndex">Integer</param>
    Public Sub LoadObject(ByVal RowIndex As Integer)
        Dim TempDokument As New Dokument
        ' RowIndex -1 means no row. The busy flag is cleared so later selections are not blocked.
        If RowIndex = -1 Then
            Isbusy = False
            Exit Sub
        End If
        ' Loads the document whose FileNr is in column 1 of the row, together with the global
        ' CurrentPatNr.
        TempDokument.LadeDokument(CInt(lv.Items.Item(RowIndex).SubItems.Item(1).Text), CurrentPatNr, "a"c)

        ' A document whose Rechte value is "Vollzugriff" opens only for admins. Any other user
        ' gets a message, and the method returns before the viewer or the forms are touched.
        If IsDBNull(TempDokument.Rechte) = False Then
            If TempDokument.Rechte = "Vollzugriff" And UserIsAdmin = False Then
                MsgBox("Sie besitzen nicht die ausreichenden Rechte um das Objekt anzuzeigen.")
                Isbusy = False
                Exit Sub
            End If
        End If

        If RowIndex = -1 Then
            Isbusy = False
            Exit Sub
        End If

        ' If frmArchiv is not open, the main MDI form is shown. The archive form is loaded only
        ' when the ribbon's current tab is "Archiv"; otherwise the ribbon switches to its first
        ' tab page.
        If IsFormLoaded("frmArchiv") = False Then
            With MDIform
                .Show()
                .BringToFront()
                .Activate()
                If .Ribbon.CurrentTabPage.Text = "Archiv" Then
                    LoadForm(LoadFormNames.Archiv)
                Else
                    .Ribbon.CurrentTabPage = .Ribbon.TabPages.Item(0)
                End If
            End With
            ' Reselects the row whose FileNr text equals dbLinkID. Isbusy is cleared only after
            ' the Selected assignment, so the selection event this raises during a handler-driven
            ' load finds Isbusy still True and is skipped.
            For Z = 0 To lv.Items.Count - 1
                If lv.Items(Z).SubItems(1).Text = dbLinkID Then
                    lv.Items(Z).Selected = True
                    Isbusy = False
                    Exit For
                End If
            Next
        End If
        ' Reached after any rights check that lets the load through. It hands the loaded document
        ' on for display.
        ReadFromDatabaseNew(TempDokument, False, Nothing)
    End Sub

    Private Sub SpeichereVeränderungAmAltenDokument()
        Dim AltDokumentFileNr As Integer
        Dim AltDokumentDisk As Integer
        Dim AltDokumentPatNr As String

        ' Runs only when the viewer reports its document as changed. FileNr, Disk and patient
        ' number are read before saving, so the update goes to the document being left.
        If frmArchiv.UcViewerNeu1.DocumentChanged(True) Then
            AltDokumentFileNr = frmArchiv.UcViewerNeu1.Dokument.FileNr
            AltDokumentDisk = frmArchiv.UcViewerNeu1.Dokument.Disk
            AltDokumentPatNr = frmArchiv.UcViewerNeu1.Dokument.PatientZumDokument.PatientenNummer
            Using ms As MemoryBlockStream = New MemoryBlockStream()
                ' PDFs are written by the PDF object. Image formats go through GdPicture imaging:
                ' PBM passes 1 as the last argument and every other image format passes 0.
                If frmArchiv.UcViewerNeu1._documentFormat = DocumentFormat.DocumentFormatPDF Then
                    frmArchiv.UcViewerNeu1._currentPdf.SaveToStream(ms)
                ElseIf frmArchiv.UcViewerNeu1._documentFormat = DocumentFormat.DocumentFormatPBM Then
                    frmArchiv.UcViewerNeu1._gdPictureImaging.SaveAsStream(frmArchiv.UcViewerNeu1._currentImage, ms, frmArchiv.UcViewerNeu1._documentFormat, 1)
                Else
                    frmArchiv.UcViewerNeu1._gdPictureImaging.SaveAsStream(frmArchiv.UcViewerNeu1._currentImage, ms, frmArchiv.UcViewerNeu1._documentFormat, 0)
                End If
                ' CInt throws if the patient number is not numeric. Bearbeitet is reset after the
                ' update so the same edit is not written twice.
                UpdateDataEntry(AltDokumentFileNr, AltDokumentDisk, CInt(AltDokumentPatNr), ms)
                frmArchiv.UcViewerNeu1.Bearbeitet = False
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Laden des Archives zum Patienten.
    ''' </summary>
    ''' <param name="PatNr">String</param>
    ''' <param name="Flag">String</param>
    Public Sub LoadArchiv(ByVal PatNr As String, ByVal Flag As String)
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim uc As String
        Dim Filter As String
        Dim ListViewItemIconNr As Integer

        ' A patient number of 0 means no patient, and the list is left unchanged. CDbl throws if
        ' PatNr is not numeric.
        If CDbl(PatNr) = 0 Then
            Exit Sub
        Else
            ' The search text is bound as @Suche wrapped in %, so it matches anywhere in
            ' Beschreibung or Notiz. For example, "Knie" becomes "%Knie%".
            If txtSchnellsuche.Text <> "" Then
                Filter = " WHERE PatNr=" & PatNr & " AND (Beschreibung LIKE @Suche OR Notiz LIKE @Suche)"
            Else
                Filter = " WHERE PatNr=" & PatNr
            End If
            ' Each named archive adds a Flag condition before the sort. If the combo holds text
            ' not in this list, no condition and no ORDER BY are added.
            If cboArchiv.Text <> "" Then
                If cboArchiv.Text = "Alle Archive" Then
                    Filter = Filter & " ORDER BY Datum DESC"
                ElseIf cboArchiv.Text = "Dokumente" Then
                    Filter = Filter & " AND Flag='D' ORDER BY Datum DESC"
                ElseIf cboArchiv.Text = "Bilder" Then
                    Filter = Filter & " AND Flag='B' ORDER BY Datum DESC"
                ElseIf cboArchiv.Text = "Photos" Then
                    Filter = Filter & " AND Flag='P' ORDER BY Datum DESC"
                ElseIf cboArchiv.Text = "ImageTool" Then
                    Filter = Filter & " AND Flag='I' ORDER BY Datum DESC"
                ElseIf cboArchiv.Text = "Dateien" Then
                    Filter = Filter & " AND Flag='F' ORDER BY Datum DESC"
                ElseIf cboArchiv.Text = "E-Mails" Then
                    Filter = Filter & " AND Flag='E' ORDER BY Datum DESC"
                End If
            Else
                Filter = Filter & " ORDER BY Datum DESC"
            End If

            Using DBConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Try
                    DBConn.Open()
                    ' The table is picked by the last character of PatNr: PatNr "1234" reads Data4
                    ' in schema seldelin_ plus dbMandant. The SELECT column order fixes the
                    ' indices 0 to 6 used below.
                    Dim SQLAdapter As New MySqlDataAdapter("SELECT FileNr, Datum, Beschreibung, Notiz, Rechte, Flag, Disk FROM seldelin_" & dbMandant & ".Data" & Strings.Right(PatNr, 1) & " USE INDEX (patnr) " & Filter, DBConn)
                    ' @Suche is bound even when the filter text does not contain it.
                    SQLAdapter.SelectCommand.Parameters.AddWithValue("@Suche", "%" & txtSchnellsuche.Text & "%")
                    SQLAdapter.Fill(dt)

                    ' The list is cleared and rebuilt only after Fill succeeds, so a failed query
                    ' leaves the previous list. Columns of width 0 are hidden but keep values that
                    ' other methods read, such as FileNr in column 1.
                    lv.Items.Clear()
                    lv.Columns.Clear()
                    lv.View = View.Details
                    lv.FullRowSelect = True
                    lv.SmallImageList = ImgList
                    lv.Columns.Add("", 40, HorizontalAlignment.Left)
                    lv.Columns.Add("FileNr", 0, HorizontalAlignment.Left)
                    lv.Columns.Add("Datum", 100, HorizontalAlignment.Left)
                    lv.Columns.Add("Beschreibung", 400, HorizontalAlignment.Left)
                    lv.Columns.Add("Notiz", 0, HorizontalAlignment.Left)
                    lv.Columns.Add("Rechte", 0, HorizontalAlignment.Left)
                    lv.Columns.Add("Flag", 0, HorizontalAlignment.Left)
                    lv.Columns.Add("Disk", 0, HorizontalAlignment.Left)
                    ' Maps Flag to an icon: D=0, B=1, I=2, P=3, S=4, E=5, F=6. Any other flag
                    ' keeps the index of the previous row, which is 0 for the first row.
                    For i As Integer = 0 To dt.Rows.Count - 1
                        If dt.Rows.Item(i).Item(5) = "D" Then ListViewItemIconNr = 0
                        If dt.Rows.Item(i).Item(5) = "B" Then ListViewItemIconNr = 1
                        If dt.Rows.Item(i).Item(5) = "I" Then ListViewItemIconNr = 2
                        If dt.Rows.Item(i).Item(5) = "P" Then ListViewItemIconNr = 3
                        If dt.Rows.Item(i).Item(5) = "S" Then ListViewItemIconNr = 4
                        If dt.Rows.Item(i).Item(5) = "E" Then ListViewItemIconNr = 5
                        If dt.Rows.Item(i).Item(5) = "F" Then ListViewItemIconNr = 6
                        ' The item text is empty, so query column n lands in ListView column n+1.
                        ' For example, FileNr from query column 0 ends up in column 1.
                        Dim lvi As New ListViewItem("", ListViewItemIconNr)
                        lvi.SubItems.Add(dt.Rows(i).Item(0))
                        lvi.SubItems.Add(dt.Rows(i).Item(1))
                        lvi.SubItems.Add(dt.Rows(i).Item(2))
                        lvi.SubItems.Add(dt.Rows(i).Item(3))
                        lvi.SubItems.Add(dt.Rows(i).Item(4))
                        lvi.SubItems.Add(dt.Rows(i).Item(5))
                        lvi.SubItems.Add(dt.Rows(i).Item(6))
                        lv.Items.Add(lvi)
                    Next
                Catch ex As Exception
                    ' On any error the connection is closed and lv is left as it was.
                    If DBConn.State = ConnectionState.Open Then DBConn.Close()
                End Try
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Laden der privaten Archive.
    ''' </summary>
    ''' <param name="Archiv">String</param>
    ''' <param name="Kategorie">String</param>
    Public Sub LoadPrivatArchiv(ByVal Archiv As String, ByVal Kategorie As String)
        Dim SQLAdapter As MySqlDataAdapter
        Dim dt As New DataTable
        Dim Filter As String
        Dim ListViewItemIconNr As Integer
        ' Permissions come from the global configuration tables. Single quotes in names are
        ' doubled for DataView filter syntax, so O'Brien becomes O''Brien.
        Dim dvArchiv As New DataView(dt_PrivatKonfigArchiv)
        Dim dvKategorie As New DataView(dt_PrivatKonfigKategorien)
        dvArchiv.RowFilter = "ArchivName='" & Replace(Archiv, "'", "''") & "'"
        dvKategorie.RowFilter = "ArchivName='" & Replace(Archiv, "'", "''") & "' AND KategorieName='" & Replace(Kategorie, "'", "''") & "'"
        Try
            ' A value of 1 in column 2 of the archive row, or in column 3 of the category row,
            ' blocks non-admins. If no configuration row matches, the exception is logged and
            ' loading continues.
            If CInt(dvArchiv.Item(0).Row(2).ToString()) = 1 And UserIsAdmin = False Then
                MsgBox("Zum Anzeigen dieses Archives benötigen Sie Vollzugriffsrechte...")
                Exit Sub
            ElseIf Kategorie <> "" Then
                If CInt(dvKategorie.Item(0).Row(3).ToString()) = 1 And UserIsAdmin = False Then
                    MsgBox("Zum Anzeigen dieses Archives benötigen Sie Vollzugriffsrechte...")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try

        ' This filter starts with AND, because each query below already has its own WHERE clause.
        If txtSchnellsuche.Text <> "" Then
            Filter = " AND (Beschreibung LIKE @Suche OR Notiz LIKE @Suche) ORDER BY Datum DESC"
        Else
            Filter = " ORDER BY Datum DESC"
        End If

        Dim DBConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
        Try
            DBConn.Open()
            ' An empty category or "Alle Inhalte anzeigen" lists the whole archive; any other
            ' category restricts the list to that category. An empty archive name builds no query.
            If Kategorie = "" Then
                If Archiv <> "" Then
                    SQLAdapter = New MySqlDataAdapter("SELECT FileNr, Datum, Beschreibung, Notiz, Rechte, Flag, Disk FROM seldelin_" & dbMandant & ".Privat WHERE Archiv=@Archiv" & Filter, DBConn)
                End If
            Else
                If Archiv <> "" Then
                    If Kategorie = "Alle Inhalte anzeigen" Then
                        SQLAdapter = New MySqlDataAdapter("SELECT FileNr, Datum, Beschreibung, Notiz, Rechte, Flag, Disk FROM seldelin_" & dbMandant & ".Privat WHERE Archiv=@Archiv" & Filter, DBConn)
                    Else
                        SQLAdapter = New MySqlDataAdapter("SELECT FileNr, Datum, Beschreibung, Notiz, Rechte, Flag, Disk FROM seldelin_" & dbMandant & ".Privat WHERE Archiv=@Archiv AND Kategorie=@Kategorie" & Filter, DBConn)
                    End If
                End If
            End If
            ' All three parameters are added whichever query was built, so every placeholder in
            ' the chosen text is bound.
            If SQLAdapter IsNot Nothing Then
                SQLAdapter.SelectCommand.Parameters.AddWithValue("@Archiv", Archiv)
                SQLAdapter.SelectCommand.Parameters.AddWithValue("@Kategorie", Kategorie)
                SQLAdapter.SelectCommand.Parameters.AddWithValue("@Suche", "%" & txtSchnellsuche.Text & "%")
            End If
            SQLAdapter.Fill(dt)
            SQLAdapter = Nothing

            lv.Items.Clear()
            lv.Columns.Clear()
            lv.View = View.Details
            lv.FullRowSelect = True
            lv.SmallImageList = ImgList
            lv.Columns.Add("", 40, HorizontalAlignment.Left)
            lv.Columns.Add("FileNr", 0, HorizontalAlignment.Left)
            lv.Columns.Add("Datum", 100, HorizontalAlignment.Left)
            lv.Columns.Add("Beschreibung", 400, HorizontalAlignment.Left)
            lv.Columns.Add("Notiz", 0, HorizontalAlignment.Left)
            lv.Columns.Add("Rechte", 0, HorizontalAlignment.Left)
            lv.Columns.Add("Flag", 0, HorizontalAlignment.Left)
            lv.Columns.Add("Disk", 0, HorizontalAlignment.Left)
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt.Rows.Item(i).Item(5) = "D" Then ListViewItemIconNr = 0
                If dt.Rows.Item(i).Item(5) = "B" Then ListViewItemIconNr = 1
                If dt.Rows.Item(i).Item(5) = "I" Then ListViewItemIconNr = 2
                If dt.Rows.Item(i).Item(5) = "P" Then ListViewItemIconNr = 3
                If dt.Rows.Item(i).Item(5) = "S" Then ListViewItemIconNr = 4
                If dt.Rows.Item(i).Item(5) = "E" Then ListViewItemIconNr = 5
                If dt.Rows.Item(i).Item(5) = "F" Then ListViewItemIconNr = 6
                Dim lvi As New ListViewItem("", ListViewItemIconNr)
                lvi.SubItems.Add(dt.Rows(i).Item(0))
                lvi.SubItems.Add(dt.Rows(i).Item(1))
                lvi.SubItems.Add(dt.Rows(i).Item(2))
                lvi.SubItems.Add(dt.Rows(i).Item(3))
                lvi.SubItems.Add(dt.Rows(i).Item(4))
                lvi.SubItems.Add(dt.Rows(i).Item(5))
                lvi.SubItems.Add(dt.Rows(i).Item(6))
                lv.Items.Add(lvi)
            Next
        Catch ex As Exception
            If DBConn.State = ConnectionState.Open Then DBConn.Close()
        Finally
            ' This method opens the connection without Using, so Finally disposes it on both the
            ' success and error paths.
            If DBConn IsNot Nothing Then DBConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Beim Resize wird die Höhe der Liste an die Höhe des UC angepasst.
    ''' </summary>
    Private Sub ucArchiv_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Stretches the list to the control's bottom edge, leaving a 10-pixel margin.
        lv.Height = Me.Height - lv.Top - 10
    End Sub

    ''' <summary>
    ''' Archiv wird automatisch neu geladen, falls anderes Archiv angewählt wird
    ''' </summary>
    Private Sub cboArchiv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboArchiv.SelectedIndexChanged
        Try
            ' Index -1 (nothing selected) is ignored. On the private archive tab, changing the
            ' archive type does not reload the list.
            If cboArchiv.SelectedIndex < 0 Then Exit Sub
            If frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text <> "Privatarchiv" Then
                LoadArchiv(CurrentPatNr, "")
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Suche starten, wenn ENTER gedrückt wurde. (standard - SeldeLin)
    ''' </summary>
    Private Sub txtSchnellsuche_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSchnellsuche.KeyUp
        Try
            ' Only Enter starts a search. On the private archive tab, the search uses the private
            ' archive and category combos of ucPatientenkontakt.
            If e.KeyCode = Keys.Enter Then
                ' On the private archive tab Enter only searches once a private archive is chosen.
                If frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text <> "Privatarchiv" Then
                    LoadArchiv(CurrentPatNr, "")
                ElseIf frmArchiv.ucPatientenkontakt.cboPrivatArchiv.Text = "" Then
                    MsgBox("Bitte wählen Sie ein privates Archiv aus!")
                Else
                    LoadPrivatArchiv(frmArchiv.ucPatientenkontakt.cboPrivatArchiv.Text, frmArchiv.ucPatientenkontakt.cboPrivatKategorie.Text)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Wenn der RECHTE Mausklick gedrückt wurde, das Kontextmenü weiterschicken.
    ''' </summary>
    Private Sub lv_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lv.MouseClick
        Try
            ' Every click resets the viewer's video flag. A right click calls
            ' MDIform.DeleteDocumentFromArchiv with the wait cursor shown.
            frmArchiv.ucViewer.SetVideoVorhanden(False)
            If e.Button = MouseButtons.Right Then
                Cursor = Cursors.WaitCursor
                MDIform.DeleteDocumentFromArchiv()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            logger.Error(ex, "Fehler beim auswählen eines Dokuments.")
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Ausgewähltes Dokument laden
    ''' </summary>
    Private Sub lv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lv.SelectedIndexChanged
        Try
            ' A selection change that arrives while a load is running is ignored.
            If Not Isbusy Then
                Isbusy = True
                If lv.Items.Count = 0 Then
                    Isbusy = False
                    Exit Sub
                End If
                If lv.SelectedItems.Count = 0 Then
                    Isbusy = False
                    Exit Sub
                End If
                Cursor = Cursors.WaitCursor
                ' The list is disabled during the load so the selection cannot change midway. The
                ' Catch block re-enables it as well.
                lv.Enabled = False
                LoadObject(lv.SelectedItems(0).Index)

                Cursor = Cursors.Default
                lv.Enabled = True

                ' Set from the selected row after LoadObject returns, including when LoadObject
                ' stopped early at the rights check.
                CurrentFileNr = CInt(lv.SelectedItems(0).SubItems(1).Text)
                Isbusy = False
            End If
        Catch ex As Exception
            lv.Enabled = True
            Isbusy = False
            logger.Error(ex, "Fehler beim auswählen eines Dokuments.")
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Focus auf Listview
    ''' </summary>
    Private Sub lv_MouseEnter(sender As Object, e As EventArgs) Handles lv.MouseEnter
        ' Gives the list focus on hover, so keyboard input reaches it without a click.
        lv.Focus()
    End Sub

    Private Function AnzahlAusgewählterDokumente() As Integer
        Dim Anzahl As Integer = 0
        If lv IsNot Nothing Then
            ' Counts the checked rows in frmArchiv.ucArchiv's list rather than in Me.lv. It
            ' returns 0 when no row is checked.
            For Z = 0 To frmArchiv.ucArchiv.lv.Items.Count - 1
                If frmArchiv.ucArchiv.lv.Items.Item(Z).Checked Then
                    Anzahl = Anzahl + 1
                End If
            Next
        End If
        Return Anzahl
    End Function

End Class
