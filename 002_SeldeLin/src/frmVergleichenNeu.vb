' Shows the first two entries of Dokumente side by side, left and right, after loading each from
' the database. The caller fills Dokumente before the form loads, and closing the form closes the
' documents in both viewers.
Imports SeldeLin.Common
Imports NLog

Public Class frmVergleichenNeu

    Public Dokumente As New List(Of Dokument)
    Dim logger As Logger = LogManager.GetCurrentClassLogger

    Private Sub frmVergleichenNeu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UcViewerNeuLinks.BtnKlappe.PerformClick()
        UcViewerNeuRechts.BtnKlappe.PerformClick()
        LadeDokumente(Dokumente)
    End Sub

    Public Function LadeDokumente(DokList As List(Of Dokument))
        Try
            ' Fewer than two entries, or a failed load, throws into the Catch, which logs the
            ' error, tells the user and closes the form.
            UcViewerNeuLinks.ZeigeDokumentAn(LoadDocumentFromDatabase(DokList(0), False, Nothing))
            UcViewerNeuRechts.ZeigeDokumentAn(LoadDocumentFromDatabase(DokList(1), False, Nothing))
        Catch ex As Exception
            logger.Error(ex, "Die Vergleichsfunktion konnte die ausgewählten Dokumente nicht aus der Datenbank laden und anzeigen")
            MessageBox.Show("Die ausgewählten Dokumente konnten nicht angezeigt werden")
            Me.Close()
        End Try
    End Function

    Private Sub frmVergleichenNeu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        UcViewerNeuLinks.CloseDocument()
        UcViewerNeuRechts.CloseDocument()
    End Sub

End Class
