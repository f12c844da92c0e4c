' Displays a single task as a card with its title, begin and end texts, a priority icon and the
' task text. SetData fills the card and stores the task's Index, which the edit and delete buttons
' use to find the task's row. Both buttons end by marking the task list as loading, enabling the
' main screen's load timer and calling LoadAufgabenliste.
Imports System.Windows.Forms

Public Class ucAufgabe
    Private Prio As String
    Private MyIndex As Long

    Public Sub SetData(ByVal Beginn As String, ByVal Ende As String, ByVal Titel As String, ByVal Aufgabe As String, ByVal NewPrio As String, ByVal NewIndex As Long)
        lblTitel.Text = Titel
        lblBegin.Text = "Begin: " & Beginn
        lblEnde.Text = "Ende: " & Ende
        Prio = NewPrio

        ' Only the priority "Normal" hides the icon. Any other value shows it and moves the labels
        ' to x=70 so they clear it.
        If Prio = "Normal" Then
            picPrio.Visible = False
            lblTitel.Left = 7
            lblBegin.Left = 7
            lblEnde.Left = 7
        Else
            picPrio.Visible = True
            lblTitel.Left = 70
            lblBegin.Left = 70
            lblEnde.Left = 70
        End If
        txtAufgabe.BackColor = BackColorControls1
        txtAufgabe.ForeColor = ForeColorLabels
        MyIndex = NewIndex
        SetText(Aufgabe)
    End Sub
    Public Sub SetText(ByVal NewText As String)
        Dim AnzLines As Integer

        txtAufgabe.Text = NewText
        ' The first line is covered by the starting 20 pixels, and each further line adds 20. For
        ' example, 3 lines give an upper bound of 2, so HLines is 60. Empty text gives an upper
        ' bound of -1, the loop never runs, and HLines stays 20.
        Dim HLines As Integer = 20

        For AnzLines = 0 To txtAufgabe.Lines.GetUpperBound(0)
            If AnzLines <> 0 Then
                HLines = HLines + 20
            End If

        Next AnzLines
        Me.Height = pnlTitel.Height + pnlEnde.Height + HLines
    End Sub

    Private Sub ucAufgabe_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        line1.X2 = Me.Width + 40
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim dvAufgabe As New DataView(dt_Aufgaben)
        dvAufgabe.RowFilter = "`Index`=" & MyIndex

        ' ShowDialog fails on a form that is already visible, so the form is hidden first.
        frmEditNewAufgabe.Visible = False
        frmEditNewAufgabe.Tag = MyIndex.ToString

        ' Columns 2 to 8 of the matching row are read by position, in the order start, start time,
        ' end, end time, priority, subject and description.
        frmEditNewAufgabe.dtStart.Text = dvAufgabe(0).Row(2)
        frmEditNewAufgabe.dtStartTime.Text = dvAufgabe(0).Row(3).ToString
        frmEditNewAufgabe.dtEnd.Text = dvAufgabe(0).Row(4)
        frmEditNewAufgabe.dtEndTime.Text = dvAufgabe(0).Row(5).ToString
        frmEditNewAufgabe.cboPrio.Text = dvAufgabe(0).Row(6)
        frmEditNewAufgabe.txtBetreff.Text = dvAufgabe(0).Row(7)
        frmEditNewAufgabe.txtBeschreibung.Text = dvAufgabe(0).Row(8)
        frmEditNewAufgabe.ShowDialog()
        frmEditNewAufgabe.Close()

        LoadAufgabenlisteState = StatusVariable.WirdAusgeführt

        frmMainScreen.ucAufgaben.tmLoadData.Enabled = True
        LoadAufgabenliste()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim StrSQL As String
        If MsgBox("Möchten Sie die Aufgabe wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Frage...") = MsgBoxResult.Yes Then
            StrSQL = "DELETE FROM seldelin_z.Aufgaben WHERE `Index`=" & CInt(MyIndex)
            ExecuteSQLCommand(StrSQL)
            LoadAufgabenlisteState = StatusVariable.WirdAusgeführt
            frmMainScreen.ucAufgaben.tmLoadData.Enabled = True
            LoadAufgabenliste()
        End If
    End Sub
End Class
