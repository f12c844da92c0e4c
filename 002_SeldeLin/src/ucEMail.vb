' Builds and drives the folder tree of the mail window. LoadControl creates one root per POP3,
' IMAP or Exchange account read from the eMailKonten table, then a personal postbox, then a public
' folder when public accounts exist, each labelled with an unread count from
' Anzahl_Ungelesene_eMails. IMAP and Exchange roots get their server mailboxes through the shared
' ImapClient and the recursive IMAPAddMailboxes. Selecting a node strips the "(n)" counters, looks
' up the account type, and copies that account's settings into shared eMail_* globals. It may then
' start a background download and fills frmeMail.Grid through ListFolder or ListPostboxFolder.
' Node names and texts encode both account and folder, so the string splitting throughout depends
' on that naming.
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.DBNull
Imports NLog
Imports ComponentPro.Net
Imports System.ComponentModel

Public Class ucEMail
    ''' <summary>
    ''' Folder key last passed to ListFolder; a later ListFolder call with Reload=True reloads this
    ''' folder instead of its argument.
    ''' </summary>
    Dim LastLoadedFolder As String
    ''' <summary>
    ''' Shared so the background worker can read it: TreeView_AfterSelect sets it before
    ''' RunWorkerAsync, and bkImapDownload_DoWork passes it to eMail_IMAPDownload.
    ''' </summary>
    Public Shared DownloadImapFolder As String = ""
    ''' <summary>
    ''' One client shared by IMAPConnectAndLoadMails and the recursive IMAPAddMailboxes, so the
    ''' connection must stay open until the whole mailbox tree is listed.
    ''' </summary>
    Private Imap As New ComponentPro.Net.Mail.ImapClient
    Private POP3 As New ComponentPro.Net.Mail.Pop3Client
    ''' <summary>
    ''' False while LoadControl rebuilds the tree and set True only once it has finished.
    ''' </summary>
    Public IstBaumStrukturgeladen As Boolean = False
    Dim bk1 As String
    Dim bk2 As String
    Dim bk3 As String

    Public Sub New()
        ' Licence keys are registered on the imaging library's LicenseManager before
        ' InitializeComponent creates the designer controls.
        Dim loRegisterMany As New GdPicture12.LicenseManager

        loRegisterMany.RegisterKEY("YOUR-GDPICTURE-LICENSE-KEY-1")
        loRegisterMany.RegisterKEY("YOUR-GDPICTURE-LICENSE-KEY-2")

        ' Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub
    ''' <summary>
    ''' Class-level NLog logger, used for IMAP connect and authentication failures.
    ''' </summary>
    Dim logger As Logger = LogManager.GetCurrentClassLogger()
    ''' <summary>
    ''' Rebuilds the whole tree while the main form is disabled; the cleanup after the Try block
    ''' runs even when a query throws, so the form is always re-enabled.
    ''' </summary>
    Public Sub LoadControl()
        Dim anzahl_ungelesener_eMails As Integer

        ' Disabling the main form blocks user input while the DoEvents calls below keep
        ' repainting.
        MDIform.Enabled = False
        IstBaumStrukturgeladen = False

        Me.TreeView.AllowDrop = True
        Bitte_Warten(0, 1, 1)
        Try
            MDIform.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            Me.TreeView.Nodes.Clear()


            'Laden der Pop3 Email-Konten
            Using eMailDBConnect As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Dim eMailDBCommand As New MySqlCommand()
                eMailDBConnect.Open()
                eMailDBCommand.Connection = eMailDBConnect
                eMailDBCommand.CommandText = "SELECT * FROM seldelin_z.eMailKonten WHERE KontoTyp='POP3/SMTP' AND BenutzerID=@BenutzerID And Not (Kontobezeichnung = 'Öffentlicher Ordner')"
                ' The user key is the first two LoginBenutzer entries joined by " - ", e.g. "A"
                ' and "B" give "A - B". The parameter stays attached to the reused command for the
                ' later queries.
                eMailDBCommand.Parameters.AddWithValue("@BenutzerID", LoginBenutzer(0) + " - " + LoginBenutzer(1))
                Dim eMailDBreader = eMailDBCommand.ExecuteReader
                If eMailDBreader.HasRows Then
                    Do While eMailDBreader.Read

                        ' Column 19 holds the account label used as both node text and key prefix.
                        ' Column 0 builds the root key, e.g. "Pop3_Postfach_" plus that value.
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1))
                        TreeView.Nodes.Add("Pop3_Postfach_" + eMailDBreader.GetString(0), eMailDBreader.GetString(19) + "(" + CStr(anzahl_ungelesener_eMails) + ")")
                        ' Assigning SelectedNode raises AfterSelect, and the child folders below
                        ' are added to whichever node is selected here.
                        Me.TreeView.SelectedNode = TreeView.Nodes("Pop3_Postfach_" + eMailDBreader.GetString(0))
                        Application.DoEvents()
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Eingang")
                        ' Child keys are label plus "_pst_<folder>", e.g. "Work_pst_Eingang".
                        ' ListFolder later splits such a key back into account "Work" and node
                        ' "pst_Eingang".
                        TreeView.SelectedNode.Nodes.Add(eMailDBreader.GetString(19) + "_pst_Eingang", "Posteingang(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Entwürfe")
                        TreeView.SelectedNode.Nodes.Add(eMailDBreader.GetString(19) + "_pst_Entwürfe", "Entwürfe(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Gesendet")
                        TreeView.SelectedNode.Nodes.Add(eMailDBreader.GetString(19) + "_pst_Gesendet", "Gesendet(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Gelöscht")
                        TreeView.SelectedNode.Nodes.Add(eMailDBreader.GetString(19) + "_pst_Gelöscht", "Gelöscht(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                    Loop
                End If
                ' The reader must be closed before the same command executes again. The connection
                ' is closed and reopened between the three account queries.
                eMailDBreader.Close()
                eMailDBConnect.Close()


                'Laden der IMAP und Exchange Email-Konten
                eMailDBConnect.Open()
                eMailDBCommand.Connection = eMailDBConnect
                eMailDBCommand.CommandText = "SELECT * FROM seldelin_z.eMailKonten WHERE (KontoTyp='IMAP/SMTP' OR KontoTyp='Exchange/SMTP') AND BenutzerID=@BenutzerID And Not (Kontobezeichnung = 'Öffentlicher Ordner')"
                eMailDBreader = eMailDBCommand.ExecuteReader
                If eMailDBreader.HasRows Then
                    ' Progress bar maximum for the IMAP phase.
                    MDIform.Pb1Max = 5
                    Do While eMailDBreader.Read

                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1))
                        TreeView.Nodes.Add("IMAP_Postfach_" + eMailDBreader.GetString(0), eMailDBreader.GetString(19) + "(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                        ' This selection must precede the connect call, because
                        ' IMAPConnectAndLoadMails attaches the server mailboxes under the selected
                        ' node's name.
                        Me.TreeView.SelectedNode = TreeView.Nodes.Item("IMAP_Postfach_" + eMailDBreader.GetString(0))
                        ' Columns 3, 4, 7, 8 and 9 are passed as server, port, user name, password
                        ' and security mode; column 4 must convert to an Integer.
                        Call IMAPConnectAndLoadMails(eMailDBreader.GetString(3), CInt(eMailDBreader.GetString(4)), eMailDBreader.GetString(7), eMailDBreader.GetString(8), eMailDBreader.GetString(9))
                        Application.DoEvents()
                        ' IMAP and Exchange roots get no local Posteingang node because their
                        ' inbox comes from the server mailbox list. Only these three local folders
                        ' are added.
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Entwürfe")
                        TreeView.SelectedNode.Nodes.Add(eMailDBreader.GetString(19) + "_pst_Entwürfe", "Entwürfe(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Gesendet")
                        TreeView.SelectedNode.Nodes.Add(eMailDBreader.GetString(19) + "_pst_Gesendet", "Gesendet(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                        Call Anzahl_Ungelesene_eMails(eMailDBreader.GetString(19), anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Gelöscht")
                        TreeView.SelectedNode.Nodes.Add(eMailDBreader.GetString(19) + "_pst_Gelöscht", "Gelöscht(" + CStr(anzahl_ungelesener_eMails) + ")")
                        Application.DoEvents()
                    Loop
                End If
                eMailDBreader.Close()
                eMailDBConnect.Close()

                'Personliche Ordner laden
                Call Anzahl_Ungelesene_eMails("Persönliches Postfach", anzahl_ungelesener_eMails, LoginBenutzer(0) + " - " + LoginBenutzer(1), "pst_Postfach")
                TreeView.Nodes.Add("pst_Postfach", "Persönliches Postfach(" + CStr(anzahl_ungelesener_eMails) + ")")
                Application.DoEvents()

                'Laden der Öffentlichen Email-Konten
                eMailDBConnect.Open()
                eMailDBCommand.Connection = eMailDBConnect
                ' Public accounts are selected by the fixed user id 'public' and not by the
                ' logged-in user. The public root is created only when at least one such row
                ' exists.
                eMailDBCommand.CommandText = "SELECT * FROM seldelin_z.eMailKonten WHERE  BenutzerID='public'"
                eMailDBreader = eMailDBCommand.ExecuteReader
                If eMailDBreader.HasRows Then
                    Call Anzahl_Ungelesene_eMails("Öffentlicher Ordner", anzahl_ungelesener_eMails, "public", "pst_Öffentlich")
                    TreeView.Nodes.Add("pst_Öffentlich", "Öffentlicher Ordner(" + CStr(anzahl_ungelesener_eMails) + ")")
                    Me.TreeView.SelectedNode = TreeView.Nodes.Item("pst_Öffentlich")
                    Application.DoEvents()
                    Call Anzahl_Ungelesene_eMails("Öffentlicher Ordner", anzahl_ungelesener_eMails, "Public", "pst_Entwürfe")
                    ' Public child keys are prefixed "pst_Öffentlich_"; ListFolder strips that
                    ' 15-character prefix to get back "pst_Entwürfe" and similar.
                    TreeView.SelectedNode.Nodes.Add("pst_Öffentlich_pst_Entwürfe", "Entwürfe(" + CStr(anzahl_ungelesener_eMails) + ")")
                    Application.DoEvents()
                    Call Anzahl_Ungelesene_eMails("Öffentlicher Ordner", anzahl_ungelesener_eMails, "Public", "pst_Gesendet")
                    TreeView.SelectedNode.Nodes.Add("pst_Öffentlich_pst_Gesendet", "Gesendet(" + CStr(anzahl_ungelesener_eMails) + ")")
                    Application.DoEvents()
                    Call Anzahl_Ungelesene_eMails("Öffentlicher Ordner", anzahl_ungelesener_eMails, "Public", "pst_Gelöscht")
                    TreeView.SelectedNode.Nodes.Add("pst_Öffentlich_pst_Gelöscht", "Gelöscht(" + CStr(anzahl_ungelesener_eMails) + ")")
                    Application.DoEvents()
                End If

                ' Default folder for a later Reload before any folder has been listed.
                LastLoadedFolder = "pst_Eingang"
                'Alle Emails Senden und Empfangen
                eMail_StatusSendenUndEmpfangen = True
                eMail_StatusLastSendenUndEmpfangen = Date.Now
                MDIform.tmrSendenUndEmpfangen.Enabled = True
                MDIform.Cursor = Cursors.Default
                eMailDBreader.Close()
            End Using
        Catch ex As Exception
            MDIform.Cursor = Cursors.Default
            LogFile(ex, True, "")
        End Try
        Call Bitte_Warten(0, 0, 0)
        ' Refreshes the unread display over the finished tree; it is reached through
        ' frmeMail.ucEMail, not through Me.
        Call MDIform.aktualisiere_TreeView_bezüglich_ungelesener_Mails(frmeMail.ucEMail.TreeView)
        IstBaumStrukturgeladen = True
        MDIform.Enabled = True
        MDIform.Pb1Visible = False
    End Sub
    ''' <summary>
    ''' Connects with the account's server settings, lists all server mailboxes under the selected
    ''' node, then disconnects. Returns at once when LizenzEMail is False.
    ''' </summary>
    Private Sub IMAPConnectAndLoadMails(ByVal POP3Server As String, ByVal POP3Port As Integer, ByVal Username As String, ByVal Passwort As String, ByVal Security As String)
        Dim SecurityW As ComponentPro.Net.SecurityMode
        If LizenzEMail Then
            Call Bitte_Warten(0, 1, 1)
            Try

                'set the type of encryption used 
                If Security = "Auto" Or Security = "" Then
                    SecurityW = ComponentPro.Net.SecurityMode.None
                ElseIf Security = "SSL" Then
                    SecurityW = ComponentPro.Net.SecurityMode.Implicit
                Else
                    SecurityW = ComponentPro.Net.SecurityMode.Explicit
                End If

                'connect to the POP3Server
                Try
                    ' Connect or login failures are logged, shown to the user, and end the method
                    ' without adding mailboxes; Disconnect is not reached on these paths.
                    Imap.Connect(POP3Server, POP3Port, SecurityW)
                Catch ex As Exception
                    logger.Error(ex)
                    MsgBox("Bitte Überprüfen Sie in den Einstellungen den angegebenen Posteingangsserver und dessen Port!")
                    Exit Sub
                End Try

                Try
                    Imap.Authenticate(Username, Passwort)

                Catch ex As Exception
                    logger.Error(ex)
                    MsgBox("Bitte Überprüfen Sie in den Einstellungen das angegebene Passwort und den dazugehörigen Benutzernamen!")
                    Exit Sub
                End Try

                'ADD MAILBOXES
                Call IMAPAddMailboxes(Imap.ListMailboxes, Me.TreeView.SelectedNode.Name)

                'disconnect
                Imap.Disconnect()

            Catch ex As Exception
                LogFile(ex, True, "")
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Adds each mailbox in the list as a child of the node whose key is MyParentNode, then
    ''' recurses into that mailbox's children. Child keys extend the parent key with "\" and the
    ''' short name.
    ''' </summary>
    Private Sub IMAPAddMailboxes(ByVal list As ComponentPro.Net.Mail.MailboxCollection, MyParentNode As String)
        Dim Ordnerzähler As String = 0
        Dim eMailKontoName As String = ""
        Dim Wurzelknoten As String = ""
        Application.DoEvents()
        ' populate the TreeView with the names of the Mailboxes
        For i As Integer = 0 To list.Count - 1
            Application.DoEvents()
            ' Find searches keys in the whole tree. The parent key must exist, otherwise
            ' FoundNode(0) throws and the outer Try in IMAPConnectAndLoadMails catches it.
            Dim FoundNode As TreeNode() = TreeView.Nodes.Find(MyParentNode, True)
            ' Needs the account label without its counter: a root node's own text is used, while
            ' deeper nodes climb to the root text through get_Wurzelknoten.
            If FoundNode(0).Level = 0 Then
                eMailKontoName = FoundNode(0).Text
            Else
                Call get_Wurzelknoten(FoundNode(0), eMailKontoName)
            End If
            Wurzelknoten = list(i).ShortName
            Call Email_Zähler_entfernen(eMailKontoName)
            Call Anzahl_Ungelesene_eMails(eMailKontoName, Ordnerzähler, Wurzelknoten)
            ' The new key is, e.g., "IMAP_Postfach_7\INBOX" for mailbox INBOX under that root. Its
            ' text is the short name plus the count in parentheses.
            FoundNode(0).Nodes.Add(MyParentNode + "\" + list(i).ShortName, list(i).ShortName + "(" + Ordnerzähler + ")")
            'load all subfolders with this function
            Try
                ' A failure while listing one mailbox's children only shows the message; the loop
                ' continues with the next sibling.
                IMAPAddMailboxes(Imap.ListMailboxes(list(i).Name), MyParentNode + "\" + list(i).ShortName)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Resolves the clicked node to an account and folder, prepares that account's connection
    ''' settings, may start a background download, and fills the grid. The wait labels are hidden
    ''' again at the end, whatever path was taken.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        Dim eMailKonto As String
        ' The first label is used when the grid is empty and the second while rows are shown.
        If frmeMail.Grid.Rows.Count = 0 Then
            Call Bitte_Warten(0, 1, 1)
        Else
            Call Bitte_Warten(1, 1, 1)
        End If
        Try
            ' Clears grid, viewer and attachments first, so a failed lookup leaves an empty view
            ' and not stale mail.
            frmeMail.Grid.Tag = ""
            frmeMail.Grid.DataSource = Nothing
            frmeMail.Grid.Rows.Clear()
            frmeMail.ucMailViewer.Clear()
            frmeMail.ClearAttachments()
            frmeMail.pnlAttachments.Visible = False
            Dim eMailDBCommand As New MySqlCommand()

            'Emailkontoname aus Knoten extrahieren
            Using eMailDBConnect As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                ' FullPath is built from node texts, so it contains counters. "Work(3)\INBOX"
                ' gives "Work(3)", and Email_Zähler_entfernen turns it into "Work".
                If e.Node.FullPath.Contains("\") Then
                    eMailKonto = e.Node.FullPath.Substring(0, InStr(e.Node.FullPath, "\") - 1)
                    Call Email_Zähler_entfernen(eMailKonto)
                Else
                    eMailKonto = e.Node.FullPath
                    Call Email_Zähler_entfernen(eMailKonto)
                End If


                Dim Kontotyp As String
                'TreeViewPath auflösen
                eMailDBConnect.Open()
                eMailDBCommand.Connection = eMailDBConnect
                eMailDBCommand.CommandText = "Select KontoTyp FROM seldelin_z.eMailKonten where Kontobezeichnung=@Kontobezeichnung"
                eMailDBCommand.Parameters.AddWithValue("@Kontobezeichnung", eMailKonto)
                Dim eMailDBreader = eMailDBCommand.ExecuteReader

                ' The last matching row wins if several accounts share the label.
                Do While eMailDBreader.Read
                    Kontotyp = eMailDBreader.GetString(0)
                Loop

                ' The personal postbox is recognised by its key before the account type is
                ' checked.
                If e.Node.Name = "pst_Postfach" Then
                    frmeMail.Grid.Tag = "PostBox"
                    ListPostboxFolder("pst_Postfach")
                ElseIf Kontotyp.Contains("IMAP") Or Kontotyp.Contains("Exchange") Then
                    'IMAP und Exchange Ordner laden
                    Dim ShortNode As String
                    If e.Node.FullPath.Contains("\") Then
                        ShortNode = Strings.Right(e.Node.FullPath, Len(e.Node.FullPath) - Len(Strings.Left(e.Node.FullPath, InStr(e.Node.FullPath, "\"))))
                    Else
                        ShortNode = e.Node.Text
                    End If
                    Try
                        ' A root node has no Parent, so this throws. Clicking any IMAP or Exchange
                        ' root except the public folder therefore hides the wait labels and
                        ' returns without listing mail.
                        Dim Anzahl_Unterknoten As String = e.Node.Parent.Nodes.Count
                    Catch ex As Exception
                        If eMailKonto <> "Öffentlicher Ordner" Then
                            Call Bitte_Warten(0, 0, 0)
                            Call Bitte_Warten(1, 0, 0)
                            Exit Sub
                        End If
                    End Try

                    Email_Zähler_entfernen(ShortNode)

                    'Downloadverzeichnis festlegen
                    frmeMail.Grid.Tag = "IMAP"
                    Try
                        If Kontotyp.Contains("IMAP") Then
                            ' IMAP paths use "." as separator and Exchange paths use "/", e.g.
                            ' "INBOX\Sub" becomes "INBOX.Sub" or "INBOX/Sub".
                            DownloadImapFolder = ShortNode.Replace("\", ".")
                        Else
                            ucEMail.DownloadImapFolder = ShortNode.Replace("\", "/")
                        End If

                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    ' Scans the account table until the first row with an empty first column, at
                    ' most rows 0 to 240. It matches column 9 with the account label and copies
                    ' that row into the shared eMail_* settings used by the download.
                    Dim h As Integer
                    For h = 0 To 240
                        If eMail_Postfächer(h, 0) = "" Then Exit For
                        If eMailKonto = eMail_Postfächer(h, 9) Then
                            eMail_ServerName = eMail_Postfächer(h, 1)
                            eMail_ServerPort = eMail_Postfächer(h, 2)
                            eMail_Username = eMail_Postfächer(h, 3)
                            eMail_Passwort = eMail_Postfächer(h, 4)
                            eMail_Adresse = eMail_Postfächer(h, 5)
                            eMail_Verschlüsselung = eMail_Postfächer(h, 6)
                            eMail_DeleteOption = eMail_Postfächer(h, 7)
                            eMail_Kontobezeichnung = eMail_Postfächer(h, 9)
                            Exit For
                        End If
                    Next h
                    eMail_StatusSendenUndEmpfangen = True
                    MDIform.tmrSendenUndEmpfangen.Enabled = True
                    ' The local folders Entwürfe, Gesendet and Gelöscht have no server
                    ' counterpart, so no download is started for them.
                    If DownloadImapFolder = "Entwürfe" Or DownloadImapFolder = "Gesendet" Or DownloadImapFolder = "Gelöscht" Then  'Entwürfe, Gesendet, Gelöscht

                    ElseIf bkImapDownload.IsBusy = False And MDIform.bkWorkerMail.IsBusy = False Then
                        ' For the public folder the server inbox is downloaded whatever subfolder
                        ' was clicked.
                        If eMailKonto = "Öffentlicher Ordner" And Kontotyp.Contains("IMAP") Then
                            DownloadImapFolder = "INBOX"
                        ElseIf eMailKonto = "Öffentlicher Ordner" And Kontotyp.Contains("Exchange") Then
                            DownloadImapFolder = "INBOX"
                        End If
                        bkImapDownload.RunWorkerAsync()
                    End If
                    bk1 = ShortNode
                    bk2 = eMailKonto
                    If eMailKonto = "" Then
                        Call ListFolder(ShortNode)
                    ElseIf eMailKonto = "Öffentlicher Ordner" And Not (ShortNode = "Entwürfe" Or ShortNode = "Gesendet" Or ShortNode = "Gelöscht") Then
                        Call ListFolder("pst_Öffentlich")
                    Else
                        ' For "Work(3)\Entwürfe(2)", ShortNode is "Entwürfe". ListFolder turns it
                        ' into "pst_Entwürfe" and filters it by account "Work".
                        Call ListFolder(ShortNode, False, eMailKonto)
                    End If


                ElseIf Kontotyp.Contains("POP3") Then  'POP3 Ordner laden1
                    Dim h As Integer
                    For h = 0 To 240
                        Application.DoEvents()
                        If eMail_Postfächer(h, 0) = "" Then Exit For
                        If eMailKonto = eMail_Postfächer(h, 9) Then
                            eMail_ServerName = eMail_Postfächer(h, 1)
                            eMail_ServerPort = eMail_Postfächer(h, 2)
                            eMail_Username = eMail_Postfächer(h, 3)
                            eMail_Passwort = eMail_Postfächer(h, 4)
                            eMail_Adresse = eMail_Postfächer(h, 5)
                            eMail_Verschlüsselung = eMail_Postfächer(h, 6)
                            eMail_DeleteOption = eMail_Postfächer(h, 7)
                            eMail_Kontobezeichnung = eMail_Postfächer(h, 9)
                            Exit For
                        End If
                    Next h
                    eMail_StatusSendenUndEmpfangen = True
                    MDIform.tmrSendenUndEmpfangen.Enabled = True
                    ' Same guard as the IMAP branch: the POP3 download starts only when no mail
                    ' worker is busy.
                    If bkPOP3Download.IsBusy = False And MDIform.bkWorkerMail.IsBusy = False Then
                        bkPOP3Download.RunWorkerAsync()
                    End If
                    bk3 = e.Node.Name
                    If e.Node.Text = "Entwürfe" Then  'Entwürfe
                        frmeMail.Grid.Tag = "Entwürfe"
                        If e.Node.Name.Contains("Öffentlich") Then
                            ' POP3 nodes are listed by key, e.g. "Work_pst_Eingang". Public keys
                            ' also pass the public account label, because those rows are not
                            ' filtered by the current user.
                            Call ListFolder(e.Node.Name, , "Öffentlicher Ordner")
                        Else
                            Call ListFolder(e.Node.Name)
                        End If
                        e.Node.Expand()
                    Else
                        frmeMail.Grid.Tag = "POP3"
                        If e.Node.Name.Contains("Öffentlich") Then
                            Call ListFolder(e.Node.Name, , "Öffentlicher Ordner")
                        Else
                            Call ListFolder(e.Node.Name)
                        End If
                        e.Node.Expand()
                    End If
                End If
            End Using
        Catch ex As Exception
            LogFile(ex, True, "")
            MsgBox((ex.ToString))
        End Try

        Call Bitte_Warten(0, 0, 0)
        Call Bitte_Warten(1, 0, 0)
        Call MDIform.aktualisiere_TreeView_bezüglich_ungelesener_Mails(frmeMail.ucEMail.TreeView)
    End Sub
    ''' <summary>
    ''' Lists the personal postbox rows of the current user for the given node, with Gelesen as
    ''' column 11.
    ''' </summary>
    Public Sub ListPostboxFolder(TreeViewNode As String)
        Try
            ' Skipped in the designer, where no database or grid data is available.
            If Me.DesignMode Then Exit Sub
            frmeMail.Grid.DataSource = Nothing
            frmeMail.Grid.Columns.Clear()
            Dim dt As New DataTable

            Using conn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                conn.Open()
                ' get the rowset into a DataTable.
                Dim da As New MySqlDataAdapter("SELECT Absender, Betreff, DatumZeit, AbsenderEMail, FileSize, ReplySendTo, Priorität, MessageHTML, MessageText, Anhänge, `Index`, Gelesen FROM seldelin_z.eMails WHERE BenutzerID=@BenutzerID AND TreeViewNode=@TreeViewNode", conn)
                da.SelectCommand.Parameters.AddWithValue("@BenutzerID", LoginBenutzer(0) + " - " + LoginBenutzer(1))
                da.SelectCommand.Parameters.AddWithValue("@TreeViewNode", TreeViewNode)
                da.Fill(dt)
                frmeMail.Grid.DataSource = dt
                'Jetzt mit eigenen Spaltennamen versehen
                frmeMail.Grid.Columns.Item(0).HeaderText = "Archiv"
                frmeMail.Grid.Columns.Item(0).Width = frmeMail.Grid.Width / 100 * 15
                frmeMail.Grid.Columns.Item(1).Width = frmeMail.Grid.Width / 100 * 70
                frmeMail.Grid.Columns.Item(2).Width = frmeMail.Grid.Width / 100 * 15
                frmeMail.Grid.Columns.Item(3).Visible = False
                frmeMail.Grid.Columns.Item(4).Visible = False
                frmeMail.Grid.Columns.Item(5).Visible = False
                frmeMail.Grid.Columns.Item(6).Visible = False
                frmeMail.Grid.Columns.Item(7).Visible = False
                frmeMail.Grid.Columns.Item(8).Visible = False
                frmeMail.Grid.Columns.Item(9).Visible = False
                frmeMail.Grid.Columns.Item(10).Visible = False
                frmeMail.Grid.Columns.Item(11).Visible = False

                ' Sorts newest first by DatumZeit.
                frmeMail.Grid.Sort(frmeMail.Grid.Columns(2), System.ComponentModel.ListSortDirection.Descending)
            End Using
            For Each item As Windows.Forms.DataGridViewRow In frmeMail.Grid.Rows
                Try
                    ' Gelesen equal to 0 marks unread mail in bold. Rows whose value cannot be
                    ' compared are left plain.
                    If item.Cells(11).Value = 0 Then
                        item.DefaultCellStyle.Font = New Font("Verdana", 9, FontStyle.Bold)
                    End If
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
            LogFile(ex, True, "")

        End Try

    End Sub
    ''' <summary>
    ''' Loads one folder's mails into the grid. With Reload=True it ignores myFolder, reloads
    ''' LastLoadedFolder and reselects the row with the same UniqueID.
    ''' </summary>
    Public Sub ListFolder(myFolder As String, Optional ByVal Reload As Boolean = False, Optional ByVal TreeViewKonto As String = "")
        Dim Treeviewnode As String
        Dim TreeviewKontoW As String
        Dim Reloadzeile As String

        If frmeMail.Grid.Rows.Count = 0 Then
            Call Bitte_Warten(0, 1, 1)
        Else
            Call Bitte_Warten(1, 1, 1)
        End If
        MDIform.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' From here on every failing statement is skipped and execution continues with the next
        ' one, so a partial grid setup never raises to the caller.
        On Error Resume Next

        If myFolder = "Entwürfe" Or myFolder = "Gesendet" Or myFolder = "Gelöscht" Then
            ' Bare local folder names gain the "pst_" prefix used as the stored TreeViewNode
            ' value.
            myFolder = ("pst_") + myFolder
        ElseIf TreeViewKonto = "Öffentlicher Ordner" And (myFolder.Contains("Entwürfe") Or myFolder.Contains("Gesendet") Or myFolder.Contains("Gelöscht")) Then
            ' Removes the 15-character "pst_Öffentlich_" prefix, e.g.
            ' "pst_Öffentlich_pst_Gesendet" becomes "pst_Gesendet".
            myFolder = Microsoft.VisualBasic.Right(myFolder, myFolder.Length - 15)
        End If

        If Reload = True Then
            If LastLoadedFolder <> "" Then
                myFolder = LastLoadedFolder
                ' Keeps column 8 of the selected row, the UniqueID in this layout, before the grid
                ' is cleared. The loop at the end uses it to reselect that mail.
                Reloadzeile = CStr(frmeMail.Grid.Item(8, frmeMail.Grid.SelectedRows(0).Index).Value)  'ID speichern
            Else
                Exit Sub
            End If
        End If

        frmeMail.Grid.DataSource = Nothing
        frmeMail.Grid.Columns.Clear()
        If myFolder.Contains("pst") And TreeViewKonto = "" Then
            ' Splits a key such as "Work_pst_Eingang": "pst_" starts at position 6, so the account
            ' is the first 4 characters, "Work". The node is the last 16 - 4 - 1 = 11 characters,
            ' "pst_Eingang".
            TreeviewKontoW = Strings.Left(myFolder, InStr(myFolder, "pst_") - 2)
            Treeviewnode = Strings.Right(myFolder, Len(myFolder) - Len(TreeviewKontoW) - 1)
        Else
            TreeviewKontoW = TreeViewKonto
            ' Server folder paths are stored with "~" separators, so "INBOX\Sub" is queried as
            ' "INBOX~Sub".
            Treeviewnode = myFolder.Replace("\", "~")
        End If


        Dim dt As New DataTable
        Using conn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            Dim da As MySqlDataAdapter
            conn.Open()
            If myFolder = "pst_Öffentlich" Then
                ' The public folder shows rows from both public node values and is not restricted
                ' to the current user.
                da = New MySqlDataAdapter("SELECT `Index`, Absender, Betreff, DatumZeit, BinFile, Priorität, Gelesen, AbsenderEMail, UniqueID, BenutzerID FROM seldelin_z.eMails WHERE TreeViewNode='pst_Öffentlich' OR TreeViewNode='pst_ÖffentlichIMAP'", conn)
            ElseIf myFolder = "pst_Postfach" Then
                da = New MySqlDataAdapter("SELECT `Index`, Absender, Betreff, DatumZeit, BinFile, Priorität, Gelesen, AbsenderEMail, UniqueID, BenutzerID FROM seldelin_z.eMails WHERE TreeViewNode='pst_Postfach'", conn)
            ElseIf TreeViewKonto = "Öffentlicher Ordner" And (Treeviewnode = "pst_Entwürfe" Or Treeviewnode = "pst_Gesendet" Or Treeviewnode = "pst_Gelöscht") Then
                da = New MySqlDataAdapter("SELECT `Index`, Absender, Betreff, DatumZeit, BinFile, Priorität, Gelesen, AbsenderEMail, UniqueID, BenutzerID FROM seldelin_z.eMails WHERE TreeViewKonto ='Öffentlicher Ordner' and TreeViewNode=@TreeViewNode", conn)
                da.SelectCommand.Parameters.AddWithValue("@TreeViewNode", Treeviewnode)
            Else
                ' Every other folder is filtered by user, node and account together.
                da = New MySqlDataAdapter("SELECT `Index`, Absender, Betreff, DatumZeit, BinFile, Priorität, Gelesen, AbsenderEMail, UniqueID, BenutzerID FROM seldelin_z.eMails WHERE BenutzerID=@BenutzerID AND TreeViewNode=@TreeViewNode AND TreeViewKonto=@TreeViewKonto", conn)
                da.SelectCommand.Parameters.AddWithValue("@BenutzerID", LoginBenutzer(0) + " - " + LoginBenutzer(1))
                da.SelectCommand.Parameters.AddWithValue("@TreeViewNode", Treeviewnode)
                da.SelectCommand.Parameters.AddWithValue("@TreeViewKonto", TreeViewKontoW)
            End If
            ' get the rowset into a DataTable.
            da.Fill(dt)
            da = Nothing
            frmeMail.Grid.DataSource = dt
            'Jetzt mit eigenen Spaltennamen versehen   
            frmeMail.Grid.Columns.Item(0).Visible = False
            frmeMail.Grid.Columns.Item(1).Width = frmeMail.Grid.Width / 100 * 25
            frmeMail.Grid.Columns.Item(2).Width = frmeMail.Grid.Width / 100 * 55
            frmeMail.Grid.Columns.Item(3).Width = frmeMail.Grid.Width / 100 * 20
            frmeMail.Grid.Columns.Item(3).HeaderText = "Datum und Uhrzeit"
            frmeMail.Grid.Columns.Item(4).Visible = False
            frmeMail.Grid.Columns.Item(5).Visible = False
            frmeMail.Grid.Columns.Item(6).Visible = False
            frmeMail.Grid.Columns.Item(7).Visible = False
            frmeMail.Grid.Columns.Item(8).Visible = False
            frmeMail.Grid.Columns.Item(9).Visible = False

            frmeMail.Grid.Refresh()
            ' Sorts newest first by DatumZeit.
            frmeMail.Grid.Sort(frmeMail.Grid.Columns(3), System.ComponentModel.ListSortDirection.Descending)
        End Using
        ' Rows in the deleted folder keep the default style. Elsewhere, unread rows are bold, and
        ' high or low priority rows are dark red or dark blue.
        If myFolder <> "pst_Gelöscht" Then
            For Each item As Windows.Forms.DataGridViewRow In frmeMail.Grid.Rows
                If item.Cells(6).Value = 0 Then
                    item.DefaultCellStyle.Font = New Font("Verdana", 9, FontStyle.Bold)
                End If
                'Wichtigkeit
                If item.Cells(5).Value = ComponentPro.Net.Mail.MailPriority.High Then
                    item.DefaultCellStyle.ForeColor = Color.DarkRed
                End If
                If item.Cells(5).Value = ComponentPro.Net.Mail.MailPriority.Low Then
                    item.DefaultCellStyle.ForeColor = Color.DarkBlue
                End If
                'Zeile mit gesuchter ID
                If Reload = True Then
                    If item.Cells(8).Value = Reloadzeile Then
                        item.Selected = True
                        ' Scrolls only when the reselected row's index is beyond the number of
                        ' rows currently displayed.
                        If frmeMail.Grid.DisplayedRowCount(False) < item.Index + 1 Then
                            frmeMail.Grid.FirstDisplayedScrollingRowIndex = item.Index
                        End If
                    End If
                End If
            Next
        End If
        MDIform.Cursor = Cursors.Default
        ' Stored only after the listing so a later Reload returns to this folder.
        LastLoadedFolder = myFolder
    End Sub

    ''' <summary>
    ''' Deletes a mail with certain uid from the imap server
    ''' </summary>
    ''' <param name="UniqueID"> Email.ToString </param>

    Public Sub DeleteIMAPMail(ByVal UniqueID As String)
        ' Connects to each account row whose column 5 equals the root text of the selected node
        ' and deletes the message in the selected mailbox. Rows 0 to 255 are all checked, and no
        ' row is skipped after a match.
        If Me.DesignMode = True Then Exit Sub
        Try
            Dim SecurityW As SecurityMode
            Dim Imap = New ComponentPro.Net.Mail.ImapClient
            Dim i As Integer = 0
            Do
                ' Only non-root nodes are handled. The mailbox selected is FullPath without the
                ' account text and the following "\".
                If InStr(TreeView.SelectedNode.FullPath, "\") > 0 Then
                    If eMail_Postfächer(i, 5) = Strings.Left(TreeView.SelectedNode.FullPath, InStr(TreeView.SelectedNode.FullPath, "\") - 1) Then
                        'set the type of encryption used 
                        If eMail_Postfächer(i, 6) = "Auto" Or eMail_Postfächer(i, 6) = "" Then
                            SecurityW = ComponentPro.Net.SecurityMode.None
                        ElseIf eMail_Postfächer(i, 6) = "SSL" Then
                            SecurityW = ComponentPro.Net.SecurityMode.Implicit
                        Else
                            SecurityW = ComponentPro.Net.SecurityMode.Explicit
                        End If

                        'connect to the POP3Server
                        Imap.Connect(eMail_Postfächer(i, 1), eMail_Postfächer(i, 2), SecurityW)
                        Imap.Authenticate(eMail_Postfächer(i, 3), eMail_Postfächer(i, 4))
                        Imap.Select(Strings.Right(TreeView.SelectedNode.FullPath, Len(TreeView.SelectedNode.FullPath) - Len(eMail_Postfächer(i, 5)) - 1))

                        ' The message is removed from the mailbox only when Purge runs after the
                        ' delete.
                        Imap.DeleteMessage(UniqueID)

                        'Purge pops all deleted messages from the mailbox
                        Imap.Purge()

                        'disconnect
                        Imap.Disconnect()

                    End If
                End If
                i = i + 1
            Loop Until i > 255
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub


    ''' <summary>
    ''' Sizes the control to the main form height minus 310 pixels and the tree 40 pixels shorter.
    ''' Errors are ignored.
    ''' </summary>
    Public Sub DoResize()
        Try
            Me.Height = MDIform.Height - 310
            Me.TreeView.Height = Me.Height - 40
        Catch ex As Exception
        End Try
    End Sub


    Private Sub bkImapDownload_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkImapDownload.DoWork
        Call eMail_IMAPDownload(DownloadImapFolder)
    End Sub

    ''' <summary>
    ''' Clears the status flag set when the download was started; the POP3 worker's completion does
    ''' the same.
    ''' </summary>
    Private Sub bkImapDownload_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkImapDownload.RunWorkerCompleted
        eMail_StatusSendenUndEmpfangen = False
    End Sub
    ''' <summary>
    ''' Counts unread rows (Gelesen=0) for a user into the ByRef argument, which is set to 0 before
    ''' the query runs.
    ''' </summary>
    Public Sub Anzahl_Ungelesene_eMails(ByVal TreeViewKonto As String, ByRef Anzahl_ungelesener_eMails As Integer, ByVal BenutzerID As String, Optional ByVal TreeViewNode As String = "")
        Dim cmdDBEncode As MySqlCommand
        Using eMailDBConnect As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()

            cmdDBEncode = New MySqlCommand

            Anzahl_ungelesener_eMails = 0

            eMailDBConnect.Open()

            cmdDBEncode.Connection = eMailDBConnect
            ' Without a node, the count covers every node of the account; the personal postbox
            ' counts only node pst_Postfach.
            If TreeViewNode = "" And Not TreeViewKonto = "Persönliches Postfach" And Not TreeViewKonto = "Öffentlicher Ordner " Then
                cmdDBEncode.CommandText = " Select Count(*) " &
                        "FROM seldelin_z.eMails " &
                        "WHERE BenutzerID=@BenutzerID and Gelesen=0 and TreeViewKonto=@TreeViewKonto"
            ElseIf TreeViewKonto = "Persönliches Postfach" Then
                cmdDBEncode.CommandText = "SELECT Count(*) " &
                      "FROM seldelin_z.eMails " &
                      "WHERE BenutzerID=@BenutzerID and Gelesen=0  and TreeViewNode ='pst_Postfach'"
            Else
                ' Matches any node value ending in TreeViewNode, e.g. "pst_Gesendet" matches a
                ' stored "pst_Gesendet" together with the account filter.
                cmdDBEncode.CommandText = "SELECT Count(*) " &
            "FROM seldelin_z.eMails " &
            "WHERE BenutzerID=@BenutzerID and Gelesen=0  and TreeViewNode Like CONCAT('%', @TreeViewNode) And   TreeViewKonto=@TreeViewKonto"
            End If
            ' All three parameters are added whatever query text was chosen.
            cmdDBEncode.Parameters.AddWithValue("@BenutzerID", BenutzerID)
            cmdDBEncode.Parameters.AddWithValue("@TreeViewKonto", TreeViewKonto)
            cmdDBEncode.Parameters.AddWithValue("@TreeViewNode", TreeViewNode)
            Anzahl_ungelesener_eMails = Convert.ToInt32(cmdDBEncode.ExecuteScalar)
        End Using
    End Sub

    ''' <summary>
    ''' Removes every "(...)" group from the string in place. "Work(2)" becomes "Work", and
    ''' "Konto(5)x" becomes "Konto" plus "x", i.e. "Kontox". It recurses while a "(" remains.
    ''' </summary>
    Public Sub Email_Zähler_entfernen(ByRef Knoten As String)
        'Email ZählerEntfernen
        Dim Knoten_Left As String
        Dim Knoten_Right As String
        If Knoten.Contains("(") Then
            Knoten_Left = Knoten.Substring(0, InStr(Knoten, "(") - 1)
            ' InStr is 1-based while Substring is 0-based, so this keeps exactly the text after
            ' the ")".
            Knoten_Right = Knoten.Substring(InStr(Knoten, ")"))
            Knoten = Knoten_Left + Knoten_Right
            If Knoten.Contains("(") Then
                Call Email_Zähler_entfernen(Knoten)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Climbs parent links and leaves the root node's Text in TreeViewNode, counter included. For a
    ''' node whose root text is "Work(3)" the result is "Work(3)"; for a root node the argument is
    ''' left unchanged.
    ''' </summary>
    Public Sub get_Wurzelknoten(ByVal Knoten As Windows.Forms.TreeNode, ByRef TreeViewNode As String)
        If Not IsNothing(Knoten.Parent) Then ' Do something if Knoten has parent
            TreeViewNode = Knoten.Parent.Text
            Call get_Wurzelknoten(Knoten.Parent, TreeViewNode)
        End If
    End Sub

    ''' <summary>
    ''' Moves the dragged mails to the folder under the drop point; drops on empty space, the
    ''' personal postbox or the public folder are refused.
    ''' </summary>
    Private Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView.DragDrop
        Dim TargetPoint As Point
        Dim TargetNode As TreeNode
        Dim treeViewText As String = ""

        'In das Persönliche Postfach dürfen keine anderen Emails verschoben werden
        TargetPoint = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
        ' Retrieve the node at the drop location.
        TargetNode = CType(sender, TreeView).GetNodeAt(TargetPoint)
        If TargetNode Is Nothing Then Exit Sub
        If TargetNode.Name = "pst_Postfach" Then
            MsgBox("In das persönliche Postfach können keine anderen Elemente verschoben werden.")
            Exit Sub
        ElseIf TargetNode.Name.Contains("pst_Öffentlich") Then
            MsgBox("In den Öffentlichen Ordner können keine anderen Elemente verschoben werden.")
            Exit Sub
        End If

        Call get_Wurzelknoten(TargetNode, treeViewText)
        Call Email_Zähler_entfernen(treeViewText)
        ' A root target has no parent, so the root's own text without its counter becomes the
        ' account label.
        If treeViewText = "" Then treeViewText = TargetNode.Text : Call Email_Zähler_entfernen(treeViewText)
        ' Hands the target key and account label to the mail window, which performs the move.
        frmeMail.MoveMailToNewFolder(TargetNode.Name, treeViewText)
    End Sub
    Private Sub TreeView_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView.DragEnter
        ' Accepts every drop effect, so any dragged data reaches DragDrop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub bkPOP3Download_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkPOP3Download.DoWork
        Call eMail_POP3Download()
    End Sub

    Private Sub bkpop3Download_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkPOP3Download.RunWorkerCompleted
        eMail_StatusSendenUndEmpfangen = False
    End Sub
    ''' <summary>
    ''' Bitte warten einblenden
    ''' </summary>
    ''' <param name="Wo_Bitte_warten">0= Herkömmlich, 1=Rechts oben (Überschreiben)</param>
    ''' <param name="Bitte_warten_an_aus">0=Aus, 1=Ein</param>
    ''' <param name="Prozessbar_an_aus">0=Aus, 1=Ein</param>
    Public Sub Bitte_Warten(ByVal Wo_Bitte_warten As Integer, ByVal Bitte_warten_an_aus As Integer, ByVal Prozessbar_an_aus As Integer)
        If Wo_Bitte_warten = 0 Then
            If Bitte_warten_an_aus = 0 Then
                frmeMail.Lb_Bitte_warten.Visible = False
            Else
                frmeMail.Lb_Bitte_warten.Visible = True
            End If
        Else
            If Bitte_warten_an_aus = 0 Then
                frmeMail.Lb_Bitte_warten_2.Visible = False
            Else
                frmeMail.Lb_Bitte_warten_2.Visible = True
            End If
        End If
        Application.DoEvents()
    End Sub
    Public Sub debug_help(Nachricht As String)
    End Sub
End Class
