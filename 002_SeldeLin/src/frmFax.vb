''' <summary>
''' Runs as an MDI child form that fills its parent and ties together a fax viewer, a fax journal
''' list, patient-contact and documentation panels, and the fax buttons on the parent form's ribbon.
''' Events from the child controls (document loaded, gamma editing, patient or tab change,
''' description entered, fax selected, list data changed) are sent to enable helpers, which switch
''' the parent's buttons and set their tooltips. The three nav bar groups follow a fixed pattern:
''' archive and documentation expand together while the fax group collapses, and the reverse. Load
''' starts the buttons disabled, and the fax list is filled only once the form is shown.
''' </summary>
Public Class frmFax


    Public Sub fakeNew()

    End Sub

    ''' <summary>
    ''' The MDI parent and dock mode are set before the designer code runs, so the form is placed as
    ''' a filling child of MDIform.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist erforderlich.
        Me.MdiParent = MDIform
        Me.Dock = DockStyle.Fill
        InitializeComponent()
        ' This must follow InitializeComponent, because the viewer control exists only after the
        ' designer code has created it.
        UcViewerNeu1.WerkzeugAusblenden(ucViewerNeu.WerkzeugGruppe.Archiv)
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' Puts every context-dependent parent button into its disabled state with its matching tooltip
    ''' before any fax is chosen. The refresh and scan buttons get their fixed tooltips here.
    ''' </summary>
    Private Sub frmFax_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        MDIform.BtnFaxLöschen.Enabled = False
        MDIform.BtnFaxListeLöschen.Enabled = False
        SetDarfArchivierenTooltips(False)
        SetLöschenTooltips(False)
        SetMenuBandStandardToolTip(False)
        SetStandardTooltip()

        ' Setting Expanded may raise the ExpandedChanged handlers below, which then enforce the
        ' same pairing.
        navBarArchiv.Expanded = True
        navBarDoku.Expanded = True
        navBarFax.Expanded = False

    End Sub

    ''' <summary>
    ''' Each handler sets the other bars, which raises their handlers in turn. The chain settles
    ''' because every handler drives the bars toward the same state. For example, collapsing archive
    ''' sets doku to False, and doku's handler then asks for archive False and fax True, which are
    ''' already set.
    ''' </summary>
    Private Sub navBarArchiv_ExpandedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles navBarArchiv.ExpandedChanged
        If navBarArchiv.Expanded Then
            navBarDoku.Expanded = True
            navBarFax.Expanded = False
            ' Only this handler changes the clear-list button, so it is off while the archive side
            ' is open.
            ListeLöschenEnable(False)
        Else
            navBarDoku.Expanded = False
            navBarFax.Expanded = True
            ListeLöschenEnable(True)
        End If
    End Sub

    Private Sub navBarDoku_ExpandedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles navBarDoku.ExpandedChanged
        If navBarDoku.Expanded Then
            navBarArchiv.Expanded = True
            navBarFax.Expanded = False
        Else
            navBarArchiv.Expanded = False
            navBarFax.Expanded = True
        End If
    End Sub

    Private Sub navBarFax_ExpandedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles navBarFax.ExpandedChanged
        If navBarFax.Expanded Then
            navBarArchiv.Expanded = False
            navBarDoku.Expanded = False
        Else
            navBarArchiv.Expanded = True
            navBarDoku.Expanded = True
        End If
    End Sub

    ''' <summary>
    ''' Loading in Shown rather than Load lets the form appear before the list is filled. The
    ''' DataChange event then updates the clear-list button.
    ''' </summary>
    Private Sub frmFax_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.ucFaxJournal.LoadFaxList()
    End Sub

#Region "Enables+ToolTip"
    ''' <summary>
    ''' e is True when the viewer has a document loaded and False when it has none.
    ''' </summary>
    Public Sub ucviewerneu1_DokumentGeladen(ByVal Sender As Object, ByVal e As Boolean) Handles UcViewerNeu1.DokumentGeladen
        MenuebandEnableStandard(e)
    End Sub
    ''' <summary>
    ''' While gamma editing is active (e True), the whole ribbon and the side panels are locked, and
    ''' they are unlocked when it ends.
    ''' </summary>
    Private Sub UcViewerNeu1_BearbeiteGamma(ByVal Sender As Object, ByVal e As Boolean) Handles UcViewerNeu1.BearbeiteGamma
        MenuebandEnableGammaBearbeiten(Not e)
        MenuebandSeiteEnable(Not e)
    End Sub
    Private Sub ucPatientenkontakt_Patchange(ByVal NewPatNr As Integer) Handles ucPatientenkontakt.PatChange
        DarfArchivieren()
    End Sub
    Private Sub ucPatientenkontakt_TabChanged(ByVal AnzeigePrivatArchiv As Boolean) Handles ucPatientenkontakt.TabChanged
        DarfArchivieren()
    End Sub
    Private Sub ucPatientenkontakt_PrivatArchivChanged() Handles ucPatientenkontakt.PrivatArchivChanged
        DarfArchivieren()
    End Sub
    Private Sub ucDokumentation_BescheibungEingetragen(ByVal Sender As Object) Handles ucDokumentation.BeschreibungEingetragen
        DarfArchivieren()
    End Sub
    Private Sub ucFaxJornal_FaxAusgewählt(ByVal e As Boolean) Handles ucFaxJournal.FaxAusgewählt
        LöschenEnable(e)
    End Sub
    ''' <summary>
    ''' Keeps the clear-list button in step with whether the grid has any rows.
    ''' </summary>
    Private Sub ucFaxJornal_DataChange(ByVal Sender As Object) Handles ucFaxJournal.DataChange
        If Me.ucFaxJournal.Grid1.Rows.Count > 0 Then
            ListeLöschenEnable(True)
        Else
            ListeLöschenEnable(False)
        End If

    End Sub

    Private Sub DarfArchivieren(Optional ByVal Privatarchiv As Boolean = False)
        ' Archiving is allowed only when the viewer has a source, a keyword is entered, and a
        ' patient is given: either a customer number, or the Privatarchiv tab with an entry other
        ' than the first. Example: an empty customer number with the Privatarchiv tab at index 2
        ' and a keyword entered enables the button.
        If UcViewerNeu1.DataType <> ucViewerNeu.Source.null And (Me.ucPatientenkontakt.txtKdNr.Text <> "" Or (Me.ucPatientenkontakt.Tab.SelectedTabPage.Text.Contains("Privatarchiv") And Me.ucPatientenkontakt.cboPrivatArchiv.SelectedIndex <> 0)) And Me.ucDokumentation.cboStichwort.Text <> "" Then
            MDIform.BtnFaxArchivieren.Enabled = True
            SetDarfArchivierenTooltips(True)
        Else
            MDIform.BtnFaxArchivieren.Enabled = False
            SetDarfArchivierenTooltips(False)
        End If
    End Sub
    ''' <summary>
    ''' On enable, the archive button is not switched on directly but checked again through
    ''' DarfArchivieren. On disable, all three buttons go off.
    ''' </summary>
    Public Sub MenuebandEnableStandard(ByVal Enable As Boolean)
        If Enable Then
            DarfArchivieren()
            MDIform.BtnFaxDrucken.Enabled = True
            MDIform.BtnFaxWeiterleiten.Enabled = True
        Else
            MDIform.BtnFaxArchivieren.Enabled = False
            MDIform.BtnFaxDrucken.Enabled = False
            MDIform.BtnFaxWeiterleiten.Enabled = False
        End If
        SetMenuBandStandardToolTip(Enable)
    End Sub
    Private Sub MenuebandEnableGammaBearbeiten(ByVal enable As Boolean)
        If enable Then
            MDIform.Ribbon.Enabled = True
        Else
            MDIform.Ribbon.Enabled = False
        End If
    End Sub
    Private Sub LöschenEnable(ByVal Enable As Boolean)
        If Enable Then
            SetLöschenTooltips(Not Enable)
            MDIform.BtnFaxLöschen.Enabled = True

        Else
            SetLöschenTooltips(Not Enable)
            MDIform.BtnFaxLöschen.Enabled = False

        End If

    End Sub
    Private Sub ListeLöschenEnable(ByVal Enable As Boolean)
        If Enable Then
            ' When the grid has zero rows, an enable request leaves the button as it was.
            If Me.ucFaxJournal.Grid1.Rows.Count > 0 Then
                MDIform.BtnFaxListeLöschen.Enabled = True
            End If

        Else
            MDIform.BtnFaxListeLöschen.Enabled = False

        End If

    End Sub
    Public Sub MenuebandSeiteEnable(ByVal enable As Boolean)
        If enable Then
            Me.ucDokumentation.Enabled = True
            Me.ucPatientenkontakt.Enabled = True
            Me.ucFaxJournal.Enabled = True
        Else
            Me.ucDokumentation.Enabled = False
            Me.ucPatientenkontakt.Enabled = False
            Me.ucFaxJournal.Enabled = False
        End If
    End Sub
    '----------Tooltips-------
    Private Sub SetDarfArchivierenTooltips(ByVal Enable As Boolean)
        ' Clearing first leaves only one message attached to the button after each call.
        MDIform.BtnFaxArchivieren.Ttip.RemoveAll()

        If Enable Then

            MDIform.BtnFaxArchivieren.Ttip.SetToolTip(MDIform.BtnFaxArchivieren, "Archiviert das angezeigte Fax")
        Else
            MDIform.BtnFaxArchivieren.Ttip.SetToolTip(MDIform.BtnFaxArchivieren, "Zum archivieren muss ein Fax angezeigt, ein Patient ausgewählt und eine Beschriftung eingegeben werden")
        End If
    End Sub
    Private Sub SetLöschenTooltips(ByVal Enable As Boolean)
        MDIform.BtnFaxArchivieren.Ttip.RemoveAll()
        If Enable Then

            MDIform.BtnFaxArchivieren.Ttip.SetToolTip(MDIform.BtnFaxArchivieren, "Löscht das angezeigte Fax")
        Else
            MDIform.BtnFaxArchivieren.Ttip.SetToolTip(MDIform.BtnFaxArchivieren, "Zum löschen muss ein Fax Ausgewählt sein")
        End If
    End Sub
    Private Sub SetMenuBandStandardToolTip(ByVal enable As Boolean)
        MDIform.BtnFaxDrucken.Ttip.RemoveAll()
        MDIform.BtnFaxWeiterleiten.Ttip.RemoveAll()
        If enable Then
            MDIform.BtnFaxDrucken.Ttip.SetToolTip(MDIform.BtnFaxDrucken, "Druckt das ausgewählte Fax")
            MDIform.BtnFaxWeiterleiten.Ttip.SetToolTip(MDIform.BtnFaxWeiterleiten, "Leitet das ausgewählte Fax weiter")
        Else
            MDIform.BtnFaxDrucken.Ttip.SetToolTip(MDIform.BtnFaxDrucken, "Bitte ein Fax auswählen")
            MDIform.BtnFaxWeiterleiten.Ttip.SetToolTip(MDIform.BtnFaxWeiterleiten, "Bitte ein Fax auswählen")
        End If

    End Sub
    ''' <summary>
    ''' These two tooltips do not depend on any state, so they are set once at load.
    ''' </summary>
    Private Sub SetStandardTooltip()
        MDIform.BtnFaxListeAktualisieren.Ttip.RemoveAll()
        MDIform.BtnFaxScanToFax.Ttip.RemoveAll()
        MDIform.BtnFaxListeAktualisieren.Ttip.SetToolTip(MDIform.BtnFaxListeAktualisieren, "Aktualisiert alle Fax-Listen")
        MDIform.BtnFaxScanToFax.Ttip.SetToolTip(MDIform.BtnFaxScanToFax, "Scant ein Dokument ein, um es dann per Fax zu versenden")
    End Sub
#End Region


End Class
