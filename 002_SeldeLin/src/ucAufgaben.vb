' Shows up to 30 tasks from dt_Aufgaben, sorted by end date and time, and refreshes them after the
' task edit dialog closes. Both entry points, the add button and a calendar double-click, set the
' shared LoadAufgabenlisteState to running, start tmLoadData and call LoadAufgabenliste. The timer
' then polls that state and rebuilds the list once data is present, or stops on error.
Imports SeldeLin.modSQLReg

Public Class ucAufgaben
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        frmEditNewAufgabe.ShowDialog()
        frmEditNewAufgabe.Close()
        ' The state is set before the timer starts, so a tick cannot act on the state left by an
        ' earlier load.
        LoadAufgabenlisteState = StatusVariable.WirdAusgeführt
        tmLoadData.Enabled = True
        LoadAufgabenliste()
    End Sub

    Private Sub tmLoadData_Tick(sender As Object, e As EventArgs) Handles tmLoadData.Tick
        If (LoadAufgabenlisteState = StatusVariable.WirdAusgeführt) Then Exit Sub
        If LoadAufgabenlisteState = StatusVariable.Fehler Then
            tmLoadData.Enabled = False
            Exit Sub
        End If

        If LoadAufgabenlisteState = StatusVariable.DatenVorhanden Then
            tmLoadData.Enabled = False
            MyLoadAufgabenListe()
        End If
    End Sub
    Public Sub ClearAllEntries()
        lstAufgaben.SuspendLayout()
' The loop restarts after each removal, because changing Controls during For Each would break the
' enumeration.
LL:
        For Each ctrl As Control In lstAufgaben.Controls
            If TypeOf ctrl Is ucAufgabe Then
                lstAufgaben.Controls.Remove(ctrl)
                GoTo LL
            End If
        Next
        lstAufgaben.ResumeLayout()
        lstAufgaben.Refresh()
    End Sub
    Private Sub MyLoadAufgabenListe()
        ClearAllEntries()
        lstAufgaben.SuspendLayout()
        Dim dv As New DataView(dt_Aufgaben)
        dv.Sort = "EndDatum ASC, EndZeit ASC"

        For z As Integer = 0 To dv.Count - 1
            ' Only the first 30 rows of the sorted view are shown.
            If z = 30 Then Exit For
            Dim ctrl As New SeldeLin.ucAufgabe
            ctrl.Width = Me.Width - 30
            ' Columns are read by position, so the table's column order must match these indexes,
            ' and the date columns must parse with CDate.
            ctrl.SetData("Am " & Format(CDate(dv.Item(z).Row(2).ToString), "dd.MM.yyy") & " um " & dv.Item(z).Row(3).ToString, "Am " & Format(CDate(dv.Item(z).Row(4).ToString), "dd.MM.yyy") & " um " & dv.Item(z).Row(5).ToString, CStr(dv.Item(z).Row(7)), CStr(dv.Item(z).Row(8)), CStr(dv.Item(z).Row(6)), CLng(dv.Item(z).Row(0)))
            lstAufgaben.Controls.Add(ctrl)
        Next
        lstAufgaben.ResumeLayout()

    End Sub
    Private Sub lstAufgaben_MouseEnter(sender As Object, e As EventArgs) Handles lstAufgaben.MouseEnter
        lstAufgaben.Focus()
    End Sub

    Private Sub Calendar1_PreviewDoubleClick(sender As Object, e As Elegant.Ui.PreviewEventArgs) Handles Calendar1.PreviewDoubleClick
        ' ShowDialog throws on a form that is already visible, so it is hidden first.
        frmEditNewAufgabe.Visible = False
        ' The task defaults to 10:00 to 15:00 on the day selected in the calendar.
        frmEditNewAufgabe.dtStartTime.Value = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 10, 0, 0)
        frmEditNewAufgabe.dtEndTime.Value = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 15, 0, 0)
        frmEditNewAufgabe.dtStart.Value = Calendar1.SelectedDate
        frmEditNewAufgabe.dtEnd.Value = Calendar1.SelectedDate
        frmEditNewAufgabe.ShowDialog()
        frmEditNewAufgabe.Close()
        LoadAufgabenlisteState = StatusVariable.WirdAusgeführt
        tmLoadData.Enabled = True
        LoadAufgabenliste()
    End Sub
End Class
