' Lists the files of a chosen directory in a details list and keeps the MDI parent's file ribbon
' buttons and their tooltips in step with that list. A folder reaches LoadDirectory in one of two
' ways: from the explorer control's Verzeichniswechsel event, or from the favourite configured for
' startup when the form loads. LoadDirectory rebuilds the columns and rows and stores the path in
' the list's Tag. Check events keep a running count of checked rows. DarfArchivieren combines that
' count with the patient and keyword fields to enable or disable the archive button, and it is
' re-run whenever one of those inputs changes. The three navigation bar groups are coupled so that
' Fax opens when Archiv and Doku close, and the reverse.
Imports Scripting
Public Class frmDateien

    Private ItemAusgewählt As Boolean
    ''' <summary>
    ''' Running count of checked rows. It is changed only by Dateiliste_ItemCheck, reset to 0 on
    ''' form load, and read by IstItemAusgewählt.
    ''' </summary>
    Private AnzahlAusgewählterItems As Integer

    ''' <summary>
    ''' Sets the same MDI parent and docking as the constructor but skips InitializeComponent and
    ''' all ribbon state setup.
    ''' </summary>
    Public Sub fakeNew()
        MdiParent = MDIform
        Dock = DockStyle.Fill
    End Sub

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        MdiParent = MDIform
        Dock = DockStyle.Fill
        DarfArchivieren()
        SetDarfArchivierenTooltips(True)
        ' No folder is loaded yet, so the mark and unmark buttons start disabled; this call also
        ' re-runs DarfArchivieren.
        MenuebandEnableStandard(False)
        SetFavoritMenueBandEnable()
    End Sub

    Private Sub ucDateiExplorer_Load(sender As Object, e As EventArgs) Handles ucDateiExplorer.Load
        navBarArchiv.Expanded = False
        navBarDoku.Expanded = False
        navBarFax.Expanded = True
    End Sub

    ''' <summary>
    ''' Archiv and Doku open and close together, and Fax always takes the opposite state; the Doku
    ''' and Fax handlers apply the same pairing.
    ''' </summary>
    Private Sub navBarArchiv_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarArchiv.ExpandedChanged

        If navBarArchiv.Expanded Then
            navBarDoku.Expanded = True
            navBarFax.Expanded = False
        Else
            navBarDoku.Expanded = False
            navBarFax.Expanded = True
        End If

    End Sub

    Private Sub navBarDoku_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarDoku.ExpandedChanged

        If navBarDoku.Expanded Then
            navBarArchiv.Expanded = True
            navBarFax.Expanded = False
        Else
            navBarArchiv.Expanded = False
            navBarFax.Expanded = True
        End If

    End Sub

    Private Sub navBarFax_ExpandedChanged(sender As Object, e As EventArgs) Handles navBarFax.ExpandedChanged

        If navBarFax.Expanded Then
            navBarArchiv.Expanded = False
            navBarDoku.Expanded = False
        Else
            navBarArchiv.Expanded = True
            navBarDoku.Expanded = True
        End If

    End Sub

    Private Sub ucDateiExplorer_Resize(sender As Object, e As EventArgs) Handles ucDateiExplorer.Resize
        ucDateiExplorer.DoResize()
    End Sub

    ''' <summary>
    ''' In VB a string compared with Nothing is treated as empty, so both a null and an empty path
    ''' are ignored.
    ''' </summary>
    Private Sub ucDateiExplorer_Verzeichniswechsel(Verzeichnis As String) Handles ucDateiExplorer.Verzeichniswechsel

        If Verzeichnis <> Nothing Then
            LoadDirectory(Verzeichnis)
            ' Mark and unmark are enabled only when the folder produced at least one row; a load
            ' that failed inside LoadDirectory leaves the list cleared or partly filled.
            If Dateiliste.Items.Count > 0 Then
                MenuebandEnableStandard(True)
            Else
                MenuebandEnableStandard(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on every call; FileSystemObject enumerates only the files
    ''' directly in the folder, not its subfolders.
    ''' </summary>
    Public Sub LoadDirectory(Verzeichnis As String)
        Dim fso As FileSystemObject
        Dim ordner As Scripting.File
        Dim dblDatGroesse As Double
        Dim Zeile As ListViewItem

        Try
            fso = New FileSystemObject

            'hier wird die ListView geTIMEt und alle Spalten hinzugefügt
            Dateiliste.Clear()
            Dateiliste.Columns.Clear()
            Dateiliste.Items.Clear()
            Dateiliste.View = View.Details
            ' The other three columns take 600 pixels and the name column gets the list width
            ' minus 650, so a 1000 pixel wide list gives a 350 pixel name column.
            Dateiliste.Columns.Add("Dateiname", Dateiliste.Width - 650, HorizontalAlignment.Center)
            Dateiliste.Columns.Add("Größe", 100, HorizontalAlignment.Left)
            Dateiliste.Columns.Add("Datum / Uhrzeit", 200, HorizontalAlignment.Left)
            Dateiliste.Columns.Add("Dateityp", 300, HorizontalAlignment.Left)

            For Each ordner In fso.GetFolder(Verzeichnis).Files
                'nun wird die Größe einer Datei ermittelt und die Datei an die Liste geschickt
                dblDatGroesse = ordner.Size
                Zeile = Dateiliste.Items.Add(ordner.Name)
                ' Shows KB when the size rounds to 0,00 MB, i.e. below about 5243 bytes. For
                ' example, 3000 bytes gives 0,00 MB, so the row shows 2,93 KB, while 5242880 bytes
                ' shows 5,00 MB. The comparison text uses a comma separator, so it matches only
                ' where Format produces one.
                If (Format(dblDatGroesse / 1024 / 1024, "0.00") & " MB") = ("0,00 MB") Then
                    Zeile.SubItems.Add(Format(dblDatGroesse / 1024, "0.00") & " KB")
                Else
                    Zeile.SubItems.Add(Format(dblDatGroesse / 1024 / 1024, "0.00") & " MB")
                End If
                ' Uses the creation time of the file, not its last modification time.
                Zeile.SubItems.Add(ordner.DateCreated)
                Zeile.SubItems.Add(ordner.Type)
            Next
            ' Stores the path with exactly one trailing backslash, so other code can append a file
            ' name directly.
            If Strings.Right(Verzeichnis, 1) = "\" Then
                ' And you won't have to add it with each line of code then.
                Dateiliste.Tag = Verzeichnis
            Else
                Dateiliste.Tag = Verzeichnis & "\"
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' A setting of 0 shows the Fax group. Favorit1 to Favorit3 each load their configured folder,
    ''' but only if it exists, and then open Archiv and Doku. Any other value leaves the groups as
    ''' the explorer Load handler set them.
    ''' </summary>
    Private Sub frmDateien_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Einstellungen.Dateien_Favorit_Beim_Start_Laden = 0 Then
                navBarArchiv.Expanded = False
                navBarDoku.Expanded = False
                navBarFax.Expanded = True
            ElseIf Einstellungen.Dateien_Favorit_Beim_Start_Laden = Dateien_Favorit_Beim_Start_Laden.Favorit1 Then
                If IO.Directory.Exists(Einstellungen.Dateien_Favorit1_Verzeichnis) Then LoadDirectory(Einstellungen.Dateien_Favorit1_Verzeichnis)
                navBarArchiv.Expanded = True
                navBarDoku.Expanded = True
                navBarFax.Expanded = False
            ElseIf Einstellungen.Dateien_Favorit_Beim_Start_Laden = Dateien_Favorit_Beim_Start_Laden.Favorit2 Then
                If IO.Directory.Exists(Einstellungen.Dateien_Favorit2_Verzeichnis) Then LoadDirectory(Einstellungen.Dateien_Favorit2_Verzeichnis)
                navBarArchiv.Expanded = True
                navBarDoku.Expanded = True
                navBarFax.Expanded = False
            ElseIf Einstellungen.Dateien_Favorit_Beim_Start_Laden = Dateien_Favorit_Beim_Start_Laden.Favorit3 Then
                If IO.Directory.Exists(Einstellungen.Dateien_Favorit3_Verzeichnis) Then LoadDirectory(Einstellungen.Dateien_Favorit3_Verzeichnis)
                navBarArchiv.Expanded = True
                navBarDoku.Expanded = True
                navBarFax.Expanded = False
            End If
            ' Any exception in the branches above skips this reset, because the whole block is
            ' wrapped in an empty Catch.
            ItemAusgewählt = False
            AnzahlAusgewählterItems = 0

        Catch

        End Try
    End Sub

    Private Sub frmDateien_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Keeps the explorer control 110 pixels shorter than the form; its own Resize handler then
        ' calls DoResize.
        ucDateiExplorer.Height = Height - 110
    End Sub

    ''' <summary>
    ''' CurrentValue is the state before the change: Unchecked counts up, Checked counts down, and
    ''' Indeterminate changes nothing. For example, checking two rows and unchecking one leaves 1.
    ''' The archive button is not refreshed here but by the Click and SelectedIndexChanged handlers.
    ''' </summary>
    Private Sub Dateiliste_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Dateiliste.ItemCheck
        If CInt(e.CurrentValue) = 0 Then
            AnzahlAusgewählterItems += 1
        Else
            If e.CurrentValue = CheckState.Checked Then AnzahlAusgewählterItems -= 1
        End If
    End Sub

    ''' <summary>
    ''' True as soon as at least one row is checked.
    ''' </summary>
    Public Function IstItemAusgewählt() As Boolean
        If AnzahlAusgewählterItems > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Dateiliste_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Dateiliste.SelectedIndexChanged
        DarfArchivieren()
    End Sub

    Private Sub Dateiliste_Click(sender As Object, e As EventArgs) Handles Dateiliste.Click
        DarfArchivieren()
    End Sub

    ''' <summary>
    ''' Each handler from here to DarfArchivieren reacts to a change in one of the inputs that
    ''' DarfArchivieren checks.
    ''' </summary>
    Private Sub ucPatientenkontakt_Patchange(NewPatNr As Integer) Handles ucPatientenkontakt.PatChange
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt_TabChanged(AnzeigePrivatArchiv As Boolean) Handles ucPatientenkontakt.TabChanged
        DarfArchivieren()
    End Sub

    Private Sub ucPatientenkontakt_PrivatArchivChanged() Handles ucPatientenkontakt.PrivatArchivChanged
        DarfArchivieren()
    End Sub

    Private Sub ucDokumentation_BescheibungEingetragen(Sender As Object) Handles ucDokumentation.BeschreibungEingetragen
        DarfArchivieren()
    End Sub

    Private Sub DarfArchivieren(Optional Privatarchiv As Boolean = False)
        ' And binds tighter than Or, so a patient counts if either the customer number is filled,
        ' or a tab whose caption contains Privatarchiv is selected with an entry chosen in the
        ' combo box. A checked row and a non-empty keyword are required as well. VB And and Or
        ' evaluate every operand. Example: no customer number, Privatarchiv tab with an entry,
        ' keyword set and one checked row enables the button.
        If IstItemAusgewählt() And (ucPatientenkontakt.txtKdNr.Text <> "" Or ucPatientenkontakt.Tab.SelectedTabPage.Text.Contains("Privatarchiv") And Not ucPatientenkontakt.cboPrivatArchiv.SelectedIndex = -1) And ucDokumentation.cboStichwort.Text <> "" Then
            MDIform.BtnDateienArchivieren.Enabled = True
            SetDarfArchivierenTooltips(False)
        Else
            MDIform.BtnDateienArchivieren.Enabled = False
            SetDarfArchivierenTooltips(True)
        End If
    End Sub

    ''' <summary>
    ''' A favourite button is enabled only when its label setting is non-empty; its tooltip then
    ''' names the configured folder.
    ''' </summary>
    Private Sub SetFavoritMenueBandEnable()
        'Für 1
        If Einstellungen.Dateien_Favorit1_Bezeichnung <> "" Then
            MDIform.BtnDateienFreierButton1.Enabled = True
            SetFavourit1Tooltip(True)
        Else
            MDIform.BtnDateienFreierButton1.Enabled = False
            SetFavourit1Tooltip(False)
        End If
        'für 2
        If Einstellungen.Dateien_Favorit2_Bezeichnung <> "" Then
            MDIform.BtnDateienFreierButton2.Enabled = True
            SetFavourit2Tooltip(True)
        Else
            MDIform.BtnDateienFreierButton2.Enabled = False
            SetFavourit2Tooltip(False)
        End If
        'für 3
        If Einstellungen.Dateien_Favorit3_Bezeichnung <> "" Then
            MDIform.BtnDateienFreierButton3.Enabled = True
            SetFavourit3Tooltip(True)
        Else
            MDIform.BtnDateienFreierButton3.Enabled = False
            SetFavourit3Tooltip(False)
        End If

    End Sub

    ''' <summary>
    ''' Ends with DarfArchivieren, so the archive button state is refreshed whenever the standard
    ''' buttons change.
    ''' </summary>
    Public Sub MenuebandEnableStandard(enable As Boolean)
        If enable = True Then
            MDIform.BtnDateienMarkieren.Enabled = True
            MDIform.BtnDateienDemarkieren.Enabled = True
            SetMenuBandStandardtooltipsTest(True)
        Else
            MDIform.BtnDateienMarkieren.Enabled = False
            MDIform.BtnDateienDemarkieren.Enabled = False
            SetMenuBandStandardtooltipsTest(False)
        End If
        DarfArchivieren()
    End Sub

    Private Sub SetDarfArchivierenTooltips(disable As Boolean)
        ' Removing all tooltips first ensures that only one of the two texts is shown; passing
        ' True selects the text listing the preconditions.
        MDIform.BtnDateienArchivieren.Ttip.RemoveAll()
        If disable Then
            MDIform.BtnDateienArchivieren.Ttip.SetToolTip(MDIform.BtnDateienArchivieren, "Zum archivieren muss eine Datei ausgewählt, ein Patient ausgewählt und eine Beschriftung eingegeben werden")
        Else
            MDIform.BtnDateienArchivieren.Ttip.SetToolTip(MDIform.BtnDateienArchivieren, "Archiviert die ausgewählt Datei.")
        End If
    End Sub

    Private Sub SetMenuBandStandardtooltipsTest(enable As Boolean)
        ' Same clear-then-set pattern as the archive tooltip, applied to both mark buttons
        ' together.
        MDIform.BtnDateienMarkieren.Ttip.RemoveAll()
        MDIform.BtnDateienDemarkieren.Ttip.RemoveAll()
        If enable = True Then
            MDIform.BtnDateienMarkieren.Ttip.SetToolTip(MDIform.BtnDateienMarkieren, "Markiert alle angezeigten Dateien")
            MDIform.BtnDateienDemarkieren.Ttip.SetToolTip(MDIform.BtnDateienDemarkieren, "Entfernt alle gesetzten Markierungen")
        Else
            MDIform.BtnDateienMarkieren.Ttip.SetToolTip(MDIform.BtnDateienMarkieren, "Bitte zuerst einen nicht leeren Ordner auswählen")
            MDIform.BtnDateienDemarkieren.Ttip.SetToolTip(MDIform.BtnDateienDemarkieren, "Bitte zuerst einen nicht leeren Ordner auswählen")
        End If
    End Sub

    ''' <summary>
    ''' With enable set, the tooltip shows the favourite folder directly after the colon; otherwise
    ''' it shows a configuration hint. The Favourit2 and Favourit3 versions differ only in which
    ''' button and setting they use.
    ''' </summary>
    Private Sub SetFavourit1Tooltip(enable As Boolean)
        MDIform.BtnDateienFreierButton1.Ttip.RemoveAll()
        If enable Then
            MDIform.BtnDateienFreierButton1.Ttip.SetToolTip(MDIform.BtnDateienFreierButton1, String.Format("Öffnet das folgende Verzeichnis:{0}", Einstellungen.Dateien_Favorit1_Verzeichnis))
        Else
            MDIform.BtnDateienFreierButton1.Ttip.SetToolTip(MDIform.BtnDateienFreierButton1, "Bitte zuerst unter Konfiguration und dann Fotos die Eigenschaft  Photo_FavoritX belegen")
        End If
    End Sub

    Private Sub SetFavourit2Tooltip(enable As Boolean)
        MDIform.BtnDateienFreierButton2.Ttip.RemoveAll()
        If enable Then
            MDIform.BtnDateienFreierButton2.Ttip.SetToolTip(MDIform.BtnDateienFreierButton2, String.Format("Öffnet das folgende Verzeichnis:{0}", Einstellungen.Dateien_Favorit2_Verzeichnis))
        Else
            MDIform.BtnDateienFreierButton2.Ttip.SetToolTip(MDIform.BtnDateienFreierButton2, "Bitte zuerst unter Konfiguration und dann Fotos die Eigenschaft  Photo_FavoritX belegen")
        End If
    End Sub

    Private Sub SetFavourit3Tooltip(enable As Boolean)
        MDIform.BtnDateienFreierButton3.Ttip.RemoveAll()
        If enable Then
            MDIform.BtnDateienFreierButton3.Ttip.SetToolTip(MDIform.BtnDateienFreierButton3, String.Format("Öffnet das folgende Verzeichnis:{0}", Einstellungen.Dateien_Favorit3_Verzeichnis))
        Else
            MDIform.BtnDateienFreierButton3.Ttip.SetToolTip(MDIform.BtnDateienFreierButton3, "Bitte zuerst unter Konfiguration und dann Fotos die Eigenschaft  Photo_FavoritX belegen")
        End If
    End Sub


End Class
