''' <summary>
''' Hosts a screenshot viewer inside the MDI main window and keeps the window's screenshot archive
''' button in step with this form's inputs. Events from the viewer (document loaded) and from the
''' patient contact and documentation controls all call DarfArchivieren, which decides whether
''' archiving is allowed and sets the button and its tooltip on the MDI form. While the viewer
''' reports gamma editing, the ribbon and both side panels are locked. Load hides the viewer's
''' archive tools, sets the tooltips and docks the form to fill the parent.
''' </summary>
Public Class frmScreenShot


    Public Sub New()
        ' Mono re-creates a form whose MdiParent is first set in Load and fails while it is
        ' being shown, so the parent is set before; the Load keeps the same parent.
        Me.MdiParent = MDIform
        InitializeComponent()
    End Sub

    Private Sub frmScreenShot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UcViewerNeu1.WerkzeugAusblenden(ucViewerNeu.WerkzeugGruppe.Archiv)
        MDIform.BtnScannenArchivieren.Ttip.RemoveAll()
        MDIform.BtnScreenShotScreenshotErzeugen.Ttip.SetToolTip(MDIform.BtnScreenShotScreenshotErzeugen, "Erstellt einen Screenshot von der aktuellen Ansicht ohne das SeldeLin.")
        ' Starts with the tooltip that explains what is missing; the button's enabled state is
        ' only set when DarfArchivieren first runs.
        SetDarfArchivierenTooltips(True)

        Me.MdiParent = MDIform
        Me.Dock = DockStyle.Fill

        Me.ucViewer.SetRaster(AnzeigeRasterScreenShot, "")
    End Sub

    Sub fakeNew()

    End Sub

    Private Sub ucViewer_Load(sender As Object, e As EventArgs) Handles ucViewer.Load

    End Sub

    Public Sub UcViewerNeu1_DokumentGeladen(Sender As Object, e As Boolean) Handles UcViewerNeu1.DokumentGeladen
        DarfArchivieren()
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

    Private Sub ucDokumentation_BescheibungEingetragen(Sender As Object) Handles ucDokumentation.BeschreibungEingetragen
        DarfArchivieren()
    End Sub

    ''' <summary>
    ''' A True e disables the ribbon and both side panels, and False re-enables them.
    ''' </summary>
    Private Sub UcViewerNeu1_BearbeiteGamma(Sender As Object, e As Boolean) Handles UcViewerNeu1.BearbeiteGamma
        MenuebandEnableGammaBearbeiten(e)
        MenuebandSeiteEnable(e)
    End Sub

    Public Sub DarfArchivieren(Optional ByVal Privatarchiv As Boolean = False)
        ' Allowed only when the viewer holds a document, a patient is chosen (a customer number,
        ' or the Privatarchiv tab with an archive selected) and a keyword is filled in. For
        ' example, with a loaded document, an empty number, the Privatarchiv tab with index 0 and
        ' keyword "X", the button is enabled. With index -1 it stays disabled.
        If UcViewerNeu1.DataType = ucViewerNeu.Source.null = False And (Me.ucPatientenkontakt.txtKdNr.Text <> "" = True Or ((Me.ucPatientenkontakt.Tab.SelectedTabPage).Text.Contains("Privatarchiv") And Not Me.ucPatientenkontakt.cboPrivatArchiv.SelectedIndex = -1)) And Me.ucDokumentation.cboStichwort.Text <> "" Then
            MDIform.BtnScreenShotArchivieren.Enabled = True
            SetDarfArchivierenTooltips(False)
        Else
            MDIform.BtnScreenShotArchivieren.Enabled = False
            SetDarfArchivierenTooltips(True)
        End If
    End Sub

    Private Sub MenuebandEnableGammaBearbeiten(disable As Boolean)
        If disable Then
            MDIform.Ribbon.Enabled = False
        Else
            MDIform.Ribbon.Enabled = True
        End If
    End Sub

    Public Sub MenuebandSeiteEnable(disable As Boolean)
        If disable Then
            Me.ucDokumentation.Enabled = False
            Me.ucPatientenkontakt.Enabled = False
        Else
            Me.ucDokumentation.Enabled = True
            Me.ucPatientenkontakt.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A True disable shows the hint listing the requirements, and False shows the plain
    ''' description.
    ''' </summary>
    Private Sub SetDarfArchivierenTooltips(disable As Boolean)
        MDIform.BtnScannenArchivieren.Ttip.RemoveAll()
        If disable Then
            MDIform.BtnScreenShotArchivieren.Ttip.SetToolTip(MDIform.BtnScreenShotArchivieren, "Zum archivieren muss ein Screenshot erstellt , ein Patient ausgewählt und eine Beschriftung eingegeben werden")
        Else
            MDIform.BtnScreenShotArchivieren.Ttip.SetToolTip(MDIform.BtnScreenShotArchivieren, "Archiviert den angezeigten Screenshot.")
        End If
    End Sub
End Class
