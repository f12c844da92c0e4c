' A dialog that changes the password of the user selected in the configuration form's grid. The
' confirm handler reads that user's stored password and checks it against the first text box. It
' then requires both new-password boxes to match and be non-empty, writes the new value, and
' returns to the configuration form.
Imports MySql.Data
Public Class frmPasswortaendern
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        'abbrechen
        Me.Close()
        frmKonfig.Visible = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles PwchOk.Click
        'Passwort ändern
        Dim passwort As String
        Dim _PW As String
        Dim ConnectionString As MySql.Data.MySqlClient.MySqlConnection

        ConnectionString = SeldeLin.Datenbank.OeffneSeldeLinDatenbankVerbindung

        Using ConnectionString
            Dim MySqlCommand As New MySql.Data.MySqlClient.MySqlCommand

            ConnectionString.Open()
            MySqlCommand.Connection = ConnectionString
            ' The user ID is the first cell of the grid's first selected row, so a row must be
            ' selected in frmKonfig before this runs.
            MySqlCommand.CommandText = "SELECT Passwort FROM seldelin_z.Benutzer where BenutzerID=" & CStr(CInt(frmKonfig.Grid1.Rows(frmKonfig.Grid1.SelectedRows(0).Index).Cells(0).Value))
            Dim MySQLDataReader As MySql.Data.MySqlClient.MySqlDataReader
            MySQLDataReader = MySqlCommand.ExecuteReader
            MySQLDataReader.Read()
            If MySQLDataReader.HasRows = True Then
                _PW = MySQLDataReader.GetString(0)
            End If

            If TextBox1.Text = _PW Then
                'Passwort eingeben 
                If TextBox2.Text = TextBox3.Text And TextBox2.Text <> "" And TextBox3.Text <> "" Then
                    passwort = TextBox2.Text
                    ' The ID goes through CInt, so a non-numeric cell throws here.
                    ExecuteSQLCommand("UPDATE seldelin_z.Benutzer SET Passwort=" & "'" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(passwort) & "'" & " WHERE BenutzerID=" & CStr(CInt(frmKonfig.Grid1.SelectedRows(0).Cells(0).Value)))
                    Me.Close()
                    frmKonfig.Visible = True
                Else
                    MsgBox(" Die eingebenen Passwörter stimmen nicht überein")
                End If
            Else
                MsgBox(" Das bisherige Passwort ist Falsch")
            End If

            ' This runs after every outcome, so the user list is reloaded even when the password
            ' was not changed.
            frmKonfig.LoadKonfigUserList()
        End Using

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Pwchabbrechen.Click
        'Abbrechen
        Me.Close()
        frmKonfig.Visible = True
    End Sub

End Class
