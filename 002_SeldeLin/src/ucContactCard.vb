' A user control that shows one contact's fields and lets an admin delete that record or edit it
' in the shared edit form, prefilled from the control's own text boxes. The record key lives in
' ContactIndex, which the caller sets through SetContactIndex before either button is used. After
' a delete or an edit, the address list reloads and the contacts view's load timer is re-enabled.
Imports System.Data.SqlClient
Public Class ucContactCard
    Dim ContactIndex As Integer

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Non-admin users stop here with a message, so nothing is deleted or reloaded.
        If UserIsAdmin = False Then
            MsgBox("Für diese Funktion benötigen Sie Vollzugriffsrechte...")
            Exit Sub
        End If
        If MsgBox("Möchten Sie den Kontakt wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "V O R S I C H T !!!") = MsgBoxResult.Yes Then
            ExecuteSQLCommand("DELETE FROM seldelin_" & LoginBenutzer(4) & ".Adressen WHERE `Index`=" & ContactIndex)
        End If
        ' This point is reached whether or not the user confirmed, so the list reloads even after
        ' choosing No.
        LoadAdressenState = StatusVariable.WirdAusgeführt
        LoadAdressen()
        frmMainScreen.ucKontakte.tmrLoadData.Enabled = True
        frmStateOK.Show()
    End Sub

    Public Function SetContactIndex(ByVal NewIndex)
        ContactIndex = NewIndex
    End Function

    Public Function GetContactIndex() As Integer
        Return ContactIndex
    End Function

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        frmEditNewKontakt.Visible = False
        ' The Tag carries the record key to the edit form, because its text boxes hold only the
        ' field values.
        frmEditNewKontakt.Tag = ContactIndex

        frmEditNewKontakt.txtFirma.Text = txtFirma.Text
        frmEditNewKontakt.txtVorname.Text = txtVorname.Text
        frmEditNewKontakt.txtName.Text = txtName.Text
        frmEditNewKontakt.txtStrasse.Text = txtStrasse.Text
        frmEditNewKontakt.txtPLZ.Text = txtPLZ.Text
        frmEditNewKontakt.txtOrt.Text = txtOrt.Text
        frmEditNewKontakt.txtTelefon1.Text = txtTelefon1.Text
        frmEditNewKontakt.txtTelefon2.Text = txtTelefon2.Text
        frmEditNewKontakt.txtFax.Text = txtFax.Text
        frmEditNewKontakt.txteMail.Text = txteMail.Text
        frmEditNewKontakt.txtSonstiges.Text = txtSonstiges.Text

        ' ShowDialog blocks until the edit form closes. Disposing the form afterwards means the
        ' next edit starts from a fresh default instance.
        frmEditNewKontakt.ShowDialog()
        frmEditNewKontakt.Close()
        frmEditNewKontakt.Dispose()
        LoadAdressenState = StatusVariable.WirdAusgeführt
        LoadAdressen()
        frmMainScreen.ucKontakte.tmrLoadData.Enabled = True
    End Sub
End Class
