''' <summary>
''' User control for entering a documentation record: a mailbox list, a date, a keyword combo box
''' and a note. On load and in ClearAll the mailbox list is refilled from PostfachBenutzer and the
''' date is set to today. ShowBeschriftung binds the keyword list to dt_Auswahllisten rows matching
''' LoginBenutzer(4) and a given Modul. Every keyword text change raises BeschreibungEingetragen.
''' </summary>
Public Class ucDokumentation
    Public Event BeschreibungEingetragen(sender As Object)
    Private Sub ucDokumentation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If DesignMode = False Then
            SetStyle(ControlStyles.UserPaint Or ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            Dim i As Integer = 0

            'Postfach auflisten
            cboPostfach.Items.Clear()
            i = 0
            ' Reads from index 0 up to the first empty entry, taking at most 251 entries (indexes
            ' 0 to 250).
            Do
                If PostfachBenutzer(i) = "" Then Exit Do
                ' Each mailbox is added unchecked.
                cboPostfach.Items.Add(PostfachBenutzer(i), False)
                i = i + 1
            Loop Until i > 250

            ' Datumswerte
            txtDatum.Value = Now().Date
        End If
    End Sub

    Private Sub cboPostfach_MouseEnter(sender As Object, e As EventArgs) Handles cboPostfach.MouseEnter
        If DesignMode = False Then
            cboPostfach.Focus()
        End If
    End Sub
    Public Sub ClearAll()
        If DesignMode = False Then
            Dim i As Integer = 0

            'Postfach auflisten
            cboPostfach.Items.Clear()
            i = 0
            ' Same fill as on load, so a reset list matches a fresh one.
            Do
                If PostfachBenutzer(i) = "" Then Exit Do
                cboPostfach.Items.Add(PostfachBenutzer(i), False)
                i = i + 1
            Loop Until i > 250

            ' Datumswerte
            txtDatum.Value = Now().Date

            ' Beschriftung leeren
            cboStichwort.Text = ""
            txtNotiz.Text = ""

        End If
    End Sub
    Public Sub ShowBeschriftung(Modul As String)
        If DesignMode = False Then
            Dim DvBeschriftung As New DataView(dt_Auswahllisten)
            ' Doubling single quotes keeps a value like O'Neil from breaking the filter string (it
            ' becomes O''Neil).
            DvBeschriftung.RowFilter = "Mandant='" + Replace(LoginBenutzer(4), "'", "''") + "' AND Modul='" + Replace(Modul, "'", "''") + "'"
            cboStichwort.DataSource = DvBeschriftung
            cboStichwort.DisplayMember = "Eintrag"
            cboStichwort.ValueMember = "Eintrag"
            ' Binding selects the first row, so the text is cleared again afterwards.
            cboStichwort.Text = ""
        End If
    End Sub

    Private Sub cboStichwort_TextChanged(sender As Object, e As EventArgs) Handles cboStichwort.TextChanged
        ' This event also fires when ClearAll or ShowBeschriftung empty the text.
        RaiseEvent BeschreibungEingetragen(sender)
    End Sub
End Class
