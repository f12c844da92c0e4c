''' <summary>
''' Shows a searchable list of contact cards built from the shared address table dt_Adressen. A
''' timer polls the shared LoadAdressenState and builds the list from the current search text once
''' the data is there. Pressing Enter in the search box rebuilds the list. Each rebuild first
''' removes all existing cards and then adds up to 20 matching ones. Adding a contact opens the edit
''' dialog, then sets the shared state to running and calls LoadAdressen again.
''' </summary>
Public Class ucKontakte

    ''' <summary>
    ''' The timer keeps ticking while the state is "not yet run" or any other state. It stops only
    ''' on an error or when data is present, and only data present leads to building the list.
    ''' </summary>
    Private Sub tmrLoadData_Tick(sender As Object, e As EventArgs) Handles tmrLoadData.Tick
        If LoadAdressenState = modSQLReg.StatusVariable.nichtImmerAusgeführt Then

        ElseIf LoadAdressenState = modSQLReg.StatusVariable.Fehler Then
            Me.tmrLoadData.Enabled = False
        ElseIf LoadAdressenState = modSQLReg.StatusVariable.DatenVorhanden Then
            Me.tmrLoadData.Enabled = False
            Call MyLoadKontaktList(txtSuche.Text)
        End If
    End Sub
    Public Sub MyLoadKontaktList(Suchtext As String)
        Call ClearAllContacts()
        Me.lstKontakte.SuspendLayout()
        ' An empty search box adds no cards, so the list stays empty after the clear above.
        If Not Me.txtSuche.Text = "" Then
            'StartSuche
            If Not LoadAdressenState = modSQLReg.StatusVariable.DatenVorhanden Then
                MsgBox("Es sind noch keine Daten für die Abfrage vorhanden. Bitte warten Sie noch einen Moment, damit SeldeLin vollständig starten kann...")
                Exit Sub
            End If
            Dim Adress_DataView As DataView = New DataView(dt_Adressen)
            ' Doubling single quotes stops a name like O'Neil from ending the filter's string
            ' literal. For example, "O'N" becomes "O''N".
            Dim FilterText As String = Replace(Suchtext, "'", "''")
            ' This is a prefix match on any of the three columns. For example, "Mü" matches Name
            ' "Müller" or Firma "Mühle GmbH".
            Adress_DataView.RowFilter = "Name LIKE '" & FilterText & "*' OR Vorname LIKE '" & FilterText & "*' OR Firma LIKE '" & FilterText & "*'"
            Dim LoopCnt As Integer
            ' At most 20 cards are built. With 57 matches, only view rows 0 to 19 become cards.
            If Adress_DataView.Count > 20 Then
                LoopCnt = 20
            Else
                LoopCnt = Adress_DataView.Count
            End If
            For i = 0 To LoopCnt - 1
                Dim tmpContact As ucContactCard = New ucContactCard
                ' Fields that are DBNull are skipped, so that text box keeps its default text.
                If Not IsDBNull(Adress_DataView(i).Row("Firma")) Then tmpContact.txtFirma.Text = Adress_DataView(i).Row("Firma")
                If Not IsDBNull(Adress_DataView(i).Row("Name")) Then tmpContact.txtName.Text = Adress_DataView(i).Row("Name")
                If Not IsDBNull(Adress_DataView(i).Row("Vorname")) Then tmpContact.txtVorname.Text = Adress_DataView(i).Row("Vorname")
                If Not IsDBNull(Adress_DataView(i).Row("Strasse")) Then tmpContact.txtStrasse.Text = Adress_DataView(i).Row("Strasse")
                If Not IsDBNull(Adress_DataView(i).Row("PLZ")) Then tmpContact.txtPLZ.Text = Adress_DataView(i).Row("PLZ")
                If Not IsDBNull(Adress_DataView(i).Row("Ort")) Then tmpContact.txtOrt.Text = Adress_DataView(i).Row("Ort")
                If Not IsDBNull(Adress_DataView(i).Row("Telefon1")) Then tmpContact.txtTelefon1.Text = Adress_DataView(i).Row("Telefon1")
                If Not IsDBNull(Adress_DataView(i).Row("Telefon2")) Then tmpContact.txtTelefon2.Text = Adress_DataView(i).Row("Telefon2")
                If Not IsDBNull(Adress_DataView(i).Row("Fax")) Then tmpContact.txtFax.Text = Adress_DataView(i).Row("Fax")
                If Not IsDBNull(Adress_DataView(i).Row("eMail1")) Then tmpContact.txteMail.Text = Adress_DataView(i).Row("eMail1")
                If Not IsDBNull(Adress_DataView(i).Row("Beschreibung")) Then tmpContact.txtSonstiges.Text = Adress_DataView(i).Row("Beschreibung")

                tmpContact.SetContactIndex(Adress_DataView(i).Row("Index"))

                Me.lstKontakte.Controls.Add(tmpContact)
            Next
        Else
            'LadeAlle, dauert ewig - lass ich mal sein
        End If
        Me.lstKontakte.ResumeLayout()

    End Sub
    Public Sub ClearAllContacts()
        lstKontakte.SuspendLayout()
' Removing a control while For Each runs over Controls breaks the enumeration. So after each
' removal the loop starts over from this label, and it ends once a full pass finds no
' ucContactCard. Other controls in the list are left in place.
ForAgain1:
        For Each ctrl As Control In lstKontakte.Controls
            If TypeOf (ctrl) Is ucContactCard Then
                lstKontakte.Controls.Remove(ctrl)
                GoTo ForAgain1
            End If
        Next
        lstKontakte.ResumeLayout()
        lstKontakte.Refresh()

    End Sub

    Private Sub txtSuche_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSuche.KeyUp
        If e.KeyCode = Keys.Enter Then
            'StartSuche
            Call MyLoadKontaktList(Me.txtSuche.Text)
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' ShowDialog blocks until the dialog is closed. Only then is the shared state reset and
        ' the address load run again.
        frmEditNewKontakt.ShowDialog()
        frmEditNewKontakt.Close()
        LoadAdressenState = modSQLReg.StatusVariable.WirdAusgeführt
        Call LoadAdressen()

    End Sub

    ''' <summary>
    ''' Taking focus on hover lets the list get mouse-wheel input without a click.
    ''' </summary>
    Private Sub lstKontakte_MouseEnter(sender As Object, e As EventArgs) Handles lstKontakte.MouseEnter
        lstKontakte.Focus()
    End Sub
End Class
