''' <summary>
''' Sucht einen Patienten in der Patientenliste des Praxissystems (dt_ELPatDaten) nach Nummer,
''' Name, Vorname oder Geburtsdatum. Mit OK oder Doppelklick wird er der aktuelle Patient
''' (CurrentPatNr, Patient1); Abbrechen lässt den aktuellen Patienten, wie er ist.
''' </summary>
Public Class frmPatientensuche

    Private Patienten As DataView

    Private Sub frmPatientensuche_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Die Liste kann sich seit dem letzten Öffnen geändert haben (GDT, Abgleich).
        Patienten = New DataView(dt_ELPatDaten)
        Grid.DataSource = Patienten
        Filtern()
        txtSuche.Focus()
    End Sub

    Private Sub txtSuche_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSuche.TextChanged
        Filtern()
    End Sub

    ''' <summary>
    ''' Jedes Wort der Suche muss am Anfang der Nummer, des Namens, des Vornamens oder des
    ''' Geburtsdatums (Spalten 0, 2, 1 und 6) stehen.
    ''' </summary>
    Private Sub Filtern()
        If Patienten Is Nothing OrElse dt_ELPatDaten.Columns.Count < 7 Then Exit Sub
        Dim Spalten() As String = {dt_ELPatDaten.Columns(0).ColumnName, dt_ELPatDaten.Columns(2).ColumnName, dt_ELPatDaten.Columns(1).ColumnName, dt_ELPatDaten.Columns(6).ColumnName}
        Dim Bedingungen As New List(Of String)
        For Each Wort As String In txtSuche.Text.Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim Muster As String = FilterLike(Wort)
            Bedingungen.Add("(" & String.Join(" OR ", Spalten.Select(Function(s) "CONVERT([" & s & "], 'System.String') LIKE '" & Muster & "*'")) & ")")
        Next
        Patienten.RowFilter = String.Join(" AND ", Bedingungen)
    End Sub

    ''' <summary>Setzt die Platzhalter von LIKE in Klammern und verdoppelt Hochkommas.</summary>
    Private Function FilterLike(ByVal Wert As String) As String
        Dim Ergebnis As String = ""
        For Each Zeichen As Char In Wert
            Select Case Zeichen
                Case "*"c, "%"c, "["c, "]"c
                    Ergebnis &= "[" & Zeichen & "]"
                Case "'"c
                    Ergebnis &= "''"
                Case Else
                    Ergebnis &= Zeichen
            End Select
        Next
        Return Ergebnis
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If Grid.CurrentRow Is Nothing Then
            MsgBox("Bitte wählen Sie einen Patienten aus.")
            Exit Sub
        End If
        ChangePat(CInt(Val(Grid.CurrentRow.Cells(0).Value.ToString())))
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        btnOK_Click(sender, e)
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

End Class
