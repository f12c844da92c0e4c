' Runs the main window of a fax server: it keeps a list of MSN numbers in a MySQL table and in a
' shared MSN array, sets up a temp work folder with converter programs, loads settings from the
' registry and starts CAPI listening. On load the form fills the MSN list from the database,
' copies it into the array through UpdateMSN, loads its settings, starts CAPI and finally enables
' Timer1. The Add and Delete buttons change the table and the list box, then rebuild the array the
' same way. MyConn stays open for the form's life and is closed on exit or when the form closes.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Threading
Imports System.IO

Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Net.Mail
Imports ComponentPro.Net.Mail
Imports ComponentPro.Net

Imports System.Runtime.Serialization.Formatters.Binary
Imports GdPicture9
Imports SeldeLin.Common

Imports ComponentPro.Application
Imports NLog

Partial Public Class frmFaxServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cycles SendTempFileNr through 1 to 30 and builds the file name from it: 5 gives "SendFax6",
    ''' 30 wraps to "SendFax1", and an unset 0 gives "SendFax1".
    ''' </summary>
    Private Sub CreateSendTempFile()
        If SendTempFileNr = 30 Then
            SendTempFileNr = 1
        Else
            SendTempFileNr = SendTempFileNr + 1
        End If
        SendTempFile = "SendFax" & SendTempFileNr
    End Sub

    ''' <summary>
    ''' Adds a line stamped with date and time, then selects the newest entry so the list box
    ''' scrolls to it.
    ''' </summary>
    Private Sub Log(ByVal Eintrag As String)
        lstLog.Items.Add(Now.Date & "-" & TimeOfDay & ": " & Eintrag)
        lstLog.SelectedIndex = lstLog.Items.Count - 1
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim neueMSN As String
        Dim cmd As New MySqlCommand

        neueMSN = InputBox("Bitte geben Sie die neue MSN ein...", "SeldeLin", "")
        ' FindString compares case-insensitively against the start of each item, so the duplicate
        ' check also fires when an existing entry begins with the typed text.
        lstMSN.FindString(neueMSN)
        If lstMSN.FindString(neueMSN) = ListBox.NoMatches Then
            ' An empty input, as from cancelling the InputBox, adds nothing and shows no message.
            If Not neueMSN = "" Then
                lstMSN.Items.Add(neueMSN)

                ' SQLConn is opened and closed within this handler, unlike MyConn, which Load
                ' keeps open.
                SQLConn.ConnectionString = "Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;"

                SQLConn.Open()
                cmd.Connection = SQLConn
                cmd.CommandText = "INSERT INTO seldelin_z.FaxMSN (MSN) VALUES (@MSN)"
                cmd.Parameters.AddWithValue("@MSN", neueMSN)
                cmd.ExecuteReader()
                SQLConn.Close()
                ' Rebuilds the MSN array from the list box so the new entry is included.
                UpdateMSN()
            End If
        Else
            MsgBox("MSN-Nummer ist bereits vorhanden")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim cmd As New MySqlCommand
        ' Nothing happens unless an entry is selected.
        If lstMSN.SelectedIndex < 0 Then Exit Sub
        If MsgBox("Möchten Sie die MSN wirklich löschen?", vbQuestion + vbYesNo, "SeldeLin") = vbNo Then Exit Sub

        SQLConn.ConnectionString = "Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;"

        SQLConn.Open()
        cmd.Connection = SQLConn
        cmd.CommandText = "DELETE FROM seldelin_z.FaxMSN WHERE MSN=@MSN"
        cmd.Parameters.AddWithValue("@MSN", CStr(lstMSN.Items(lstMSN.SelectedIndex)))
        cmd.ExecuteReader()
        SQLConn.Close()

        ' The row is deleted from the table before the entry leaves the list box, and the array is
        ' rebuilt afterwards.
        lstMSN.Items.Remove(lstMSN.SelectedItems(0))
        UpdateMSN()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Only an explicit Yes ends the program; any other answer returns.
        If MsgBox("Möchten Sie den Fax-Server wirklich beenden?", vbQuestion + vbCritical + vbYesNo, "SeldeLin") <> vbYes Then Exit Sub

        MyConn.Close()

        ' Hiding the tray icon and letting DoEvents process it before End removes the icon at once
        ' when the process ends.
        NotifyIcon1.Visible = False
        Application.DoEvents()
        End
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Only hides the form; the tray icon and Timer1 keep running, and a click on the icon
        ' shows it again.
        Me.Visible = False
    End Sub

    Private Sub NotifyIcon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click
        Me.Show()
        Call AktualisiereLstMSN("")
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Show()
        Call AktualisiereLstMSN("")
    End Sub

    Private Sub frmFaxServer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' CAPI is stopped before the database connection is closed and released.
        FaxCAPI32.StopCapi()
        'Close all of the databases that were accessed
        MyConn.Close()
        MyConn = Nothing
    End Sub

    ''' <summary>
    ''' Copies the list box into the shared MSN array, which has slots 0 to 50.
    ''' </summary>
    Private Sub UpdateMSN()
        'Anfügen einer MSN an den Array
        Try
            Dim i As Integer
            ' All 51 slots are blanked first, so entries removed from the list box do not remain
            ' in the array.
            For i = 0 To 50
                MSN(i) = ""
            Next i

            ' If the list box holds more than 51 items, the assignment throws and the Catch logs
            ' the line number and message.
            For i = 0 To lstMSN.Items.Count - 1
                MSN(i) = lstMSN.Items(i)
            Next i
            lstMSN.Refresh()
        Catch ex As Exception
            Dim trace As New System.Diagnostics.StackTrace(ex, True)
            Call Log("Error in UpdateMSN - Line number:" & trace.GetFrame(0).GetFileLineNumber().ToString)
            Call Log(ex.Message)
        End Try
    End Sub

    Private Sub GetTempDir()
        'temp Verzeichnis
        TempVerzeichnis = System.IO.Path.GetTempPath
        ' Strip the trailing backslash because every path below appends "\SeldeLin..." itself.
        If Microsoft.VisualBasic.Right(TempVerzeichnis, 1) = "\" Then
            TempVerzeichnis = Microsoft.VisualBasic.Left(TempVerzeichnis, Len(TempVerzeichnis) - 1)
        End If
        If Not Directory.Exists(TempVerzeichnis & "\SeldeLin") Then
            Directory.CreateDirectory(TempVerzeichnis & "\SeldeLin")
        End If
        Try
            If Directory.Exists(TempVerzeichnis & "\SeldeLin\Fax") Then
                ' Directory.Delete without the recursive flag removes only an empty folder; if
                ' files remain it throws, and the empty Catch leaves the existing folder as it is.
                IO.Directory.Delete(TempVerzeichnis & "\SeldeLin\Fax")
                Directory.CreateDirectory(TempVerzeichnis & "\SeldeLin\Fax")
            Else
                Directory.CreateDirectory(TempVerzeichnis & "\SeldeLin\Fax")
            End If
        Catch ex As Exception

        End Try

        ' Each converter is copied from the bin folder below the startup path only when it is
        ' missing, and a message appears if the copy still cannot be found afterwards.
        If Not File.Exists(TempVerzeichnis & "\SeldeLin\Fax\con_s2b.exe") Then
            File.Copy(Application.StartupPath & "\bin\con_s2b.exe", TempVerzeichnis & "\SeldeLin\Fax\con_s2b.exe")
            If Not File.Exists(TempVerzeichnis & "\SeldeLin\Fax\con_s2b.exe") Then
                MsgBox("Konnte die Konverterdateien nicht in das temporäre Verzeichnis kopieren!")
            End If
        End If

        If Not File.Exists(TempVerzeichnis & "\SeldeLin\Fax\con_t2s.exe") Then
            File.Copy(Application.StartupPath & "\bin\con_t2s.exe", TempVerzeichnis & "\SeldeLin\Fax\con_t2s.exe")
            If Not File.Exists(TempVerzeichnis & "\SeldeLin\Fax\con_t2s.exe") Then
                MsgBox("Konnte die Konverterdateien nicht in das temporäre Verzeichnis kopieren!")
            End If
        End If
    End Sub

    Private Sub frmFaxServer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SQL_Query As String
        Dim cmd As MySqlCommand
        Try
            cmd = New MySqlCommand
            ' The license keys are registered before any other work is done in Load.
            Dim lManager As New GdPicture9.LicenseManager
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_1>")
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_2>")
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_3>")
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_4>")
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_5>")
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_6>")
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_7>")
            lManager.RegisterKEY("<GDPICTURE_LICENSE_KEY_8>")

            ' Must run before SaveToFile is set further down, since that path is built from
            ' TempVerzeichnis.
            Call GetTempDir()

            MyConn.ConnectionString = "Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;"

            Try
                ' Without the database connection the program shows the error, logs it and ends at
                ' once.
                MyConn.Open()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                logger.Error(ex, "Load")
                End
            End Try
            cmd.Connection = MyConn
            SQL_Query = "SELECT MSN FROM seldelin_z.FaxMSN"
            cmd.CommandText = SQL_Query
            myData = cmd.ExecuteReader()

            ' The first Read fetches row one; HasRows tells an empty result apart, and the loop
            ' reads the rest.
            myData.Read()
            If Not myData.HasRows Then
                myData.Close()
            Else
                lstMSN.Items.Add(myData.GetString(0))

                While myData.Read()
                    lstMSN.Items.Add(myData.GetString(0))
                End While
            End If
            myData.Close()

            Call UpdateMSN()

            'Absender
            txtAbsender.Text = Trim(aRegRead("Konfiguration", "Kopfzeile"))
            txtAbsenderNr.Text = Trim(aRegRead("Konfiguration", "AbsenderKennung"))
            cboPrint.Text = Trim(aRegRead("Konfiguration", "FaxServerPrinter"))
            txtAmtvorwahl.Text = Trim(aRegRead("Konfiguration", "Amtvorwahl"))

            txtScanFolder.Text = Trim(aRegRead("Konfiguration", "FaxServer_ScanFolder"))

            If Directory.Exists(txtScanFolder.Text) Then
                watcher.Path = txtScanFolder.Text
            End If

            FaxCAPI32.SaveToFile = TempVerzeichnis & "\SeldeLin\Fax\NewFile.sff"

            Me.Text = "Fax-Server Version: " & Application.ProductVersion

            If Not aRegRead("Konfiguration", "FaxNoSend") = "" Then chkSperreVersand.Checked = True
            If Not aRegRead("Konfiguration", "FaxNoReceive") = "" Then chkSperreEmpfang.Checked = True
            txtMailPOP3Server.Text = aRegRead("Konfiguration", "Fax_POP3Server")
            txtMailSMTPServer.Text = aRegRead("Konfiguration", "Fax_SMTPServer")
            txtMailUsername.Text = aRegRead("Konfiguration", "Fax_MailUsername")
            txtMailPasswort.Text = aRegRead("Konfiguration", "Fax_MailPasswort")
            ' The stored password is decrypted only when it is not empty.
            If Not txtMailPasswort.Text = "" Then txtMailPasswort.Text = Decrypt(txtMailPasswort.Text, "<MAIL_PASSWORD_KEY>")
            txtMailAbsenderMail.Text = aRegRead("Konfiguration", "Fax_MailAbsenderMail")
            txtMailBetreff.Text = aRegRead("Konfiguration", "Fax_MailBetreff")
            txtMailNachricht.Text = aRegRead("Konfiguration", "Fax_MailNachricht")
            txtMailPOP3Port.Text = aRegRead("Konfiguration", "Fax_MailPOP3Port")
            txtMailSMTPPort.Text = aRegRead("Konfiguration", "Fax_MailSMTPPort")
            cboPOPSec1.Text = aRegRead("Konfiguration", "Fax_MailPOP3Sec")
            cboSMTPSec1.Text = aRegRead("Konfiguration", "Fax_MailSMTPSec")
            If aRegRead("Konfiguration", "Fax_MailSendAktiv") = "1" Then chkMailSende.Checked = True
            If aRegRead("Konfiguration", "Fax_MailEmpfangeAktiv") = "1" Then chkMailEmpfange.Checked = True
            txtMailEmpfänger.Text = aRegRead("Konfiguration", "Fax_MailEmpfänger")

            Try
                ' If the stored value is missing or not a valid Boolean, CBool throws and the
                ' current checkbox state is written back to the registry.
                cbFritzfax.Checked = CBool(aRegRead("Konfiguration", "Fax_FritzFax"))
            Catch
                aRegWrite("Konfiguration", "Fax_FritzFax", cbFritzfax.Checked)
            End Try

            Dim ProtokollWahl = aRegRead("Konfiguration", "FaxToMail_Protokoll")
            ' For a String, comparing with Nothing also matches an empty string, so both a missing
            ' and an empty setting select "POP3".
            If ProtokollWahl = Nothing Then
                CbFaxToMailProtokoll.SelectedItem = "POP3"
            Else
                CbFaxToMailProtokoll.SelectedItem = ProtokollWahl
            End If

            ' The list gets the "Nicht drucken" entry first, then every installed printer; its
            ' text was already set from the registry above.
            cboPrint.Items.Add("Nicht drucken")
            For Each selected_printer As String In Drawing.Printing.PrinterSettings.InstalledPrinters
                cboPrint.Items.Add(selected_printer)
            Next selected_printer

            Try
                ' A CAPI failure is logged and shown in the log list, but loading goes on, so the
                ' form still opens.
                FaxCAPI32.StartCapi()
                Call FaxCAPI32.StartListen()

            Catch ex As Exception
                logger.Error(ex, " Lauscht auf capi")
                lstLog.Items.Add(ex.Message)
            End Try

            Call CreateSendTempFile()

            lstLog.Items.Add("Temp-Verzeichnis = " & TempVerzeichnis & "\SeldeLin\Fax")


            NotifyIcon1.Visible = True
            ' Timer1 starts only after everything above has run.
            Timer1.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Private Sub FaxCAPI32_CallProgress(sender As Object, e As AxCAPIControl.__FaxCAPI32_CallProgressEvent) Handles FaxCAPI32.CallProgress
        ' Writes the progress text reported by the CAPI control to the log list.
        Call Log("CallProgress: " & e.info)
    End Sub

    Private Sub FaxCAPI32_Connected(sender As Object, e As AxCAPIControl.__FaxCAPI32_ConnectedEvent) Handles FaxCAPI32.Connected
        ' Writes the number the CAPI control reports on connect to the log list.
        Call Log("Connected: " & e.toNumber)
    End Sub
End Class
