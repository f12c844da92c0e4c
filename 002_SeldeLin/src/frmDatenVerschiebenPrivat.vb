' Maintains the archive and category names stored in PrivatKonfigArchiv and
' PrivatKonfigKategorien, then files the currently selected private record under a chosen archive,
' category and rights value. On load the archive combo is filled, and picking an archive fills the
' category combo through LoadKategorieListe. Each add, edit or delete handler opens its own
' connection through OeffneSeldeLinDatenbankVerbindung inside a Using block, runs one
' parameterized statement, and then reloads the affected list. The combo texts act as the keys for
' every statement, so they must be read before a reload clears them. Button2 writes the choice to
' the Privat row whose FileNr is taken from the list view on frmArchiv.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Public Class frmDatenVerschiebenPrivat

    ''' <summary>
    ''' Asks for a new archive name and whether full rights are needed, inserts the row, then
    ''' refreshes the archive list and empties the category list because no archive is selected
    ''' after the reload.
    ''' </summary>
    Private Sub btnAddArchiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddArchiv.Click

        Dim strSQL As String
        Dim strArchiv As String
        Dim iRechte As Integer
        Dim myCmd As New MySqlCommand

        'Benutzer nach Archiv fragen
        strArchiv = InputBox("Bitte geben Sie einen Namen für das neue Archiv an.", "SeldeLin", "")

        ' InputBox returns an empty string both on Cancel and on an empty entry, so either one
        ' leaves without touching the database.
        If Not strArchiv = "" Then

            If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SeldeLin") = MsgBoxResult.Yes Then
                ' iRechte starts at the Integer default 0, so only a Yes stores 1; No stores 0.
                iRechte = 1
            End If

            'Archiv anlegen
            Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()
                mySQLConn.Open()

                ' Only the values are passed as parameters; the schema name is concatenated from
                ' "seldelin_" and dbMandant, so dbMandant "01" gives
                ' seldelin_01.PrivatKonfigArchiv.
                strSQL = "INSERT INTO " & "seldelin_" & dbMandant & ".PrivatKonfigArchiv " & "" _
                                & "(ArchivName, Rechte)" _
                                & " VALUES (?ArchivName, ?Rechte)"

                myCmd.Connection = mySQLConn
                myCmd.CommandText = strSQL
                myCmd.Parameters.AddWithValue("?ArchivName", strArchiv)
                myCmd.Parameters.AddWithValue("?Rechte", iRechte)
                myCmd.ExecuteNonQuery()
                myCmd.Parameters.Clear()

                'Archiv Liste neu laden
                Call LoadArchivListe()

                'Kategorien Liste leeren
                cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
                ' The style is switched to DropDown for the clear and back to DropDownList so that
                ' afterwards only listed entries can be picked.
                cboPrivatKategorie.Items.Clear()
                cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList

            End Using

            ' Shown after the Using block, so it is reached only if the open, the insert and the
            ' reload raised no exception.
            MsgBox("Archiv wurde angelegt...")

        End If

    End Sub

    ''' <summary>
    ''' Refills cboPrivatArchiv with every ArchivName row. On Error Resume Next makes any failure
    ''' here, such as a failed open or query, continue silently with the next line instead of
    ''' reaching the caller.
    ''' </summary>
    Private Sub LoadArchivListe()

        Dim strSQL As String
        Dim myCmd As New MySql.Data.MySqlClient.MySqlCommand

        On Error Resume Next

        'Combobox leeren
        cboPrivatArchiv.DropDownStyle = ComboBoxStyle.DropDown
        cboPrivatArchiv.Items.Clear()

        Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()

            mySQLConn.Open()

            myCmd.Connection = mySQLConn
            strSQL = "SELECT ArchivName FROM " & "seldelin_" & dbMandant & ".PrivatKonfigArchiv"
            myCmd.CommandText = strSQL
            Dim reader99 As MySqlDataReader = myCmd.ExecuteReader()
            ' The first row is read before the HasRows test and added in the Else branch, and the
            ' While loop then continues from the second row; rows A, B, C add A here, then B and C
            ' in the loop.
            reader99.Read()

            ' --- Record vorhanden? ---
            If reader99.HasRows = 0 Then
                ' --- Kein Record vorhanden ---
                reader99.Close()

                cboPrivatArchiv.DropDownStyle = ComboBoxStyle.DropDownList
                Exit Sub
            Else
                ' --- Ja Record ist vorhanden ---
                cboPrivatArchiv.Items.Add(reader99.GetString(0))
            End If

            While reader99.Read()
                cboPrivatArchiv.Items.Add(reader99.GetString(0))
            End While

            reader99.Close()

            ' The style is restored to DropDownList only after all names are added.
            cboPrivatArchiv.DropDownStyle = ComboBoxStyle.DropDownList

        End Using

    End Sub

    ''' <summary>
    ''' Renames the archive currently shown in cboPrivatArchiv and sets its rights anew; the old
    ''' name in the combo text is the WHERE key.
    ''' </summary>
    Private Sub btnEditArchiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditArchiv.Click

        Dim strSQL As String
        Dim strArchiv As String
        Dim iRechte As Integer
        Dim myCmd As New MySqlCommand

        If Not cboPrivatArchiv.Text = "" Then

            'Benutzer nach Archiv fragen
            strArchiv = InputBox("Bitte geben Sie einen neuen Namen für das Archiv an.", "SeldeLin", "")

            If Not strArchiv = "" Then

                ' Rights are asked again on every edit, so answering No resets a stored 1 to 0.
                If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SeldeLin") = MsgBoxResult.Yes Then
                    iRechte = 1
                End If

                'Archiv ändern
                Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()
                    mySQLConn.Open()

                    strSQL = "UPDATE " & "seldelin_" & dbMandant & ".PrivatKonfigArchiv " & "" _
                                    & "SET ArchivName=?ArchivName, " _
                                    & "Rechte=?Rechte " & _
                                     "WHERE ArchivName=?AlterArchivName"

                    myCmd.Connection = mySQLConn
                    myCmd.CommandText = strSQL
                    myCmd.Parameters.AddWithValue("?ArchivName", strArchiv)
                    myCmd.Parameters.AddWithValue("?Rechte", iRechte)
                    ' The old name is read from the combo before LoadArchivListe clears and
                    ' refills it below.
                    myCmd.Parameters.AddWithValue("?AlterArchivName", cboPrivatArchiv.Text)
                    myCmd.ExecuteNonQuery()
                    myCmd.Parameters.Clear()

                    'Archiv Liste neu laden
                    Call LoadArchivListe()

                    'Kategorien Liste leeren
                    cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
                    cboPrivatKategorie.Items.Clear()
                    cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList

                End Using

                MsgBox("Archiv wurde geändert...")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes the shown archive and then every category row carrying the same ArchivName, both on
    ''' one connection.
    ''' </summary>
    Private Sub btnDeleteArchiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteArchiv.Click

        Dim strSQL As String
        Dim myCmd As New MySqlCommand

        If Not cboPrivatArchiv.Text = "" Then

            ' Only an explicit No aborts; the Critical flag just changes the icon of the Yes/No
            ' box.
            If MsgBox("W A R N U N G ! -- Möchten Sie das Archiv wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "SeldeLin") = MsgBoxResult.No Then
                Exit Sub
            End If

            Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()
                mySQLConn.Open()

                'Löschroutine Archiv
                strSQL = "DELETE FROM " & "seldelin_" & dbMandant & ".PrivatKonfigArchiv " & "" & "WHERE ArchivName=?ArchivName"

                myCmd.Connection = mySQLConn
                myCmd.CommandText = strSQL
                ' The combo text is read here, before LoadArchivListe empties the list.
                myCmd.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
                myCmd.ExecuteNonQuery()
                ' Clearing is needed because the same command is reused below with the same
                ' ?ArchivName parameter, which would otherwise be added twice.
                myCmd.Parameters.Clear()

                'Löschroutine Archivkategorien
                strSQL = "DELETE FROM " & "seldelin_" & dbMandant & ".PrivatKonfigKategorien " & "" & "WHERE ArchivName=?ArchivName"

                myCmd.Connection = mySQLConn
                myCmd.CommandText = strSQL
                myCmd.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
                myCmd.ExecuteNonQuery()
                myCmd.Parameters.Clear()

                Call LoadArchivListe()

                cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
                cboPrivatKategorie.Items.Clear()
                cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList

            End Using

            MsgBox("Archiv wurde gelöscht...")

        End If

    End Sub

    ''' <summary>
    ''' Adds a category under the archive shown in cboPrivatArchiv; nothing happens when no archive
    ''' text is present or the name prompt returns empty.
    ''' </summary>
    Private Sub btnAddKategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddKategorie.Click

        Dim strSQL As String
        Dim strKategorie As String
        Dim iRechte As Integer
        Dim myCmd As New MySqlCommand

        If Not cboPrivatArchiv.Text = "" Then

            'Benutzer nach Kategorie fragen
            strKategorie = InputBox("Bitte geben Sie einen Namen für die neue Kategorie an.", "SeldeLin", "")

            If Not strKategorie = "" Then

                If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SeldeLin") = MsgBoxResult.Yes Then
                    iRechte = 1
                End If

                'Kategorie anlegen
                Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()
                    mySQLConn.Open()

                    strSQL = "INSERT INTO " & "seldelin_" & dbMandant & ".PrivatKonfigKategorien " & "" _
                                & "(ArchivName, KategorieName, Rechte)" _
                                & " VALUES (?ArchivName, ?KategorieName, ?Rechte)"

                    myCmd.Connection = mySQLConn
                    myCmd.CommandText = strSQL
                    myCmd.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
                    myCmd.Parameters.AddWithValue("?KategorieName", strKategorie)
                    myCmd.Parameters.AddWithValue("?Rechte", iRechte)
                    myCmd.ExecuteNonQuery()
                    myCmd.Parameters.Clear()

                End Using

                ' Called after the Using block has closed the connection; LoadKategorieListe opens
                ' its own connection and reloads categories for the still-selected archive.
                Call LoadKategorieListe()

                MsgBox("Kategorie wurde angelegt...")

            End If

        End If


    End Sub

    ''' <summary>
    ''' Renames the category shown in cboPrivatKategorie within the shown archive and resets its
    ''' rights from the Yes/No answer.
    ''' </summary>
    Private Sub btnEditKategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditKategorie.Click

        Dim strSQL As String
        Dim strKategorie As String
        Dim iRechte As Integer
        Dim myCmd As New MySqlCommand

        If Not cboPrivatArchiv.Text = "" Then

            'Benutzer nach Kategorie fragen
            strKategorie = InputBox("Bitte geben Sie einen neuen Namen für die Kategorie an.", "SeldeLin", "")

            If Not strKategorie = "" Then

                If MsgBox("Werden zum Anzeigen der Inhalte Vollzugriffsrechte benötigt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SeldeLin") = MsgBoxResult.Yes Then
                    iRechte = 1
                End If

                'Kategorie ändern
                Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()
                    mySQLConn.Open()

                    strSQL = "UPDATE " & "seldelin_" & dbMandant & ".PrivatKonfigKategorien " & "" _
                                & "SET KategorieName=?KategorieName, " _
                                & "Rechte=?Rechte " & _
                                 "WHERE ArchivName=?ArchivName" & " AND " & _
                                 "KategorieName=?AlterKategorieName"

                    myCmd.Connection = mySQLConn
                    myCmd.CommandText = strSQL
                    myCmd.Parameters.AddWithValue("?KategorieName", strKategorie)
                    myCmd.Parameters.AddWithValue("?Rechte", iRechte)
                    myCmd.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
                    ' Both keys come from the combo texts, so only rows matching that exact
                    ' archive and category pair are changed.
                    myCmd.Parameters.AddWithValue("?AlterKategorieName", cboPrivatKategorie.Text)
                    myCmd.ExecuteNonQuery()
                    myCmd.Parameters.Clear()

                End Using

                Call LoadKategorieListe()

                MsgBox("Kategorie wurde geändert...")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes the category shown in cboPrivatKategorie from the shown archive after a
    ''' confirmation; only the archive text is checked before the prompt.
    ''' </summary>
    Private Sub btnDeleteKategorie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteKategorie.Click

        Dim strSQL As String
        Dim myCmd As New MySqlCommand

        If Not cboPrivatArchiv.Text = "" Then

            If MsgBox("W A R N U N G ! -- Möchten Sie die Kategorie wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "SeldeLin") = MsgBoxResult.No Then
                Exit Sub
            End If

            Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()
                mySQLConn.Open()

                strSQL = "DELETE FROM " & "seldelin_" & dbMandant & ".PrivatKonfigKategorien " & "" & "WHERE ArchivName=?ArchivName" & " AND " & "KategorieName=?KategorieName"

                myCmd.Connection = mySQLConn
                myCmd.CommandText = strSQL
                myCmd.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
                myCmd.Parameters.AddWithValue("?KategorieName", cboPrivatKategorie.Text)
                myCmd.ExecuteNonQuery()
                myCmd.Parameters.Clear()

            End Using

            ' Reloaded after the connection is disposed; the deleted name disappears from the
            ' combo on this refill.
            Call LoadKategorieListe()

            MsgBox("Kategorie wurde gelöscht...")

        End If

    End Sub

    ''' <summary>
    ''' Refills cboPrivatKategorie with the categories of the archive in cboPrivatArchiv.Text. With
    ''' no archive text it does nothing, so the previous items remain. It has no On Error handler,
    ''' so failures reach the calling handler.
    ''' </summary>
    Private Sub LoadKategorieListe()

        Dim strSQL As String
        Dim myCmd As New MySql.Data.MySqlClient.MySqlCommand

        If Not cboPrivatArchiv.Text = "" Then

            cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDown
            cboPrivatKategorie.Items.Clear()

            Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()

                mySQLConn.Open()

                myCmd.Connection = mySQLConn
                strSQL = "SELECT KategorieName FROM " & "seldelin_" & dbMandant & ".PrivatKonfigKategorien" & " WHERE ArchivName=?ArchivName"
                myCmd.CommandText = strSQL
                myCmd.Parameters.AddWithValue("?ArchivName", cboPrivatArchiv.Text)
                Dim myReaderRow As MySqlDataReader = myCmd.ExecuteReader()
                ' The same first-row pattern as in LoadArchivListe: the first row is added in the
                ' Else branch, and the loop adds the rest.
                myReaderRow.Read()

                ' --- Record vorhanden? ---
                If myReaderRow.HasRows = 0 Then
                    ' --- Kein Record vorhanden ---
                    myReaderRow.Close()

                    cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList
                    ' Leaving early also returns the style to DropDownList, so the empty combo
                    ' stays select-only.
                    Exit Sub
                Else
                    ' --- Ja Record ist vorhanden ---
                    cboPrivatKategorie.Items.Add(myReaderRow.GetString(0))
                End If

                While myReaderRow.Read()
                    cboPrivatKategorie.Items.Add(myReaderRow.GetString(0))
                End While

                myReaderRow.Close()

            End Using

            ' The style is restored only after the Using block has closed the reader's connection.
            cboPrivatKategorie.DropDownStyle = ComboBoxStyle.DropDownList

        End If

    End Sub

    ''' <summary>
    ''' Fills the archive list when the form loads; categories appear only once an archive is
    ''' selected.
    ''' </summary>
    Private Sub frmDatenVerschiebenPrivat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call LoadArchivListe()

        'Rechte Combobox
        cboPrivatRechte.SelectedIndex = 0


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the chosen archive, category and rights to one Privat row and closes the form; it
    ''' stops with a message when no archive is chosen.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim strSQL As String
        Dim myCmd As New MySqlCommand

        'Auswahl prüfen
        If cboPrivatArchiv.Text = "" Then
            MsgBox("Bitte wählen Sie ein Archiv aus...")
            Exit Sub
        End If

        'OK dann Query speichern
        Using mySQLConn = OeffneSeldeLinDatenbankVerbindung()
            mySQLConn.Open()

            myCmd = New MySqlCommand

            'Update durchführen
            strSQL = "UPDATE " & "seldelin_" & dbMandant & ".Privat" & " SET Archiv=?Archiv, Kategorie=?Kategorie, Rechte=?Rechte" & " WHERE FileNr=" & CInt(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(1).Text)
            myCmd.Connection = mySQLConn
            myCmd.CommandText = strSQL
            myCmd.Parameters.AddWithValue("?Archiv", cboPrivatArchiv.Text)
            myCmd.Parameters.AddWithValue("?Kategorie", cboPrivatKategorie.Text)
            ' Rechte here is the text of cboPrivatRechte, not the 0 or 1 used for archives and
            ' categories.
            myCmd.Parameters.AddWithValue("?Rechte", cboPrivatRechte.Text)
            myCmd.ExecuteNonQuery()
            myCmd.Parameters.Clear()

        End Using

        ' Reached only when the update raised no exception, so a failed save leaves the form open.
        Me.Close()

    End Sub

    Private Sub cboPrivatArchiv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrivatArchiv.SelectedIndexChanged

        ' Each change of the selected archive reloads the category list for the new archive.
        Call LoadKategorieListe()

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
