' Each time the form becomes visible, it is filled from the archive list, and only the file number
' is kept for saving. The save handler picks the table from Tag, updates the three fields and
' writes the log entry on the same connection. The form closes only when both statements
' succeeded.
Imports MySql.Data.MySqlClient

''' <summary>
''' Ändert Datum, Beschriftung und Notiz des in frmArchiv markierten Objekts. Tag "Privat" wählt
''' die Tabelle Privat des Mandanten, sonst die Tabelle Data des aktuellen Patienten (letzte Ziffer
''' von CurrentPatNr). Jede Änderung wird in seldelin_z.Protokoll vermerkt; der Aufrufer lädt das
''' Archiv danach neu.
''' </summary>
Public Class frmDokuBearbeiten

    ''' <summary>
    ''' File number of the object being edited; 0 means nothing was selected when the form was
    ''' shown.
    ''' </summary>
    Private FileNr As Integer

    Private Sub frmDokuBearbeiten_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Die Standardinstanz wird mehrmals gezeigt, deshalb wird bei jedem Anzeigen neu gelesen.
        If Not Me.Visible Then Exit Sub
        FileNr = 0
        If frmArchiv.ucArchiv.lv.SelectedItems.Count = 0 Then Exit Sub
        With frmArchiv.ucArchiv.lv.SelectedItems(0)
            FileNr = CInt(.SubItems(1).Text)
            ' A date column that does not parse, such as an empty one, falls back to today instead
            ' of raising an error.
            dtDatum.Value = If(IsDate(.SubItems(2).Text), CDate(.SubItems(2).Text), Date.Today)
            txtBeschreibung.Text = .SubItems(3).Text
            txtNotiz.Text = .SubItems(4).Text
        End With
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' This checks the value captured when the form appeared, not the current list selection.
        If FileNr = 0 Then
            MsgBox("Bitte markieren Sie zuerst ein Objekt im Archiv...")
            Exit Sub
        End If

        Dim Tabelle As String
        ' CStr of an unset Tag gives "", so a caller that sets no tag edits the patient table, for
        ' patient 1234 the table Data4.
        If CStr(Me.Tag) = "Privat" Then
            Tabelle = "seldelin_" & dbMandant & ".Privat"
        Else
            Tabelle = "seldelin_" & dbMandant & ".Data" & Strings.Right(CurrentPatNr, 1)
        End If

        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("UPDATE " & Tabelle & " SET Datum=?Datum, Beschreibung=?Beschreibung, Notiz=?Notiz WHERE FileNr=?FileNr", Verbindung)
                ' Only the date part is stored; the time the picker carries is discarded.
                Befehl.Parameters.AddWithValue("?Datum", dtDatum.Value.Date)
                Befehl.Parameters.AddWithValue("?Beschreibung", txtBeschreibung.Text)
                Befehl.Parameters.AddWithValue("?Notiz", txtNotiz.Text)
                Befehl.Parameters.AddWithValue("?FileNr", FileNr)
                Befehl.ExecuteNonQuery()

                ' The command is reused for the log, so the update parameters are cleared first.
                Befehl.Parameters.Clear()
                Befehl.CommandText = "INSERT INTO seldelin_z.Protokoll (BenutzerID, Benutzername, Datum, Aktion, Details) VALUES (?BenutzerID, ?Benutzername, ?Datum, ?Aktion, ?Details)"
                Befehl.Parameters.AddWithValue("?BenutzerID", LoginBenutzer(0))
                Befehl.Parameters.AddWithValue("?Benutzername", LoginBenutzer(1))
                Befehl.Parameters.AddWithValue("?Datum", DateTime.Now.ToString())
                Befehl.Parameters.AddWithValue("?Aktion", MDIform.ProtokollTyp.Dokumentation.ToString())
                Befehl.Parameters.AddWithValue("?Details", "Die Dokumentation des folgenden Objekts wurde geändert (" & Tabelle & "): " & vbCrLf & vbCrLf &
                                               "Objekt-ID: " & FileNr & vbCrLf & "Datum: " & dtDatum.Value.ToShortDateString() & vbCrLf &
                                               "Beschriftung: " & txtBeschreibung.Text & vbCrLf & "Notiz: " & txtNotiz.Text)
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmDokuBearbeiten.Speichern")
            ' On error the form stays open with the user's input.
            Exit Sub
        End Try

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
