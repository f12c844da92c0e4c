' WPF window for choosing e-mail recipients from either the SeldeLin or the EL address book. On
' load both books are fetched through `Datenbank`, and the grid starts on the SeldeLin list.
' Typing in the search box, toggling the book or picking a `Mandant` all end in `Kontaktsuche`,
' which puts the active list, or a filtered copy of it, into `DataGridSource`. Adding or removing
' recipients edits `AdressenListe`. `Übernehmen` copies the items of `Empfaengerliste` into
' `Result` and closes the window, which the caller then reads.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Data
Imports Elegant.Ui
Imports NLog
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class wpfEmailAdressbuch
    Implements INotifyPropertyChanged
    ''' <summary>
    ''' Each item of `Empfaengerliste` is cast to `String` and copied into a fresh list, so `Result`
    ''' does not change if the list is edited later.
    ''' </summary>
    Private Sub Bt_Übernehmen_Click(sender As Object, e As RoutedEventArgs) Handles Bt_Übernehmen.Click
        Dim Adressen As New List(Of String)
        For Each x As String In Empfaengerliste.Items
            Adressen.Add(x)
        Next
        Me.Result = Adressen
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Bindings resolve against this window's own properties, which is why their setters raise
        ' `PropertyChanged` through `Changed`.
        Me.DataContext = Me
    End Sub

    ''' <summary>
    ''' Laden der Email-Adressen 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub window_loaded(sender As Object, e As RoutedEventArgs)
        Me.Topmost = True
        ' `Result` starts as an empty list, so closing with `Abbrechen` hands the caller an empty
        ' list rather than `Nothing`.
        Me.Result = New List(Of String)
        Me.SeldeLinEmailAdressen = (Datenbank.LadeSeldeLinEmailAdressen(" "))
        Me.ElEmailAdressen = Datenbank.LadeElEmailAdressen("a"c)
        ' `AdressbuchELverwenden` starts `False`, so the SeldeLin list is shown first.
        Me.DataGridSource = Me.SeldeLinEmailAdressen
    End Sub

#Region "Variablen Deklaration"
    ''' <summary>
    ''' Selects which cached list `Kontaktsuche` filters and `SelectionChange` reloads: `False`
    ''' means SeldeLin, `True` means EL.
    ''' </summary>
    Dim AdressbuchELverwenden As Boolean = False
    Private logger As Logger = LogManager.GetCurrentClassLogger
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private ElEmailAdressen As List(Of PatientMitEmail)
    Private SeldeLinEmailAdressen As List(Of PatientMitEmail)

