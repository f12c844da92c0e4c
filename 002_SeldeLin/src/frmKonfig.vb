' The form ties two areas together. The property grid edits the shared Einstellungen object
' directly, while the user list is filled from the database into Grid1. The public fields and the
' Benutzer and BenutzerID properties pass that list to other dialogs. Creating a user (unless
' cancelled) or deleting one ends with a reload of this grid and calls to LadeAuswahllisten and
' LoadUserList.
Imports MySql.Data.MySqlClient

''' <summary>
''' Konfigurationsdialog: die Einstellungen (clsSeldeLinEinstellungen, jede Änderung wird sofort in
''' die Registrierung geschrieben) im PropertyGrid und die Benutzer aus seldelin_z.Benutzer in
''' Grid1 (Spalte 0 BenutzerID, 1 Benutzername). Neu anlegen, Passwort ändern und Löschen laufen
''' über frm_E_mail_Konto_Benutzerdaten_Eingabe, frmPasswortaendern und frmBenutzerkontoLöschen,
''' die ihre Werte hier ablegen oder von hier lesen.
''' </summary>
Public Class frmKonfig

    ''' <summary>Von frm_E_mail_Konto_Benutzerdaten_Eingabe gesetzt: Daten des neuen Benutzers.</summary>
    Public myBenutzername As String
    Public myPasswort As String
    ''' <summary>
    ''' When set, the new user gets the access level "Vollzugriff", otherwise "Standard".
    ''' </summary>
    Public myAdmin As Boolean
    Public Postfachanzeige As Integer
    ''' <summary>
    ''' Reset to False before each run; if it is true afterwards, nothing is written.
    ''' </summary>
    Public BenutzerAnlegenAbgebrochen As Boolean

    ''' <summary>Name des in Grid1 markierten Benutzers.</summary>
    Public ReadOnly Property Benutzer As String
        Get
            ' Without a selection "" is returned instead of raising, so callers can test for an
            ' empty name.
            If Grid1.SelectedRows.Count = 0 Then Return ""
            ' Column 1 is Benutzername because of the column order in the SELECT of
            ' LoadKonfigUserList.
            Return Grid1.SelectedRows(0).Cells(1).Value.ToString()
        End Get
    End Property

    ''' <summary>BenutzerID des in Grid1 markierten Benutzers.</summary>
    Public ReadOnly Property BenutzerID As Integer
        Get
            ' Returns 0 when no row is selected; column 0 is BenutzerID by the same SELECT order.
            If Grid1.SelectedRows.Count = 0 Then Return 0
            Return CInt(Grid1.SelectedRows(0).Cells(0).Value)
        End Get
    End Property

    Private Sub frmKonfig_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        PropertyGrid1.SelectedObject = Einstellungen
        LoadKonfigUserList()
    End Sub

    ''' <summary>Lädt die Benutzerliste neu.</summary>
    Public Sub LoadKonfigUserList()
        Dim Benutzerliste As New DataTable
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                ' Fill opens and closes the connection itself, so no Open call is needed here.
                Dim Adapter As New MySqlDataAdapter("SELECT BenutzerID, Benutzername, Rechte, Gruppe AS Mandant, Postfachanzeige FROM seldelin_z.Benutzer ORDER BY BenutzerID", Verbindung)
                Adapter.Fill(Benutzerliste)
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmKonfig.LoadKonfigUserList")
            ' On failure the grid keeps its previous data.
            Exit Sub
        End Try
        Grid1.DataSource = Benutzerliste
        Grid1.Columns("BenutzerID").Width = 90
        Grid1.Columns("Benutzername").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub btnBenutzerNeu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBenutzerNeu.Click
        ' The fields are cleared before the dialog, so values from an earlier run cannot create a
        ' user.
        myBenutzername = ""
        myPasswort = ""
        myAdmin = False
        Postfachanzeige = 0
        BenutzerAnlegenAbgebrochen = False

        frm_E_mail_Konto_Benutzerdaten_Eingabe.ShowDialog()
        frm_E_mail_Konto_Benutzerdaten_Eingabe.Close()

        ' Ohne Namen wurde das Fenster ohne Speichern geschlossen.
        If BenutzerAnlegenAbgebrochen OrElse myBenutzername = "" Then Exit Sub

        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand("INSERT INTO seldelin_z.Benutzer (Benutzername, Passwort, Rechte, Gruppe, Postfachanzeige) VALUES (?Benutzername, ?Passwort, ?Rechte, ?Gruppe, ?Postfachanzeige)", Verbindung)
                Befehl.Parameters.AddWithValue("?Benutzername", myBenutzername)
                Befehl.Parameters.AddWithValue("?Passwort", myPasswort)
                Befehl.Parameters.AddWithValue("?Rechte", If(myAdmin, "Vollzugriff", "Standard"))
                ' The new user belongs to the current client, stored in the Gruppe column that the
                ' grid shows as Mandant.
                Befehl.Parameters.AddWithValue("?Gruppe", dbMandant)
                Befehl.Parameters.AddWithValue("?Postfachanzeige", Postfachanzeige)
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmKonfig.Benutzer anlegen")
        End Try

        ' The reloads also run when the insert failed, because the catch only logs.
        LoadKonfigUserList()
        LadeAuswahllisten()
        LoadUserList()
    End Sub

    Private Sub btnPasswortÄndern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPasswortÄndern.Click
        If Grid1.SelectedRows.Count = 0 Then
            MsgBox("Bitte markieren Sie einen Benutzer.")
            Exit Sub
        End If
        ' Nothing is reloaded afterwards, since the grid shows no password.
        frmPasswortaendern.ShowDialog()
        frmPasswortaendern.Close()
    End Sub

    Private Sub btnBenutzerLöschen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBenutzerLöschen.Click
        If Grid1.SelectedRows.Count = 0 Then
            MsgBox("Bitte markieren Sie einen Benutzer.")
            Exit Sub
        End If
        frmBenutzerkontoLöschen.ShowDialog()
        frmBenutzerkontoLöschen.Close()
        ' The list is reloaded whether or not the delete dialog removed the account.
        LoadKonfigUserList()
        LadeAuswahllisten()
        LoadUserList()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
