' Lists the protocol table in a grid, newest entry first by descending Index, and reloads it from
' the database both when the form opens and on every change of the search box. The search text
' goes in as one parameter wrapped in percent signs, so it matches anywhere in user name, action
' or details. An empty box becomes '%%', which matches any non-NULL value.
Imports MySql.Data.MySqlClient

''' <summary>
''' Liste der Einträge von seldelin_z.Protokoll (gelöschte, verschobene und neu dokumentierte
''' Archivobjekte), das neueste zuerst. Die Suche filtert Benutzer, Aktion und Details.
''' </summary>
Public Class frmProtokoll

    Private Sub frmProtokoll_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LadeProtokoll()
    End Sub

    Private Sub txtSuche_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSuche.TextChanged
        LadeProtokoll()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub LadeProtokoll()
        Dim Protokoll As New DataTable
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Dim Adapter As New MySqlDataAdapter("SELECT Datum, Benutzername AS Benutzer, Aktion, Details FROM seldelin_z.Protokoll " &
                                                    "WHERE Benutzername LIKE @Suche OR Aktion LIKE @Suche OR Details LIKE @Suche ORDER BY `Index` DESC", Verbindung)
                Adapter.SelectCommand.Parameters.AddWithValue("@Suche", "%" & txtSuche.Text & "%")
                Adapter.Fill(Protokoll)
            End Using
        Catch ex As Exception
            ' On an error the method leaves before binding, so the grid keeps whatever it showed
            ' last.
            LogFile(ex, True, "frmProtokoll.LadeProtokoll")
            Exit Sub
        End Try

        Grid.DataSource = Protokoll
        ' These column names are the aliases of the SELECT, so Benutzer only exists because
        ' Benutzername is renamed in the query; changing an alias there breaks these lookups.
        Grid.Columns("Datum").Width = 150
        Grid.Columns("Benutzer").Width = 120
        Grid.Columns("Aktion").Width = 110
        Grid.Columns("Details").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

End Class
