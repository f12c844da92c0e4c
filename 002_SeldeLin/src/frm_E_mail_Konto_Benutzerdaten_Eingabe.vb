''' <summary>
''' Collects a new user's name and password plus two checkbox flags and passes them to frmKonfig by
''' setting its fields. Saving rejects an empty name, a mismatched confirmation or a name already in
''' column 1 of frmKonfig.Grid1; only then are the fields set and the form closed. Cancelling only
''' sets BenutzerAnlegenAbgebrochen and closes.
''' </summary>
Public Class frm_E_mail_Konto_Benutzerdaten_Eingabe


    Private Sub Btn_Speichern_Click(sender As Object, e As EventArgs) Handles BtnSpeichern.Click
        Dim DataGridCount As Integer = frmKonfig.Grid1.RowCount

        If TbBenutzername.Text = "" Then
            MsgBox("Bitte geben Sie einen Benutzernamen ein!")
        ElseIf TBPasswort.Text <> TbPasswortBestätigen.Text Then
            MsgBox("Die beiden eingegebenen Passwörter stimmen nicht überein.")
        Else
            For i As Integer = 0 To DataGridCount - 1
                ' A match stops the scan at once with a message and leaves every frmKonfig field
                ' untouched; 'Admin' gets its own wording only when it is already listed in the
                ' grid.
                If TbBenutzername.Text = frmKonfig.Grid1.Rows(i).Cells(1).Value.ToString Then
                    'eingegebener Name schon vorhanden
                    If TbBenutzername.Text = "Admin" Then
                        MsgBox("Der Benutzername 'Admin' darf aus Sicherheitsgründen nicht verwendet werden")
                    Else
                        MsgBox("Der Benutzername exsistiert bereits.")
                    End If
                    Exit Sub
                End If
            Next
            'True --> Wert: 1 und False --> Wert: 0
            If CbVollzugriff.Checked = True Then
                frmKonfig.myAdmin = True
            Else
                frmKonfig.myAdmin = False
            End If
            If CbInPostfachlisteAnzeigen.Checked = True Then
                frmKonfig.Postfachanzeige = 1
            Else
                frmKonfig.Postfachanzeige = 0
            End If
            frmKonfig.myBenutzername = TbBenutzername.Text
            frmKonfig.myPasswort = TBPasswort.Text

            Me.Close()

        End If
    End Sub

    Private Sub BtnAbbrechen_Click(sender As Object, e As EventArgs) Handles BtnAbbrechen.Click
        frmKonfig.BenutzerAnlegenAbgebrochen = True
        Me.Close()
    End Sub
End Class
