''' <summary>
''' Lets the user pick e-mail recipients from one of two address books, filter them by typed text,
''' collect addresses in a recipient list and return them through Result. On load both books are
''' read and converted to DataTables. Every text change, book switch or Mandant change goes through
''' KontaktSuche, which builds a fresh DataView over whichever table the flag selects. Result starts
''' empty on each load and is replaced only by the accept button, so closing any other way leaves
''' the caller an empty list.
''' </summary>
Public Class frmEmailAdressbuch
    ''' <summary>
    ''' False shows the SeldeLin table and true the EL table; the toggle button and the Mandant
    ''' combobox both read it to decide which source to use.
    ''' </summary>
    Private AdressbuchELverwenden As Boolean = False
    Private ElEmailAdressenList As List(Of PatientMitEmail)
    Private SeldeLinEmailAdressenList As List(Of PatientMitEmail)
    Private SeldeLinEmailAdressenDataTable As DataTable
    Private ElEmailAdressenDataTable As DataTable

#Region "Eigenschaften"

    Public Property Result As List(Of String)

#End Region

    Private Sub frmEmailAdressbuch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True

        Result = New List(Of String)()

        ' Both books are first loaded with fixed arguments; choosing a Mandant later reloads only
        ' the book that is currently active.
        SeldeLinEmailAdressenList = Datenbank.LadeSeldeLinEmailAdressen(" ")
        ElEmailAdressenList = Datenbank.LadeElEmailAdressen("a"c)
        SeldeLinEmailAdressenDataTable = Daten.ConvertToDataTable(Of PatientMitEmail)(SeldeLinEmailAdressenList)
        ElEmailAdressenDataTable = Daten.ConvertToDataTable(Of PatientMitEmail)(ElEmailAdressenList)
        KontaktSuche()

    End Sub

    ''' <summary>
    ''' Escapes user text for a DataView RowFilter: a quote is doubled so it cannot close the string
    ''' literal, and LIKE wildcards and brackets are wrapped in brackets so they match literally,
    ''' e.g. O'Br* becomes O''Br[*].
    ''' </summary>
    Private Shared Function FilterText(text As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In text
            Select Case c
                Case "'"c
                    sb.Append("''")
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    Public Sub KontaktSuche()
        Try
            Dim viewSeldeLin As New DataView(SeldeLinEmailAdressenDataTable)
            ' The grid is hidden before rebinding, so if anything below throws, the swallowed
            ' exception leaves the grid invisible.
            DgEmailAdressen.Visible = False
            If Not AdressbuchELverwenden Then
                ' An empty search leaves the view unfiltered and shows every row.
                If txtSuche.Text <> "" Then
                    Dim suche As String = FilterText(txtSuche.Text)
                    ' Name, e-mail and patient number match the text anywhere, while postcode and
                    ' place match only as a prefix, so 80 finds postcode 80331 but not 18080.
                    viewSeldeLin.RowFilter = "Nachname LIKE '*" & suche & "*' OR Vorname LIKE '*" & suche &
                                     "*' OR Postleitzahl LIKE '" & suche & "*' OR Ort LIKE '" & suche & "*'OR Email LIKE '*" & suche &
                                     "*'Or PatientenNummer Like'*" & suche & "*'"
                End If

                DgEmailAdressen.DataSource = viewSeldeLin
                ' These columns are looked up by name in the table built from PatientMitEmail and
                ' hidden after each rebind, since a new DataSource recreates the grid columns.
                DgEmailAdressen.Columns.Item("Geburtsdatum").Visible = False
                DgEmailAdressen.Columns.Item("Mandant").Visible = False
                viewSeldeLin = Nothing
                DgEmailAdressen.Visible = True
                DgEmailAdressen.Refresh()
            Else
                Dim viewEL As New DataView(ElEmailAdressenDataTable)
                If txtSuche.Text <> "" Then
                    Dim suche As String = FilterText(txtSuche.Text)
                    viewEL.RowFilter = "Nachname LIKE '*" & suche & "*' OR Vorname LIKE '*" & suche &
                                     "*' OR Postleitzahl LIKE '" & suche & "*' OR Ort LIKE '" & suche & "*'OR Email LIKE '*" & suche &
                                     "*'Or PatientenNummer Like'*" & suche & "*'"
                End If

                DgEmailAdressen.DataSource = viewEL
                DgEmailAdressen.Columns.Item("Geburtsdatum").Visible = False
                DgEmailAdressen.Columns.Item("Mandant").Visible = False
                DgEmailAdressen.Visible = True
                DgEmailAdressen.Refresh()
            End If

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' The button caption always names the book the next click will switch to, and the grid is
    ''' re-filtered with the current search text.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles BtnELAdressbuchLaden.Click
        If Not AdressbuchELverwenden Then
            BtnELAdressbuchLaden.Text = "SeldeLin Adressbuch Laden"
            AdressbuchELverwenden = True
            KontaktSuche()
        Else
            AdressbuchELverwenden = False
            KontaktSuche()
            BtnELAdressbuchLaden.Text = "EL Adressbuch Laden"
        End If

    End Sub

    Private Sub txtSuche_TextChanged(sender As Object, e As EventArgs) Handles txtSuche.TextChanged
        KontaktSuche()
    End Sub

    Private Sub BtnFaxNrAusListeHinzufügen_Click(sender As Object, e As EventArgs) Handles BtnEmailListeHinzufügen.Click
        Try
            ' SelectedRows(0) throws when no row is selected; the catch turns that into doing
            ' nothing. Blank addresses are skipped, duplicates are not.
            If Trim(DgEmailAdressen.Item("Email", DgEmailAdressen.SelectedRows(0).Index).Value) = "" Then
                Exit Sub
            End If
            lstEmpfänger.Items.Add(Trim(DgEmailAdressen.Item("Email", DgEmailAdressen.SelectedRows(0).Index).Value))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbMandant.SelectedIndexChanged
        If AdressbuchELverwenden Then
            ' The EL loader takes a single Char, so only the first character of the selected entry
            ' is passed, whereas the SeldeLin loader receives the whole text.
            ElEmailAdressenList = Datenbank.LadeElEmailAdressen(CChar(CbMandant.SelectedItem.ToString()))
            ElEmailAdressenDataTable = Daten.ConvertToDataTable(Of PatientMitEmail)(ElEmailAdressenList)
            KontaktSuche()
        Else
            SeldeLinEmailAdressenList = Datenbank.LadeSeldeLinEmailAdressen(CbMandant.SelectedItem.ToString())
            SeldeLinEmailAdressenDataTable = Daten.ConvertToDataTable(Of PatientMitEmail)(SeldeLinEmailAdressenList)
            KontaktSuche()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles BtnEmailAusListeEntfernen.Click

        lstEmpfänger.Items.Remove(lstEmpfänger.SelectedItem)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles BtnAbbrechen.Click
        Me.Close()

    End Sub

    Private Sub DgEmailAdressen_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgEmailAdressen.CellContentDoubleClick
        ' Applies the same trimmed, non-blank check as the add button, letting a double-click add
        ' an address directly.
        If Trim(DgEmailAdressen.Item("Email", e.RowIndex).Value) <> "" Then
            lstEmpfänger.Items.Add(Trim(DgEmailAdressen.Item("Email", e.RowIndex).Value))
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles BtnUbernehmen.Click
        Dim list = New List(Of String)()
        ' Copies the entries into a new list so Result stays valid after the form and its ListBox
        ' are closed.
        For Each element In lstEmpfänger.Items
            list.Add(element)
        Next
        Result = list

        Me.Close()
    End Sub
End Class
