' Shows one received e-mail with its header fields, an attachment panel and a viewer, and lets the
' user delete, reply to, forward or print it. Deleting works on the seldelin_z.eMails table, keyed
' by txtMailIndex, and then updates the grid and viewer of frmeMail. Replying and forwarding fill
' frmeMailSend from this form's fields and viewer. The forward path reads back the controls that
' AddAttachment placed in pnlAttachments. Delete, reply and forward each close the form when done.
Imports System.IO
Imports MySql.Data.MySqlClient
Public Class frmeMailRead

    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    Private Sub frmeMailRead_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmeMailRead_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The line is drawn 200 pixels past the form width so it still reaches the right edge
        ' after any resize.
        Line1.X2 = Me.Width + 200
        ' The header fields stretch to the right edge with a 30-pixel margin, e.g. a width of 800
        ' and a left of 100 give 670, and the other fields copy that width.
        txtAbsender.Width = Me.Width - txtAbsender.Left - 30
        txtBetreff.Width = txtAbsender.Width
        txtCC.Width = txtAbsender.Width
        txtEmpfänger.Width = txtAbsender.Width
        txtMailInfos.Width = txtAbsender.Width
    End Sub


    Private Sub cmdBeenden_Click(sender As Object, e As EventArgs) Handles cmdBeenden.Click
        Me.Close()
    End Sub

    Private Sub cmdLöschen_Click(sender As Object, e As EventArgs) Handles cmdLöschen.Click
        Try
            Using SeldeLinDB As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()

                ' There are three cases. A PostBox entry is deleted from the table after asking. A
                ' mail already in pst_Gelöscht is deleted for good after asking. Any other mail is
                ' moved to pst_Gelöscht without asking. Answering No leaves the form open, because
                ' Exit Sub skips the Close at the end.
                If txtMailType.Text = "PostBox" Then

                    ' Die Mail nur aus der Datenbank löschen
                    If MsgBox("Möchten Sie wirklich den Postfacheintrag löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Frage") = MsgBoxResult.No Then Exit Sub
                    ' Die Mail löschen
                    Cursor = Cursors.WaitCursor
                    SeldeLinDB.Open()
                    ' CInt throws on non-numeric index text, and the outer handler then logs the
                    ' error and still closes the form.
                    Dim tmpCommand As New MySqlCommand("DELETE FROM seldelin_z.eMails WHERE `Index`=" & CInt(txtMailIndex.Text), SeldeLinDB)
                    tmpCommand.ExecuteNonQuery()

                    ' Die Liste aktualisieren
                    If frmeMail.Grid.Tag = "PostBox" Then
                        frmeMail.ucEMail.ListPostboxFolder("pst_Postfach")
                        frmeMail.ucMailViewer.Clear()
                    End If
                    Cursor = Cursors.Default

                Else
                    ' Die Mail löschen
                    If txtImapFolder.Text = "pst_Gelöscht" Then
                        If MsgBox("Möchten wirklich die E-Mail löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Frage") = MsgBoxResult.No Then Exit Sub
                    End If

                    Cursor = Cursors.WaitCursor
                    SeldeLinDB.Open()
                    If txtImapFolder.Text = "pst_Gelöscht" Then
                        Dim tmpCommand As New MySqlCommand("DELETE FROM seldelin_z.eMails WHERE `Index`=" & CInt(txtMailIndex.Text), SeldeLinDB)
                        tmpCommand.ExecuteNonQuery()
                    Else
                        Dim tmpCommand As New MySqlCommand("UPDATE seldelin_z.eMails SET TreeViewNode='pst_Gelöscht' WHERE `Index`=" & CInt(txtMailIndex.Text), SeldeLinDB)
                        tmpCommand.ExecuteNonQuery()
                    End If
                    SeldeLinDB.Close()
                    ' For IMAP mails the message is also deleted on the account, found by its
                    ' unique ID, after the database change has been made.
                    If txtMailType.Text = "IMAP" Then
                        ' Die Nachricht im E-Mail-Account löschen 
                        frmeMail.ucEMail.DeleteIMAPMail(txtUniqueID.Text)
                    End If
                    ' Die Mail Aus der Liste entfernen
                    For Each Row As DataGridViewRow In frmeMail.Grid.Rows
                        ' Rows are matched by comparing their first cell with the mail index. If
                        ' the matched row is the selected one, the viewer and attachments are
                        ' cleared first so they do not show the deleted mail.
                        If Row.Cells(0).Value = txtMailIndex.Text Then
                            If Row.Cells(0).Selected = True Then
                                frmeMail.ucMailViewer.Clear()
                                frmeMail.ClearAttachments()
                            End If
                            frmeMail.Grid.Rows.Remove(Row)
                        End If
                    Next
                    ' Die Listenansicht aktualisieren
                    frmeMail.Grid.Refresh()


                    ' After the removal the first remaining row is selected and loaded. Errors in
                    ' this step are swallowed so that they do not turn the completed delete into a
                    ' logged failure.
                    Try
                        If frmeMail.Grid.Rows.Count = 0 Then
                            frmeMail.ucMailViewer.Clear()
                            frmeMail.ClearAttachments()
                        Else
                            frmeMail.Grid.ClearSelection()
                            frmeMail.Grid.Rows(0).Selected = True
                            frmeMail.LoadMail(frmeMail.Grid.SelectedRows(0).Index, False)
                        End If
                    Catch ex As Exception

                    End Try

                    Cursor = Cursors.Default
                End If
            End Using

        Catch ex As Exception
            Cursor = Cursors.Default
            LogFile(ex, True, "")
            logger.Error(ex)
        End Try
        Me.Close()
    End Sub

    Public Sub AddAttachment(Filename As String, Filesize As String, AttachmentFile As MemoryStream)
        ' The first call adds an entry labelled "Nachricht" with no size ahead of the real
        ' attachment. The forward path recognises and skips that entry by its label.
        If pnlAttachments.Controls.Count = 0 Then
            Dim fafl As New ucMailAttachment
            fafl.lblFileName.Text = "Nachricht"
            fafl.lblFileSize.Text = ""
            Me.pnlAttachments.Controls.Add(fafl)

        End If
        Dim fa As New ucMailAttachment
        fa.lblFileName.Text = Filename
        ' Characters that are invalid in a file name are stripped, because the label is later used
        ' as a file name in the temp folder.
        For Each inv As Char In Path.GetInvalidFileNameChars
            fa.lblFileName.Text = fa.lblFileName.Text.Replace(inv, "")
        Next

        fa.lblFileName.Text = fa.lblFileName.Text.Replace(ControlChars.Tab, "")

        fa.lblFileSize.Text = Filesize
        fa.SetAttachment(AttachmentFile)
        Me.pnlAttachments.Controls.Add(fa)
    End Sub

    Private Sub cmdAntworten_Click(sender As Object, e As EventArgs) Handles cmdAntworten.Click
        eMail_WeiterleitenAntworten(True)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Antwort True builds a reply and False builds a forward. Nothing happens if the main grid has
    ''' no rows.
    ''' </summary>
    Private Sub eMail_WeiterleitenAntworten(Antwort As Boolean)
        Try
            If frmeMail.Grid.Rows.Count = 0 Then Exit Sub
            frmeMailSend.Show()

            ' For postbox entries the viewer content is saved as a PDF into a freshly recreated
            ' temp Attachments folder and attached, whether the user chose reply or forward.
            If frmeMail.Grid.Tag = "PostBox" Then
                frmeMailSend.txtBetreff.Text = "AW: " & txtBetreff.Text
                If Directory.Exists(Tempverzeichnis & "Attachments") Then Directory.Delete(Tempverzeichnis & "Attachments", True)
                Directory.CreateDirectory(Tempverzeichnis & "Attachments")
                ucMailViewer.SaveViewerData(Tempverzeichnis & "Attachments\PDF-Dokument.pdf")
                frmeMailSend.lstAttachments.Items.Add(Tempverzeichnis & "Attachments\PDF-Dokument.pdf")

            Else

                If Antwort Then
                    Dim email As String
                    frmeMailSend.txtBetreff.Text = "AW: " & txtBetreff.Text
                    email = txtAbsender.Text
                    If InStr(email, "<") > 1 And InStr(email, ">") > 1 Then
                        email = Strings.Right(email, Len(email) - InStr(email, "<"))
                        email = Strings.Left(email, InStr(email, ">") - 1)
                    End If
                    frmeMailSend.cboEmpfänger.Text = email
                Else
                    frmeMailSend.txtBetreff.Text = "FW: " & txtBetreff.Text
                End If

                ' The body is cleared, then a signature with the original mail's info line is
                ' inserted, and the original text is loaded at the selection. HTML is preferred
                ' whenever the viewer holds any.
                frmeMailSend.txtMessage.ResetText()
                frmeMailSend.SignaturEinfügen("Ihre eMail vom " & txtMailInfos.Text)

                ' Nachricht einfügen

                If ucMailViewer.GetHtmlText <> "" Then
                    frmeMailSend.txtMessage.Selection.Load(ucMailViewer.GetHtmlText, NorvoZo.StringStreamType.HTMLFormat)
                Else
                    frmeMailSend.txtMessage.Selection.Load(ucMailViewer.GetText, NorvoZo.StringStreamType.PlainText)

                End If
                ' Only forwards carry the attachments. Each one is sanitised again and saved into
                ' the recreated temp folder, and its path is listed in frmeMailSend.
                If Antwort = False Then
                    If Directory.Exists(Tempverzeichnis & "Attachments") Then Directory.Delete(Tempverzeichnis & "Attachments", True)
                    Directory.CreateDirectory(Tempverzeichnis & "Attachments")

                    For Each Attachment As ucMailAttachment In pnlAttachments.Controls
                        If Attachment.lblFileName.Text <> "Nachricht" Then

                            For Each inv As Char In Path.GetInvalidFileNameChars
                                Attachment.lblFileName.Text = Attachment.lblFileName.Text.Replace(inv, "")
                            Next

                            Attachment.lblFileName.Text = Attachment.lblFileName.Text.Replace(ControlChars.Tab, "")


                            Attachment.SaveAttachment(Tempverzeichnis & "Attachments\" & Attachment.lblFileName.Text)
                            frmeMailSend.lstAttachments.Items.Add(Tempverzeichnis & "Attachments\" & Attachment.lblFileName.Text)
                        End If
                    Next

                End If

            End If
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub

    Private Sub cmdWeiterleiten_Click(sender As Object, e As EventArgs) Handles cmdWeiterleiten.Click
        eMail_WeiterleitenAntworten(False)
        Me.Close()
    End Sub

    Private Sub cmdDrucken_Click(sender As Object, e As EventArgs) Handles cmdDrucken.Click
        Try
            ' Printing errors are logged and the form stays open.
            ucMailViewer.PrintData("")

        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
    End Sub
End Class
