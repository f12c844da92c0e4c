' Moves the object selected in frmArchiv's list to another patient. The click handler checks the
' input and the selection, then reads the file number and disk from the list row. With the same
' table digit it updates the row in place. Otherwise it copies the row into the target table,
' deletes the original and repoints the disk entry, all on one connection. A log entry follows,
' then a reload of the archive; a failure is logged and leaves the form open.
Imports MySql.Data.MySqlClient

''' <summary>
''' Ordnet das in frmArchiv markierte Objekt des Patientenarchivs einem anderen Patienten und einer
''' Zugriffsstufe zu (Gegenstück zu frmDatenVerschiebenPrivat). Die Objekte eines Patienten liegen
''' in der Tabelle Data seiner letzten Ziffer; wechselt die Tabelle, bekommt das Objekt dort eine
''' neue Dateinummer, und seine Datei in der Disk-Tabelle wird umgehängt.
''' </summary>
Public Class frmDatenVerschieben

    Private Sub frmDatenVerschieben_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPatNr.Text = ""
        cboRechte.SelectedIndex = 0
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' IsNumeric alone would accept zero or negative values, so Val rejects inputs such as "0"
        ' or "-3" before anything is read.
        If Not IsNumeric(txtPatNr.Text) OrElse Val(txtPatNr.Text) <= 0 Then
            MsgBox("Bitte geben Sie eine gültige Patientennummer an...")
            Exit Sub
        End If
        If frmArchiv.ucArchiv.lv.SelectedItems.Count = 0 Then
            MsgBox("Bitte markieren Sie zuerst ein Objekt im Archiv...")
            Exit Sub
        End If

        ' Passing the input through CLng normalises it, so "42.0" becomes "42" and the target
        ' table is Data2, not Data0 taken from the raw text.
        Dim NeuePatNr As String = CStr(CLng(txtPatNr.Text))
        Dim Objekt As ListViewItem = frmArchiv.ucArchiv.lv.SelectedItems(0)
        ' The list columns are positional: 1 holds the file number, 2 the date, 3 the caption and
        ' 7 the disk, and the statements and the log text below rely on this order.
        Dim FileNr As Integer = CInt(Objekt.SubItems(1).Text)
        Dim NeueFileNr As Integer = FileNr
        Dim Disk As String = Objekt.SubItems(7).Text
        ' Only the last digit picks the table: current patient 1234 and new patient 567 give Data4
        ' and Data7, so the copy branch runs; moving 1234 to 54 stays in Data4.
        Dim AlteTabelle As String = Strings.Right(CurrentPatNr, 1)
        Dim NeueTabelle As String = Strings.Right(NeuePatNr, 1)
        Dim Schema As String = "seldelin_" & dbMandant

        Try
            Using mySQLConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                mySQLConn.Open()
                Dim myCmd As New MySqlCommand With {.Connection = mySQLConn}

                If AlteTabelle = NeueTabelle Then
                    myCmd.CommandText = "UPDATE " & Schema & ".Data" & AlteTabelle & " SET PatNr=?PatNr, Rechte=?Rechte WHERE FileNr=?FileNr"
                    myCmd.Parameters.AddWithValue("?PatNr", NeuePatNr)
                    myCmd.Parameters.AddWithValue("?Rechte", cboRechte.Text)
                    myCmd.Parameters.AddWithValue("?FileNr", FileNr)
                    myCmd.ExecuteNonQuery()
                Else
                    ' Die Dateinummern zählen je Tabelle, deshalb die nächste der Zieltabelle.
                    Dim Ziel As New Dokument
                    Ziel.PatientZumDokument.PatientenNummer = NeuePatNr
                    Ziel.PatientZumDokument.Mandant = dbMandant
                    Dim DiskNr, ZielIndex As Integer
                    ' NeueFileNr starts as the old number; the value it holds after this call,
                    ' computed for the new patient and client on the open connection, is used in
                    ' the target table and in the log.
                    FotoModul.HoleNeueDateiNummer(NeueFileNr, DiskNr, ZielIndex, Ziel, mySQLConn)

                    ' INSERT ... SELECT keeps date, texts, flags and binary content inside the
                    ' database; only the file number, the patient and the access level are
                    ' replaced.
                    myCmd.CommandText = "INSERT INTO " & Schema & ".Data" & NeueTabelle &
                                        " (FileNr, PatNr, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, BinFile, File_Size, Disk)" &
                                        " SELECT ?NeueFileNr, ?PatNr, Datum, Beschreibung, Notiz, ?Rechte, Mandant, Uhrzeit, Flag, BinFile, File_Size, Disk" &
                                        " FROM " & Schema & ".Data" & AlteTabelle & " WHERE FileNr=?FileNr"
                    myCmd.Parameters.AddWithValue("?NeueFileNr", NeueFileNr)
                    myCmd.Parameters.AddWithValue("?PatNr", NeuePatNr)
                    myCmd.Parameters.AddWithValue("?Rechte", cboRechte.Text)
                    myCmd.Parameters.AddWithValue("?FileNr", FileNr)
                    myCmd.ExecuteNonQuery()

                    ' The delete runs only after the copy succeeded and reuses the ?FileNr
                    ' parameter still attached to the command.
                    myCmd.CommandText = "DELETE FROM " & Schema & ".Data" & AlteTabelle & " WHERE FileNr=?FileNr"
                    myCmd.ExecuteNonQuery()

                    ' Die Datei selbst bleibt in ihrer Disk-Tabelle und zeigt nun auf die neue Stelle.
                    If IsNumeric(Disk) Then
                        ' FileNr and SourceTable are both matched because file numbers count per
                        ' Data table. With disk "3" and a move from table 4 to 7, the Disk3 row
                        ' with the old number and SourceTable 4 gets the new number and
                        ' SourceTable 7.
                        myCmd.CommandText = "UPDATE " & Schema & ".Disk" & CInt(Disk) & " SET FileNr=?NeueFileNr, SourceTable=?NeueTabelle WHERE FileNr=?FileNr AND SourceTable=?AlteTabelle"
                        myCmd.Parameters.AddWithValue("?NeueTabelle", CInt(NeueTabelle))
                        myCmd.Parameters.AddWithValue("?AlteTabelle", CInt(AlteTabelle))
                        myCmd.ExecuteNonQuery()
                    End If
                End If

                myCmd.Parameters.Clear()
                myCmd.CommandText = "INSERT INTO seldelin_z.Protokoll (BenutzerID, Benutzername, Datum, Aktion, Details) VALUES (?BenutzerID, ?Benutzername, ?Datum, ?Aktion, ?Details)"
                myCmd.Parameters.AddWithValue("?BenutzerID", LoginBenutzer(0))
                myCmd.Parameters.AddWithValue("?Benutzername", LoginBenutzer(1))
                myCmd.Parameters.AddWithValue("?Datum", DateTime.Now.ToString())
                myCmd.Parameters.AddWithValue("?Aktion", MDIform.ProtokollTyp.Verschieben.ToString())
                myCmd.Parameters.AddWithValue("?Details", "Folgendes Objekt wurde einem anderen Patienten zugeordnet: " & vbCrLf & vbCrLf &
                                              "Objekt-ID: " & FileNr & " Datum: " & Objekt.SubItems(2).Text & vbCrLf &
                                              "Beschriftung: " & Objekt.SubItems(3).Text & vbCrLf &
                                              "Patientennummer = " & CurrentPatNr & " -> " & NeuePatNr & " (neue Objekt-ID: " & NeueFileNr & ")")
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Exit Sub skips the archive reload and keeps the dialog open for another try.
            LogFile(ex, True, "frmDatenVerschieben")
            Exit Sub
        End Try

        frmArchiv.ucArchiv.LoadArchiv(CurrentPatNr, "")
        Me.Close()

    End Sub

End Class
