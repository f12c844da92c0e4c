' Shows one chat message whose row index in seldelin_z.Chat is held in the form's Tag, and lets
' the user act on it. Cancel marks that row as read, the other button deletes it, and Reply passes
' the text and sender to frmChat before deleting the row. Each action opens its own connection and
' then closes the form.
Imports MySql.Data.MySqlClient

Public Class frmChatMessageBox

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Using DatenbankVerbindung As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
            DatenbankVerbindung.Open()

            ' Tag must hold a value CInt can convert, or an exception is raised before the update
            ' and the form stays open.
            Dim myCommand As New MySqlCommand("UPDATE seldelin_z.Chat SET Gelesen=1 WHERE `Index`=" & CInt(Me.Tag), DatenbankVerbindung)
            myCommand.ExecuteNonQuery()
        End Using

        Me.Close()

    End Sub
    
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Using DatenbankVerbindung As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
            DatenbankVerbindung.Open()

            Dim myCommand As New MySqlCommand("DELETE FROM seldelin_z.Chat WHERE `Index`=" & CInt(Me.Tag), DatenbankVerbindung)
            myCommand.ExecuteNonQuery()
        End Using

        Me.Close()

    End Sub

    Private Sub btnReply_Click(sender As Object, e As EventArgs) Handles btnReply.Click
        Me.Visible = False

        frmChat.Visible = False

        frmChat.TabControl1.SelectTab(1)

        frmChat.txtNachricht.Text = vbCrLf & vbCrLf & vbCrLf & "------------- Antwort auf Nachricht ---------------" & vbCrLf & txtNachricht.Text

        For i As Int32 = 0 To frmChat.lstEmpfänger.Items.Count - 1
            ' Compares the text after "- " in each entry with the sender, e.g. "PC01 - Meier"
            ' yields "Meier".
            If Mid(frmChat.lstEmpfänger.Items(i), InStr(frmChat.lstEmpfänger.Items(i), "-") + 2, Len(frmChat.lstEmpfänger.Items(i)) - InStr(frmChat.lstEmpfänger.Items(i), "-") - 1) = Trim(txtAbsender.Text) Then

                frmChat.lstEmpfänger.SetItemChecked(i, True)

                GoTo Abbruch

            End If
        Next

        ' When no entry matched, the list is rebuilt in computer display mode and searched again
        ' by whole entry.
        frmChat.optAnzeigeComputer.Checked = True

        frmChat.BuiltEmpfängerListe()

        Application.DoEvents()

        For i As Integer = 0 To frmChat.lstEmpfänger.Items.Count - 1
            If Trim(frmChat.lstEmpfänger.Items(i)) = Trim(txtAbsender.Text) Then

                frmChat.lstEmpfänger.SetItemChecked(i, True)

                Exit For

            End If
        Next

Abbruch:

        'Message anzeigen
        frmChat.Show()

        frmChat.txtNachricht.Focus()
        frmChat.txtNachricht.Select(0, 0)

        ' The row is deleted once the text is handed off, so the original is gone even if the
        ' reply is never sent.
        Using DatenbankVerbindung As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
            DatenbankVerbindung.Open()

            Dim myCommand As New MySqlCommand("DELETE FROM seldelin_z.Chat WHERE `Index`=" & CInt(Me.Tag), DatenbankVerbindung)
            myCommand.ExecuteNonQuery()
        End Using

        Me.Close()
    End Sub

    Private Sub frmChatMessageBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
