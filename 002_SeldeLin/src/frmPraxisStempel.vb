''' <summary>
''' Edits the shared PraxisStempel value in a text box, which is filled from it on load; accepting
''' copies the text back, saves it in the registry, raises PraxisStempelGeändert and closes.
''' </summary>
Public Class frmPraxisStempel

    Private Sub frmPraxisStempel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Tb_PraxisStempel.Text = PraxisStempel
    End Sub

    Private Sub BtUebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtUebernehmen.Click
        PraxisStempel = Tb_PraxisStempel.Text

        Common.Registrierung.aRegWrite("Konfiguration", "PraxisStempel", PraxisStempel, Common.Programmabschnitt.Allgemein)
        ' Raised after the value and registry entry are updated, so handlers read the new stamp.
        RaiseEvent PraxisStempelGeändert(Me)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing here discards edits, because PraxisStempel is assigned only on accept.
    ''' </summary>
    Private Sub BtAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtAbbrechen.Click
        Me.Close()
    End Sub

    Public Event PraxisStempelGeändert(ByVal Sender As Object)
End Class
