' Lists and sends internal messages stored in seldelin_z.Chat, opening one MySQL connection per
' action. Recipients are either users, shown as "ID - name", or computers currently connected as
' the database user seldelin. The option buttons switch between these lists, and btnSenden turns
' each checked entry into one row. Messages for the logged-in user's ID or this computer's name
' load each time the form becomes visible, and again after one is opened or deleted.
Imports System.Net
Imports MySql.Data.MySqlClient

''' <summary>
''' Interne Nachrichten (seldelin_z.Chat). Registerkarte 0 listet die Nachrichten an den
''' angemeldeten Benutzer und an diesen Computer; ein Doppelklick öffnet sie in
''' frmChatMessageBox (gelesen, löschen, antworten). Registerkarte 1 schreibt eine neue Nachricht
''' an die angehakten Empfänger: SeldeLin-Benutzer als "BenutzerID - Benutzername" oder Computer.
''' </summary>
Public Class frmChat

    Public Sub New()
        InitializeComponent()
        ' Die Liste wird schon hier gefüllt: frmChatMessageBox sucht darin den Absender, bevor
        ' das Fenster zum ersten Mal angezeigt wird.
        BuiltEmpfängerListe()
    End Sub

    ''' <summary>
    ''' Füllt lstEmpfänger je nach Auswahl mit den SeldeLin-Benutzern oder mit den Computern, die
    ''' gerade mit der SeldeLin-Datenbank verbunden sind (dieser Computer immer).
    ''' </summary>
    Public Sub BuiltEmpfängerListe()
        ' The list is cleared first, so after a database error it stays empty and the error is
        ' only logged.
        lstEmpfänger.Items.Clear()
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                If optAnzeigeUser.Checked Then
                    Dim Befehl As New MySqlCommand("SELECT BenutzerID, Benutzername FROM seldelin_z.Benutzer ORDER BY Benutzername", Verbindung)
                    Using Leser As MySqlDataReader = Befehl.ExecuteReader()
                        While Leser.Read()
                            lstEmpfänger.Items.Add(Leser.GetValue(0).ToString() & " - " & Leser.GetString(1))
                        End While
                    End Using
                Else
                    ' This computer is added first, so it is always offered even without an open
                    ' connection of its own.
                    Dim Computer As New List(Of String) From {My.Computer.Name}
                    ' SUBSTRING_INDEX keeps the part before the first colon, so a HOST value of
                    ' the form host:port yields just the host. DISTINCT removes hosts repeated by
                    ' several connections.
                    Dim Befehl As New MySqlCommand("SELECT DISTINCT SUBSTRING_INDEX(HOST, ':', 1) FROM information_schema.PROCESSLIST WHERE USER=@Benutzer", Verbindung)
                    Befehl.Parameters.AddWithValue("@Benutzer", "seldelin")
                    Using Leser As MySqlDataReader = Befehl.ExecuteReader()
                        While Leser.Read()
                            Dim Name As String = ComputerName(Leser.GetString(0))
                            ' Names are compared case-insensitively, so hosts resolving to the
                            ' same machine name appear once; the final list is sorted the same
                            ' way.
                            If Not Computer.Exists(Function(c) String.Equals(c, Name, StringComparison.OrdinalIgnoreCase)) Then Computer.Add(Name)
                        End While
                    End Using
                    Computer.Sort(StringComparer.OrdinalIgnoreCase)
                    lstEmpfänger.Items.AddRange(Computer.ToArray())
                End If
            End Using
        Catch ex As Exception
            LogFile(ex, False, "frmChat.BuiltEmpfängerListe")
        End Try
    End Sub

    ''' <summary>Der Rechnername zu einem Host der Prozessliste, ohne Domäne.</summary>
    Private Function ComputerName(ByVal Host As String) As String
        ' Loopback hosts mean this computer. Others are resolved by DNS and cut at the first dot,
        ' so "pc12.example.local" gives "pc12"; a failed lookup keeps the host text unchanged.
        If Host = "" OrElse Host = "localhost" OrElse Host = "127.0.0.1" OrElse Host = "::1" Then Return My.Computer.Name
        Try
            Return Dns.GetHostEntry(Host).HostName.Split("."c)(0)
        Catch ex As Exception
            Return Host
        End Try
    End Function

    ''' <summary>Lädt die Nachrichten an den angemeldeten Benutzer und an diesen Computer.</summary>
    Private Sub LadeNachrichten()
        Dim Nachrichten As New DataTable
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                ' Matches messages by numeric user ID or by this computer's name, newest first by
                ' Index. The data adapter opens and closes the connection itself.
                Dim Adapter As New MySqlDataAdapter("SELECT `Index`, SenderName AS Absender, Nachricht, Gelesen FROM seldelin_z.Chat " &
                                                    "WHERE EmfpängerID=@BenutzerID OR EmpfängerName=@Computer ORDER BY `Index` DESC", Verbindung)
                Adapter.SelectCommand.Parameters.AddWithValue("@BenutzerID", Val(LoginBenutzer(0)))
                Adapter.SelectCommand.Parameters.AddWithValue("@Computer", My.Computer.Name)
                Adapter.Fill(Nachrichten)
            End Using
        Catch ex As Exception
            LogFile(ex, False, "frmChat.LadeNachrichten")
            ' On error the grid keeps its previous content.
            Exit Sub
        End Try
        Grid.DataSource = Nachrichten
        ' Index and Gelesen are hidden but stay in the bound table for the double-click, the
        ' delete and the bold marking below.
        Grid.Columns("Index").Visible = False
        Grid.Columns("Gelesen").Visible = False
        Grid.Columns("Absender").Width = 150
        Grid.Columns("Nachricht").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Ungelesene Nachrichten sind fett.
        For Each Zeile As DataGridViewRow In Grid.Rows
            ' A Gelesen value that Val reads as 0, including an empty or DBNull cell, marks the
            ' row as unread in bold.
            If Val(Zeile.Cells("Gelesen").Value.ToString()) = 0 Then Zeile.DefaultCellStyle.Font = New Font(Grid.Font, FontStyle.Bold)
        Next
    End Sub

    Private Sub frmChat_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Reloads every time the form becomes visible, not only the first time.
        If Me.Visible Then LadeNachrichten()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when this option is checked and when it is unchecked, so switching
    ''' either way rebuilds the list.
    ''' </summary>
    Private Sub optAnzeigeComputer_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAnzeigeComputer.CheckedChanged
        BuiltEmpfängerListe()
    End Sub

    Private Sub btnSenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSenden.Click
        If Trim(txtNachricht.Text) = "" Then
            MsgBox("Bitte geben Sie eine Nachricht ein.")
            Exit Sub
        End If
        If lstEmpfänger.CheckedItems.Count = 0 Then
            MsgBox("Bitte wählen Sie mindestens einen Empfänger aus.")
            Exit Sub
        End If

        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                ' One command is reused for all recipients, with its parameters cleared each time;
                ' rows written before a failure stay in the table.
                Dim Befehl As New MySqlCommand("INSERT INTO seldelin_z.Chat (SenderID, SenderName, EmfpängerID, EmpfängerName, Nachricht, Priorität, Anzeige, Gelesen, Archiviert) " &
                                               "VALUES (@SenderID, @SenderName, @EmpfaengerID, @EmpfaengerName, @Nachricht, 0, @Anzeige, 0, 0)", Verbindung)
                For Each Empfänger As String In lstEmpfänger.CheckedItems
                    Befehl.Parameters.Clear()
                    Befehl.Parameters.AddWithValue("@SenderID", Val(LoginBenutzer(0)))
                    If optAnzeigeUser.Checked Then
                        ' "BenutzerID - Benutzername": der Absender ist der angemeldete Benutzer.
                        Befehl.Parameters.AddWithValue("@SenderName", LoginBenutzer(1))
                        ' Val reads the leading number of "12 - Anna" as 12. Mid starts two
                        ' characters after the first dash, at position 6, giving "Anna".
                        Befehl.Parameters.AddWithValue("@EmpfaengerID", CInt(Val(Empfänger)))
                        Befehl.Parameters.AddWithValue("@EmpfaengerName", Mid(Empfänger, InStr(Empfänger, "-") + 2))
                    Else
                        ' An einen Computer: Absender ist dieser Computer, damit die Antwort ihn findet.
                        Befehl.Parameters.AddWithValue("@SenderName", My.Computer.Name)
                        ' Computer messages carry no recipient ID and are found only by
                        ' EmpfängerName.
                        Befehl.Parameters.AddWithValue("@EmpfaengerID", DBNull.Value)
                        Befehl.Parameters.AddWithValue("@EmpfaengerName", Empfänger)
                    End If
                    Befehl.Parameters.AddWithValue("@Nachricht", txtNachricht.Text)
                    Befehl.Parameters.AddWithValue("@Anzeige", If(chkAnzeigen.Checked, 1, 0))
                    Befehl.ExecuteNonQuery()
                Next
            End Using
        Catch ex As Exception
            ' On failure the form stays open with the text and the checked recipients intact.
            LogFile(ex, True, "frmChat.Senden")
            Exit Sub
        End Try

        ' The text and checks are reset and the form closed only after every insert succeeded.
        txtNachricht.Clear()
        For i As Integer = 0 To lstEmpfänger.Items.Count - 1
            lstEmpfänger.SetItemChecked(i, False)
        Next
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' A double-click on the header row, index -1, is ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' The form is hidden first because ShowDialog cannot be called on a form that is already
        ' visible; Tag passes the message's Index to frmChatMessageBox.
        frmChatMessageBox.Visible = False
        frmChatMessageBox.Tag = Grid.Rows(e.RowIndex).Cells("Index").Value.ToString()
        frmChatMessageBox.txtAbsender.Text = Grid.Rows(e.RowIndex).Cells("Absender").Value.ToString()
        frmChatMessageBox.txtNachricht.Text = Grid.Rows(e.RowIndex).Cells("Nachricht").Value.ToString()
        frmChatMessageBox.ShowDialog()
        frmChatMessageBox.Close()
        ' Reloads afterwards so that reading, deleting or answering in the message box shows up in
        ' the list.
        LadeNachrichten()
    End Sub

    Private Sub btnLöschen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLöschen.Click
        If Grid.SelectedRows.Count = 0 Then Exit Sub
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("DELETE FROM seldelin_z.Chat WHERE `Index`=@Index", Verbindung)
                ' Only the first selected row is deleted, and the list is reloaded even when the
                ' delete failed.
                Befehl.Parameters.AddWithValue("@Index", CInt(Grid.SelectedRows(0).Cells("Index").Value))
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmChat.Löschen")
        End Try
        LadeNachrichten()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
