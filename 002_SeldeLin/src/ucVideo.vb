Imports SeldeLin.Common.Registrierung

''' <summary>
''' Die Einstellungen der Video-Geräte im Video/Sono-Modul: bis zu drei Geräte mit je einem
''' Treiber (Aufnahmegerät) und einer Videoqualität (Profil), gespeichert unter
''' "Video Settings1" bis "Video Settings3". LoadMyValues verbindet frmVideo.vcx mit dem Gerät.
''' </summary>
Public Class ucVideo
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    Private Gerät As Integer = 1

    ''' <summary>
    ''' Lädt Treiber und Videoqualität des Geräts (1 bis 3) und verbindet die Aufnahme damit,
    ''' mit Vorschau.
    ''' </summary>
    Public Sub LoadMyValues(ByVal Gerätenummer As Integer)
        Gerät = Gerätenummer
        Try
            If cboVideoqualität.Items.Count = 0 Then
                For i As Integer = 0 To frmVideo.vcx.GetProfileCount() - 1
                    cboVideoqualität.Items.Add(frmVideo.vcx.GetProfileName(i))
                Next
            End If
            cboTreiber.SelectedIndex = cboTreiber.FindStringExact(aRegRead("Video Settings" & Gerät, "Treiber"))
            cboVideoqualität.SelectedIndex = cboVideoqualität.FindStringExact(aRegRead("Video Settings" & Gerät, "Videoqualität"))

            frmVideo.vcx.Connected = False
            If cboTreiber.SelectedIndex < 0 Then Exit Sub
            frmVideo.vcx.VideoDevice = cboTreiber.SelectedIndex
            frmVideo.vcx.Connected = True
            frmVideo.vcx.Preview = True
        Catch ex As Exception
            logger.Error(ex, "ucVideo.LoadMyValues " & Gerät)
        End Try
    End Sub

    Private Sub optDevice_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDevice1.CheckedChanged, optDevice2.CheckedChanged, optDevice3.CheckedChanged
        ' Während frmVideo noch entsteht (InitializeComponent), gibt es nichts zu verbinden.
        If Me.DesignMode OrElse ParentForm Is Nothing OrElse Not CType(sender, RadioButton).Checked Then Exit Sub
        ' Ein anderes Gerät wird nur gleich verbunden, wenn schon eines verbunden ist.
        If Not frmVideo.vcx.Connected Then Exit Sub
        If sender Is optDevice1 Then LoadMyValues(1)
        If sender Is optDevice2 Then LoadMyValues(2)
        If sender Is optDevice3 Then LoadMyValues(3)
    End Sub

    Private Sub cboTreiber_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboTreiber.SelectionChangeCommitted
        aRegWrite("Video Settings" & Gerät, "Treiber", cboTreiber.Text)
        LoadMyValues(Gerät)
    End Sub

    Private Sub cboVideoqualität_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboVideoqualität.SelectionChangeCommitted
        aRegWrite("Video Settings" & Gerät, "Videoqualität", cboVideoqualität.Text)
    End Sub

End Class
