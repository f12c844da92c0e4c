' Provides a scanner settings panel that lists the available TWAIN and WIA sources from GdPicture
' and saves the chosen scanner, a watched import folder and a batch-scan flag with aRegWrite under
' "Konfiguration". The watched folder also switches frmScannen.tmrDateiimport on or off, depending
' on whether the directory exists. On load, the source list is filled before the saved values are
' restored, so the stored scanner text is set only after the items are present.
Imports NLog
Imports GdPicture12
Imports SeldeLin.Common.Registrierung

Public Class ucScannerKonfig
    Private logger As Logger = LogManager.GetCurrentClassLogger()


    ''' <summary>
    ''' The ShowDialog result is not checked, so whatever SelectedPath holds after the dialog closes
    ''' goes into the text box, and from there through TextChanged.
    ''' </summary>
    Private Sub Button49_Click(sender As System.Object, e As System.EventArgs) Handles Button49.Click
        MDIform.FolderBrowse.ShowDialog()
        txtScannerFolderWatch.Text = MDIform.FolderBrowse.SelectedPath
    End Sub

    ''' <summary>
    ''' A path is saved only if the directory exists. A path that does not exist, such as a
    ''' half-typed one, turns the timer off but keeps the stored value. Any exception is ignored.
    ''' </summary>
    Private Sub txtScannerFolderWatch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtScannerFolderWatch.TextChanged
        Try
            If IO.Directory.Exists(txtScannerFolderWatch.Text) Then
                frmScannen.tmrDateiimport.Enabled = True
                aRegWrite("Konfiguration", "ScanWatchDir", txtScannerFolderWatch.Text)
            Else
                frmScannen.tmrDateiimport.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This saves the shown text, so a WIA source is stored with its " [Wia]" suffix and can be
    ''' told apart from a TWAIN source of the same name.
    ''' </summary>
    Private Sub cboKonfigScannerDriver_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboKonfigScannerDriver.SelectedIndexChanged
        aRegWrite("Konfiguration", "Scanner", cboKonfigScannerDriver.Text)
    End Sub

    Private Sub ucScannerKonfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This guard keeps the designer from querying scanner drivers and the registry.
        If Me.DesignMode = False Then
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)

            Dim gdPictureImaging1 As GdPictureImaging = New GdPictureImaging()
            Try
                ' Source indices start at 1. A count of zero skips the loop.
                Dim srcCount As Integer = gdPictureImaging1.TwainGetSourceCount(Me.Handle)
                For i As Integer = 1 To srcCount
                    cboKonfigScannerDriver.Items.Add(gdPictureImaging1.TwainGetSourceName(Me.Handle, i))
                Next
                Dim wiasrcCount As Integer = gdPictureImaging1.WiaGetSourceCount()
                For i As Integer = 1 To wiasrcCount
                    cboKonfigScannerDriver.Items.Add(gdPictureImaging1.WiaGetSourceName(i) & " [Wia]")
                Next
            Catch ex As Exception
                ' If any driver call throws, the list stays partly filled, and both choosing a
                ' scanner and refreshing are disabled.
                logger.Error(ex, "UcScannerKonfig_Load(Wia oder Twain abhänge Komponenten fehlen")
                cboKonfigScannerDriver.Enabled = False
                bt_Aktualisieren.Enabled = False

            End Try

            cboKonfigScannerDriver.Text = aRegRead("Konfiguration", "Scanner")
            ' Setting this text raises TextChanged, which can turn the timer on and write the same
            ' path back.
            txtScannerFolderWatch.Text = aRegRead("Konfiguration", "ScanWatchDir")
            ' Unlike TextChanged, this block can only turn the timer on and never turns it off.
            Try
                If txtScannerFolderWatch.Text <> "" Then
                    If IO.Directory.Exists(txtScannerFolderWatch.Text) Then
                        frmScannen.tmrDateiimport.Enabled = True
                    End If
                End If
            Catch ex As Exception

            End Try



            ' Any value other than "1", including an empty one when nothing has been saved yet,
            ' leaves the box unchecked.
            If aRegRead("Konfiguration", "KonfigHDDImportStapelScan") = "1" Then
                chkImportStapelScan.Checked = True
            Else
                chkImportStapelScan.Checked = False
            End If
        End If
    End Sub

    Private Sub chkImportStapelScan_CheckedChanged(sender As Object, e As EventArgs) Handles chkImportStapelScan.CheckedChanged
        If chkImportStapelScan.Checked Then
            aRegWrite("Konfiguration", "KonfigHDDImportStapelScan", "1")
        Else
            aRegWrite("Konfiguration", "KonfigHDDImportStapelScan", "0")
        End If

    End Sub

    ''' <summary>
    ''' This repeats the enumeration done on load, without the exception guard, and also collects
    ''' the names line by line for the message.
    ''' </summary>
    Private Sub bt_Aktualisieren_Click(sender As Object, e As EventArgs) Handles bt_Aktualisieren.Click
        Dim gdPictureImaging1 As GdPictureImaging = New GdPictureImaging()
        Dim DriverNames As String
        Dim DriverNamesWia As String
        cboKonfigScannerDriver.Items.Clear()
        Dim srcCount As Integer = gdPictureImaging1.TwainGetSourceCount(Me.Handle)
        For i As Integer = 1 To srcCount
            cboKonfigScannerDriver.Items.Add(gdPictureImaging1.TwainGetSourceName(Me.Handle, i))
            DriverNames = DriverNames & gdPictureImaging1.TwainGetSourceName(Me.Handle, i) & vbCrLf
        Next
        Dim wiasrcCount As Integer = gdPictureImaging1.WiaGetSourceCount()
        For i As Integer = 1 To wiasrcCount
            cboKonfigScannerDriver.Items.Add(gdPictureImaging1.WiaGetSourceName(i) & " [Wia]")
            DriverNamesWia = DriverNamesWia & gdPictureImaging1.WiaGetSourceName(i) & vbCrLf
        Next
        ' The strings start as Nothing, which compares equal to "". For example, 0 TWAIN and 2 WIA
        ' sources take the second branch and list only the WIA names.
        If DriverNames = "" And DriverNamesWia = "" Then
            MsgBox("Es wurden keine Scanner Treiber gefunden!")
        ElseIf DriverNames = "" Then

            MsgBox("Folgende Wia-Treiber wurden gefunden:" & vbCrLf & vbCrLf & DriverNamesWia)
        ElseIf DriverNamesWia = "" Then

            MsgBox("Folgende TWAIN-Treiber wurden gefunden:" & vbCrLf & vbCrLf & DriverNames)
        Else
            MsgBox("Folgende TWAIN-Treiber wurden gefunden:" & vbCrLf & DriverNames & vbCrLf & vbCrLf & "Folgende Wia-Treiber wurden gefunden:" & vbCrLf & DriverNamesWia)
        End If
    End Sub
End Class
