''' <summary>
''' Hosts an MDI child that shows a template in a viewer next to patient and documentation panels,
''' and keeps the main form's ribbon buttons and tooltips in step with those panels. Events from the
''' viewer, the patient-contact control and the documentation control all lead into a few helpers
''' that switch Enabled flags and tooltip texts on controls owned by MDIform. DarfArchivieren alone
''' decides whether the archive button is usable, and it runs again after every event that touches
''' its inputs. The three navigation sections are coupled so that Patient and Doku open together
''' while Vorlage takes the opposite state.
''' </summary>
Public Class frmImage

    ''' <summary>
    ''' Selects the tool in use; in the shown code only XSetzen changes what tmrAddAnn_Tick does.
    ''' </summary>
    Public Enum enAktuellesWerkzeug
        Zeiger
        Text
        Zeichnen  'freihand-annotation
        XSetzen  'Texterkennung
        Pfeil  'Pfeil-annotation
    End Enum

    ''' <summary>
    ''' Starts as Zeiger, the enum's first member, until assigned from outside; tmrAddAnn_Tick is
    ''' its only reader here.
    ''' </summary>
    Public AktuellesWerkzeug As enAktuellesWerkzeug

    Public Sub fakeNew()

    End Sub

    Public Sub New()
        ' Mono re-creates a form whose MdiParent is first set in Load and fails while it is
        ' being shown, so the parent is set before; the Load keeps the same parent.
        Me.MdiParent = MDIform
        InitializeComponent()
    End Sub

    Private Sub frmImage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.MdiParent = MDIform
        Me.Dock = DockStyle.Fill

        ' Each Expanded assignment below can raise the ExpandedChanged handlers; the values chosen
        ' (Doku and Patient closed, Vorlage open) already match the coupled state those handlers
        ' produce, so the sections end up consistent.
        UcViewerNeu1.UIausblenden()

        navBarDoku.Expanded = False
        navBarPatient.Expanded = False
        navBarVorlage.Expanded = True
        ' Runs once at load so the archive button and its tooltip start in the right state before
        ' any patient or documentation event arrives.
        DarfArchivieren()
        ' Passing False installs the descriptive tool tooltips rather than the "select a template
        ' first" hints.
        SetMenuBandStandardtooltips(False)
    End Sub


    ''' <summary>
    ''' Wenn eine Vorlage angeklickt wird, sollen die anderen Abschnitte aufgeklappt werden.
    ''' </summary>
    Private Sub ucThumb1_ThumbClick(Index As Integer) Handles ucThumb1.ThumbClick
        navBarPatient.Expanded = True
        navBarDoku.Expanded = True
        navBarVorlage.Expanded = False
    End Sub

    ''' <summary>
    ''' Wenn der Navigationsbutton gedrückt wird,
    ''' werden die anderen beiden Navigationsmenüs aufgeklappt (wenns nicht so ist),
    ''' das Menü "Vorlage" eingeklappt.
    ''' </summary>
    Private Sub navBarPatient_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarPatient.ExpandedChanged
        ' The three ExpandedChanged handlers keep Patient and Doku equal and Vorlage opposite;
        ' when an assignment here raises another handler, that handler writes the same values
        ' back, so the chain settles instead of flipping back and forth.
        If navBarPatient.Expanded = True Then
            navBarDoku.Expanded = True
            navBarVorlage.Expanded = False
        Else
            navBarDoku.Expanded = False
            navBarVorlage.Expanded = True
        End If
    End Sub

    Private Sub navBarDoku_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarDoku.ExpandedChanged
        If navBarDoku.Expanded = True Then
            navBarPatient.Expanded = True
            navBarVorlage.Expanded = False
        Else
            navBarPatient.Expanded = False
            navBarVorlage.Expanded = True
        End If
    End Sub

    Private Sub navBarVorlage_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarVorlage.ExpandedChanged
        If navBarVorlage.Expanded = True Then
            navBarPatient.Expanded = False
            navBarDoku.Expanded = False
        Else
            navBarPatient.Expanded = True
            navBarDoku.Expanded = True
        End If
    End Sub

    Private Sub frmImage_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The cursor is switched on MDIform, so the whole main window shows it while LadeVorlagen
        ' runs.
        MDIform.Cursor = Cursors.WaitCursor
        LadeVorlagen()
        MDIform.Cursor = Cursors.Default
    End Sub

    Private Sub tmrAddAnn_Tick(sender As Object, e As EventArgs) Handles tmrAddAnn.Tick
        ' The timer acts as one-shot: it disables itself first, so the interactive annotation is
        ' started only once each time the timer is enabled.
        tmrAddAnn.Enabled = False
        If AktuellesWerkzeug = enAktuellesWerkzeug.Pfeil Then
        ElseIf AktuellesWerkzeug = enAktuellesWerkzeug.XSetzen Then
            ucViewer1.Viewer1.AddCustomAnnotInteractive(2)
        End If
    End Sub

    Public Sub ucviewerneu1_DokumentGeladen(Sender As Object, e As Boolean) Handles UcViewerNeu1.DokumentGeladen
        ' The flag is inverted because the helper's parameter means disable: a True argument
        ' enables the seven tool buttons, and False disables them.
        MenuebandEnableStandard(Not e)
    End Sub

    Private Sub ucPatientenkontakt1_Patchange(NewPatNr As Integer) Handles ucPatientenkontakt1.PatChange
        ' A patient change, a tab change, a private-archive change and an entered description all
        ' re-evaluate the archive permission, since each one feeds the condition in
        ' DarfArchivieren.
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt1_TabChanged(AnzeigePrivatArchiv As Boolean) Handles ucPatientenkontakt1.TabChanged
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt1_PrivatArchivChanged() Handles ucPatientenkontakt1.PrivatArchivChanged
        DarfArchivieren()
    End Sub

    Private Sub ucDokumentation1_BescheibungEingetragen(Sender As Object) Handles ucDokumentation1.BeschreibungEingetragen
        DarfArchivieren()
    End Sub

    Private Sub UcViewerNeu1_BearbeiteGamma(Sender As Object, e As Boolean) Handles UcViewerNeu1.BearbeiteGamma
        ' With e True the ribbon and both side panels are disabled together; with False all three
        ' are enabled again.
        MenuebandEnableGammaBearbeiten(e)
        MenuebandSeiteEnable(e)
    End Sub

    Private Sub MenuebandEnableStandard(disable As Boolean)
        If disable Then
            MDIform.BtnImageToolAuswahl.Enabled = False
            MDIform.BtnImageToolBereinigen.Enabled = False
            MDIform.BtnImageToolPfeilSetzen.Enabled = False
            MDIform.BtnImageToolSpiegeln.Enabled = False
            MDIform.BtnImageToolTextSchreiben.Enabled = False
            MDIform.BtnImageToolXSetzen.Enabled = False
            MDIform.BtnImageToolZeichnen.Enabled = False
        Else
            MDIform.BtnImageToolAuswahl.Enabled = True
            MDIform.BtnImageToolBereinigen.Enabled = True
            MDIform.BtnImageToolPfeilSetzen.Enabled = True
            MDIform.BtnImageToolSpiegeln.Enabled = True
            MDIform.BtnImageToolTextSchreiben.Enabled = True
            MDIform.BtnImageToolXSetzen.Enabled = True
            MDIform.BtnImageToolZeichnen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Überprüft, ob alle Daten zum Archivieren ausgefüllt sind, und berechtigt in Abhängigkeit zum
    ''' Archivieren.
    ''' </summary>
    Private Sub DarfArchivieren(Optional Privatarchiv As Boolean = False)
        ' Archiving needs a viewer source other than null, a target and a keyword. The target is
        ' either a non-empty customer number or, on a tab whose caption contains "Privatarchiv", a
        ' selected private archive. Example: DataType set, txtKdNr empty, tab "Privatarchiv",
        ' cboPrivatArchiv index 0 and keyword "Knie" gives True; the same case with index -1 gives
        ' False.
        If (UcViewerNeu1.DataType <> ucViewerNeu.Source.null) And (ucPatientenkontakt1.txtKdNr.Text <> "" Or
                                                                (ucPatientenkontakt1.Tab.SelectedTabPage.Text.Contains("Privatarchiv") And ucPatientenkontakt1.cboPrivatArchiv.SelectedIndex <> -1)) And ucDokumentation1.cboStichwort.Text <> "" Then
            MDIform.BtnImageToolArchivieren.Enabled = True
            ' The tooltip flag is the inverse of Enabled, so the disabled button explains which
            ' inputs are still missing.
            SetDarfArchivierenTooltips(False)
        Else
            MDIform.BtnImageToolArchivieren.Enabled = False
            SetDarfArchivierenTooltips(True)
        End If
    End Sub

    ''' <param name="disable">If true, schaltet die Knöpfe für Gamma-Bearbeitung aus.</param>
    Private Sub MenuebandEnableGammaBearbeiten(disable As Boolean)
        ' True disables the whole ribbon, not only the gamma controls, so no other tool can be
        ' used during gamma editing.
        If disable Then MDIform.Ribbon.Enabled = False Else MDIform.Ribbon.Enabled = True
    End Sub

    Public Sub MenuebandSeiteEnable(disable As Boolean)
        If disable Then
            ucDokumentation1.Enabled = False
            ucPatientenkontakt1.Enabled = False
        Else
            ucDokumentation1.Enabled = True
            ucPatientenkontakt1.Enabled = True
        End If
    End Sub

    Private Sub SetDarfArchivierenTooltips(disable As Boolean)
        ' Clearing first leaves exactly one text on the button's tooltip component, whichever
        ' branch runs.
        MDIform.BtnImageToolArchivieren.Ttip.RemoveAll()
        If disable = True Then
            MDIform.BtnImageToolArchivieren.Ttip.SetToolTip(MDIform.BtnImageToolArchivieren, "Zum archivieren muss eine Vorlage angezeigt, ein Patient ausgewählt und eine Beschriftung eingegeben werden")
        Else
            MDIform.BtnImageToolArchivieren.Ttip.SetToolTip(MDIform.BtnImageToolArchivieren, "Archiviert die angezeigte Vorlage.")
        End If
    End Sub

    ''' <summary>
    ''' Setzt den Standard-Tooltip (und entfernt etwaige Unterscheidungen).
    ''' </summary>
    ''' <param name="disable">Wenn True, wird der Status eingetragen, dass derzeit keine Aktionen möglich sind.</param>
    Private Sub SetMenuBandStandardtooltips(disable As Boolean)
        ' All seven tool buttons are cleared first, then each gets either the shared "select a
        ' template first" hint or its own description; the set of buttons is the same one that
        ' MenuebandEnableStandard toggles.
        MDIform.BtnImageToolAuswahl.Ttip.RemoveAll()
        MDIform.BtnImageToolBereinigen.Ttip.RemoveAll()
        MDIform.BtnImageToolPfeilSetzen.Ttip.RemoveAll()
        MDIform.BtnImageToolSpiegeln.Ttip.RemoveAll()
        MDIform.BtnImageToolTextSchreiben.Ttip.RemoveAll()
        MDIform.BtnImageToolXSetzen.Ttip.RemoveAll()
        MDIform.BtnImageToolZeichnen.Ttip.RemoveAll()
        If disable = True Then
            MDIform.BtnImageToolAuswahl.Ttip.SetToolTip(MDIform.BtnImageToolAuswahl, "Bitte zuerst eine Vorlage auswählen")
            MDIform.BtnImageToolBereinigen.Ttip.SetToolTip(MDIform.BtnImageToolBereinigen, "Bitte zuerst eine Vorlage auswählen")
            MDIform.BtnImageToolPfeilSetzen.Ttip.SetToolTip(MDIform.BtnImageToolPfeilSetzen, "Bitte zuerst eine Vorlage auswählen")
            MDIform.BtnImageToolSpiegeln.Ttip.SetToolTip(MDIform.BtnImageToolSpiegeln, "Bitte zuerst eine Vorlage auswählen")
            MDIform.BtnImageToolTextSchreiben.Ttip.SetToolTip(MDIform.BtnImageToolTextSchreiben, "Bitte zuerst eine Vorlage auswählen")
            MDIform.BtnImageToolXSetzen.Ttip.SetToolTip(MDIform.BtnImageToolXSetzen, "Bitte zuerst eine Vorlage auswählen")
            MDIform.BtnImageToolZeichnen.Ttip.SetToolTip(MDIform.BtnImageToolZeichnen, "Bitte zuerst eine Vorlage auswählen")
        Else
            MDIform.BtnImageToolAuswahl.Ttip.SetToolTip(MDIform.BtnImageToolAuswahl, "Wechselt das Werkzeug zur Standardbelegung")
            MDIform.BtnImageToolBereinigen.Ttip.SetToolTip(MDIform.BtnImageToolBereinigen, "Entfernt alle Änderungen an der Vorlage")
            MDIform.BtnImageToolPfeilSetzen.Ttip.SetToolTip(MDIform.BtnImageToolPfeilSetzen, "Platziert einen Pfeil auf der Vorlage")
            MDIform.BtnImageToolSpiegeln.Ttip.SetToolTip(MDIform.BtnImageToolSpiegeln, "Spiegelt die Vorlage horizontal")
            MDIform.BtnImageToolTextSchreiben.Ttip.SetToolTip(MDIform.BtnImageToolTextSchreiben, "Platziert ein Textfeld auf der Vorlage")
            MDIform.BtnImageToolXSetzen.Ttip.SetToolTip(MDIform.BtnImageToolXSetzen, "Öffnet die Texterkennung")
            MDIform.BtnImageToolZeichnen.Ttip.SetToolTip(MDIform.BtnImageToolZeichnen, "Freihandzeichnen")
        End If
    End Sub
End Class
