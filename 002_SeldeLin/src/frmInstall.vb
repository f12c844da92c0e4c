Imports SeldeLin.Common

''' <summary>
''' Der Installations-Assistent beim ersten Start (oder mit /install): er fragt nach dem SQL-Server
''' der Praxis, prüft die Verbindung und trägt den Server (SQL-Server), die Einstellungen, die
''' EinstellungenLaden als Zahl liest, und die erledigte Einrichtung (InstallAssistent = 1) in die
''' Registrierung ein. Ohne Fertigstellen beendet das Hauptfenster SeldeLin wieder.
''' </summary>
Public Class frmInstall

    Private Sub frmInstall_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtServer.Text = Registrierung.aRegRead("Konfiguration", "SQL-Server")
        If txtServer.Text = "" Then txtServer.Text = "localhost"
        lblStatus.Text = ""
    End Sub

    Private Function VerbindungPrüfen() As Boolean
        Cursor = Cursors.WaitCursor
        Dim Verbunden As Boolean = Trim(txtServer.Text) <> "" AndAlso aConnectToMySQL(Trim(txtServer.Text), "")
        Cursor = Cursors.Default
        If Verbunden Then
            lblStatus.ForeColor = Color.DarkGreen
            lblStatus.Text = "Die Verbindung zum SQL-Server wurde hergestellt."
        Else
            lblStatus.ForeColor = Color.DarkRed
            lblStatus.Text = "Keine Verbindung zum SQL-Server " & Trim(txtServer.Text) & ". Bitte prüfen Sie den Namen und ob in der Firewall der Port 3306 freigegeben ist."
        End If
        Return Verbunden
    End Function

    Private Sub btnTesten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTesten.Click
        VerbindungPrüfen()
    End Sub

    Private Sub btnFertig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFertig.Click
        If Not VerbindungPrüfen() Then Exit Sub
        Registrierung.aRegWrite("Konfiguration", "SQL-Server", Trim(txtServer.Text))
        For Each Zahl As String In {"eMail_Pos_Splitter1", "eMail_Pos_Splitter2"}
            If Registrierung.aRegRead("Konfiguration", Zahl) = "" Then Registrierung.aRegWrite("Konfiguration", Zahl, 0)
        Next
        Registrierung.aRegWrite("Konfiguration", "InstallAssistent", "1")
        Me.Close()
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

End Class
