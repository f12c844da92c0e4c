' A Windows Forms user control that shows one mail attachment as a format icon with name and size
' labels, and keeps the attachment bytes in a MemoryStream. A caller first hands over the stream
' through SetAttachment and fills the labels, then calls DoResize to fit the width, pick the icon
' from the file name ending and turn the raw byte count into a readable unit. Mouse-up on the
' control or any of its three child controls goes to ZeigeAnhang: the left button shows the item
' in the parent form's viewer, any other button saves it through a dialog and opens it.
' SaveAttachment writes the same stream to a given path without asking.
Imports System.IO
Imports NLog

Public Class ucMailAttachment

    ''' <summary>
    ''' Starts as an empty stream, so saving before SetAttachment has been called produces an empty
    ''' file.
    ''' </summary>
    Private _MyAttachment As New MemoryStream
    Private logger As Logger = LogManager.GetCurrentClassLogger
    ''' <summary>
    ''' Keeps the caller's stream object itself, so it must stay open as long as this control may
    ''' still save or show it.
    ''' </summary>
    Public Sub SetAttachment(MyAttachment As MemoryStream)
        '' Den Anhang in der Klasse sichern
        _MyAttachment = MyAttachment
    End Sub

    Private Sub ucMailAttachment_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub

    Public Sub DoResize()
        ''Größe anpassen
        Dim MyNameWidth As Integer
        ' Width is the name label's left edge plus the wider of the two labels plus a 20 pixel
        ' margin, e.g. left 40, name 120, size 60 gives 180.
        If lblFileName.Width > lblFileSize.Width Then
            MyNameWidth = lblFileName.Width
        Else
            MyNameWidth = lblFileSize.Width
        End If
        Me.Width = lblFileName.Left + MyNameWidth + 20

        ''Icon entsprechend Datei-Format setzen
        picFormat.Image = My.Resources.icon_unbekannt
        ' The entry labelled "Nachricht" stands for the message body: it gets the text icon and
        ' leaves before the size formatting, so its size label is not converted.
        If lblFileName.Text = "Nachricht" Then
            picFormat.Image = My.Resources.icon_text
            Exit Sub
        End If
        ' Each check lower-cases the last N characters of the name and needs no dot, so
        ' "Foto.JPEG" matches "jpeg" and a bare name like "readme" also matches. The checks are
        ' independent and a later match overwrites an earlier one, e.g. a name ending in "xhtml"
        ' matches the "html" check.
        If LCase(Strings.Right(lblFileName.Text, 3)) = "mdb" Then picFormat.Image = My.Resources.icon_accdb
        If LCase(Strings.Right(lblFileName.Text, 5)) = "accdb" Then picFormat.Image = My.Resources.icon_accdb
        If LCase(Strings.Right(lblFileName.Text, 3)) = "avi" Then picFormat.Image = My.Resources.icon_avi
        If LCase(Strings.Right(lblFileName.Text, 3)) = "bmp" Then picFormat.Image = My.Resources.icon_bmp
        If LCase(Strings.Right(lblFileName.Text, 3)) = "css" Then picFormat.Image = My.Resources.icon_css
        If LCase(Strings.Right(lblFileName.Text, 3)) = "doc" Then picFormat.Image = My.Resources.icon_docx
        If LCase(Strings.Right(lblFileName.Text, 4)) = "docx" Then picFormat.Image = My.Resources.icon_docx
        If LCase(Strings.Right(lblFileName.Text, 3)) = "eml" Then picFormat.Image = My.Resources.icon_eml
        If LCase(Strings.Right(lblFileName.Text, 3)) = "eps" Then picFormat.Image = My.Resources.icon_eps
        If LCase(Strings.Right(lblFileName.Text, 3)) = "fla" Then picFormat.Image = My.Resources.icon_fla
        If LCase(Strings.Right(lblFileName.Text, 3)) = "gif" Then picFormat.Image = My.Resources.icon_gif
        If LCase(Strings.Right(lblFileName.Text, 4)) = "html" Then picFormat.Image = My.Resources.icon_html
        If LCase(Strings.Right(lblFileName.Text, 3)) = "ind" Then picFormat.Image = My.Resources.icon_ind
        If LCase(Strings.Right(lblFileName.Text, 3)) = "ini" Then picFormat.Image = My.Resources.icon_ini
        If LCase(Strings.Right(lblFileName.Text, 3)) = "jpg" Then picFormat.Image = My.Resources.icon_jpg
        If LCase(Strings.Right(lblFileName.Text, 4)) = "jpeg" Then picFormat.Image = My.Resources.icon_jpg
        If LCase(Strings.Right(lblFileName.Text, 3)) = "jsf" Then picFormat.Image = My.Resources.icon_jsf
        If LCase(Strings.Right(lblFileName.Text, 4)) = "midi" Then picFormat.Image = My.Resources.icon_midi
        If LCase(Strings.Right(lblFileName.Text, 3)) = "mov" Then picFormat.Image = My.Resources.icon_mov
        If LCase(Strings.Right(lblFileName.Text, 3)) = "mp3" Then picFormat.Image = My.Resources.icon_mp3
        If LCase(Strings.Right(lblFileName.Text, 3)) = "mpg" Then picFormat.Image = My.Resources.icon_mpg
        If LCase(Strings.Right(lblFileName.Text, 4)) = "mpeg" Then picFormat.Image = My.Resources.icon_mpg
        If LCase(Strings.Right(lblFileName.Text, 3)) = "mp4" Then picFormat.Image = My.Resources.icon_mpg
        If LCase(Strings.Right(lblFileName.Text, 3)) = "pdf" Then picFormat.Image = My.Resources.icon_pdf
        If LCase(Strings.Right(lblFileName.Text, 3)) = "png" Then picFormat.Image = My.Resources.icon_png
        If LCase(Strings.Right(lblFileName.Text, 3)) = "ppt" Then picFormat.Image = My.Resources.icon_pptx
        If LCase(Strings.Right(lblFileName.Text, 4)) = "pptx" Then picFormat.Image = My.Resources.icon_pptx
        If LCase(Strings.Right(lblFileName.Text, 4)) = "proj" Then picFormat.Image = My.Resources.icon_proj
        If LCase(Strings.Right(lblFileName.Text, 3)) = "psd" Then picFormat.Image = My.Resources.icon_psd
        If LCase(Strings.Right(lblFileName.Text, 3)) = "pst" Then picFormat.Image = My.Resources.icon_pst
        If LCase(Strings.Right(lblFileName.Text, 3)) = "pub" Then picFormat.Image = My.Resources.icon_pub
        If LCase(Strings.Right(lblFileName.Text, 3)) = "rar" Then picFormat.Image = My.Resources.icon_rar
        If LCase(Strings.Right(lblFileName.Text, 6)) = "readme" Then picFormat.Image = My.Resources.icon_readme
        If LCase(Strings.Right(lblFileName.Text, 3)) = "txt" Then picFormat.Image = My.Resources.icon_text
        If LCase(Strings.Right(lblFileName.Text, 3)) = "rtf" Then picFormat.Image = My.Resources.icon_text
        If LCase(Strings.Right(lblFileName.Text, 4)) = "tiff" Then picFormat.Image = My.Resources.icon_tiff
        If LCase(Strings.Right(lblFileName.Text, 3)) = "tif" Then picFormat.Image = My.Resources.icon_tiff
        If LCase(Strings.Right(lblFileName.Text, 3)) = "url" Then picFormat.Image = My.Resources.icon_url
        If LCase(Strings.Right(lblFileName.Text, 3)) = "vsd" Then picFormat.Image = My.Resources.icon_vsd
        If LCase(Strings.Right(lblFileName.Text, 3)) = "wav" Then picFormat.Image = My.Resources.icon_wav
        If LCase(Strings.Right(lblFileName.Text, 3)) = "wma" Then picFormat.Image = My.Resources.icon_wma
        If LCase(Strings.Right(lblFileName.Text, 3)) = "wmv" Then picFormat.Image = My.Resources.icon_wmv
        If LCase(Strings.Right(lblFileName.Text, 3)) = "xls" Then picFormat.Image = My.Resources.icon_xlsx
        If LCase(Strings.Right(lblFileName.Text, 4)) = "xlsx" Then picFormat.Image = My.Resources.icon_xlsx
        If LCase(Strings.Right(lblFileName.Text, 3)) = "zip" Then picFormat.Image = My.Resources.icon_zip
        If LCase(Strings.Right(lblFileName.Text, 2)) = "7z" Then picFormat.Image = My.Resources.icon_zip

        ''Hinweis unter Icon anzeigen
        Try
            ' The size label must hold a plain byte count at this point; if CDbl cannot read it,
            ' for instance because DoResize already ran once and the text reads "1.50 KB", the
            ' error is logged and the label keeps its text.
            lblFileSize.Text = FormatBytes(CDbl(lblFileSize.Text), "0.00")
        Catch ex As Exception
            logger.Error(ex, "Fehler beim Laden des Icons für das entsprechende Attachment-Format.")
        End Try
    End Sub

    ''' <summary>
    ''' Walks the units from the largest down and uses the first power of 1024 that the value
    ''' strictly exceeds: 1536 exceeds 1024^1, becomes 1.5 and gives "1.50 KB". Exactly 1024 only
    ''' exceeds 1024^0 and gives "1024.00 Bytes". The decimal separator follows the current culture.
    ''' </summary>
    Private Function FormatBytes(ByVal dblbytes As Double, ByVal strFormated As String) As String
        Dim strAbbrev As String
        Dim lngCounter As Integer
        Dim lngBBytes As Double
        Dim arrExtensions() As String
        arrExtensions = New String() {"Bytes", "KB", "MB", "GB", "TB", "PB", "Exabyte", "ZB", "YB"}
        lngBBytes = dblbytes
        For lngCounter = arrExtensions.Length - 1 To 0 Step -1
            If lngBBytes > (1024 ^ lngCounter) Then
                lngBBytes = lngBBytes / (1024 ^ lngCounter)
                strAbbrev = lngBBytes.ToString(strFormated) & " " & arrExtensions(lngCounter)
                Exit For
            End If
        Next
        ' For 0 or 1 the loop finds no unit and strAbbrev stays Nothing, which VB's string
        ' comparison treats as equal to "", so the result is e.g. "0.00 Bytes".
        If strAbbrev = "" Then
            strAbbrev = lngBBytes.ToString(strFormated) & " " & "Bytes"
        End If
        FormatBytes = (strAbbrev)
    End Function

    ''' <summary>
    ''' Dispatches on the parent form's Name for three known forms; for any other parent, showing
    ''' does nothing. The SaveAs path swallows every exception without logging, so a failed save or
    ''' open stays silent.
    ''' </summary>
    Public Sub ZeigeAnhang(Optional SaveAs As Boolean = False)

        If lblFileName.Text = "Nachricht" Then
            If Me.ParentForm.Name = "frmeMail" Then
                CType(Me.ParentForm, frmeMail).ucMailViewer.DisplayMessage()
            ElseIf Me.ParentForm.Name = "frmeMailRead" Then
                CType(Me.ParentForm, frmeMailRead).ucMailViewer.DisplayMessage()
            ElseIf Me.ParentForm.Name = "frmArchiv" Then
                CType(Me.ParentForm, frmArchiv).ucMailViewer.DisplayMessage()
            End If
        Else
            If SaveAs Then
                Try
                    ''Illegale Zeichen vor dem Speichern aus dem Dateinamen entfernen
                    Dim illegalItems As Char() = System.IO.Path.GetInvalidFileNameChars()
                    For Each c As Char In illegalItems
                        If lblFileName.Text.IndexOf(c) > -1 Then
                            ' Writes the cleaned name back into the label, so the displayed name
                            ' changes and later viewer calls receive the cleaned name too.
                            lblFileName.Text = lblFileName.Text.Replace(c, "")
                        End If
                    Next
                    'Tabs aus dem Dateinamen entfernen
                    lblFileName.Text = lblFileName.Text.Replace(vbTab, "")

                    MDIform.SaveFileDialog1.FileName = lblFileName.Text
                    ' Turning off both checks lets the user type a file or folder path that does
                    ' not exist yet.
                    MDIform.SaveFileDialog1.CheckFileExists = False
                    MDIform.SaveFileDialog1.CheckPathExists = False
                    If MDIform.SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub

                    ' FileMode.Create overwrites an existing file; WriteTo copies the stream's
                    ' whole contents regardless of its current Position.
                    Dim myFs As New FileStream(MDIform.SaveFileDialog1.FileName, FileMode.Create, FileAccess.Write)
                    _MyAttachment.WriteTo(myFs)
                    myFs.Close()
                    ' Hands the saved path to Process.Start so the file is opened right after
                    ' saving; a failure here also ends in the empty Catch.
                    System.Diagnostics.Process.Start(MDIform.SaveFileDialog1.FileName)

                Catch ex As Exception

                End Try
            Else
                If Me.ParentForm.Name = "frmeMail" Then
                    ' Passes the stream and the current label text to the viewer for display
                    ' instead of writing a file.
                    CType(Me.ParentForm, frmeMail).ucMailViewer.ZeigeAnhang(_MyAttachment, lblFileName.Text)
                ElseIf Me.ParentForm.Name = "frmeMailRead" Then
                    CType(Me.ParentForm, frmeMailRead).ucMailViewer.ZeigeAnhang(_MyAttachment, lblFileName.Text)
                ElseIf Me.ParentForm.Name = "frmArchiv" Then
                    CType(Me.ParentForm, frmArchiv).ucMailViewer.ZeigeAnhang(_MyAttachment, lblFileName.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The four mouse-up handlers are identical so a click anywhere on the control behaves the
    ''' same; the right or middle button leads to saving.
    ''' </summary>
    Private Sub ucMailAttachment_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ZeigeAnhang()
        Else
            ZeigeAnhang(True)
        End If
    End Sub
    Private Sub picFormat_MouseUp(sender As Object, e As MouseEventArgs) Handles picFormat.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ZeigeAnhang()
        Else
            ZeigeAnhang(True)
        End If
    End Sub

    Private Sub lblFileName_MouseUp(sender As Object, e As MouseEventArgs) Handles lblFileName.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ZeigeAnhang()
        Else
            ZeigeAnhang(True)
        End If
    End Sub

    Private Sub lblFileSize_MouseUp(sender As Object, e As MouseEventArgs) Handles lblFileSize.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ZeigeAnhang()
        Else
            ZeigeAnhang(True)
        End If
    End Sub

    ''' <summary>
    ''' Saves without a dialog and without catching errors, so a bad path or locked file throws to
    ''' the caller; an existing file is overwritten.
    ''' </summary>
    Public Sub SaveAttachment(Filename As String)

        Dim myFs As New FileStream(Filename, FileMode.Create, IO.FileAccess.Write)
        _MyAttachment.WriteTo(myFs)
        myFs.Close()

    End Sub

End Class