#End Region

    ''' <summary>
    ''' Clears the passed table and refills that same instance from the `Adressen` table of the
    ''' schema `seldelin_` plus `LoginBenutzer(4)`. Backticks in that value are doubled so it stays
    ''' inside the quoted identifier. On any error it logs, sets `LoadAdressenState` to `Fehler` and
    ''' still returns the table, possibly empty.
    ''' </summary>
    Private Function LadeSeldeLinEmailAdresssen(Tabelle As DataTable) As DataTable


        Using DatenbankVerbindung = Datenbank.OeffneSeldeLinDatenbankVerbindung
            Try

                DatenbankVerbindung.Open()
                Tabelle.Clear()
                Dim Adresse As New MySqlDataAdapter("SELECT Firma, Vorname, Name, Strasse, PLZ, Ort, email1 FROM `seldelin_" & Replace(CStr(LoginBenutzer(4)), "`", "``") & "`.Adressen", DatenbankVerbindung)
                Adresse.Fill(Tabelle)

            Catch ex As Exception
                logger.Error(ex, "LadeSeldeLinEmailAdresssen")
                LoadAdressenState = StatusVariable.Fehler
                If DatenbankVerbindung.State = ConnectionState.Open Then DatenbankVerbindung.Close()
            End Try
        End Using

        Return Tabelle
    End Function

    ''' <summary>
    ''' The name must match a property name exactly, or bound controls will not refresh.
    ''' </summary>
    Public Sub Changed(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' `ObservableCollection` reports its own adds and removes, so the handlers' `Add` and `Remove`
    ''' calls update bound views without calling `Changed`.
    ''' </summary>
    Private _AdressenListe As New ObservableCollection(Of String)
    Private _Result As List(Of String)
    Public Property DvTabelle As DataView
    Public Property AdressenListe() As ObservableCollection(Of String)
        Get
            Return Me._AdressenListe
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            Me._AdressenListe = value
            Changed("AdressenListe")
        End Set
    End Property

    Public Property Result() As List(Of String)
        Get
            Return Me._Result
        End Get
        Set(ByVal value As List(Of String))
            Me._Result = value

        End Set
    End Property

    Private _DatagridSource As List(Of PatientMitEmail)

    ''' <summary>
    ''' A `List` does not notify its own changes, so each search assigns a whole new list and relies
    ''' on this setter's `Changed` call to refresh the grid.
    ''' </summary>
    Public Property DataGridSource() As List(Of PatientMitEmail)
        Get
            Return Me._DatagridSource
        End Get
        Set(ByVal value As List(Of PatientMitEmail))
            Me._DatagridSource = value
            Changed("DataGridSource")
        End Set
    End Property

    'Abbruchbutton
    Private Sub Bt_Abbrechen_Click(sender As Object, e As RoutedEventArgs) Handles Bt_Abbrechen.Click
        Me.Close()
    End Sub

    Private Sub Tb_Adressen_Suche_TextChanged(sender As Object, e As TextChangedEventArgs) Handles Tb_Adressen_Suche.TextChanged
        Kontaktsuche()
    End Sub
    Private Sub dataGrid_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles dataGrid.MouseDoubleClick
        If dataGrid.SelectedIndex > -1 Then

            Dim EmpfEmail As String = dataGrid.SelectedItem.Email

            If EmpfEmail = "" Or EmpfEmail = " " Then
            Else
                AdressenListe.Add(Trim(EmpfEmail))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Durchsucht das Kontaktfeld ständig, sobald man tippt, abhängig von der Variable AdressbuchELverwenden ob EL- oder SeldeLinadressen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Kontaktsuche()
        ' Empty text or a single space shows the whole active list. Otherwise a row is kept if any
        ' of six fields contains the text, using case-sensitive `String.Contains`, so "Ber"
        ' matches "Berlin" but not "berlin". An exception, for example from a `Nothing` field, is
        ' swallowed and the grid keeps its previous source.
        Try

            If AdressbuchELverwenden = True Then

                If Tb_Adressen_Suche.Text = "" Or Tb_Adressen_Suche.Text = " " Then
                    DataGridSource = ElEmailAdressen
                Else

                    DataGridSource = ElEmailAdressen.Where(Function(SucheName) SucheName.Nachname.Contains(Tb_Adressen_Suche.Text) Or SucheName.Vorname.Contains(Tb_Adressen_Suche.Text) Or SucheName.Straße.Contains(Tb_Adressen_Suche.Text) Or SucheName.Ort.Contains(Tb_Adressen_Suche.Text) Or SucheName.Email.Contains(Tb_Adressen_Suche.Text) Or SucheName.Postleitzahl.Contains(Tb_Adressen_Suche.Text)).ToList


                End If
            Else
                If Tb_Adressen_Suche.Text = "" Or Tb_Adressen_Suche.Text = " " Then
                    DataGridSource = SeldeLinEmailAdressen
                Else
                    DataGridSource = SeldeLinEmailAdressen.Where(Function(SucheName) SucheName.Nachname.Contains(Tb_Adressen_Suche.Text) Or SucheName.Vorname.Contains(Tb_Adressen_Suche.Text) Or SucheName.Straße.Contains(Tb_Adressen_Suche.Text) Or SucheName.Ort.Contains(Tb_Adressen_Suche.Text) Or SucheName.Email.Contains(Tb_Adressen_Suche.Text) Or SucheName.Postleitzahl.Contains(Tb_Adressen_Suche.Text)).ToList


                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switcher der bestimmt ob EL-Adressbuch oder Konzerneigenes Adressbuch
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Bt_EL_Adressbuch_laden_Click(sender As Object, e As RoutedEventArgs) Handles Bt_EL_Adressbuch_laden.Click
        Try

            ' The flag is flipped through `ByRef`, then the search is rerun on the newly active
            ' book. The button caption names the other book, the one a further click switches to.
            SwitchBoolean(AdressbuchELverwenden)


            If AdressbuchELverwenden = True Then
                AdressbuchELverwenden = True
                Kontaktsuche()
                Bt_EL_Adressbuch_laden.Content() = "SeldeLin Adressbuch Laden"
            Else
                AdressbuchELverwenden = False
                Kontaktsuche()
                Bt_EL_Adressbuch_laden.Content() = ("EL Adressbuch Laden")

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub SwitchBoolean(ByRef Bool As Boolean)
        Bool = Not Bool
    End Sub

    ''' <summary>
    ''' Hides the columns for `PatientenNummer`, `Geburtsdatum` and `Mandant`; the other six
    ''' properties of `PatientMitEmail` stay visible.
    ''' </summary>
    Private Sub DataGrid_AutoGeneratingColumn(Sender As Object, e As DataGridAutoGeneratingColumnEventArgs)

        If e.PropertyName = "PatientenNummer" Then
            e.Column.Visibility = Visibility.Collapsed
        End If

        If e.PropertyName = "Geburtsdatum" Then
            e.Column.Visibility = Visibility.Collapsed
        End If
        If e.PropertyName = "Mandant" Then
            e.Column.Visibility = Visibility.Collapsed
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the double-click: blank or single-space addresses are ignored, others are
    ''' trimmed and appended, and any exception is swallowed.
    ''' </summary>
    Private Sub Bt_Hinzufügen_Click(sender As Object, e As RoutedEventArgs) Handles Bt_Hinzufügen.Click
        Try
            If dataGrid.SelectedIndex > -1 Then

                Dim EmpfEmail As String = dataGrid.SelectedItem.Email

                If EmpfEmail = "" Or EmpfEmail = " " Then
                Else
                    AdressenListe.Add(Trim(EmpfEmail))
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Bt_Entfernen_Click(sender As Object, e As RoutedEventArgs) Handles Bt_Entfernen.Click
        Try
            If Empfaengerliste.SelectedItems.Count > -1 Then
                ' `Remove` drops only the first entry equal to the selected item; with several
                ' items selected, only `SelectedItem` is removed.
                AdressenListe.Remove(Empfaengerliste.SelectedItem)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fixed set of four `Mandant` values. The setter raises no change notification.
    ''' </summary>
    Dim _mandanten As New List(Of String) From {"A", "B", "C", "D"}
    Public Property Mandanten() As List(Of String)
        Get
            Return Me._mandanten
        End Get
        Set(ByVal value As List(Of String))
            Me._mandanten = value
        End Set
    End Property

    ''' <summary>
    ''' Reloads only the active book for the chosen `Mandant` and replaces its cached list; the
    ''' other book keeps its earlier data. `Kontaktsuche` then reapplies the current search text to
    ''' the fresh list.
    ''' </summary>
    Private Sub SelectionChange(sender As Object, e As SelectionChangedEventArgs) Handles cbMandant.SelectionChanged
        Try
            Dim MandantenCombobox As String = cbMandant.SelectedItem

            If AdressbuchELverwenden = True Then
                ElEmailAdressen = Datenbank.LadeElEmailAdressen(MandantenCombobox)
                DataGridSource = ElEmailAdressen
            Else
                SeldeLinEmailAdressen = Datenbank.LadeSeldeLinEmailAdressen(MandantenCombobox)
                DataGridSource = SeldeLinEmailAdressen
            End If

            Kontaktsuche()

        Catch ex As Exception

        End Try
    End Sub

End Class
