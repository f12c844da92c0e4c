' Deletes the logged-in user's account from the Benutzer table once the user has re-entered that
' account's password and confirmed the prompt. The account name and ID come from frmKonfig. They
' are shown when the form loads and used again for the query and the delete. BtnNein closes the
' form without changes.
Imports MySql.Data.MySqlClient
Public Class frmBenutzerkontoLöschen

    Private Sub BtnJa_Click(sender As Object, e As EventArgs) Handles BtnJa.Click


        Using Verbindung As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung

            'holen des Benutzerkennwort'
            Dim cmd As New MySqlCommand
            Dim mySQLReader As MySqlDataReader
            Dim PW As String

            ' An empty entry returns before the connection is opened, so no query runs.
            If TbPasswort.Text = "" Then
                MsgBox("Bitte geben Sie das Kennwort für das Benutzerkonto: '" & frmKonfig.Benutzer & "' ein!")
                Return
            End If

            Verbindung.Open()
            cmd.Connection = Verbindung

            cmd.CommandText = "SELECT Passwort FROM seldelin_z.Benutzer where BenutzerID=@BenutzerID"
            cmd.Parameters.AddWithValue("@BenutzerID", frmKonfig.BenutzerID)

            mySQLReader = cmd.ExecuteReader
            ' Only the first row is read; the lookup by BenutzerID expects at most one matching
            ' account.
            mySQLReader.Read()

            If mySQLReader.HasRows = True Then
                PW = mySQLReader.GetString(0)
            End If

            'prüfen ob das Eingegeben PW korrect ist'
            If PW = TbPasswort.Text Then
                ' The row is deleted only when the answer is Yes; No leaves the form open and
                ' nothing changed.
                If MsgBox("Möchten Sie wirklich den Benutzer '" & frmKonfig.Benutzer & "' löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SeldeLin") = MsgBoxResult.Yes Then
                    'wenn das PW passt den Datensatz löschen'
                    ExecuteSQLCommand("DELETE FROM seldelin_z.Benutzer WHERE BenutzerID=" & frmKonfig.BenutzerID)
                    ' The form closes only after the delete has been issued.
                    Me.Close()
                End If
            Else
                MsgBox("Das eingegebene Kennwort ist nicht korrekt!")
            End If

        End Using

    End Sub

    Private Sub BtnNein_Click(sender As Object, e As EventArgs) Handles BtnNein.Click

        Me.Close()

    End Sub

    Private Sub frmBenutzerkontoLöschen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Shows which account will be deleted before any password is entered.
        LbBenutzerkonto.Text = frmKonfig.Benutzer

    End Sub
End Class
