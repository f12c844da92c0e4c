''' <summary>
''' Dialog that collects a keyword, note and archiving date for an e-mail attachment and reports
''' whether it was cancelled. On load it fills the keyword box from the shared selection lists
''' filtered to the logged-in client, and lists mailbox users unchecked. LadeBeschreibung must run
''' before loading for its text to appear; afterwards the caller reads Earztbrief and Abgebrochen.
''' </summary>
Public Class frmEmailAnhangDokumentation
    Dim _Beschreibung As String

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Private Sub frmEmailAnhangDokumentation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '##Kontrollfelder Rücksetzen
        cboPostfach.Items.Clear()

        LadeKategorien()

        '###Postfächer auffüllen
        For Variable As Integer = 0 To modSQLReg.PostfachBenutzer.Count - 1
            If modSQLReg.PostfachBenutzer(Variable) = "" Then
                Exit For
            End If
            cboPostfach.Items.Add(modSQLReg.PostfachBenutzer(Variable), False)
        Next
        txtDatum.Value = Now.Date

        ' Reset on every load, so only the close button marks the dialog as cancelled.
        Abgebrochen = False

    End Sub

    Public Sub LadeBeschreibung(Beschreibtung As String)
        _Beschreibung = Beschreibtung

    End Sub
    '###Liest die eingetragenen Kategorien aus der DB aus, basierend auf den Mandanten
    Private Sub LadeKategorien()
        Dim view As New DataView(modSQLReg.dt_Auswahllisten)
        ' Quotes are doubled so a client name containing an apostrophe still forms a valid filter
        ' literal.
        view.RowFilter = "Mandant='" & Replace(modSQLReg.LoginBenutzer(4), "'", "''") & "'"

        cboStichwort.DataSource = view
        cboStichwort.DisplayMember = "Eintrag"
        cboStichwort.ValueMember = "Eintrag"
        cboStichwort.Text = ""
        cboStichwort.Text = _Beschreibung

    End Sub

    Public Sub LoadDocument(ByVal Document As Dokument)
        ' CDate throws if the date text cannot be parsed.
        Earztbrief.Stichwort = cboStichwort.Text
        Earztbrief.Notiz = txtNotiz.Text
        Earztbrief.ArchivierungsDatum = CDate(txtDatum.Text)
    End Sub
    Private _Earztbrief As New Dokument
    Public Property Earztbrief() As Dokument
        Get
            Return _Earztbrief
        End Get
        Set(ByVal value As Dokument)
            _Earztbrief = value
        End Set
    End Property
    Private _Abgebrochen As Boolean
    Public Property Abgebrochen() As Boolean
        Get
            Return _Abgebrochen
        End Get
        Set(ByVal value As Boolean)
            _Abgebrochen = value
        End Set
    End Property

    Private Sub BtnBeenden_Click(sender As System.Object, e As System.EventArgs) Handles BtnBeenden.Click
        Abgebrochen = True
        Me.Close()

    End Sub

    Private Sub BtnArchivieren_Click(sender As System.Object, e As System.EventArgs) Handles BtnArchivieren.Click
        ' Abgebrochen stays False on this path, signalling the caller to archive; the date is not
        ' copied here.
        Earztbrief.Stichwort = cboStichwort.Text
        Earztbrief.Notiz = txtNotiz.Text
        Me.Close()
    End Sub
End Class
