' Maintains the mail account records of the seldelin_z database for a chosen user, with a test
' login to the mail server before anything is saved. Loading the form fills the user combo, and
' picking a user binds that user's accounts plus the accounts owned by 'public' into the grid. The
' grid's Tag carries the edit mode between handlers: "NEW" makes the save handler insert, while
' any other value is taken as the Index of the row to update. The intended order is New or Edit to
' fill the detail tab, then the check button (validation and test login, then the signature tab),
' then save, which writes the row, reloads the grid and resets the form to new-account mode.
Imports NLog

Public Class frmeMailKonfig

    ''' <summary>
    ''' Holds the signature as HTML. The save handler passes it to txtSignatur.Save and then binds
    ''' it as the ?Signatur value.
    ''' </summary>
    Dim Signatur As String
    ' !!! Logging !!!
    Private logger As Logger = LogManager.GetCurrentClassLogger()

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills cboMailUserSelect from the Benutzer table with one "BenutzerID - BenutzerName" entry
    ''' per row. Any error is passed to modSQLReg.LogFile, and the combo is then left in DropDown
    ''' style.
    ''' </summary>
    Private Sub LoadMailUserList()

        Try
            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand
            Dim DR As MySql.Data.MySqlClient.MySqlDataReader
            Dim verbindung As MySql.Data.MySqlClient.MySqlConnection    ' Verbindung zum SQL-Server/Datenbank

            ' The combo stays editable while it is filled and is switched to DropDownList only
            ' after a fill that ends normally, whether rows were found or not.
            cboMailUserSelect.DropDownStyle = ComboBoxStyle.DropDown
            cboMailUserSelect.Items.Clear()

            'Verbindung zur Datenbank aufbauen
            verbindung = Datenbank.OeffneSeldeLinDatenbankVerbindung()

            Using verbindung

                verbindung.Open()
                cmd.Connection = verbindung
                cmd.CommandText = "SELECT BenutzerID, BenutzerName FROM seldelin_z.Benutzer"
                DR = cmd.ExecuteReader
                ' This first Read moves onto the first row, so that row is added on its own below
                ' and the loop only picks up the rows after it.
                DR.Read()

                ' With no users the combo is left empty but still made selection-only before
                ' leaving.
                If DR.HasRows = False Then
                    DR.Close()
                    cboMailUserSelect.DropDownStyle = ComboBoxStyle.DropDownList
                    Exit Sub
                End If

                ' For example, a row with ID "7" and name "Meier" becomes the entry "7 - Meier".
                cboMailUserSelect.Items.Add(DR.GetString(0) & " - " & DR.GetString(1))

                Do While DR.Read
                    cboMailUserSelect.Items.Add(DR.GetString(0) & " - " & DR.GetString(1))
                Loop

                DR.Close()

            End Using

            cboMailUserSelect.DropDownStyle = ComboBoxStyle.DropDownList

        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the account rows for the current user text to lstMailKonten, sets up the visible
    ''' columns and copies the first row into the detail controls, using the same column-to-control
    ''' mapping as cmdMailEdit_Click.
    ''' </summary>
    Private Sub LoadMailList()

        Dim dt As New DataTable

        Try

            ' The Using block closes the connection even when binding or the column setup throws;
            ' the exception is then logged in the Catch.
            Using verbindung As MySql.Data.MySqlClient.MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()

                verbindung.Open()

                ' Accounts stored with BenutzerID 'public' are returned for every user, which is
                ' how a public-folder account shows up in each user's list.
                Dim da_EMailKonten As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter("SELECT * FROM seldelin_z.eMailKonten WHERE BenutzerID=?BenutzerID or BenutzerId='public'", verbindung)
                ' The value bound here is the combo's display text exactly as it stands.
                da_EMailKonten.SelectCommand.Parameters.AddWithValue("?BenutzerID", cboMailUserSelect.Text)

                da_EMailKonten.Fill(dt)

                lstMailKonten.DataSource = dt
                ' Column positions follow the table's field order. Column 19 (the account name) is
                ' moved to display position 3 and column 7 (the login name) to position 2.
                lstMailKonten.Columns.Item(19).DisplayIndex = 3
                lstMailKonten.Columns.Item(7).DisplayIndex = 2
                lstMailKonten.Columns.Item(0).Width = 50
                ' The Index column and columns 8 to 18 (password, security and deletion settings,
                ' sender data, signature, public flag) stay in the bound table for the code below
                ' but are hidden from view.
                lstMailKonten.Columns.Item(0).Visible = False
                lstMailKonten.Columns.Item(8).Visible = False
                lstMailKonten.Columns.Item(9).Visible = False
                lstMailKonten.Columns.Item(10).Visible = False
                lstMailKonten.Columns.Item(11).Visible = False
                lstMailKonten.Columns.Item(12).Visible = False
                lstMailKonten.Columns.Item(13).Visible = False
                lstMailKonten.Columns.Item(14).Visible = False
                lstMailKonten.Columns.Item(15).Visible = False
                lstMailKonten.Columns.Item(16).Visible = False
                lstMailKonten.Columns.Item(17).Visible = False
                lstMailKonten.Columns.Item(18).Visible = False

                ' When at least one row exists, the first row's Index becomes the Tag. A save
                ' straight after a user change therefore updates that row unless New or Edit
                ' changes the Tag first.
                If lstMailKonten.Rows.Count > 0 Then
                    lstMailKonten.Tag = lstMailKonten.Item(0, 0).Value
                    ' Only the exact text "POP3/SMTP" selects index 0; every other type, Exchange
                    ' included, selects index 1.
                    If lstMailKonten.Item(2, 0).Value = "POP3/SMTP" Then
                        cboMailType.SelectedIndex = 0
                    Else
                        cboMailType.SelectedIndex = 1
                    End If
                    txtMailPOP3Server.Text = lstMailKonten.Item(3, 0).Value
                    txtMailPOP3Port.Text = lstMailKonten.Item(4, 0).Value
                    txtMailSMTPServer.Text = lstMailKonten.Item(5, 0).Value
                    txtMailSMTPPort.Text = lstMailKonten.Item(6, 0).Value
                    txtMailUsername.Text = lstMailKonten.Item(7, 0).Value
                    txtMailPasswort.Text = lstMailKonten.Item(8, 0).Value

                    txtEMailAbsender.Text = lstMailKonten.Item(15, 0).Value
                    txtMailAbsenderMail.Text = lstMailKonten.Item(16, 0).Value
                    cboPOPSec1.Text = lstMailKonten.Item(9, 0).Value
                    cboSMTPSec1.Text = lstMailKonten.Item(11, 0).Value

                    txtKontobezeichnung.Text = lstMailKonten.Item(19, 0).Value

                    ' Column 12 holds the deletion policy that the save handler writes as
                    ' SMTPSec2. "-" or "Delete" both mean delete at once, "NoDelete" means keep,
                    ' and any other value is taken as a day count; for example "30" ticks the days
                    ' option and puts 30 into the days box.
                    If lstMailKonten.Item(12, 0).Value = "-" Or lstMailKonten.Item(12, 0).Value = "Delete" Then
                        chkMailDeleteSofort.Checked = True
                    ElseIf lstMailKonten.Item(12, 0).Value = "NoDelete" Then
                        chkMailDeleteNo.Checked = True
                    Else
                        chkMailDeleteDays.Checked = True
                        txtMailDeleteDays.Text = lstMailKonten.Item(12, 0).Value
                    End If

                    ' A NULL public flag leaves chkPublicFolder as it was; only the value 1 ticks
                    ' it.
                    If Not IsDBNull(lstMailKonten.Item(18, 0).Value) Then
                        If lstMailKonten.Item(18, 0).Value = 1 Then
                            chkPublicFolder.Checked = True
                        Else
                            chkPublicFolder.Checked = False
                        End If
                    End If

                    ' Column 10 holds "default" only for the account marked as the default inbox,
                    ' since saving such an account first resets the user's other rows to "-".
                    If lstMailKonten.Item(10, 0).Value = "default" Then
                        chkDefaultPosteingang.Checked = True
                    Else
                        chkDefaultPosteingang.Checked = False
                    End If
                End If

            End Using

        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try

    End Sub

    ''' <summary>
    ''' Starts a new account for the selected user: blanks the detail fields, sets the mode to
    ''' insert and opens the detail tab. Without a selected user it only shows a message.
    ''' </summary>
    Private Sub cmdMailNew_Click(sender As Object, e As EventArgs) Handles cmdMailNew.Click
        If cboMailUserSelect.Text = "" Then
            Me.Visible = False
            MsgBox("Bitte wählen Sie erst einen Benutzer aus....")
            Me.Visible = True
            Exit Sub
        End If
        Try
            ' "NEW" is the marker the save handler tests to choose INSERT over UPDATE.
            lstMailKonten.Tag = "NEW"
            cboMailType.SelectedIndex = 0
            txtMailPasswort.Text = ""
            txtMailPOP3Port.Text = ""
            txtMailPOP3Server.Text = ""
            txtMailSMTPPort.Text = ""
            txtMailSMTPServer.Text = ""
            txtMailUsername.Text = ""
            cboPOPSec1.Text = "Auto"
            cboSMTPSec1.Text = "Auto"
            txtSignatur.Clear()
            txtKontobezeichnung.Text = ""
            txtMailAbsenderMail.Text = ""
            txtEMailAbsender.Text = ""

            ' The port boxes were blanked just above, after any change event from setting the
            ' type, so the POP3 defaults are written again here. Because the type index was just
            ' set to 0, only the first branch can run.
            If cboMailType.SelectedIndex = 0 Then
                txtMailPOP3Port.Text = "110"
                txtMailSMTPPort.Text = "25"
            ElseIf cboMailType.SelectedIndex = 1 Then
                txtMailPOP3Port.Text = "143"
                txtMailSMTPPort.Text = "25"
            End If

            Me.TabControl1.SelectTab(1)
        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected account together with its stored mails and its eMailUniqueID rows,
    ''' after a user check, a selected row and a Yes on the confirmation; then it reloads the list
    ''' and returns the form to new-account mode.
    ''' </summary>
    Private Sub cmdMailDelete_Click(sender As Object, e As EventArgs) Handles cmdMailDelete.Click

        ' !!! Konto und E-Mails löschen
        If cboMailUserSelect.Text = "" Then
            Me.Visible = False
            MsgBox("Bitte wählen Sie erst einen Benutzer aus....")
            Me.Visible = True
            Exit Sub
        End If
        Try
            ' Without a selected row the handler stops silently.
            If lstMailKonten.SelectedRows.Count = 0 Then Exit Sub
            If MsgBox("Möchten Sie das Konto wirklich unwiederruflich löschen?", vbCritical + vbYesNo + vbQuestion, "Frage") = vbNo Then Exit Sub
            Dim sSQL As String
            Using verbindung As MySql.Data.MySqlClient.MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
                verbindung.Open()
                Dim cmd As New MySql.Data.MySqlClient.MySqlCommand


                ' Mails are matched by account name (column 19) and owner (column 1). All values
                ' come from the selected grid row, which stays valid across the three deletes
                ' because the grid is only reloaded after them.
                sSQL = "DELETE FROM seldelin_z.eMails WHERE `TreeViewKonto`=?TreeViewKonto and `BenutzerID`=?BenutzerID"
                cmd.Connection = verbindung
                cmd.CommandText = sSQL
                cmd.Parameters.AddWithValue("?TreeViewKonto", lstMailKonten.Item(19, lstMailKonten.SelectedRows(0).Index).Value)
                cmd.Parameters.AddWithValue("?BenutzerID", lstMailKonten.Item(1, lstMailKonten.SelectedRows(0).Index).Value)
                cmd.ExecuteNonQuery()
                ' The command object is reused for each statement, so its parameters are cleared
                ' between statements to keep a name such as ?TreeViewKonto from being added twice.
                cmd.Parameters.Clear()

                ' The account row is matched by its numeric Index from column 0, which CInt turns
                ' into the literal that is placed in the SQL text.
                sSQL = "DELETE FROM seldelin_z.eMailKonten WHERE `Index`=" & CInt(lstMailKonten.Item(0, lstMailKonten.SelectedRows(0).Index).Value)
                cmd.Connection = verbindung
                cmd.CommandText = sSQL
                cmd.ExecuteNonQuery()


                sSQL = "DELETE FROM seldelin_z.eMailUniqueID WHERE `TreeViewKonto`=?TreeViewKonto"
                cmd.Connection = verbindung
                cmd.CommandText = sSQL
                cmd.Parameters.AddWithValue("?TreeViewKonto", lstMailKonten.Item(19, lstMailKonten.SelectedRows(0).Index).Value)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()

                ' The reload sets the Tag to the first remaining row's Index when rows exist; the
                ' Tag is then forced to "NEW" so that the next save inserts.
                lstMailKonten.Tag = ""

                LoadMailList()
                lstMailKonten.Tag = "NEW"
                cboMailType.SelectedIndex = 0
                txtMailPasswort.Text = ""
                txtMailPOP3Port.Text = ""
                txtMailPOP3Server.Text = ""
                txtMailSMTPPort.Text = ""
                txtMailSMTPServer.Text = ""
                txtMailUsername.Text = ""
                txtMailAbsenderMail.Text = ""
            End Using

        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
            logger.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Starts on the list tab and fills the user combo. Accounts load only once a user is picked.
    ''' </summary>
    Private Sub frmeMailKonfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "SeldeLin"
        Try
            Me.TabControl1.SelectTab(0)
            Me.LoadMailUserList()

        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
            logger.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each change of user rebinds the account grid through LoadMailList.
    ''' </summary>
    Private Sub cboMailUserSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMailUserSelect.SelectedIndexChanged
        Try
            LoadMailList()
        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the account from the detail and signature tabs: INSERT when the Tag is "NEW",
    ''' otherwise UPDATE of the row whose Index is in the Tag. Afterwards it reloads the list and
    ''' resets the form for a new account.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            ' An error from this call is only shown in a message box; the save below still goes
            ' ahead.
            Call Email.TreeViewKontoAusgleich()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Dim cmd As New MySql.Data.MySqlClient.MySqlCommand
        Try
            ' The signature editor content goes through Signatur as HTML before the connection
            ' opens, so the same value is used by either statement.
            txtSignatur.Save(Signatur, NorvoZo.StringStreamType.HTMLFormat)

            Using verbindung As MySql.Data.MySqlClient.MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()

                verbindung.Open()
                cmd.Connection = verbindung

                Try
                    ' A new default inbox first clears the "default" mark on all accounts of this
                    ' user, which keeps at most one of them marked. An error in this step is
                    ' swallowed and the save carries on.
                    If chkDefaultPosteingang.Checked = True Then
                        cmd.CommandText = "UPDATE seldelin_z.eMailKonten SET POP3Sec2='-' WHERE BenutzerID=?BenutzerID"
                        cmd.Parameters.AddWithValue("?BenutzerID", cboMailUserSelect.Text)
                        cmd.ExecuteNonQuery()
                    End If
                Catch
                End Try
                ' The reset statement may have left ?BenutzerID on the command, so it is cleared
                ' before the INSERT or UPDATE adds its own.
                cmd.Parameters.Clear()

                If CStr(lstMailKonten.Tag) = "NEW" Then

                    cmd.Connection = verbindung
                    cmd.CommandText = "INSERT INTO seldelin_z.eMailKonten (BenutzerID, KontoTyp, POP3Server, POP3Port, SMTPServer, SMTPPort, Benutzername, Passwort, POP3Sec1, POP3Sec2, SMTPSec1, SMTPSec2, SMTPAuth, TimeOut, AbsenderName, AbsenderMail, Signatur, storepublicfolder, Kontobezeichnung) VALUES (?BenutzerID, ?KontoTyp, ?POP3Server, ?POP3Port, ?SMTPServer, ?SMTPPort, ?Benutzername, ?Passwort, ?POP3Sec1, ?POP3Sec2, ?SMTPSec1, ?SMTPSec2, ?SMTPAuth, ?TimeOut, ?AbsenderName, ?AbsenderMail, ?Signatur, ?storepublicfolder, ?Kontobezeichnung)"

                    ' A public-folder account is stored with the owner "public" rather than the
                    ' selected user, so LoadMailList shows it to every user.
                    If chkPublicFolder.Checked = True Then
                        cmd.Parameters.AddWithValue("?BenutzerID", "public")
                    Else
                        cmd.Parameters.AddWithValue("?BenutzerID", cboMailUserSelect.Text)
                    End If

                    cmd.Parameters.AddWithValue("?KontoTyp", cboMailType.Text)
                    cmd.Parameters.AddWithValue("?POP3Server", txtMailPOP3Server.Text)
                    cmd.Parameters.AddWithValue("?POP3Port", txtMailPOP3Port.Text)
                    cmd.Parameters.AddWithValue("?SMTPServer", txtMailSMTPServer.Text)
                    cmd.Parameters.AddWithValue("?SMTPPort", txtMailSMTPPort.Text)
                    cmd.Parameters.AddWithValue("?Benutzername", txtMailUsername.Text)
                    cmd.Parameters.AddWithValue("?Passwort", txtMailPasswort.Text)
                    cmd.Parameters.AddWithValue("?POP3Sec1", cboPOPSec1.Text)

                    If chkDefaultPosteingang.Checked = True Then
                        cmd.Parameters.AddWithValue("?POP3Sec2", "default")
                    Else
                        cmd.Parameters.AddWithValue("?POP3Sec2", "-")
                    End If
                    cmd.Parameters.AddWithValue("?SMTPSec1", cboSMTPSec1.Text)

                    ' The three deletion options map to "NoDelete", "Delete" or the day count from
                    ' txtMailDeleteDays, the same values LoadMailList and cmdMailEdit_Click decode
                    ' from column 12.
                    If chkMailDeleteNo.Checked = True Then
                        cmd.Parameters.AddWithValue("?SMTPSec2", "NoDelete")
                    End If
                    If chkMailDeleteSofort.Checked = True Then
                        cmd.Parameters.AddWithValue("?SMTPSec2", "Delete")
                    End If

                    If chkMailDeleteDays.Checked = True Then
                        cmd.Parameters.AddWithValue("?SMTPSec2", txtMailDeleteDays.Text)
                    End If
                    ' SMTPAuth and TimeOut are not editable on this form and are always stored as
                    ' 0 and 5.
                    cmd.Parameters.AddWithValue("?SMTPAuth", 0)
                    cmd.Parameters.AddWithValue("?TimeOut", 5)
                    cmd.Parameters.AddWithValue("?AbsenderName", txtEMailAbsender.Text)
                    cmd.Parameters.AddWithValue("?AbsenderMail", txtMailAbsenderMail.Text)
                    cmd.Parameters.AddWithValue("?Signatur", Signatur)

                    ' A public-folder account gets the flag "1" and always the account name
                    ' "Öffentlicher Ordner", replacing whatever was typed.
                    If chkPublicFolder.Checked = True Then
                        cmd.Parameters.AddWithValue("?storepublicfolder", "1")
                        txtKontobezeichnung.Text = "Öffentlicher Ordner"
                    Else
                        cmd.Parameters.AddWithValue("?storepublicfolder", "0")
                    End If

                    cmd.Parameters.AddWithValue("?Kontobezeichnung", txtKontobezeichnung.Text)

                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                Else

                    cmd.Connection = verbindung
                    ' The Tag holds the Index set by LoadMailList or cmdMailEdit_Click; CInt turns
                    ' it into the number placed in the WHERE clause.
                    cmd.CommandText = "UPDATE seldelin_z.eMailKonten SET BenutzerID=?BenutzerID, KontoTyp=?KontoTyp, POP3Server=?POP3Server, POP3Port=?POP3Port, SMTPServer=?SMTPServer, SMTPPort=?SMTPPort, Benutzername=?Benutzername, Passwort=?Passwort, POP3Sec1=?POP3Sec1, POP3Sec2=?POP3Sec2, SMTPSec1=?SMTPSec1, SMTPSec2=?SMTPSec2, SMTPAuth=?SMTPAuth, TimeOut=?TimeOut, AbsenderName=?AbsenderName, AbsenderMail=?AbsenderMail, Signatur=?Signatur, storepublicfolder=?storepublicfolder, Kontobezeichnung=?Kontobezeichnung WHERE `Index`=" & CInt(lstMailKonten.Tag)

                    If chkPublicFolder.Checked = True Then
                        cmd.Parameters.AddWithValue("?BenutzerID", "public")
                    Else
                        cmd.Parameters.AddWithValue("?BenutzerID", cboMailUserSelect.Text)
                    End If

                    cmd.Parameters.AddWithValue("?KontoTyp", cboMailType.Text)
                    cmd.Parameters.AddWithValue("?POP3Server", txtMailPOP3Server.Text)
                    cmd.Parameters.AddWithValue("?POP3Port", txtMailPOP3Port.Text)
                    cmd.Parameters.AddWithValue("?SMTPServer", txtMailSMTPServer.Text)
                    cmd.Parameters.AddWithValue("?SMTPPort", txtMailSMTPPort.Text)
                    cmd.Parameters.AddWithValue("?Benutzername", txtMailUsername.Text)
                    cmd.Parameters.AddWithValue("?Passwort", txtMailPasswort.Text)
                    cmd.Parameters.AddWithValue("?POP3Sec1", cboPOPSec1.Text)

                    If chkDefaultPosteingang.Checked = True Then
                        cmd.Parameters.AddWithValue("?POP3Sec2", "default")
                    Else
                        cmd.Parameters.AddWithValue("?POP3Sec2", "-")
                    End If
                    cmd.Parameters.AddWithValue("?SMTPSec1", cboSMTPSec1.Text)

                    If chkMailDeleteNo.Checked = True Then
                        cmd.Parameters.AddWithValue("?SMTPSec2", "NoDelete")
                    End If
                    If chkMailDeleteSofort.Checked = True Then
                        cmd.Parameters.AddWithValue("?SMTPSec2", "Delete")
                    End If
                    If chkMailDeleteDays.Checked = True Then
                        cmd.Parameters.AddWithValue("?SMTPSec2", txtMailDeleteDays.Text)
                    End If

                    cmd.Parameters.AddWithValue("?SMTPAuth", 0)
                    cmd.Parameters.AddWithValue("?TimeOut", 5)
                    cmd.Parameters.AddWithValue("?AbsenderName", txtEMailAbsender.Text)
                    cmd.Parameters.AddWithValue("?AbsenderMail", txtMailAbsenderMail.Text)
                    cmd.Parameters.AddWithValue("?Signatur", Signatur)

                    If chkPublicFolder.Checked = True Then
                        cmd.Parameters.AddWithValue("?storepublicfolder", "1")
                        txtKontobezeichnung.Text = "Öffentlicher Ordner"
                    Else
                        cmd.Parameters.AddWithValue("?storepublicfolder", "0")
                    End If

                    cmd.Parameters.AddWithValue("?Kontobezeichnung", txtKontobezeichnung.Text)

                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                End If
            End Using
            ' Same reset sequence as after a delete: reload the list, force insert mode and blank
            ' the detail fields.
            lstMailKonten.Tag = ""

            Call LoadMailList()
            lstMailKonten.Tag = "NEW"
            cboMailType.SelectedIndex = 0
            txtMailPasswort.Text = ""
            txtMailPOP3Port.Text = ""
            txtMailPOP3Server.Text = ""
            txtMailSMTPPort.Text = ""
            txtMailSMTPServer.Text = ""
            txtMailUsername.Text = ""
            txtMailAbsenderMail.Text = ""
            txtEMailAbsender.Text = ""
            txtEMailAbsender.Text = ""
            ' The form's default deletion policy is to remove messages from the server after 14
            ' days.
            txtMailDeleteDays.Text = "14"
            chkMailDeleteDays.Checked = True
            chkDefaultPosteingang.Checked = False
            txtSignatur.Clear()
            Me.TabControl1.SelectTab(0)
        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
            logger.Error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A type change resets both security combos to "Auto" and sets the default ports for that
    ''' type: index 0 gives 110 and 25, index 1 gives 143 and 25, and any other index leaves the
    ''' ports unchanged.
    ''' </summary>
    Private Sub cboMailType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMailType.SelectedIndexChanged
        Try
            cboPOPSec1.Text = "Auto"
            cboSMTPSec1.Text = "Auto"
            If cboMailType.SelectedIndex = 0 Then
                txtMailPOP3Port.Text = "110"
                txtMailSMTPPort.Text = "25"
            ElseIf cboMailType.SelectedIndex = 1 Then
                txtMailPOP3Port.Text = "143"
                txtMailSMTPPort.Text = "25"
            End If
            ' Only the server label text changes; every type other than POP3/SMTP keeps using the
            ' same server and port boxes.
            If cboMailType.Text = "POP3/SMTP" Then
                Label16.Text = "POP3-Server"
            ElseIf cboMailType.Text = "IMAP/SMTP" Then
                Label16.Text = "IMAP-Server"
            Else
                Label16.Text = "Exchange-Server"
            End If
        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the detail controls and opens the detail tab. The row's
    ''' Index goes into the Tag, so the next save updates that row. An error, such as no selected
    ''' row, is logged.
    ''' </summary>
    Private Sub cmdMailEdit_Click(sender As Object, e As EventArgs) Handles cmdMailEdit.Click

        If cboMailUserSelect.Text = "" Then
            Me.Visible = False
            MsgBox("Bitte wählen Sie erst einen Benutzer aus....")
            Me.Visible = True
            Exit Sub
        End If
        Try
            ' The Index from column 0 becomes the Tag that the UPDATE's WHERE clause reads.
            lstMailKonten.Tag = lstMailKonten.Item(0, lstMailKonten.SelectedRows(0).Index).Value
            ' Setting the type fires its change handler, which resets security and ports; the
            ' values read from the row afterwards overwrite those defaults.
            If lstMailKonten.Item(2, lstMailKonten.SelectedRows(0).Index).Value = "POP3/SMTP" Then
                cboMailType.SelectedIndex = 0
            Else
                cboMailType.SelectedIndex = 1
            End If
            txtMailPOP3Server.Text = lstMailKonten.Item(3, lstMailKonten.SelectedRows(0).Index).Value
            txtMailPOP3Port.Text = lstMailKonten.Item(4, lstMailKonten.SelectedRows(0).Index).Value
            txtMailSMTPServer.Text = lstMailKonten.Item(5, lstMailKonten.SelectedRows(0).Index).Value
            txtMailSMTPPort.Text = lstMailKonten.Item(6, lstMailKonten.SelectedRows(0).Index).Value
            txtMailUsername.Text = lstMailKonten.Item(7, lstMailKonten.SelectedRows(0).Index).Value
            txtMailPasswort.Text = lstMailKonten.Item(8, lstMailKonten.SelectedRows(0).Index).Value

            txtEMailAbsender.Text = lstMailKonten.Item(15, lstMailKonten.SelectedRows(0).Index).Value
            txtMailAbsenderMail.Text = lstMailKonten.Item(16, lstMailKonten.SelectedRows(0).Index).Value
            cboPOPSec1.Text = lstMailKonten.Item(9, lstMailKonten.SelectedRows(0).Index).Value
            cboSMTPSec1.Text = lstMailKonten.Item(11, lstMailKonten.SelectedRows(0).Index).Value

            txtKontobezeichnung.Text = lstMailKonten.Item(19, lstMailKonten.SelectedRows(0).Index).Value

            ' Same decoding of column 12 as in LoadMailList: "-" or "Delete", then "NoDelete",
            ' otherwise a day count.
            If lstMailKonten.Item(12, lstMailKonten.SelectedRows(0).Index).Value = "-" Or lstMailKonten.Item(12, lstMailKonten.SelectedRows(0).Index).Value = "Delete" Then
                chkMailDeleteSofort.Checked = True
            ElseIf lstMailKonten.Item(12, lstMailKonten.SelectedRows(0).Index).Value = "NoDelete" Then
                chkMailDeleteNo.Checked = True
            Else
                chkMailDeleteDays.Checked = True
                txtMailDeleteDays.Text = lstMailKonten.Item(12, lstMailKonten.SelectedRows(0).Index).Value
            End If

            If lstMailKonten.Item(10, lstMailKonten.SelectedRows(0).Index).Value = "default" Then
                chkDefaultPosteingang.Checked = True
            Else
                chkDefaultPosteingang.Checked = False
            End If

            If Not IsDBNull(lstMailKonten.Item(18, lstMailKonten.SelectedRows(0).Index).Value) Then
                If lstMailKonten.Item(18, lstMailKonten.SelectedRows(0).Index).Value = 1 Then
                    chkPublicFolder.Checked = True
                Else
                    chkPublicFolder.Checked = False
                End If
            End If


            Me.TabControl1.SelectTab(1)
        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the detail input, then tests a login to the incoming server. Only after that succeeds
    ''' does it open the signature tab with the selected row's stored signature. Each failed check
    ''' shows a message and stops, so nothing is written to the database here.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' An account name containing \ . ~ _ ( or ) is refused.
        If txtKontobezeichnung.Text.Contains("\") Or txtKontobezeichnung.Text.Contains(".") Or txtKontobezeichnung.Text.Contains("~") Or txtKontobezeichnung.Text.Contains("_") Or txtKontobezeichnung.Text.Contains("(") Or txtKontobezeichnung.Text.Contains(")") Then
            MsgBox("Die Kontonbezeichnung darf keine Sonderzeichen enthalten!")
            Exit Sub
        End If

        ' A name containing "Öffentlicher Ordner" without the public box ticked always stops here,
        ' since that message box has only an OK button. With the box ticked, OK renames the
        ' account to "Öffentlicher Ordner" and Cancel stops.
        If chkPublicFolder.Checked = False And txtKontobezeichnung.Text.Contains("Öffentlicher Ordner") Then
            If MsgBox("Dieses E-Mail-Konto wurde dem Öffentlichen Ordner zugewiesen. Dieser Vorgang kann nicht rückgängig gemacht werden.") = MsgBoxResult.Ok Then
                Exit Sub
            End If
        ElseIf chkPublicFolder.Checked = True Then
            Dim bResult As MsgBoxResult
            bResult = MsgBox("Soll dieses E-Mail-Konto dem Öffentlichen Ordner zugewiesen werden? Dieser Vorgang kann nicht rückgängig gemacht werden.", MsgBoxStyle.OkCancel)
            If bResult = MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf bResult = MsgBoxResult.Ok Then
                txtKontobezeichnung.Text = "Öffentlicher Ordner"
            End If
        End If

        ' Every TextBox and ComboBox placed directly on the detail tab must be non-empty; the
        ' first empty one stops the check.
        For Each ctl As Control In TabControl1.TabPages.Item(1).Controls
            If TypeOf (ctl) Is TextBox Then
                If ctl.Text = "" Then
                    MsgBox("Bitte geben Sie alle Informationen für das Konto an...")
                    Exit Sub
                End If
            ElseIf TypeOf (ctl) Is ComboBox Then
                If ctl.Text = "" Then
                    MsgBox("Bitte geben Sie alle Informationen für das Konto an...")
                    Exit Sub
                End If
            End If
        Next
        ' The name is compared case-insensitively with every listed account except the selected
        ' one. For example, "privat" typed while another row is named "Privat" is refused. Because
        ' public accounts all share one name, this also allows only one public-folder account.
        For I = 0 To lstMailKonten.RowCount - 1
            If LCase(txtKontobezeichnung.Text) = LCase(lstMailKonten.Rows.Item(I).Cells(19).Value) Then
                If LCase(txtKontobezeichnung.Text) <> LCase(lstMailKonten.SelectedRows(0).Cells(19).Value) Then
                    If txtKontobezeichnung.Text = "Öffentlicher Ordner" Then
                        MsgBox("Es wurde bereits ein E-Mail Konto als 'Öffentlicher Ordner' konfiguriert und es kann immer nur ein E-Mail Konto als 'Öffentlicher Ordner' verwendet werden.")
                    Else
                        MsgBox("Kontoname exsistiert bereits bitte wählen Sie einen anderen Kontonamen")
                    End If
                    Exit Sub
                End If
            End If
        Next
        ' A day count above 90 is refused. For example, 120 stops here, while 90 passes.
        If chkMailDeleteDays.Checked = True Then
            If CInt(txtMailDeleteDays.Text) > 90 Then
                Me.Visible = False
                MsgBox("Die maximale Anzahl an Tagen bis zum löschen der Nachrichten auf dem Server darf 90 Tage nicht überschreiten.", vbOKOnly)
                Me.Visible = True
                Exit Sub
            End If
        End If

        ' The form is disabled with a wait cursor during the server test, and every exit path
        ' below turns both back.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor


        ' Only "POP3/SMTP" is tested with the POP3 client; every other type is tested with the
        ' IMAP client against the same server and port boxes.
        If cboMailType.Text = "POP3/SMTP" Then
            Dim POPMail As New ComponentPro.Net.Mail.Pop3Client
            Dim POPSecMode As ComponentPro.Net.SecurityMode

            ' The POP3 security text maps to the security mode value: "Auto" or empty gives 0,
            ' "SSL" gives 1, and any other text gives 2.
            If cboPOPSec1.Text = "Auto" Or cboPOPSec1.Text = "" Then
                POPSecMode = 0
            ElseIf cboPOPSec1.Text = "SSL" Then
                POPSecMode = 1
            Else
                POPSecMode = 2
            End If

            Try
                ' A failed connect disconnects, re-enables the form and shows the exception text.
                ' Authentication is tried only after a successful connect.
                POPMail.Connect(txtMailPOP3Server.Text, CInt(txtMailPOP3Port.Text), POPSecMode)
            Catch ex As Exception
                POPMail.Disconnect()
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                MsgBox("Es konnte keine Verbindung mit dem Server hergestellt werden. Bitte prüfen Sie die Einstellungen für den POP3 Server." &
                   vbCrLf & vbCrLf &
                   "Fehlermeldung:" & vbCrLf &
                   ex.Message)
                Exit Sub
            End Try

            Try
                POPMail.Authenticate(txtMailUsername.Text, txtMailPasswort.Text)
            Catch ex As Exception
                POPMail.Disconnect()
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                MsgBox("Die Anmeldung am Server konnte nicht durchgeführt werden. Bitte prüfen Sie Benutzername und Passwort." &
               vbCrLf & vbCrLf &
               "Fehlermeldung:" & vbCrLf &
               ex.Message)
                Exit Sub
            End Try
            ' The test connection is closed straight after a successful login; nothing is fetched
            ' from the server.
            POPMail.Disconnect()
        Else
            ' Same three-way security mapping as for POP3, read from the same combo.
            Dim IMAPMail As New ComponentPro.Net.Mail.ImapClient
            Dim IMAPSecMode As ComponentPro.Net.SecurityMode

            If cboPOPSec1.Text = "Auto" Or cboPOPSec1.Text = "" Then
                IMAPSecMode = 0
            ElseIf cboPOPSec1.Text = "SSL" Then
                IMAPSecMode = 1
            Else
                IMAPSecMode = 2
            End If
            Try
                IMAPMail.Connect(txtMailPOP3Server.Text, CInt(txtMailPOP3Port.Text), IMAPSecMode)
            Catch ex As Exception
                ' The port and server text are logged with the failure, so they can be traced
                ' later.
                logger.Error(ex, "Der Port(" & txtMailPOP3Port.Text & ") oder der Imap-Server(" & txtMailPOP3Server.Text & ")" &
                                " wurden nicht korrekt angegeben.")
                IMAPMail.Disconnect()
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                MsgBox("Es konnte keine Verbindung mit dem Server hergestellt werden. Bitte prüfen Sie die Einstellungen für den IMAP bzw. Exchange Server." &
                   vbCrLf & vbCrLf &
                   "Fehlermeldung:" & vbCrLf &
                   ex.Message)
                Exit Sub
            End Try

            Try
                IMAPMail.Authenticate(txtMailUsername.Text, txtMailPasswort.Text)
            Catch ex As Exception
                logger.Error(ex, "Die Anmeldung am Server ist fehlgeschlagen. Benutzernamen und Kennwort müssen überprüft werden ")
                IMAPMail.Disconnect()
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                MsgBox("Die Anmeldung am Server konnte nicht durchgeführt werden. Bitte prüfen Sie Benutzername und Passwort." &
               vbCrLf & vbCrLf &
               "Fehlermeldung:" & vbCrLf &
               ex.Message)
                Exit Sub
            End Try
            IMAPMail.Disconnect()
        End If


        Me.Enabled = True
        Me.Cursor = Cursors.Default


        ' The signature is read from column 17 of the selected row. If that fails, for example
        ' with no selected row, the error is ignored and the signature tab stays open.
        Try
            TabControl1.SelectTab(2)
            txtSignatur.Load(lstMailKonten.Item(17, lstMailKonten.SelectedRows(0).Index).Value, NorvoZo.StringStreamType.HTMLFormat)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Suggests an incoming port from the security choice. POP3 uses 110 for "Auto" and 995 for
    ''' anything else; other types use 143 for "Auto" and 993 otherwise.
    ''' </summary>
    Private Sub cboPOPSec1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPOPSec1.SelectedIndexChanged
        Try
            If cboMailType.Text = "POP3/SMTP" Then
                If cboPOPSec1.Text = "Auto" Then
                    txtMailPOP3Port.Text = "110"
                ElseIf cboPOPSec1.Text = "SSL" Then
                    txtMailPOP3Port.Text = "995"
                Else
                    txtMailPOP3Port.Text = "995"
                End If
            Else
                If cboPOPSec1.Text = "Auto" Then
                    txtMailPOP3Port.Text = "143"
                ElseIf cboPOPSec1.Text = "SSL" Then
                    txtMailPOP3Port.Text = "993"
                Else
                    txtMailPOP3Port.Text = "993"
                End If
            End If
        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Suggests the SMTP port: 25 for "Auto", 587 for any other choice.
    ''' </summary>
    Private Sub cboSMTPSec1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSMTPSec1.SelectedIndexChanged
        Try
            If cboSMTPSec1.Text = "Auto" Then
                txtMailSMTPPort.Text = "25"
            ElseIf cboSMTPSec1.Text = "SSL" Then
                txtMailSMTPPort.Text = "587"
            Else
                txtMailSMTPPort.Text = "587"
            End If
        Catch ex As Exception
            modSQLReg.LogFile(ex, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a picture into the signature editor at the current input section, using the
    ''' OpenFileDialog shared on MDIform.
    ''' </summary>
    Private Sub cmdInsertPicture_Click(sender As Object, e As EventArgs) Handles cmdInsertPicture.Click
        Try
            MDIform.OpenFileDialog1.FileName = ""
            MDIform.OpenFileDialog1.Filter = "Unterstütze Formate|*.jpg;*.bmp;*.png;*.tif"
            MDIform.OpenFileDialog1.ShowDialog()

            ' A cancelled dialog leaves the file name empty, because it was blanked before the
            ' dialog opened.
            If MDIform.OpenFileDialog1.FileName = "" Then Exit Sub

            Dim image As New NorvoZo.Image
            image.FileName = MDIform.OpenFileDialog1.FileName
            txtSignatur.Images.Add(image, txtSignatur.InputPosition.Section)

        Catch ex As Exception

        End Try
        ' The shared dialog's file name and filter are cleared again so that other users of the
        ' dialog do not inherit them.
        MDIform.OpenFileDialog1.FileName = ""
        MDIform.OpenFileDialog1.Filter = ""

    End Sub

    ''' <summary>
    ''' Returns to the account list tab.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.TabControl1.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Returns to the detail tab.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.TabControl1.SelectTab(1)
    End Sub

    ''' <summary>
    ''' The picked colour is converted through its ARGB value and applied to the selected signature
    ''' text.
    ''' </summary>
    Private Sub ColorPicker_SelectedColorChanged(sender As Object, e As Elegant.Ui.ColorPropertyChangedEventArgs) Handles ColorPicker.SelectedColorChanged
        txtSignatur.Selection.ForeColor = System.Drawing.Color.FromArgb(ColorPicker.SelectedColor.ToArgb)
    End Sub

    ''' <summary>
    ''' Copies the colour from the extended picker into ColorPicker. Whenever ColorPicker raises its
    ''' change event, the handler above applies the colour to the selection.
    ''' </summary>
    Private Sub MoreColorsButton1_SelectedColorChanged(sender As Object, e As Elegant.Ui.ColorPropertyChangedEventArgs) Handles MoreColorsButton1.SelectedColorChanged
        ColorPicker.SelectedColor = MoreColorsButton1.SelectedColor
    End Sub
End Class
