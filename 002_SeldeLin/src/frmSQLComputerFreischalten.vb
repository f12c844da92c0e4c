Imports MySql.Data.MySqlClient

''' <summary>
''' Gibt einem Client-PC der Praxis den Zugriff auf die SeldeLin-Datenbanken: der Datenbankbenutzer
''' seldelin erhält für diesen Computer dieselben Rechte wie am Server. Das geht nur am Server
''' selbst, angemeldet als Administrator (root) des MySQL-Servers.
''' </summary>
Public Class frmSQLComputerFreischalten

    Private Sub btnFreischalten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFreischalten.Click
        If Trim(txtComputer.Text) = "" Then
            MsgBox("Bitte geben Sie den Computernamen oder die IP-Adresse des Client-PCs an.")
            Exit Sub
        End If
        Try
            ' Benutzer und Computer gehen nicht als Parameter in CREATE USER und GRANT; die
            ' Befehle werden deshalb auf dem Server mit QUOTE zusammengesetzt.
            Dim Anmeldung As New MySqlConnectionStringBuilder With {.Server = "localhost", .UserID = "root", .Password = txtPasswort.Text, .AllowUserVariables = True}
            Using Verbindung As New MySqlConnection(Anmeldung.ConnectionString)
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("SET @Befehl = CONCAT('CREATE USER IF NOT EXISTS ''seldelin''@', QUOTE(?Computer), ' IDENTIFIED BY ', QUOTE(?Passwort)); " &
                                               "PREPARE Freischalten FROM @Befehl; EXECUTE Freischalten; " &
                                               "SET @Befehl = CONCAT('GRANT ALL PRIVILEGES ON `seldelin\\_%`.* TO ''seldelin''@', QUOTE(?Computer)); " &
                                               "PREPARE Freischalten FROM @Befehl; EXECUTE Freischalten; DEALLOCATE PREPARE Freischalten", Verbindung)
                Befehl.Parameters.AddWithValue("?Computer", Trim(txtComputer.Text))
                Befehl.Parameters.AddWithValue("?Passwort", "<PASSWORD>")
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As MySqlException
            MsgBox("Der Computer konnte nicht freigeschaltet werden: " & ex.Message & vbCrLf & "Die Freischaltung ist nur am SQL-Server selbst mit dem Kennwort des Datenbank-Administrators möglich.", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        Me.Close()
        frmStateOK.Show()
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

End Class
