' Sends archive documents to one output target: each button prints, mails, saves to a folder,
' faxes or prepares a burn export for either the document displayed in frmArchiv or the documents
' checked there, as optDisplayed decides. The Shown handler decides whether the checked-documents
' option is offered. Mail and burn exports are staged in a freshly emptied subfolder of
' Tempverzeichnis, handed to a modal follow-up dialog, then deleted. Faxing instead fills the
' public FaxDocument or Faxliste fields before frmFaxSenden opens. Successful paths call Erledigt
' and close the form, and failures are logged through NLog.
Imports System.IO

Public Class frmAusgabeNeu
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' Replaced, not accumulated, by cmdFaxen_Click with the displayed document just before
    ''' frmFaxSenden is shown.
    ''' </summary>
    Public FaxDocument As New Dokument()
    ''' <summary>
    ''' Set by cmdFaxen_Click to the checked documents minus those flagged F, E or B, so it holds at
    ''' least one entry whenever frmFaxSenden opens for that choice.
    ''' </summary>
    Public Faxliste As New List(Of Dokument)

    ''' <summary>
    ''' On an exception the error is only logged and the cursor restored, with no message box, and
    ''' the dialog stays open so the user can retry.
    ''' </summary>
    Private Sub cmdDrucken_Click(sender As Object, e As EventArgs) Handles cmdDrucken.Click
        Try
            Cursor = Cursors.WaitCursor
            If optDisplayed.Checked = True Then
                ArchivAusgabeModul.EinDokumentDrucken(frmArchiv.getDisplayedDocument())
            Else
                ArchivAusgabeModul.MehrerDokumenteDrucken(frmArchiv.getSelectedDocuments())
            End If

            ' Erledigt comes after the print calls, so it is skipped whenever printing throws.
            Erledigt()
            Me.Close()
            Cursor = Cursors.Default
        Catch ex As Exception
            logger.Error(ex, "Fehler beim Drucken über die Ausgabe")
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdMailen_Click(sender As Object, e As EventArgs) Handles cmdMailen.Click
        Try
            Cursor = Cursors.WaitCursor

            ' Tempverzeichnis is concatenated directly, so it must already end with a path
            ' separator.
            Dim mailpath As String = Tempverzeichnis & "MailExport"

            ' Clears leftovers from an earlier export, including subfolders, so only the current
            ' documents end up in the folder.
            If Directory.Exists(mailpath) Then
                Directory.Delete(mailpath, True)
            End If

            Directory.CreateDirectory(mailpath)

            If optDisplayed.Checked = True Then

                ArchivAusgabeModul.CreatEmailExport(mailpath, frmArchiv.getDisplayedDocument(), 0)

            Else

                Dim FileList As New List(Of Dokument)
                ' z numbers the exports in list order from 0, like the single-document case; three
                ' checked documents get 0, 1 and 2.
                Dim z As Integer = 0
                FileList = frmArchiv.getSelectedDocuments()

                For Each doku In FileList

                    ArchivAusgabeModul.CreatEmailExport(mailpath, doku, z)
                    z += 1
                Next
            End If

            ' The modal dialog blocks until it is closed, so the staging folder is deleted only
            ' afterwards.
            frmeMailSend.ShowDialog()
            frmeMailSend.Dispose()

            If Directory.Exists(mailpath) Then Directory.Delete(mailpath, True)

            Erledigt()
            Cursor = Cursors.Default
            Me.Close()
        Catch ex As Exception
            ' A folder left behind by a failure is removed by the delete at the start of the next
            ' mail export.
            MessageBox.Show("Es ist folgender Fehler aufgetrehten: " & ex.Message, "Fehler")
            logger.Error(ex, "Fehler beim Exportieren der Dokumente per E-Mail über die Ausgabe.")
            Cursor = Cursors.Default
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Enables and preselects optAll as soon as one row in the archive list is checked, stopping at
    ''' that row; with an empty list nothing is changed.
    ''' </summary>
    Private Sub frmAusgabeNeu_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For Each zeile As ListViewItem In frmArchiv.ucArchiv.lv.Items
            If zeile.Checked = True Then
                optAll.Enabled = True
                optAll.Checked = True
                Exit Sub
            Else
                optAll.Enabled = False
            End If
        Next
    End Sub

    Private Sub cmdSpeichern_Click(sender As Object, e As EventArgs) Handles cmdSpeichern.Click
        Dim ord As New System.Windows.Forms.FolderBrowserDialog
        Dim pfad As String = ""
        Try
            ' Cancelling returns before the wait cursor is set, so nothing needs resetting.
            If ord.ShowDialog = DialogResult.OK Then
                ' A backslash is appended so pfad can serve as the target prefix for
                ' CreatFileExport.
                pfad = ord.SelectedPath & "\"
            Else
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            If optDisplayed.Checked = True Then
                ArchivAusgabeModul.CreatFileExport(frmArchiv.getDisplayedDocument(), pfad, 0)
            Else
                Dim FileList As New List(Of Dokument)
                Dim z As Integer = 0
                FileList = frmArchiv.getSelectedDocuments()

                For Each doku In FileList
                    ArchivAusgabeModul.CreatFileExport(doku, pfad, z)
                    z += 1
                Next
            End If

            Erledigt()
            Cursor = Cursors.Default
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Es ist folgender Fehler aufgetrehten: " & ex.Message, "Fehler")
            ' pfad is declared outside the Try so the log entry can name the chosen folder.
            logger.Error(ex, "Fehler beim Exportieren der Dokumente per in den Ordner: " & pfad & " .")
            Cursor = Cursors.Default
            Me.Close()
        End Try
    End Sub


    Private Sub cmdFaxen_Click(sender As Object, e As EventArgs) Handles cmdFaxen.Click
        Try
            Cursor = Cursors.WaitCursor

            If optDisplayed.Checked = True Then
                FaxDocument = frmArchiv.getDisplayedDocument()
                ' F, E and B mark the kinds the message says cannot be faxed, and the whole action
                ' stops for the displayed document.
                If FaxDocument.DokumentenFlag = "F" Or FaxDocument.DokumentenFlag = "E" Or FaxDocument.DokumentenFlag = "B" Then
                    MessageBox.Show("Datein, E-Mails und Videos können nicht per Fax Versendet werden!", "Fehler")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                Faxliste = frmArchiv.getSelectedDocuments()

                ' Looping over a ToList copy lets Remove shrink Faxliste without breaking the
                ' enumeration, and each rejected document gets its own notice.
                For Each doku In Faxliste.ToList()
                    If doku.DokumentenFlag = "F" Or doku.DokumentenFlag = "E" Or doku.DokumentenFlag = "B" Then
                        MessageBox.Show("Dokument(" & doku.Stichwort & ") kann nicht per Fax versendet werden da es sich um ein Datei, E-Mails oder Video handelt und wird daher aus der Faxliste entfernt!", "Hinweis")
                        Faxliste.Remove(doku)
                    End If
                Next
                ' If every checked document was rejected, the fax dialog is not opened.
                If Faxliste.Count < 1 Then
                    MessageBox.Show("In Ihrer Faxliste befindet sich kein Dokument mehr. dass gefaxt werden kann." & vbNewLine & "Der Vorgang wird daher abgebrochen.", "Hinweis")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            End If


            ' ShowDialog fails on a form that is already visible, so Visible is cleared first.
            frmFaxSenden.Visible = False
            frmFaxSenden.Tag = "Archiv"
            frmFaxSenden.ShowDialog()
            frmFaxSenden.Close()


            Erledigt()

            Cursor = Cursors.Default
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Es ist folgender Fehler aufgetrehten: " & ex.Message, "Fehler")
            logger.Error(ex, "Fehler beim Senden eines Dokumente per Fax")
            Cursor = Cursors.Default
            Me.Close()
        End Try
    End Sub


    Private Sub cmdVerlassen_Click(sender As Object, e As EventArgs) Handles cmdVerlassen.Click
        Me.Close()
    End Sub

    Private Sub cmdBrennen_Click(sender As Object, e As EventArgs) Handles cmdBrennen.Click
        Try
            Cursor = Cursors.WaitCursor

            Dim brennpath As String = Tempverzeichnis & "Brennen"

            If Directory.Exists(brennpath) Then
                Directory.Delete(brennpath, True)
            End If

            Directory.CreateDirectory(brennpath)

            ' This dialog is hidden while frmWork shows the status text during the export.
            Me.Visible = False
            frmWork.Show()
            frmWork.txtWork.Text = "Export wird erstellt..."
            frmWork.pb.Visible = False
            ' Refresh and DoEvents paint frmWork before the export loop blocks the UI thread.
            frmWork.Refresh()
            Application.DoEvents()

            ' Hidden so the later ShowDialog is not called on a visible form.
            frmCDBrennen.Visible = False

            If optDisplayed.Checked = True Then
                ArchivAusgabeModul.CreateBurnExport(brennpath, frmArchiv.getDisplayedDocument(), 0)
            Else
                Dim FileList As New List(Of Dokument)
                Dim z As Integer = 0
                FileList = frmArchiv.getSelectedDocuments()

                For Each doku In FileList
                    ArchivAusgabeModul.CreateBurnExport(brennpath, doku, z)
                    z += 1
                Next

            End If

            ' The work form is closed before the burn dialog opens, and the staging folder is
            ' deleted only after that dialog returns.
            frmWork.Close()
            Application.DoEvents()
            frmCDBrennen.ShowDialog()
            frmCDBrennen.Dispose()


            If Directory.Exists(brennpath) Then Directory.Delete(brennpath, True)

            Erledigt()

            Cursor = Cursors.Default
            Me.Close()
        Catch ex As Exception
            ' The form closes even after a failure, and the next burn export clears any leftover
            ' staging folder.
            MessageBox.Show("Es ist folgender Fehler aufgetrehten: " & ex.Message, "Fehler")
            logger.Error(ex, "Fehler beim Exportieren der Dokumente zum Brennen aufgetrehten.")
            Cursor = Cursors.Default
            Me.Close()
        End Try
    End Sub
End Class
