''' <summary>
''' A user control that shows the current patient's details and lets the user choose between a
''' patient tab and a private-archive tab. The private archives and their categories live in the
''' MySQL tables PrivatKonfigArchiv and PrivatKonfigKategorien, inside the schema "seldelin_" plus
''' dbMandant. Load hides the admin buttons for non-admins, then fills the patient fields through
''' LoadPat and the archive combo through LoadArchivListe. Choosing an archive or category reloads
''' the categories and, when a form named frmArchiv is open, tells its ucArchiv what to show. The
''' add, edit and delete handlers write to the database and then reload the lists. Tab switches set
''' the shared PrivatArchivGlobal and CurrentArchiv and raise TabChanged.
''' </summary>
Public Class ucPatientenkontakt
    ''' <summary>
    ''' Raised at the end of every LoadPat call outside design mode, carrying CurrentPatNr, even
    ''' when the displayed fields were left unchanged.
    ''' </summary>
    Public Event PatChange(ByVal NewPatNr As Integer)
    ''' <summary>
    ''' Raised by the edit handlers after the lists are reloaded, so it carries whatever the combos
    ''' show after that reload rather than the names just written.
    ''' </summary>
    Public Event ArchivChange(ByVal Archiv As String, ByVal Kategorie As String)
    ''' <summary>
    ''' True means the private-archive tab is now selected and False means the patient tab; Load
    ''' raises False once at startup.
    ''' </summary>
    Public Event TabChanged(ByVal AnzeigePrivat As Boolean)
    ''' <summary>
    ''' SelectTab treats Patient (0) as the first tab and any other value as the last tab.
    ''' </summary>
    Public Enum MyTabPage
        Patient = 0
        Privat = 1
    End Enum

    ''' <summary>
    ''' Raised after a newly selected private archive has had its categories loaded and any open
    ''' frmArchiv has been told to show it.
    ''' </summary>
    Public Event PrivatArchivChanged()

    ''' <summary>
    ''' Refreshes the fields from Patient1 only when the number box is empty or holds a different
    ''' number than CurrentPatNr; otherwise the displayed text is kept as it is.
    ''' </summary>
    Public Sub LoadPat()
        If Me.DesignMode = True Then Exit Sub

        If txtKdNr.Text = "" Then
            txtKdNr.Text = Patient1.PatientenNummer
            ' The displayed name is built as last name, a comma and a space, then first name.
            txtName.Text = Patient1.Nachname & ", " & Patient1.Vorname
            txtStrasse.Text = Patient1.Straße
            txtPLZ.Text = Patient1.Postleitzahl
            txtOrt.Text = Patient1.Ort
            txtGeburtsdatum.Text = Patient1.Geburtsdatum
            txtMandant.Text = Patient1.Mandant
        ElseIf CurrentPatNr <> CInt(txtKdNr.Text) Then
            txtKdNr.Text = Patient1.PatientenNummer
            txtName.Text = Patient1.Nachname & ", " & Patient1.Vorname
            txtStrasse.Text = Patient1.Straße
            txtPLZ.Text = Patient1.Postleitzahl
            txtOrt.Text = Patient1.Ort
            txtGeburtsdatum.Text = Patient1.Geburtsdatum
            txtMandant.Text = Patient1.Mandant
        End If
        ' Raised on both paths, so listeners hear about a patient even when nothing on screen
        ' changed.
        RaiseEvent PatChange(CurrentPatNr)
    End Sub

    Private Sub ucPatientenkontakt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Me.DesignMode = True Then Exit Sub
        ' Loading is skipped while either shared loading flag is set, so none of the setup below
        ' runs in that case.
        If VideoIsLoading = True Then Exit Sub
        If ArchivIsLoading = True Then Exit Sub
        ' Non-admins lose all six add, edit and delete buttons, which leaves the handlers below
        ' reachable only by admins through this UI.
        If UserIsAdmin = False Then
            btnAddArchiv.Visible = False
            btnAddKategorie.Visible = False
            btnEditArchiv.Visible = False
            btnEditKategorie.Visible = False
            btnDeleteArchiv.Visible = False
            btnDeleteKategorie.Visible = False
        End If
        LoadStyle()


        ' The first tab is selected before the captions are set. Its caption "Zum Patient" is
        ' later replaced if AnzeigeArchiv is called.
        Tab.SelectFirstTab()
        CType(Tab.TabPages(0), Elegant.Ui.TabPage).Text = "Zum Patient"
        Me.lblKdNr.Text = "Pat-Nr.:"
        Me.lblName.Text = "Patient:"
        ' The patient fields are loaded before the archive list. Both need a working database
        ' setup, unlike the caption changes above.
        LoadPat()
        LoadArchivListe()
        cboPrivatRechte.SelectedIndex = 0
        RaiseEvent TabChanged(False)


    End Sub

    ''' <summary>
    ''' Renames both tabs so that the second caption contains "Privatarchiv", which
    ''' Tab_SelectedTabPageChanged tests to recognise the private tab. It also hides Label5 and
    ''' cboPrivatRechte.
    ''' </summary>
    Public Sub AnzeigeArchiv()
        If Me.DesignMode = True Then Exit Sub
        Me.Label5.Visible = False
        cboPrivatRechte.Visible = False
        CType(Tab.TabPages(0), Elegant.Ui.TabPage).Text = "Patientenarchiv"
        CType(Tab.TabPages(1), Elegant.Ui.TabPage).Text = "Privatarchiv"

    End Sub

    Private Sub btnAddArchiv_Click(sender As Object, e As EventArgs) Handles btnAddArchiv.Click
        If Me.DesignMode = True Then Exit Sub
        Dim command As New MySql.Data.MySqlClient.MySqlCommand

        Dim SQL As String
        Dim Rechte As Integer
        Dim Arc As String
        ' If the user cancels or enters an empty name, InputBox returns "" and nothing is
        ' inserted.
        Arc = InputBox("Bitte geben Sie einen Namen für das neue Archiv an.", "SeldeLin", "")
        If Arc = "" Then Exit Sub
        ' Rechte stays 0 unless the user answers Yes, in which case 1 is stored.
        If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", vbYesNo + vbQuestion, "SeldeLin") = MsgBoxResult.Yes Then
            Rechte = 1
        End If
        Using _conn As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            _conn.Open()
            ' Name and rights go in as parameters, while the schema name is built by joining the
            ' prefix with dbMandant.
            SQL = "INSERT INTO seldelin_" & dbMandant & ".PrivatKonfigArchiv (ArchivName, Rechte) VALUES (?ArchivName, ?Rechte)"
            command.Connection = _conn
            command.CommandText = SQL
            command.Parameters.AddWithValue("?ArchivName", Arc)
            command.Parameters.AddWithValue("?Rechte", Rechte)
            command.ExecuteNonQuery()
            command.Parameters.Clear()

            ' After the insert, the archive list is reloaded and the category combo is emptied.
            ' The new archive has no categories yet and no archive is selected after the reload.
            LoadArchivListe()
            ' Clearing is wrapped in a switch to DropDown and back, the same pattern the list
            ' loaders use, which leaves the combo empty and non-editable.
            cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
            cboPrivatKategorie.Items.Clear()
            cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList
            LoadPrivatArchivKonfig()

            MsgBox("Archiv wurde angelegt...")
        End Using
    End Sub

    ''' <summary>
    ''' Because of On Error Resume Next, a failing statement is skipped and execution continues. A
    ''' failed open or query therefore leaves the combo empty or partly filled instead of raising an
    ''' error.
    ''' </summary>
    Private Sub LoadArchivListe()
        On Error Resume Next
        If Me.DesignMode = True Then Exit Sub

        cboPrivatArchiv.DropDownStyle = ComboBoxStyle.DropDown
        cboPrivatArchiv.Items.Clear()
        Dim command As New MySql.Data.MySqlClient.MySqlCommand
        Dim SQL As String
        Dim Rd As MySql.Data.MySqlClient.MySqlDataReader
        Using _conn As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            _conn.Open()
            command.Connection = _conn
            SQL = "SELECT ArchivName FROM seldelin_" & dbMandant & ".PrivatKonfigArchiv"
            command.CommandText = SQL
            Rd = command.ExecuteReader
            ' The first row is read before HasRows is checked, so it is added on its own line and
            ' the loop adds the rest. For example, with three archives, row one is added here and
            ' rows two and three are added in the loop.
            Rd.Read()
            If Rd.HasRows = False Then
                Rd.Close()
                ' The empty path also restores DropDownList so the combo never stays editable.
                cboPrivatArchiv.DropDownStyle = ComboBoxStyle.DropDownList
                Exit Sub
            End If
            cboPrivatArchiv.Items.Add(Rd.GetString(0))
            While Rd.Read
                cboPrivatArchiv.Items.Add(Rd.GetString(0))
            End While
            Rd.Close()
        End Using
        cboPrivatArchiv.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' Unlike LoadArchivListe, this method has no error trap, so database errors reach the caller.
    ''' </summary>
    Private Sub LoadKategorieListe()

        If Me.DesignMode = True Then Exit Sub
        ' With no archive text, the method exits before clearing, so the existing category items
        ' stay in the combo.
        If cboPrivatArchiv.Text = "" Then Exit Sub

        cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
        cboPrivatKategorie.Items.Clear()
        Dim command As New MySql.Data.MySqlClient.MySqlCommand
        Dim SQL As String
        Dim Rd As MySql.Data.MySqlClient.MySqlDataReader
        Using _conn As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            _conn.Open()
            command.Connection = _conn
            SQL = "SELECT KategorieName FROM seldelin_" & dbMandant & ".PrivatKonfigKategorien WHERE ArchivName=?ArchivName"
            command.CommandText = SQL
            ' Only categories belonging to the archive currently shown in the combo are listed.
            command.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
            Rd = command.ExecuteReader
            Rd.Read()
            If Rd.HasRows = False Then
                Rd.Close()
                cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList
                Exit Sub
            End If
            cboPrivatKategorie.Items.Add(Rd.GetString(0))
            While Rd.Read
                cboPrivatKategorie.Items.Add(Rd.GetString(0))
            End While
            Rd.Close()
        End Using
        cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub btnAddKategorie_Click(sender As Object, e As EventArgs) Handles btnAddKategorie.Click
        If Me.DesignMode = True Then Exit Sub
        Dim command As New MySql.Data.MySqlClient.MySqlCommand

        Dim SQL As String
        Dim Rechte As Integer
        Dim Arc As String
        ' A category must belong to an archive, so nothing happens until one is selected.
        If cboPrivatArchiv.Text = "" Then Exit Sub
        Arc = InputBox("Bitte geben Sie einen Namen für die neue Kategorie an.", "SeldeLin", "")
        If Arc = "" Then Exit Sub
        If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", vbYesNo + vbQuestion, "SeldeLin") = MsgBoxResult.Yes Then
            Rechte = 1
        End If

        Using _conn As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            _conn.Open()

            ' The category row stores the archive name as text, and that text is how categories
            ' are linked to archives in every query in this class.
            SQL = "INSERT INTO seldelin_" & dbMandant & ".PrivatKonfigKategorien (ArchivName, KategorieName, Rechte) VALUES (?ArchivName, ?KategorieName, ?Rechte)"
            command.Connection = _conn
            command.CommandText = SQL
            command.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
            command.Parameters.AddWithValue("?KategorieName", Arc)
            command.Parameters.AddWithValue("?Rechte", Rechte)
            command.ExecuteNonQuery()
            command.Parameters.Clear()
        End Using

        ' The categories of the still-selected archive are reloaded, so the new entry appears at
        ' once.
        LoadKategorieListe()
        LoadPrivatArchivKonfig()
        MsgBox("Kategorie wurde angelegt...")
    End Sub

    Private Sub btnEditArchiv_Click(sender As Object, e As EventArgs) Handles btnEditArchiv.Click
        If Me.DesignMode = True Then Exit Sub
        Dim archivbuch As String
        Dim Rechte As Integer
        Dim ArchivBuchOld As String
        ' The old name is captured before any prompt, because it is needed for the WHERE clauses
        ' and for the rename check.
        ArchivBuchOld = cboPrivatArchiv.Text

        If cboPrivatArchiv.Text = "" Then Exit Sub
        ' Answering No keeps the name and still asks about rights, so this handler also serves as
        ' a rights-only edit.
        If MsgBox("Möchten Sie den Namen ändern?", vbYesNo + vbQuestion, "Frage...") = vbYes Then
            archivbuch = InputBox("Bitte geben Sie einen neuen Namen für das Archiv an.", "SeldeLin", ArchivBuchOld)
        Else
            archivbuch = cboPrivatArchiv.Text
        End If


        If archivbuch = "" Then Exit Sub
        If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", vbYesNo + vbQuestion, "SeldeLin") = MsgBoxResult.Yes Then
            Rechte = 1
        End If
        Using _conn As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            _conn.Open()
            ' The WHERE clause matches the name still shown in the combo. Rechte is sent as the
            ' string "0" or "1".
            Dim command1 As New MySql.Data.MySqlClient.MySqlCommand("UPDATE seldelin_" & dbMandant & ".PrivatKonfigArchiv SET ArchivName=?ArchivName, Rechte=?Rechte WHERE ArchivName=?ArchivNameAlt", _conn)
            command1.Parameters.AddWithValue("?ArchivName", archivbuch)
            command1.Parameters.AddWithValue("?Rechte", CStr(Rechte))
            command1.Parameters.AddWithValue("?ArchivNameAlt", cboPrivatArchiv.Text)
            command1.ExecuteNonQuery()
            command1.Parameters.Clear()
            ' Only a real rename runs the follow-up updates. They move the privat rows and the
            ' category rows to the new archive name so both stay attached to it. All three updates
            ' run one after another on the same connection.
            If archivbuch <> ArchivBuchOld Then
                Dim command2 As New MySql.Data.MySqlClient.MySqlCommand("UPDATE seldelin_" & dbMandant & ".privat SET Archiv=?ArchivName WHERE Archiv=?ArchivNameAlt", _conn)
                command2.Parameters.AddWithValue("?ArchivName", archivbuch)
                command2.Parameters.AddWithValue("?ArchivNameAlt", ArchivBuchOld)
                command2.ExecuteNonQuery()
                command2.Parameters.Clear()
                Dim command3 As New MySql.Data.MySqlClient.MySqlCommand("UPDATE seldelin_" & dbMandant & ".PrivatKonfigKategorien SET ArchivName=?ArchivName WHERE ArchivName=?ArchivNameAlt", _conn)
                command3.Parameters.AddWithValue("?ArchivName", archivbuch)
                command3.Parameters.AddWithValue("?ArchivNameAlt", ArchivBuchOld)
                command3.ExecuteNonQuery()
                command3.Parameters.Clear()
            End If
        End Using

        ' The lists are rebuilt because the archive name they hold may have changed.
        LoadArchivListe()
        cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
        cboPrivatKategorie.Items.Clear()
        cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList
        LoadPrivatArchivKonfig()
        RaiseEvent ArchivChange(cboPrivatArchiv.Text, cboPrivatKategorie.Text)
        MsgBox("Archiv wurde geändert...")
    End Sub

    Private Sub btnDeleteArchiv_Click(sender As Object, e As EventArgs) Handles btnDeleteArchiv.Click
        If Me.DesignMode = True Then Exit Sub
        If Me.cboPrivatArchiv.Text = "" Then Exit Sub

        ' Answering No stops the handler before anything is deleted.
        If MsgBox("W A R N U N G ! -- Möchten Sie das Archiv wirklich löschen?", vbQuestion + vbCritical + vbYesNo, "SeldeLin") = vbNo Then Exit Sub
        ' Text values are escaped with MySqlHelper.EscapeString and inserted directly into the
        ' statement. The archive row is removed first, then its category rows.
        ExecuteSQLCommand("DELETE FROM seldelin_" & dbMandant & ".PrivatKonfigArchiv WHERE ArchivName='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(cboPrivatArchiv.Text) & "'")
        ExecuteSQLCommand("DELETE FROM seldelin_" & dbMandant & ".PrivatKonfigKategorien WHERE ArchivName='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(cboPrivatArchiv.Text) & "'")

        LoadArchivListe()
        cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
        cboPrivatKategorie.Items.Clear()
        cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList
        LoadPrivatArchivKonfig()
        MsgBox("Archiv wurde gelöscht...")
    End Sub

    Private Sub btnDeleteKategorie_Click(sender As Object, e As EventArgs) Handles btnDeleteKategorie.Click
        If Me.DesignMode = True Then Exit Sub
        If Me.cboPrivatArchiv.Text = "" Then Exit Sub

        ' Only the exact archive and category pair is deleted, so a category with the same name
        ' under another archive stays.
        If MsgBox("W A R N U N G ! -- Möchten Sie die Kategorie wirklich löschen?", vbQuestion + vbCritical + vbYesNo, "SeldeLin") = vbNo Then Exit Sub
        ExecuteSQLCommand("DELETE FROM seldelin_" & dbMandant & ".PrivatKonfigKategorien WHERE ArchivName='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(cboPrivatArchiv.Text) & "' AND KategorieName='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(cboPrivatKategorie.Text) & "'")
        LoadKategorieListe()
        LoadPrivatArchivKonfig()
        MsgBox("Kategorie wurde gelöscht...")
    End Sub

    Private Sub btnEditKategorie_Click(sender As Object, e As EventArgs) Handles btnEditKategorie.Click
        If Me.DesignMode = True Then Exit Sub
        Dim neuidxname As String
        Dim Rechte As Integer
        Dim ArchivBuchOld As String
        ' Despite its name, ArchivBuchOld holds the old category name here.
        ArchivBuchOld = cboPrivatKategorie.Text
        If cboPrivatKategorie.Text = "" Then Exit Sub
        ' As with archives, declining the rename still allows the rights to be changed.
        If MsgBox("Möchten Sie den Namen ändern?", vbYesNo + vbQuestion, "Frage...") = vbYes Then
            neuidxname = InputBox("Bitte geben Sie einen neuen Namen für die Kategorie an.", "SeldeLin", ArchivBuchOld)
        Else
            neuidxname = cboPrivatKategorie.Text
        End If

        If neuidxname = "" Then Exit Sub
        If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", vbYesNo + vbQuestion, "SeldeLin") = MsgBoxResult.Yes Then
            Rechte = 1
        End If
        Using _conn As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            _conn.Open()
            ' Matching on both archive and old category name limits the change to the category
            ' inside the current archive.
            Dim command1 As New MySql.Data.MySqlClient.MySqlCommand("UPDATE seldelin_" & dbMandant & ".PrivatKonfigKategorien SET KategorieName=?KategorieName, Rechte=?Rechte WHERE ArchivName=?ArchivName AND KategorieName=?KategorieNameAlt", _conn)
            command1.Parameters.AddWithValue("?KategorieName", neuidxname)
            command1.Parameters.AddWithValue("?Rechte", CStr(Rechte))
            command1.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
            command1.Parameters.AddWithValue("?KategorieNameAlt", ArchivBuchOld)
            command1.ExecuteNonQuery()
            command1.Parameters.Clear()
            ' A rename also relabels the privat rows filed under that archive and old category, so
            ' they follow the new name.
            If neuidxname <> ArchivBuchOld Then
                Dim command2 As New MySql.Data.MySqlClient.MySqlCommand("UPDATE seldelin_" & dbMandant & ".privat SET Kategorie=?KategorieName WHERE Archiv=?ArchivName AND Kategorie=?KategorieNameAlt", _conn)
                command2.Parameters.AddWithValue("?KategorieName", neuidxname)
                command2.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
                command2.Parameters.AddWithValue("?KategorieNameAlt", ArchivBuchOld)
                command2.ExecuteNonQuery()
                command2.Parameters.Clear()
            End If
        End Using

        LoadKategorieListe()
        LoadPrivatArchivKonfig()
        RaiseEvent ArchivChange(cboPrivatArchiv.Text, cboPrivatKategorie.Text)
        MsgBox("Kategorie wurde geändert...")
    End Sub

    Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click
        If Me.DesignMode = True Then Exit Sub
        ' Clicking the second tab page resets cboPrivatRechte to its first entry.
        cboPrivatRechte.SelectedIndex = 0
    End Sub

    Private Sub cboPrivatArchiv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrivatArchiv.SelectedIndexChanged
        If Me.DesignMode = True Then Exit Sub
        ' A negative index, such as after the combo is cleared, is ignored, so clearing does not
        ' trigger loading.
        If cboPrivatArchiv.SelectedIndex < 0 Then Exit Sub
        LoadKategorieListe()


        ' Open forms are checked by name. For each match, the default instance frmArchiv loads the
        ' archive with "" as its category.
        For Each frmTemp As Form In My.Application.OpenForms
            If frmTemp.Name = "frmArchiv" Then
                frmArchiv.ucArchiv.LoadPrivatArchiv(cboPrivatArchiv.Text, "")
            End If
        Next

        RaiseEvent PrivatArchivChanged()
    End Sub

    Private Sub Tab_SelectedTabPageChanged(sender As Object, e As Elegant.Ui.TabPageChangedEventArgs) Handles Tab.SelectedTabPageChanged
        If Me.DesignMode = True Then Exit Sub
        ' Tab changes are ignored while the shared archive-loading flag is set, so the flags and
        ' event stay as they were.
        If ArchivIsLoading = True Then
            Exit Sub
        End If
        ' The private tab is recognised by its caption and the patient tab by TabIndex 0. If
        ' neither matches, no event is raised and neither global is changed.
        If CType(Tab.SelectedTabPage, Elegant.Ui.TabPage).Text.Contains("Privatarchiv") Then
            RaiseEvent TabChanged(True)
            ' These shared values record the choice for code outside this control, with "Privat"
            ' and "Patient" as the only values set here.
            PrivatArchivGlobal = True
            CurrentArchiv = "Privat"

        ElseIf CType(Tab.SelectedTabPage, Elegant.Ui.TabPage).TabIndex = 0 Then
            RaiseEvent TabChanged(False)
            CurrentArchiv = "Patient"
            PrivatArchivGlobal = False
        End If
    End Sub


    Private Sub cboPrivatKategorie_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrivatKategorie.SelectedIndexChanged
        If Me.DesignMode = True Then Exit Sub
        ' As with the archive combo, a cleared selection is ignored.
        If cboPrivatKategorie.SelectedIndex < 0 Then Exit Sub


        For Each frmTemp As Form In My.Application.OpenForms
            If frmTemp.Name = "frmArchiv" Then
                ' Selecting a category passes both the archive and the category, which narrows the
                ' view in any open frmArchiv.
                frmArchiv.ucArchiv.LoadPrivatArchiv(cboPrivatArchiv.Text, cboPrivatKategorie.Text)
            End If
        Next
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Me.DesignMode = True Then Exit Sub
        ' The search dialog blocks until it is closed. LoadPat then refreshes the fields only if
        ' CurrentPatNr now differs from the displayed number.
        frmPatientensuche.ShowDialog()
        LoadPat()
    End Sub

    Public Sub SelectTab(MyTab As MyTabPage)
        If Me.DesignMode = True Then Exit Sub
        ' A value of 0 selects the first tab and anything else selects the last tab, which matches
        ' the two MyTabPage values.
        If MyTab = 0 Then
            Tab.SelectFirstTab()
        Else
            Tab.SelectLastTab()
        End If
    End Sub

    Private Sub txtKdNr_TextChanged(sender As Object, e As EventArgs) Handles txtKdNr.TextChanged

    End Sub

End Class
