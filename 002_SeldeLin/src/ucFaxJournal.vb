Imports MySql.Data.MySqlClient

''' <summary>
''' Das Fax-Journal des Fax-Moduls: die Faxe aus seldelin_z.Fax, nach Eingang oder Ausgang und dem
''' Filter gewählt (Eingang: neu, gesehen; Ausgang: Warteschlange, fehlgeschlagen, gesendet). Spalte
''' 0 von Grid1 ist der Index des Faxes. Ein Klick auf eine Zeile zeigt das Fax in frmFax an und
''' merkt sich die Zeile in navBarFax.Tag.
''' </summary>
Public Class ucFaxJournal

    Public Event FaxAusgewählt(ByVal e As Boolean)
    Public Event DataChange(ByVal Sender As Object)

    Private FilterWirdGefüllt As Boolean

    Public Sub New()
        InitializeComponent()
        ' Die Filter stehen schon vor dem ersten Anzeigen bereit: frmFax lädt die Liste beim
        ' Öffnen, während die Gruppe des Journals noch zugeklappt ist.
        FilterFüllen()
    End Sub

    ''' <summary>
    ''' Die Filter gehören zu Eingang oder Ausgang; ihre Reihenfolge entspricht den Bedingungen in
    ''' FilterBedingung und beim Löschen der Liste im Hauptfenster.
    ''' </summary>
    Private Sub FilterFüllen()
        FilterWirdGefüllt = True
        cboFilter.Items.Clear()
        If optEingang.Checked Then
            cboFilter.Items.AddRange(New Object() {"Neue Faxe", "Gesehene Faxe"})
        Else
            cboFilter.Items.AddRange(New Object() {"Warteschlange", "Nicht gesendet", "Gesendet"})
        End If
        cboFilter.SelectedIndex = 0
        FilterWirdGefüllt = False
    End Sub

    Private Function FilterBedingung() As String
        If optEingang.Checked Then
            If cboFilter.SelectedIndex = 1 Then Return "ArchivEingang=1 AND Gesehen=1"
            Return "ArchivEingang=1 AND Gesehen=0"
        End If
        Select Case cboFilter.SelectedIndex
            Case 1 : Return "ArchivEingang=0 AND FaxOK=0 AND Warteschlange=0"
            Case 2 : Return "ArchivEingang=0 AND FaxOK=1"
            Case Else : Return "ArchivEingang=0 AND FaxOK=0 AND Warteschlange=1"
        End Select
    End Function

    ''' <summary>Lädt die Faxe des gewählten Filters, das neueste zuerst.</summary>
    Public Sub LoadFaxList()
        Dim Faxe As New DataTable
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Dim Adapter As New MySqlDataAdapter("SELECT `Index`, Datum, Uhrzeit, AbsenderNummer AS Nummer, AbsenderName AS Name, Anwahlen FROM seldelin_z.Fax WHERE " &
                                                    FilterBedingung() & " ORDER BY Datum DESC, Uhrzeit DESC, `Index` DESC", Verbindung)
                Adapter.Fill(Faxe)
            End Using
        Catch ex As Exception
            LogFile(ex, True, "ucFaxJournal.LoadFaxList")
            Exit Sub
        End Try

        Grid1.DataSource = Faxe
        Grid1.Columns("Index").Visible = False
        Grid1.Columns("Anwahlen").Visible = Not optEingang.Checked
        Grid1.ClearSelection()
        RaiseEvent FaxAusgewählt(False)
        RaiseEvent DataChange(Me)
    End Sub

    Private Sub optEingang_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optEingang.CheckedChanged
        ' Während InitializeComponent (noch ohne Filter) füllt New die Filter danach selbst.
        If Me.DesignMode = True Or cboFilter.Items.Count = 0 Then Exit Sub
        FilterFüllen()
        LoadFaxList()
    End Sub

    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFilter.SelectedIndexChanged
        If FilterWirdGefüllt Then Exit Sub
        LoadFaxList()
    End Sub

    Private Sub Grid1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid1.CellClick
        If e.RowIndex < 0 Then Exit Sub
        ' Zeile und Titel so wie beim Blättern mit den Pfeiltasten im Hauptfenster.
        frmFax.navBarFax.Tag = e.RowIndex
        ReadFromFaxDatabase(CInt(Grid1(0, e.RowIndex).Value))
        frmFax.navBarFax.Title = "   Fax Journal (Fax " & (e.RowIndex + 1) & " von " & Grid1.RowCount & ")"
        RaiseEvent FaxAusgewählt(True)
    End Sub

End Class
