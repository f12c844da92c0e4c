''' <summary>
''' Die Seitenleiste der Zugriffsleiste: der aktuelle Patient (aus dem Praxissystem) mit seinem
''' Archiv, ohne das Hauptfenster zu öffnen; ein gewähltes Dokument öffnet das Archiv im
''' Hauptfenster. Links eingeblendet schließt sie sich, sobald die Maus sie verlässt; rechts fest
''' liegt sie am rechten Bildschirmrand vor ihrem Hintergrund frmSideBarBack.
''' </summary>
Public Class frmSideBar

    Private Sub frmSideBar_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Einstellungen.SeldeLin_Zugriffsleiste = EnumAccessBar.SideBar_Rechts_Fest Then
            Dim Bereich As Rectangle = My.Computer.Screen.WorkingArea
            Me.Bounds = New Rectangle(Bereich.Right - Width, Bereich.Top, Width, Bereich.Height)
            frmSideBarBack.Bounds = Me.Bounds
            frmSideBarBack.Show()
            Me.BringToFront()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' Wie die Zugriffsleiste: 20 Bildpunkte neben der Leiste gilt die Maus als weg.
        If MousePosition.X < Me.Right + 20 Then Exit Sub
        Timer1.Enabled = False
        For i As Integer = 0 To 24
            Me.Opacity -= 0.04
            Threading.Thread.Sleep(13)
            Application.DoEvents()
        Next
        Einstellungen.SideBarWirdAngezeigt = False
        MDIform.tmrFastAccessBar.Enabled = True
        Me.Close()
    End Sub

    Private Sub frmSideBar_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If IsFormLoaded("frmSideBarBack") Then frmSideBarBack.Close()
    End Sub

    Private Sub ucPatientenkontakt_PatChange(ByVal NewPatNr As Integer) Handles ucPatientenkontakt.PatChange
        ucArchiv.LoadArchiv(NewPatNr.ToString, "")
    End Sub

    Private Sub ucPatientenkontakt_ArchivChange(ByVal Archiv As String, ByVal Kategorie As String) Handles ucPatientenkontakt.ArchivChange
        If Archiv = "" And Kategorie = "" Then
            ucArchiv.lv.Items.Clear()
            ucArchiv.lv.Columns.Clear()
        Else
            ucArchiv.LoadPrivatArchiv(Archiv, Kategorie)
        End If
    End Sub

    ''' <summary>Wie im Archiv: zum Patienten gibt es die Auswahl der Archive, im Privatarchiv nicht.</summary>
    Private Sub ucPatientenkontakt_TabChanged(ByVal AnzeigePrivat As Boolean) Handles ucPatientenkontakt.TabChanged
        ucArchiv.lv.Items.Clear()
        ucArchiv.lv.Columns.Clear()
        ucArchiv.cboArchiv.Enabled = Not AnzeigePrivat
        If AnzeigePrivat Then Exit Sub
        ucArchiv.cboArchiv.Items.Clear()
        ucArchiv.cboArchiv.Items.AddRange(New Object() {"Alle Archive", "Dokumente", "Bilder", "Photos", "ImageTool", "Dateien", "E-Mails"})
        ucArchiv.cboArchiv.SelectedIndex = 0
        ucArchiv.LoadArchiv(CurrentPatNr, "")
    End Sub

End Class
