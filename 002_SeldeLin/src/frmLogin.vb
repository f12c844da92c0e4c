' Implements a login dialog that checks a typed user name and password against the Benutzer table
' in MySQL and, on success, fills shared session state in modSQLReg. On load, the name list is
' bound to modSQLReg.dt_User and the last used name is read from the registry. OK or Enter in the
' password box hides the form and calls DoLogin. DoLogin shows the form again when the user is
' unknown or the password differs. A successful login stores the user data, saves the auto-login
' choice and starts background work on MDIform.
Imports SeldeLin.Common
Imports SeldeLin.modSQLReg
Imports MySql.Data.MySqlClient
Imports NLog

Public Class frmLogin
    Dim logger As Logger = LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' Cancel ends the whole application while no user ID has been stored, that is before any
    ''' successful login; after that it only closes this dialog.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        If modSQLReg.LoginBenutzer(0) = "" Then
            End
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Visible = False
        DoLogin(False)
    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Binding errors are only logged, so the dialog still opens with an empty list.
            txtUsername.DataSource = modSQLReg.dt_User
            txtUsername.DisplayMember = "Benutzername"

        Catch exf As Exception
            logger.Error(exf)
        End Try

        Try
            txtUsername.Text = Registrierung.aRegRead("Konfiguration", "LastUsername")
            ' With automatic login enabled the checkbox is preselected; otherwise focus goes to
            ' the password box beside the remembered name.
            If Einstellungen.Automatische_Benutzeranmeldung = True Then
                chkAutoLogin.Checked = True
            Else
                txtUsername.Text = Registrierung.aRegRead("Konfiguration", "LastUsername")
                txtPasswort.Focus()
            End If

        Catch ex As Exception
            logger.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the user row was found and the password matched or AutoStart was set.
    ''' It returns False for an unknown user, a wrong interactive password or any exception, which
    ''' is shown and logged.
    ''' </summary>
    Public Function DoLogin(AutoStart As Boolean) As Boolean

        Me.Visible = False
        Dim UAR = New clsUserRights.UserAccessRights(Application.StartupPath)
        Dim RightList = UAR.GetAllowedRights().Split(";")
        Dim FullControl As Boolean = False
        ' Entries are trimmed, so "Read; FullControl" counts as full control; a missing right only
        ' triggers a warning and login continues.
        For Each Right As String In RightList
            If Right.Trim = "FullControl" Then
                FullControl = True
                Exit For
            End If
        Next

        If FullControl = False Then
            MsgBox("Bitte setzen Sie auf das Verzeichnis <" & Application.StartupPath & "> Vollzugriffsrechte!")
        End If

        Dim MySQLRead As New MySqlCommand
        Dim MySqlReadCon As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()

        Dim MySQLReader As MySqlDataReader

        Using MySqlReadCon
            MySqlReadCon.Open()
            Try
                MySQLRead.Connection = MySqlReadCon
                ' Data4 of the Konfig row with Data1=1 goes into slot 5 and later into
                ' LizenzKundennummer; an empty string is stored when no row exists.
                MySQLRead.CommandText = "SELECT Data4 FROM seldelin_z.Konfig WHERE Data1=1"
                MySQLReader = MySQLRead.ExecuteReader
                MySQLReader.Read()
                If Not MySQLReader.HasRows Then
                    modSQLReg.LoginBenutzer(5) = ""
                Else
                    modSQLReg.LoginBenutzer(5) = MySQLReader.GetString(0)
                End If

                MySQLReader.Close()
                ' Default tenant until the user's group replaces it below; a failed login leaves
                ' "a".
                modSQLReg.dbMandant = "a"

                MySQLRead.Connection = MySqlReadCon
                MySQLRead.CommandText = "SELECT Passwort, Rechte, BenutzerID, Gruppe FROM seldelin_z.Benutzer WHERE Benutzername=@Benutzername"
                MySQLRead.Parameters.AddWithValue("@Benutzername", txtUsername.Text)
                MySQLReader = MySQLRead.ExecuteReader
                MySQLReader.Read()

                If Not MySQLReader.HasRows Then
                    MsgBox("Benutzer konnte nicht gefunden werden!")
                    Me.Show()
                    MySQLReader.Close()
                    DoLogin = False
                    MySqlReadCon.Close()
                    ' Exit Try skips the rest of the login while the Using block still disposes
                    ' the connection.
                    Exit Try
                End If

                If txtPasswort.Text <> MySQLReader.GetValue(0) Then
                    ' With AutoStart True, a mismatched password does not stop the login.
                    If AutoStart = False Then
                        MsgBox("Das angegebene Passwort stimmt nicht!")
                        Me.Show()
                        MySQLReader.Close()
                        DoLogin = False
                        MySqlReadCon.Close()
                        Exit Try
                    End If
                End If

                MDIform.lblCurrentUsername.Text = "Aktueller Benutzer: " & txtUsername.Text
                Registrierung.aRegWrite("Konfiguration", "LastUsername", txtUsername.Text)
                modSQLReg.Einstellungen.Automatische_Benutzeranmeldung = chkAutoLogin.Checked
                Optionen.EinstellungenSpeichern()

                ' Only the exact Rechte value "Vollzugriff" makes the user an administrator.
                If MySQLReader.GetValue(1) = "Vollzugriff" Then
                    modSQLReg.UserIsAdmin = True
                Else
                    modSQLReg.UserIsAdmin = False
                End If

                ' Slots: 0 user ID, 1 name, 2 password, 3 rights, 4 lowercased group; a non-empty
                ' slot 0 is what btnCancel_Click tests.
                modSQLReg.LoginBenutzer(0) = MySQLReader.GetString(2)
                modSQLReg.LoginBenutzer(1) = txtUsername.Text
                modSQLReg.LoginBenutzer(2) = txtPasswort.Text
                modSQLReg.LoginBenutzer(3) = MySQLReader.GetString(1)

                modSQLReg.LoginBenutzer(4) = LCase(MySQLReader.GetString(3))
                modSQLReg.dbMandant = LCase(MySQLReader.GetString(3))

                modSQLReg.LizenzKundennummer = modSQLReg.LoginBenutzer(5)
                MySQLReader.Close()

                modSQLReg.StartSequenz = False

                ' RunWorkerAsync throws while the worker is still running, so it is started only
                ' when idle.
                If Not MDIform.bkWorker2.IsBusy Then
                    MDIform.bkWorker2.RunWorkerAsync()
                End If

                MDIform.tmrFastAccessBar.Enabled = True
                DoLogin = True

            Catch exq As Exception
                MsgBox(exq.ToString)
                logger.Error(exq)
            End Try
        End Using
    End Function

    Private Sub txtPasswort_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPasswort.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.Visible = False
            DoLogin(False)
        End If
    End Sub

    Private Sub txtUsername_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtUsername.SelectedIndexChanged
        txtPasswort.Focus()
    End Sub
End Class
