' The rule list is kept in a DataTable bound to lstRegeln. Selecting a rule copies its columns
' into the text boxes and mailbox checks. txtTitel.Tag carries the rule's Index, so saving knows
' whether to insert or update. After a successful save or delete, the list is read again, a saved
' rule is reselected, and LoadOCRKonfig is called.
Imports MySql.Data.MySqlClient

''' <summary>
''' Die Regeln der OCR-Dokumentenerkennung (seldelin_z.ScannerOCR), wie OCR_Erkennedaten sie
''' liest: ein Brief gehört zur ersten Regel, deren Erkennungstext im oberen Drittel der ersten
''' Seite steht. Patient und Geburtsdatum werden aus einem Bereich gelesen, Briefdatum,
''' Beschriftung und Notiz aus einem Bereich oder als fester Wert übernommen. Ein Bereich wird als
''' "ox:links:oben:breite:höhe:xo" (Bildpunkte) geschrieben. Nach dem Speichern oder Löschen
''' gilt die Liste sofort (dt_OCRKonfig).
''' </summary>
Public Class frmOCRKonfig

    ''' <summary>
    ''' LadeRegeln replaces this table as a whole; it stays the data source of lstRegeln.
    ''' </summary>
    Private Regeln As New DataTable

    Private Sub frmOCRKonfig_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cboPostfach.Items.Clear()
        For i As Integer = 0 To PostfachBenutzer.Length - 1
            ' PostfachBenutzer is read up to its first empty entry, so later slots are ignored;
            ' each mailbox is added unchecked.
            If PostfachBenutzer(i) = "" Then Exit For
            cboPostfach.Items.Add(PostfachBenutzer(i), False)
        Next
        LadeRegeln()
    End Sub

    ''' <summary>
    ''' Auswahl is the Index of the rule to select after loading; 0 selects none explicitly.
    ''' </summary>
    Private Sub LadeRegeln(Optional ByVal Auswahl As Integer = 0)
        Dim Tabelle As New DataTable
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Dim Adapter As New MySqlDataAdapter("SELECT * FROM seldelin_z.ScannerOCR ORDER BY `Index`", Verbindung)
                Adapter.Fill(Tabelle)
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmOCRKonfig.LadeRegeln")
            Exit Sub
        End Try
        ' The field is replaced only after a complete read; on error the previous rules stay
        ' bound.
        Regeln = Tabelle
        ' Display and value members are set before the data source, so the binding uses Titel and
        ' Index from the start.
        lstRegeln.DisplayMember = "Titel"
        lstRegeln.ValueMember = "Index"
        lstRegeln.DataSource = Regeln
        If Regeln.Rows.Count = 0 Then
            ' With no rules left, the edit fields are cleared here, since no row could fill them.
            Leeren()
        ElseIf Auswahl <> 0 Then
            lstRegeln.SelectedValue = Auswahl
        End If
    End Sub

    Private Sub lstRegeln_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstRegeln.SelectedIndexChanged
        Dim Zeile As DataRowView = TryCast(lstRegeln.SelectedItem, DataRowView)
        ' While the list is being rebound or after ClearSelected there is no row, and the fields
        ' are left as they are.
        If Zeile Is Nothing Then Exit Sub
        ' The Index in Tag marks the shown rule as existing; Leeren sets it to Nothing for a new
        ' one.
        txtTitel.Tag = Zeile("Index")
        txtTitel.Text = Zeile("Titel").ToString()
        txtErkennung.Text = Zeile("Erkennung1").ToString()
        txtPatient.Text = Zeile("PatStart").ToString()
        txtGebDat.Text = Zeile("GebDat").ToString()
        txtDatum.Text = Zeile("Datum").ToString()
        txtBeschriftung.Text = Zeile("Beschriftung").ToString()
        txtNotiz.Text = Zeile("Notiz").ToString()
        ' Mailboxes are stored joined by "~": "A~B" checks exactly the boxes named A and B, and an
        ' empty value checks none, because the load step adds no box with an empty name.
        Dim Postfächer() As String = Split(Zeile("Postfächer").ToString(), "~")
        For i As Integer = 0 To cboPostfach.Items.Count - 1
            cboPostfach.SetItemChecked(i, Postfächer.Contains(cboPostfach.Items(i).ToString()))
        Next
    End Sub

    Private Sub Leeren()
        txtTitel.Tag = Nothing
        For Each Feld As TextBox In {txtTitel, txtErkennung, txtPatient, txtGebDat, txtDatum, txtBeschriftung, txtNotiz}
            Feld.Text = ""
        Next
        For i As Integer = 0 To cboPostfach.Items.Count - 1
            cboPostfach.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub btnNeu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNeu.Click
        ' Clearing the selection before Leeren means no row stays highlighted while a new rule is
        ' entered.
        lstRegeln.ClearSelected()
        Leeren()
        txtTitel.Focus()
    End Sub

    Private Sub btnSpeichern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSpeichern.Click
        ' Or evaluates both tests, and either empty value stops the save.
        If Trim(txtTitel.Text) = "" Or Trim(txtErkennung.Text) = "" Then
            MsgBox("Bitte geben Sie einen Titel und den Text an, an dem der Brief erkannt wird.")
            Exit Sub
        End If
        ' Tag set to Nothing means a new rule, and Index 0 selects the INSERT.
        Dim Index As Integer = If(txtTitel.Tag Is Nothing, 0, CInt(txtTitel.Tag))
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("", Verbindung)
                If Index = 0 Then
                    Befehl.CommandText = "INSERT INTO seldelin_z.ScannerOCR (Titel, Erkennung1, PatStart, GebDat, Datum, Beschriftung, Notiz, `Postfächer`) " &
                                         "VALUES (?Titel, ?Erkennung1, ?PatStart, ?GebDat, ?Datum, ?Beschriftung, ?Notiz, ?Postfaecher)"
                Else
                    Befehl.CommandText = "UPDATE seldelin_z.ScannerOCR SET Titel=?Titel, Erkennung1=?Erkennung1, PatStart=?PatStart, GebDat=?GebDat, Datum=?Datum, " &
                                         "Beschriftung=?Beschriftung, Notiz=?Notiz, `Postfächer`=?Postfaecher WHERE `Index`=?Index"
                    Befehl.Parameters.AddWithValue("?Index", Index)
                End If
                Befehl.Parameters.AddWithValue("?Titel", txtTitel.Text)
                Befehl.Parameters.AddWithValue("?Erkennung1", txtErkennung.Text)
                Befehl.Parameters.AddWithValue("?PatStart", txtPatient.Text)
                Befehl.Parameters.AddWithValue("?GebDat", txtGebDat.Text)
                Befehl.Parameters.AddWithValue("?Datum", txtDatum.Text)
                Befehl.Parameters.AddWithValue("?Beschriftung", txtBeschriftung.Text)
                Befehl.Parameters.AddWithValue("?Notiz", txtNotiz.Text)
                ' The checked mailboxes are joined in list order with "~", the form that
                ' lstRegeln_SelectedIndexChanged splits again.
                Befehl.Parameters.AddWithValue("?Postfaecher", String.Join("~", cboPostfach.CheckedItems.Cast(Of Object).Select(Function(p) p.ToString())))
                Befehl.ExecuteNonQuery()
                ' For a new rule the generated key is taken, so LadeRegeln can select the rule
                ' just saved.
                If Index = 0 Then Index = CInt(Befehl.LastInsertedId)
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmOCRKonfig.Speichern")
            Exit Sub
        End Try
        LadeRegeln(Index)
        LoadOCRKonfig()
    End Sub

    Private Sub btnLöschen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLöschen.Click
        ' Without a shown rule there is nothing to delete.
        If txtTitel.Tag Is Nothing Then Exit Sub
        If MsgBox("Möchten Sie die Regel """ & txtTitel.Text & """ wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "SeldeLin") <> MsgBoxResult.Yes Then Exit Sub
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("DELETE FROM seldelin_z.ScannerOCR WHERE `Index`=?Index", Verbindung)
                Befehl.Parameters.AddWithValue("?Index", CInt(txtTitel.Tag))
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmOCRKonfig.Löschen")
            Exit Sub
        End Try
        ' Called without Auswahl, so no rule is selected explicitly after the deletion.
        LadeRegeln()
        LoadOCRKonfig()
    End Sub

    Private Sub btnSchließen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSchließen.Click
        Me.Close()
    End Sub

End Class
