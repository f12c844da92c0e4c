' Drives SeldeLin's administration dialogs end to end against a live MySQL database. Each test
' opens a form through the same private event handler the program uses, fills it from a polling
' timer while the modal dialog runs, then checks the stored rows. Antworte must be registered
' before the Rufe call that opens the dialog, because Rufe only returns once the modal dialog has
' closed. Errors inside the timer are parked in Fehler and rethrown by Prüfe after Rufe returns.
' Sql gives each step its own connection, and every test seeds uniquely named or high-numbered
' rows and deletes them in Finally.
Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports SeldeLin
Imports Xunit

''' <summary>
''' Die Verwaltungsformulare von SeldeLin (Konfiguration, Lizenz, Protokoll, Nachrichten, E-Mail,
''' Aufgaben, Dokumentation, Verschieben), jedes geöffnet von der Stelle, an der das Programm es
''' öffnet, und an seiner Aufgabe auf der gemeinsamen Datenbank (". .ci/services"), angemeldet als
''' Admin von Mandant a. Die Tests legen ihre Daten selbst an und räumen sie wieder ab.
''' </summary>
<Collection("modSQLReg")>
Public Class VerwaltungsformularTests

    ''' <summary>Was in einem Dialog schiefging; geprüft, nachdem der Aufrufer zurückkehrt.</summary>
    Private Fehler As Exception

    ''' <summary>
    ''' xUnit builds a new instance per test, so these globals are reset before each test. The
    ''' assertions rely on them: user 1 named Admin appears as chat recipient '1 - Admin', and
    ''' client a becomes the group of new users. The modSQLReg collection keeps its tests from
    ''' running in parallel with each other while they share these globals.
    ''' </summary>
    Public Sub New()
        LoginBenutzer(0) = "1"
        LoginBenutzer(1) = "Admin"
        LoginBenutzer(4) = "a"
        dbMandant = "a"
        UserIsAdmin = True
    End Sub

#Region "Hilfen"

    ''' <summary>
    ''' This is the VB default instance from My.Forms, created on first access, so all tests call
    ''' handlers on the same main form object.
    ''' </summary>
    Private Shared ReadOnly Property Hauptfenster As MDIform
        Get
            Return SeldeLin.My.MyProject.Forms.MDIform
        End Get
    End Property

    Private Shared Function Sql(ByVal Befehl As String, ParamArray Werte As Object()) As Object
        Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            Verbindung.Open()
            Dim Kommando As New MySqlCommand(Befehl, Verbindung)
            For i = 0 To Werte.Length - 1
                Kommando.Parameters.AddWithValue("@p" & i, Werte(i))
            Next
            Return Kommando.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Ruft den (privaten) Ereignishandler auf, über den das Programm ein Formular öffnet.</summary>
    Private Shared Sub Rufe(ByVal Objekt As Object, ByVal Name As String, Optional ByVal e As EventArgs = Nothing)
        Try
            ' The handler receives the object itself as sender, and EventArgs.Empty unless an
            ' argument is passed. If the name does not exist, GetMethod returns Nothing and the
            ' Invoke call fails with a NullReferenceException.
            Objekt.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Objekt, {Objekt, If(e, EventArgs.Empty)})
        Catch ex As TargetInvocationException
            ' Reflection wraps every exception thrown by the handler, so rethrowing the inner one
            ' makes the test report the form's own error rather than TargetInvocationException.
            Throw ex.InnerException
        End Try
    End Sub

    Private Shared Function Spalte(ByVal Grid As DataGridView, ByVal Name As String) As List(Of String)
        ' Collects the cell of the named column from each grid row, in display order, as strings
        ' so that Contains and Equal can compare them.
        Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(z) z.Cells(Name).Value.ToString()).ToList()
    End Function

    ''' <summary>
    ''' Sobald ein Fenster vom Typ T offen ist, wird Aktion darauf ausgeführt (für modale Dialoge);
    ''' schlägt sie fehl, wird das Fenster geschlossen und der Fehler in Prüfe gemeldet.
    ''' </summary>
    Private Sub Antworte(Of T As Form)(ByVal Aktion As Action(Of T))
        ' A Windows Forms timer ticks on the UI thread's message loop, so it keeps firing every
        ' 200 ms while the program sits inside the modal dialog loop started by the following
        ' Rufe.
        Dim Uhr As New Timer With {.Interval = 200}
        AddHandler Uhr.Tick, Sub()
                                 ' Only a visible form of type T counts; an instance that is not
                                 ' shown yet is picked up on a later tick.
                                 Dim Dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                 If Dialog Is Nothing Then Exit Sub
                                 ' Stopping before the action makes it run once, even though its
                                 ' clicks pump messages or open nested dialogs during which the
                                 ' timer would otherwise tick again.
                                 Uhr.Stop()
                                 Try
                                     Aktion(Dialog)
                                 Catch ex As Exception
                                     ' Closing the dialog ends its modal loop so the blocked Rufe
                                     ' returns; without it a failing action would hang the test.
                                     ' Prüfe reads Fehler afterwards.
                                     Fehler = ex
                                     Dialog.Close()
                                 End Try
                             End Sub
        Uhr.Start()
    End Sub

    Private Sub Prüfe()
        ' Wraps the stored dialog error so the test fails right after the dialog returns instead
        ' of inside the timer callback.
        If Fehler IsNot Nothing Then Throw New Exception("Fehler im Dialog", Fehler)
    End Sub

    ''' <summary>Bestätigt die nächste Meldung (MsgBox) mit OK.</summary>
    Private Shared Sub BestätigeMeldung()
        ' Uses the same polling as Antworte, for the message box the next click raises. It must be
        ' started before that click, because the click blocks until the box is closed.
        Dim Uhr As New Timer With {.Interval = 200}
        AddHandler Uhr.Tick, Sub()
                                 ' The message box is found among the open forms by type name and
                                 ' answered through its button labelled OK; the timer stops on the
                                 ' first tick that finds one.
                                 For Each Dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                     Uhr.Stop()
                                     Dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                 Next
                             End Sub
        Uhr.Start()
    End Sub

    ''' <summary>Legt ein Objekt des Patientenarchivs an (Zeile in DataN und Datei in Disk1) und markiert es in frmArchiv.</summary>
    Private Shared Sub ZeigeObjektImArchiv(ByVal PatNr As String, ByVal FileNr As Integer)
        ' The last digit of the patient number picks the table: 90017 gives Data7 and SourceTable
        ' 7, and the target 90018 in the move test gives Data8.
        Dim Tabelle As String = Strings.Right(PatNr, 1)
        ' The description 'Befund alt' and the date 2024-03-05 are what the documentation test
        ' expects to find prefilled. The Disk1 row carries the content 'Inhalt', which the move
        ' test follows to its new place.
        Sql("INSERT INTO seldelin_a.Data" & Tabelle & " (FileNr, PatNr, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk) VALUES (@p0, @p1, '2024-03-05', 'Befund alt', 'Notiz alt', 'Standard', 'a', '10:00:00', 'D', 1)", FileNr, PatNr)
        Sql("INSERT INTO seldelin_a.Disk1 (FileNr, SourceTable, BinFile, File_Size) VALUES (@p0, @p1, 'Inhalt', 6)", FileNr, CInt(Tabelle))
        CurrentPatNr = PatNr
        Dim Liste As ListView = SeldeLin.My.MyProject.Forms.frmArchiv.ucArchiv.lv
        ' Im Programm steht die Liste auf dem Bildschirm; Monos ListView führt ihre Auswahl erst
        ' mit einem Fenster, das sie hier ohne das Hauptfenster bekommt.
        Dim Fenster As IntPtr = Liste.Handle
        ' The list is loaded only after its handle exists, as explained above. The item whose
        ' second column shows the FileNr is then selected; Single fails unless exactly one such
        ' item was loaded.
        SeldeLin.My.MyProject.Forms.frmArchiv.ucArchiv.LoadArchiv(PatNr, "")
        Liste.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = CStr(FileNr)).Selected = True
    End Sub

#End Region

    <Fact>
    Public Sub ProtokollListetDieEinträgeUndSucht()
        ' A fresh GUID makes the Details text unique, so the search must narrow the grid to
        ' exactly this row.
        Dim Details As String = "Objekt-ID: " & Guid.NewGuid().ToString("N")
        Sql("INSERT INTO seldelin_z.Protokoll (BenutzerID, Benutzername, Datum, Aktion, Details) VALUES (1, 'Admin', @p0, 'Gelöscht', @p1)", Now.ToString(), Details)
        Dim Alle, Treffer As List(Of String)
        Try
            Antworte(Of frmProtokoll)(Sub(f)
                                          Alle = Spalte(f.Grid, "Details")
                                          ' The grid is read once unfiltered and again right after
                                          ' the search text is set, so the test expects filtering
                                          ' on the text change alone, with no extra click.
                                          f.txtSuche.Text = Details
                                          Treffer = Spalte(f.Grid, "Details")
                                          f.Close()
                                      End Sub)
            ' The dialog opened here is modal; the call blocks until the action above closes the
            ' protocol form.
            Rufe(Hauptfenster, "Button7_Click")
            Prüfe()
            Assert.Contains(Details, Alle)
            ' Comparing with a one-element array requires the filtered grid to hold this row and
            ' no other.
            Assert.Equal({Details}, Treffer)
        Finally
            Sql("DELETE FROM seldelin_z.Protokoll WHERE Details=@p0", Details)
        End Try
    End Sub

    <Fact>
    Public Sub NachrichtAnBenutzerKommtBeimEmpfängerAn()
        ' The GUID keeps the message text unique, so both the database lookup and the cleanup hit
        ' only this message.
        Dim Text As String = "Bitte zurückrufen " & Guid.NewGuid().ToString("N")
        Try
            ' "Neue Nachricht" auf der Startseite.
            Antworte(Of frmChat)(Sub(f)
                                     ' User 1 is the logged-in user, so the sender writes to
                                     ' himself and the same user later reads the message through
                                     ' the notification icon.
                                     f.lstEmpfänger.SetItemChecked(f.lstEmpfänger.Items.IndexOf("1 - Admin"), True)
                                     f.txtNachricht.Text = Text
                                     f.btnSenden.PerformClick()
                                 End Sub)
            Rufe(Hauptfenster, "Button19_Click")
            Prüfe()
            ' CONCAT_WS packs sender name, EmfpängerID, recipient name, Anzeige and Gelesen into
            ' one string. Admin|1|Admin|1|0 therefore means the message went to user 1 and is
            ' still unread.
            Assert.Equal("Admin|1|Admin|1|0", Sql("SELECT CONCAT_WS('|', SenderName, EmfpängerID, EmpfängerName, Anzeige, Gelesen) FROM seldelin_z.Chat WHERE Nachricht=@p0", Text))

            ' Der Empfänger öffnet seine Nachrichten über das Benachrichtigungssymbol.
            Rufe(Hauptfenster, "NotifyMessage_MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            ' Single requires that the sending dialog has already closed and that the notification
            ' click opened exactly one new, non-modal frmChat.
            Dim Empfänger As frmChat = Application.OpenForms.OfType(Of frmChat).Single()
            ' DoEvents lets the new form's queued window messages run before its grid is read.
            Application.DoEvents()
            Assert.Contains(Text, Spalte(Empfänger.Grid, "Nachricht"))
            ' An Computer: dieser Computer steht immer in der Liste.
            Empfänger.optAnzeigeComputer.Checked = True
            Assert.Contains(Environment.MachineName, Empfänger.lstEmpfänger.Items.Cast(Of String))
            Empfänger.Close()
        Finally
            Sql("DELETE FROM seldelin_z.Chat WHERE Nachricht=@p0", Text)
        End Try
    End Sub

    <Fact>
    Public Sub AufgabeWirdAngelegtUndGeändert()
        ' The tasks are stored under a user name no real user has. Finally deletes by that name,
        ' and the test expects dt_Aufgaben to then hold this one task alone. The constructor
        ' restores Admin for the next test.
        LoginBenutzer(1) = "Aufgabentest"
        Try
            ' "Hinzufügen" in der Aufgabenliste der Startseite.
            Antworte(Of frmEditNewAufgabe)(Sub(f)
                                               ' Date and time are set on separate pickers. The
                                               ' assertions expect StartDatum to keep only the date
                                               ' and EndZeit only the 15:30 time part.
                                               f.dtStart.Value = New Date(2024, 5, 6)
                                               f.dtStartTime.Value = New Date(2024, 5, 6, 10, 0, 0)
                                               f.dtEnd.Value = New Date(2024, 5, 7)
                                               f.dtEndTime.Value = New Date(2024, 5, 7, 15, 30, 0)
                                               f.cboPrio.Text = "Hoch"
                                               f.txtBetreff.Text = "Befunde sichten"
                                               f.txtBeschreibung.Text = "Labor von gestern"
                                               f.Button1.PerformClick()
                                           End Sub)
            Rufe(SeldeLin.My.MyProject.Forms.frmMainScreen.ucAufgaben, "btnAdd_Click")
            Prüfe()
            Dim Aufgabe As DataRow = dt_Aufgaben.Rows.Cast(Of DataRow).Single()
            Assert.Equal(New Date(2024, 5, 6), Aufgabe("StartDatum"))
            Assert.Equal(New TimeSpan(15, 30, 0), Aufgabe("EndZeit"))
            Assert.Equal("Hoch", Aufgabe("Prio"))
            Assert.Equal("Befunde sichten", Aufgabe("Betreff"))

            ' "Bearbeiten" an der Aufgabe: ucAufgabe füllt das Formular aus ihrer Zeile.
            Dim Eintrag As New ucAufgabe
            ' Only subject, description, priority and the Index are passed in. The start date and
            ' the 10:00 start time checked after the edit must therefore come from the stored row
            ' found through Index.
            Eintrag.SetData("", "", "Befunde sichten", "Labor von gestern", "Hoch", CLng(Aufgabe("Index")))
            Antworte(Of frmEditNewAufgabe)(Sub(f)
                                               f.cboPrio.Text = "Normal"
                                               f.txtBetreff.Text = "Befunde sichten und ablegen"
                                               f.Button1.PerformClick()
                                           End Sub)
            Rufe(Eintrag, "btnEdit_Click")
            Prüfe()
            Aufgabe = dt_Aufgaben.Rows.Cast(Of DataRow).Single()
            Assert.Equal("Befunde sichten und ablegen", Aufgabe("Betreff"))
            Assert.Equal("Normal", Aufgabe("Prio"))
            Assert.Equal(New Date(2024, 5, 6), Aufgabe("StartDatum"))
            Assert.Equal(New TimeSpan(10, 0, 0), Aufgabe("StartZeit"))
        Finally
            ' Removes every task of the test user, including any left behind by an earlier failed
            ' run.
            Sql("DELETE FROM seldelin_z.Aufgaben WHERE Username='Aufgabentest'")
        End Try
    End Sub

    <Fact>
    Public Sub KonfigurationZeigtEinstellungenUndLegtBenutzerAn()
        ' Eight hex digits of a GUID give a short user name that is unlikely to clash with
        ' existing users.
        Dim Name As String = "Test" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim Einstellungsobjekt As Object = Nothing
        Dim Vorher, Nachher As List(Of String)
        Try
            Antworte(Of frmKonfig)(Sub(f)
                                       ' Captured inside the dialog so that Assert.Same can later
                                       ' prove the PropertyGrid edits the global Einstellungen
                                       ' object itself and not a copy.
                                       Einstellungsobjekt = f.PropertyGrid1.SelectedObject
                                       Vorher = Spalte(f.Grid1, "Benutzername")
                                       ' Registered before the click below: btnBenutzerNeu opens
                                       ' the entry dialog modally, and this inner timer answers it
                                       ' while the outer action is still waiting on that click.
                                       Antworte(Of frm_E_mail_Konto_Benutzerdaten_Eingabe)(Sub(d)
                                                                                               d.TbBenutzername.Text = Name
                                                                                               d.TBPasswort.Text = "geheim"
                                                                                               d.TbPasswortBestätigen.Text = "geheim"
                                                                                               d.CbVollzugriff.Checked = True
                                                                                               d.BtnSpeichern.PerformClick()
                                                                                           End Sub)
                                       f.TabControl1.SelectedIndex = 1
                                       f.btnBenutzerNeu.PerformClick()
                                       ' Read after the entry dialog has closed, so the grid must
                                       ' list the new user without reopening the configuration.
                                       Nachher = Spalte(f.Grid1, "Benutzername")
                                       f.Close()
                                   End Sub)
            Rufe(Hauptfenster, "cmdConfigShow_Click")
            Prüfe()
            Assert.Same(Einstellungen, Einstellungsobjekt)
            Assert.Contains("Admin", Vorher)
            Assert.Contains(Name, Nachher)
            ' Expects the password exactly as typed, the right Vollzugriff from the checkbox, and
            ' group a, which is the client set in the constructor.
            Assert.Equal("geheim|Vollzugriff|a", Sql("SELECT CONCAT_WS('|', Passwort, Rechte, Gruppe) FROM seldelin_z.Benutzer WHERE Benutzername=@p0", Name))
        Finally
            Sql("DELETE FROM seldelin_z.Benutzer WHERE Benutzername=@p0", Name)
        End Try
    End Sub

    <Fact>
    Public Sub LizenzfensterSpeichertDieKundennummer()
        ' The stored customer number is saved first and written back in Finally, so the Konfig row
        ' with Data1=1 ends as it started.
        Dim VorherNummer As String = CStr(Sql("SELECT Data4 FROM seldelin_z.Konfig WHERE Data1=1"))
        Dim Status As String = ""
        Dim Scanner, Video As Boolean
        ' With demo mode on, scanner licensed and video not, the dialog is expected to show
        ' 'Testversion', with 'Scannen' checked and 'Video/Sono' unchecked.
        seldelinDemoModus = True
        LizenzScanner = True
        LizenzVideo = False
        Try
            Antworte(Of frmLizenzen)(Sub(f)
                                         Status = f.lblStatus.Text
                                         Scanner = f.lstModule.GetItemChecked(f.lstModule.Items.IndexOf("Scannen"))
                                         Video = f.lstModule.GetItemChecked(f.lstModule.Items.IndexOf("Video/Sono"))
                                         f.txtKundennummer.Text = "4711"
                                         ' Started before the click, because fetching the license
                                         ' raises a message box that would otherwise block the
                                         ' click and with it the test.
                                         BestätigeMeldung()
                                         f.btnLizenzAbrufen.PerformClick()
                                     End Sub)
            Rufe(Hauptfenster, "cmdLizenzShow_Click")
            Prüfe()
            Assert.Equal("Testversion", Status)
            Assert.True(Scanner)
            Assert.False(Video)
            ' The customer number must reach both Data4 of the Konfig row and the global
            ' LizenzKundennummer; Finally clears the global again.
            Assert.Equal("4711", Sql("SELECT Data4 FROM seldelin_z.Konfig WHERE Data1=1"))
            Assert.Equal("4711", LizenzKundennummer)
        Finally
            Sql("UPDATE seldelin_z.Konfig SET Data4=@p0 WHERE Data1=1", VorherNummer)
            LizenzKundennummer = ""
        End Try
    End Sub

    <Fact>
    Public Sub DokumentationDesMarkiertenObjektsWirdGeändert()
        ' A high fixed FileNr keeps the test object apart from real archive rows, and patient
        ' 90017 places it in Data7.
        Const FileNr As Integer = 990001
        Dim Beschreibung As String = ""
        Dim Datum As Date
        Try
            ZeigeObjektImArchiv("90017", FileNr)
            Antworte(Of frmDokuBearbeiten)(Sub(f)
                                               ' The fields are read before they are changed, to
                                               ' prove the dialog was filled from the selected
                                               ' object: 'Befund alt' and 5 March 2024.
                                               Beschreibung = f.txtBeschreibung.Text
                                               Datum = f.dtDatum.Value.Date
                                               f.txtBeschreibung.Text = "Befund Röntgen Thorax"
                                               f.txtNotiz.Text = "nachbefundet"
                                               f.Button2.PerformClick()
                                           End Sub)
            Rufe(Hauptfenster, "Button70_Click")
            Prüfe()
            Assert.Equal("Befund alt", Beschreibung)
            Assert.Equal(New Date(2024, 3, 5), Datum)
            Assert.Equal("Befund Röntgen Thorax|nachbefundet", Sql("SELECT CONCAT_WS('|', Beschreibung, Notiz) FROM seldelin_a.Data7 WHERE FileNr=@p0", FileNr))
            ' Each save is expected to write exactly one Dokumentation entry that names the object
            ' id.
            Assert.Equal(1L, Sql("SELECT COUNT(*) FROM seldelin_z.Protokoll WHERE Aktion='Dokumentation' AND Details LIKE @p0", "%Objekt-ID: " & FileNr & "%"))
        Finally
            Sql("DELETE FROM seldelin_a.Data7 WHERE FileNr=@p0", FileNr)
            Sql("DELETE FROM seldelin_a.Disk1 WHERE FileNr=@p0 AND SourceTable=7", FileNr)
            Sql("DELETE FROM seldelin_z.Protokoll WHERE Details LIKE @p0", "%Objekt-ID: " & FileNr & "%")
        End Try
    End Sub

    <Fact>
    Public Sub ObjektWirdEinemPatientenMitAndererTabelleZugeordnet()
        Const FileNr As Integer = 990002
        ' The Data8 counter is read first because moving to patient 90018 (table 8) is expected to
        ' take the next number. With a counter of 41, the object must appear in Data8 and in Disk1
        ' with FileNr 42. Finally resets the counter.
        Dim Zähler As Integer = CInt(Sql("SELECT FileNrData8 FROM seldelin_a.FileNr"))
        Dim NeueFileNr As Integer = Zähler + 1
        Try
            ZeigeObjektImArchiv("90017", FileNr)
            Antworte(Of frmDatenVerschieben)(Sub(f)
                                                 f.txtPatNr.Text = "90018"
                                                 f.cboRechte.Text = "Vollzugriff"
                                                 f.Button2.PerformClick()
                                             End Sub)
            Rufe(Hauptfenster, "Button8_Click")
            Prüfe()
            ' The source row in Data7 must be gone after the move.
            Assert.Equal(0L, Sql("SELECT COUNT(*) FROM seldelin_a.Data7 WHERE FileNr=@p0", FileNr))
            Assert.Equal("90018|Vollzugriff|Befund alt", Sql("SELECT CONCAT_WS('|', PatNr, Rechte, Beschreibung) FROM seldelin_a.Data8 WHERE FileNr=@p0", NeueFileNr))
            ' Die Datei hängt nun an der neuen Stelle.
            Assert.Equal("Inhalt", Sql("SELECT CAST(BinFile AS CHAR) FROM seldelin_a.Disk1 WHERE FileNr=@p0 AND SourceTable=8", NeueFileNr))
            ' The space after the id keeps the LIKE pattern for 990002 from matching a longer id
            ' such as 9900021.
            Assert.Equal(1L, Sql("SELECT COUNT(*) FROM seldelin_z.Protokoll WHERE Aktion='Verschieben' AND Details LIKE @p0", "%Objekt-ID: " & FileNr & " %"))
        Finally
            Sql("DELETE FROM seldelin_a.Data7 WHERE FileNr=@p0", FileNr)
            Sql("DELETE FROM seldelin_a.Data8 WHERE FileNr=@p0 AND PatNr=90018", NeueFileNr)
            Sql("DELETE FROM seldelin_a.Disk1 WHERE (FileNr=@p0 AND SourceTable=7) OR (FileNr=@p1 AND SourceTable=8)", FileNr, NeueFileNr)
            Sql("UPDATE seldelin_a.FileNr SET FileNrData8=@p0", Zähler)
            Sql("DELETE FROM seldelin_z.Protokoll WHERE Details LIKE @p0", "%Objekt-ID: " & FileNr & " %")
        End Try
    End Sub

    <Fact>
    Public Sub EMailWirdMitAnhangGesendetUndAbgelegt()
        Using Smtp As New Mailserver("SMTP")
            ' The signature HTML of this account is expected to appear in the message text as soon
            ' as the send form opens.
            Sql("INSERT INTO seldelin_z.eMailKonten (BenutzerID, KontoTyp, SMTPServer, SMTPPort, Benutzername, Passwort, SMTPSec1, AbsenderName, AbsenderMail, Signatur, POP3Sec2, Kontobezeichnung) " &
                "VALUES ('1 - Admin', 'POP3/SMTP', '127.0.0.1', @p0, 'praxis@seldelin.test', 'praxis', 'Auto', 'Praxis Test', 'praxis@seldelin.test', '<p>Praxis Test, Hauptstraße 1</p>', 'default', 'Sendetest')", CStr(Smtp.Port))
            Sql("INSERT INTO seldelin_a.Adressen (Firma, Vorname, Name, Strasse, PLZ, Ort, eMail1) VALUES ('Labor', 'Lena', 'Sendetest', 'Weg 2', '12345', 'Musterstadt', 'labor@seldelin.test')")
            Dim Betreff As String = "Befund " & Guid.NewGuid().ToString("N")
            Dim Anhang As String = Path.Combine(Path.GetTempPath(), "Befund.txt")
            File.WriteAllText(Anhang, "Laborwerte im Normbereich")
            Try
                ' "Neue E-Mail" im E-Mail-Modul.
                Rufe(Hauptfenster, "Button42_Click")
                ' The send form is not modal: it is taken from OpenForms right after the call, and
                ' DoEvents lets it finish loading before its text is read.
                Dim Fenster As frmeMailSend = Application.OpenForms.OfType(Of frmeMailSend).Single()
                Application.DoEvents()
                Assert.Contains("Praxis Test, Hauptstraße 1", Fenster.txtMessage.Text)
                ' Der Empfänger kommt aus dem Adressbuch.
                Antworte(Of frmEmailAdressbuch)(Sub(a)
                                                    ' Answers the address book, which btnAdressbuch
                                                    ' opens modally. The row found by the search is
                                                    ' added to the list and taken over as recipient.
                                                    a.txtSuche.Text = "Sendetest"
                                                    a.DgEmailAdressen.Rows(0).Selected = True
                                                    a.BtnEmailListeHinzufügen.PerformClick()
                                                    a.BtnUbernehmen.PerformClick()
                                                End Sub)
                Fenster.btnAdressbuch.PerformClick()
                Prüfe()
                Assert.Equal("labor@seldelin.test", Fenster.cboEmpfänger.Text)
                Fenster.txtBetreff.Text = Betreff
                ' Inserting at position 0 puts the greeting before the signature instead of
                ' replacing the text.
                Fenster.txtMessage.Select(0, 0)
                Fenster.txtMessage.SelectedText = "Sehr geehrte Kollegen,"
                Fenster.lstAttachments.Items.Add(Anhang)
                ' The click is expected to send synchronously, because the next lines read the
                ' captured message without waiting.
                Fenster.btnSenden.PerformClick()

                Dim Nachricht As MimeKit.MimeMessage
                SyncLock Smtp.Gesendet
                    ' Locks the list that the server fills. Single asserts that exactly one
                    ' message arrived, and MimeKit parses it from its UTF-8 bytes.
                    Nachricht = MimeKit.MimeMessage.Load(New MemoryStream(Text.Encoding.UTF8.GetBytes(Smtp.Gesendet.Single())))
                End SyncLock
                Assert.Equal(Betreff, Nachricht.Subject)
                Assert.Equal("""Praxis Test"" <praxis@seldelin.test>", Nachricht.From.ToString())
                Assert.Equal("labor@seldelin.test", Nachricht.To.ToString())
                Assert.Contains("Sehr geehrte Kollegen,", Nachricht.TextBody)
                Assert.Equal("Befund.txt", Nachricht.Attachments.OfType(Of MimeKit.MimePart).Single().FileName)
                ' Abgelegt im Ordner "Gesendet" des Kontos.
                Assert.Equal("1 - Admin|Sendetest|Befund.txt(25)", Sql("SELECT CONCAT_WS('|', BenutzerID, TreeViewKonto, Anhänge) FROM seldelin_z.eMails WHERE TreeViewNode='pst_Gesendet' AND Betreff=@p0", Betreff))
            Finally
                Sql("DELETE FROM seldelin_z.eMails WHERE Betreff=@p0", Betreff)
                Sql("DELETE FROM seldelin_z.eMailKonten WHERE Kontobezeichnung='Sendetest'")
                Sql("DELETE FROM seldelin_a.Adressen WHERE Name='Sendetest'")
                File.Delete(Anhang)
            End Try
        End Using
    End Sub

End Class
