' On load the form copies the stored customer number and shows the status from global licence
' flags. The button saves the number, updates the in-memory copies and starts the licence query.
' It then closes, because the display is only built on load.
Imports MySql.Data.MySqlClient

''' <summary>
''' Zeigt Kundennummer, Lizenzstand und freigeschaltete Module. "Lizenz abrufen" speichert die
''' Kundennummer (seldelin_z.Konfig.Data4) und lässt Lizenzierung.GetLicenceFromServer die Lizenz
''' prüfen; freigeschaltet wird nur, was diese Prüfung ergibt.
''' </summary>
Public Class frmLizenzen

    Private Sub frmLizenzen_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtKundennummer.Text = LizenzKundennummer
        ZeigeLizenz()
    End Sub

    Private Sub ZeigeLizenz()
        ' A deactivated licence is reported first, even when demo mode is set too.
        If deactivated Then
            lblStatus.Text = "Lizenz deaktiviert"
        ElseIf seldelinDemoModus Then
            lblStatus.Text = "Testversion"
        Else
            lblStatus.Text = "Vollversion"
        End If

        lstModule.Items.Clear()
        ' The list is cleared first, so each module appears once, its box checked from the
        ' matching licence flag.
        lstModule.Items.Add("Scannen", LizenzScanner)
        lstModule.Items.Add("Video/Sono", LizenzVideo)
        lstModule.Items.Add("Fax", LizenzFax)
        lstModule.Items.Add("ScreenShot", LizenzScreenShot)
        lstModule.Items.Add("Photo", LizenzPhoto)
        lstModule.Items.Add("ImageTool", LizenzImageTool)
        lstModule.Items.Add("Dateien", LizenzDateien)
        lstModule.Items.Add("ePrinter", LizenzEPrinter)
        lstModule.Items.Add("E-Mail", LizenzEMail)
    End Sub

    Private Sub btnLizenzAbrufen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLizenzAbrufen.Click
        ' Input made only of spaces counts as empty.
        If Trim(txtKundennummer.Text) = "" Then
            MsgBox("Bitte geben Sie Ihre Kundennummer an.")
            Exit Sub
        End If

        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                ' The customer number goes into Data4 of the configuration row whose Data1 is 1.
                Dim Befehl As New MySqlCommand("UPDATE seldelin_z.Konfig SET Data4=?KdNr WHERE Data1=1", Verbindung)
                Befehl.Parameters.AddWithValue("?KdNr", Trim(txtKundennummer.Text))
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmLizenzen.Kundennummer speichern")
            Exit Sub
        End Try

        ' The in-memory copies change only after the database write succeeded; a failed write
        ' exits above with both unchanged.
        LoginBenutzer(5) = Trim(txtKundennummer.Text)
        LizenzKundennummer = LoginBenutzer(5)
        Lizenzierung.GetLicenceFromServer()
        MsgBox("Die Kundennummer wurde gespeichert. Die Lizenz wird jetzt beim Lizenzserver abgerufen; öffnen Sie dieses Fenster danach erneut, um die freigeschalteten Module zu sehen.")
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
