' Offers the output actions for archive entries (print, save to disk, mail, CD burn and fax),
' either for the one entry currently displayed or for every checked entry in
' frmArchiv.ucArchiv.lv. Column 6 of each list item holds a type code: "F" entries come from
' zipfile.zip in Tempverzeichnis, "E" entries from ucMailViewer.Email, and other entries are
' rendered by GdViewer1. CreateFullExport is the shared path for mail, burn and multi-entry save.
' It loads each checked entry, writes its files into an export folder and, depending on its flags,
' registers them with frmCDBrennen or frmeMailSend before that form is shown. State is shared
' through the default instances of the other forms and module-level values such as
' Tempverzeichnis, myImageID and oGDPicturePDF.
Imports GdPicture12
Imports Ionic.Zip
Imports System.IO

Public Class frmAusgabe
    Public test As String
    ''' <summary>
    ''' Every Catch block in this form logs through this logger instead of showing the error, so
    ''' failed exports show up only in the log.
    ''' </summary>
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    Private Sub frmAusgabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cmdVerlassen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerlassen.Click
        Close()
    End Sub

    ''' <summary>
    ''' Prints only the displayed entry or every checked entry, depending on the option button, and
    ''' closes the form in both cases.
    ''' </summary>
    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        If optDisplayed.Checked Then
            EinDokumentDrucken()
        Else
            MehrerDokumenteDrucken()
        End If
        Close()
    End Sub

#Region "CreateFullExport"
    Private Sub cmdMailen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMailen.Click
        ' Both forms are hidden so that CreateFullExport can fill frmeMailSend.lstAttachments
        ' before the mail form is shown modally.
        frmeMailSend.Visible = False
        Me.Visible = False
        Dim ExportFolder As String
        ' The temporary mail folder is wiped and recreated so that files from an earlier mail
        ' cannot be picked up. It is deleted again once the mail dialog has closed.
        ExportFolder = Tempverzeichnis & "MailExport"
        If Directory.Exists(ExportFolder) Then Directory.Delete(ExportFolder, True)
        Directory.CreateDirectory(ExportFolder)
        If optDisplayed.Checked Then
            ' CreateFullExport exports only checked items, so the selected item is checked for the
            ' duration of the export and then unchecked. A missing selection makes
            ' SelectedItems(0) throw here.
            frmArchiv.ucArchiv.lv.SelectedItems(0).Checked = True
            CreateFullExport(ExportFolder, False, True)
            frmArchiv.ucArchiv.lv.SelectedItems(0).Checked = False
        Else
            CreateFullExport(ExportFolder, False, True)
        End If
        ' ShowDialog blocks until the mail form closes, so the exported files stay on disk while
        ' it uses them. Disposing the default instance means the next access creates a fresh form
        ' with an empty attachment list.
        frmeMailSend.ShowDialog()
        frmeMailSend.Dispose()

        If Directory.Exists(ExportFolder) Then Directory.Delete(ExportFolder, True)
        Close()
    End Sub

    ''' <summary>
    ''' Exports every checked list entry into ExportFolder. When Brennen is True, files go to the
    ''' burn form and Mailen is ignored. When only Mailen is True, they go to the mail form. When
    ''' both are False, files are only written. The list index j prefixes every name, so entries
    ''' with equal subjects do not collide. For example, item 3 with subject "Rechnung: 5/2" becomes
    ''' "3_Rechnung  5 2.pdf".
    ''' </summary>
    Public Sub CreateFullExport(ByVal ExportFolder As String, Optional ByVal Brennen As Boolean = False, Optional ByVal Mailen As Boolean = False)
        Dim Verzeichnis As String
        Try
            With frmArchiv.ucArchiv.lv
                For j = 0 To .Items.Count - 1
                    If .Items(j).Checked Then
                        ' The branches below read the zip in Tempverzeichnis, ucMailViewer.Email
                        ' or GdViewer1. They therefore depend on LoadObject having put entry j
                        ' into those places first.
                        frmArchiv.ucArchiv.LoadObject(.Items(j).Index)
                        If .Items(j).SubItems(6).Text = "F" Then
                            ' Each file entry gets its own subfolder DateiExport\j, so equal file
                            ' names from two entries do not overwrite each other.
                            Verzeichnis = ExportFolder & "\" & "DateiExport" & "\" & j
                            If Not Directory.Exists(ExportFolder) Then Directory.CreateDirectory(ExportFolder)
                            Try
                                Using MyZip As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                                    For Each z As ZipEntry In MyZip
                                        ' OverwriteSilently replaces existing files without
                                        ' asking.
                                        z.Extract(Verzeichnis, ExtractExistingFileAction.OverwriteSilently)
                                    Next z
                                End Using
                                ' The registered paths combine Verzeichnis with the names in
                                ' frmArchiv.Dateiliste, so those names must match the paths of the
                                ' zip entries.
                                If Brennen Then
                                    For i = 0 To frmArchiv.Dateiliste.Items.Count - 1
                                        frmCDBrennen.ListBox1.Items.Add(frmArchiv.Dateiliste.Items(i).Text)
                                        frmCDBrennen.AddFile(Verzeichnis & "\" & frmArchiv.Dateiliste.Items(i).Text)
                                    Next
                                ElseIf Mailen Then
                                    For i = 0 To frmArchiv.Dateiliste.Items.Count - 1
                                        frmeMailSend.lstAttachments.Items.Add(Verzeichnis & "\" & frmArchiv.Dateiliste.Items(i).Text)
                                    Next
                                End If
                            Catch ex As BadPasswordException
                                ' On a password error, the archive is reopened and the password is
                                ' set before each entry is extracted. These files go to
                                ' FolderBrowser.SelectedPath\DateiExport, and nothing is added to
                                ' the burn or mail lists.
                                Using MyZip As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                                    For Each z As ZipEntry In MyZip
                                        MyZip.Password = "<ZIP_PASSWORD>"
                                        z.Extract(FolderBrowser.SelectedPath & "\" & "DateiExport", ExtractExistingFileAction.OverwriteSilently)
                                    Next z
                                End Using
                            Catch ex As Exception
                                ' Other errors for a file entry are logged, and the loop continues
                                ' with the next checked entry.
                                logger.Error(ex, "Erstellt einen Export per PDF")
                            End Try
                        ElseIf .Items(j).SubItems(6).Text = "E" Then
                            'Exportverzeichniss der EMail erstellen
                            Dim msg As MimeKit.MimeMessage
                            msg = frmArchiv.ucMailViewer.Email
                            ' Cast(Of MimePart) throws if an attachment is not a MimePart. That
                            ' exception reaches the outer Catch and ends the whole export.
                            Dim Anhänge As List(Of MimeKit.MimePart) = msg.Attachments.Cast(Of MimeKit.MimePart)().ToList
                            ' Emails and documents share the flat DatenExport folder. Only the j
                            ' prefix separates entries.
                            Verzeichnis = ExportFolder & "\" & "DatenExport" & "\"
                            If Directory.Exists(Verzeichnis) = False Then Directory.CreateDirectory(Verzeichnis)
                            ' The subject from column 3 becomes part of the file name, so
                            ' characters that are invalid in paths are replaced first.
                            Dim BetreffExport As String = EntferneSonderzeichen(frmArchiv.ucArchiv.lv.Items(j).SubItems(3).Text)
                            msg.WriteTo(Verzeichnis & j & "_" & BetreffExport & ".eml")
                            If Brennen Then
                                frmCDBrennen.ListBox1.Items.Add(j & "_" & BetreffExport & ".eml")
                                frmCDBrennen.AddFile(Verzeichnis & j & "_" & BetreffExport & ".eml")
                            ElseIf Mailen Then
                                frmeMailSend.lstAttachments.Items.Add(Verzeichnis & j & "_" & BetreffExport & ".eml")
                            End If

                            For i = 0 To Anhänge.Count - 1
                                ' GetFileName keeps only the last segment of the declared
                                ' attachment name, so the file is written directly inside
                                ' Verzeichnis.
                                Dim AnhangName As String = Path.GetFileName(Anhänge(i).ContentDisposition.FileName)
                                Dim fileNew As FileStream
                                ' FileMode.Create truncates any existing file. Two attachments of
                                ' the same entry with the same name therefore leave only the last
                                ' one.
                                fileNew = New FileStream(Verzeichnis & j & "_" & AnhangName, FileMode.Create)
                                Anhänge(i).Content.DecodeTo(fileNew)
                                fileNew.Close()
                                If Brennen Then
                                    frmCDBrennen.ListBox1.Items.Add(j & "_" & AnhangName)
                                    frmCDBrennen.AddFile(Verzeichnis & j & "_" & AnhangName)
                                ElseIf Mailen Then
                                    frmeMailSend.lstAttachments.Items.Add(Verzeichnis & j & "_" & AnhangName)
                                End If
                            Next
                        Else
                            'Exportverzeichniss der Dokumente und Bilder erstellen
                            Verzeichnis = ExportFolder & "\" & "DatenExport" & "\"
                            If Directory.Exists(Verzeichnis) = False Then Directory.CreateDirectory(Verzeichnis)
                            Dim BetreffExport As String = EntferneSonderzeichen(frmArchiv.ucArchiv.lv.Items(j).SubItems(3).Text)
                            ' The PDF is rendered from whatever GdViewer1 currently shows, which
                            ' is entry j after LoadObject.
                            frmArchiv.UcViewerNeu1.GdViewer1.SaveDocumentToPDF(Verzeichnis & j & "_" & BetreffExport & ".pdf")
                            Dim FileInfo As System.IO.FileInfo = getFileInfo(Verzeichnis & j & "_" & BetreffExport & ".pdf")
                            ' Integer division twice turns bytes into whole megabytes, rounding
                            ' down. For example, 11,534,336 bytes \ 1024 = 11264, and \ 1024 = 11,
                            ' which triggers the warning; 10.9 MB yields 10 and does not.
                            Dim FileMegaByte As Integer = CInt(FileInfo.Length \ 1024 \ 1024)
                            If FileMegaByte > 10 Then
                                ' The warning is not limited to mailing. Answering No leaves the
                                ' whole method, so later entries are not exported and this PDF
                                ' stays on disk without being registered.
                                If MessageBox.Show("Die Ausgewählte Datei(" & BetreffExport & ".pdf) ist größer als 10 Mb(" & CStr(FileMegaByte) & " Mb)." & vbCrLf & vbCrLf & "Im Normalfall können Dateien, die größer als 10 Mb sind, nicht per E-Mail versand werden. Wir möchten Sie daher darauf hinweisen, dass es auf Grund der Dateigröße zu Fehlern kommen kann." & vbCrLf & vbCrLf & "Möchten Sie dennoch fortfahren? ", "Achtung", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Exit Sub
                            End If
                            If Brennen Then
                                frmCDBrennen.ListBox1.Items.Add(j & "_" & BetreffExport & ".pdf")
                                frmCDBrennen.AddFile(Verzeichnis & j & "_" & BetreffExport & ".pdf")
                            ElseIf Mailen Then
                                frmeMailSend.lstAttachments.Items.Add(Verzeichnis & j & "_" & BetreffExport & ".pdf")
                            End If

                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            ' An exception outside the file branch stops the loop at the failing entry. Entries
            ' that were already written remain.
            logger.Error(ex, "Ein Fehler ist beim Exportieren aufgetrehten.")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' For the displayed entry, a loaded viewer document is saved through a file dialog, a visible
    ''' mail viewer saves the email, and anything else is extracted as a file set. For all checked
    ''' entries, a full export goes into a chosen folder.
    ''' </summary>
    Private Sub cmdSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichern.Click
        If optDisplayed.Checked Then
            If frmArchiv.UcViewerNeu1.DataType <> ucViewerNeu.Source.Null Then
                MDIform.SaveFileDialog1.Filter = "PDF Datei (*.pdf)|*.pdf|TIFF Datei (*.tif)|*.tif|JPG Datei (*.jpg)|*.jpg"
                MDIform.SaveFileDialog1.ShowDialog()
                ' An empty file name ends the handler early, so Close and Erledigt are not
                ' reached.
                If MDIform.SaveFileDialog1.FileName = "" Then
                    Exit Sub
                Else
                    ' The busy form is shown, refreshed and given DoEvents so it paints before the
                    ' blocking save call.
                    frmWork.Show()
                    frmWork.txtWork.Text = "Export wird erstellt..."
                    frmWork.pb.Visible = False
                    frmWork.Refresh()
                    Application.DoEvents()
                    ' FilterIndex is 1-based and follows the order of the filter string: 1 is PDF,
                    ' 2 is TIFF and 3 is JPG.
                    If MDIform.SaveFileDialog1.FilterIndex = 3 Then
                        frmArchiv.UcViewerNeu1.GdViewer1.SaveDocumentToJPEG(MDIform.SaveFileDialog1.FileName, 100)
                    ElseIf MDIform.SaveFileDialog1.FilterIndex = 2 Then
                        frmArchiv.UcViewerNeu1.GdViewer1.SaveDocumentToTIFF(MDIform.SaveFileDialog1.FileName, TiffCompression.TiffCompressionAUTO)
                    Else
                        frmArchiv.UcViewerNeu1.GdViewer1.SaveDocumentToPDF(MDIform.SaveFileDialog1.FileName)
                    End If
                    frmWork.Close()
                End If
            ElseIf frmArchiv.ucMailViewer.Visible Then
                ' Only entries of type "E" are saved here. Other types in a visible mail viewer
                ' fall through without output.
                If frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "E" Then
                    With FolderBrowser
                        ' Cancelling the folder dialog leaves SelectedPath unchanged, so clearing
                        ' it first lets an empty value signal that no folder was chosen.
                        .SelectedPath = ""
                        .ShowDialog()
                        If .SelectedPath = "" Then
                            Exit Sub
                        Else
                            EmailAusgeben(.SelectedPath)
                        End If
                    End With
                End If


            Else
                With FolderBrowser
                    .SelectedPath = ""
                    .ShowDialog()
                    If .SelectedPath = "" Then
                        Exit Sub
                    Else
                        DateiAuslagern(.SelectedPath)
                    End If
                End With
            End If
        Else
            With FolderBrowser
                .SelectedPath = ""
                .ShowDialog()
                If .SelectedPath = "" Then
                    Exit Sub
                Else
                    Dim Pfad As String = .SelectedPath
                    Me.Visible = False
                    frmWork.Show()
                    frmWork.txtWork.Text = "Export wird erstellt..."
                    frmWork.pb.Visible = False
                    frmWork.Refresh()
                    Application.DoEvents()
                    ' Without flags, CreateFullExport only writes files. The chosen folder is then
                    ' opened in the shell.
                    CreateFullExport(Pfad)
                    System.Diagnostics.Process.Start(Pfad)
                    frmWork.Close()
                End If
            End With
        End If
        Close()
        ' Erledigt runs only when the handler reaches its end; every early Exit Sub above skips
        ' it.
        Erledigt()
    End Sub

    ''' <summary>
    ''' Chooses the output by the last three characters of Pfad. A PDF with no open pages is built
    ''' from the images in myImageID. A suffix other than "pdf" writes each image as its own JPEG.
    ''' Empty slots in myImageID are skipped everywhere.
    ''' </summary>
    Private Shared Sub DokumentAuslagern(ByVal Pfad As String)
        If LCase(Microsoft.VisualBasic.Right(Pfad, 3)) = "pdf" Then
            If oGDPicturePDF.GetPageCount = 0 Then
                oGDPicturePDF.NewPDF()
                For I As Integer = 0 To 200
                    If myImageID(I) <> Nothing Then
                        oGDPicturePDF.AddImageFromGdPictureImage(myImageID(I), False, True)
                    End If
                Next
                oGDPicturePDF.SaveToFile(Pfad)
                ' The document is closed after saving, so oGDPicturePDF is empty again for the
                ' next use.
                oGDPicturePDF.CloseDocument()
            Else
                If LCase(Microsoft.VisualBasic.Right(Pfad, 3)) = "tif" Then
                    Dim tiffFile As Integer
                    For I As Integer = 0 To 199
                        If myImageID(I) <> Nothing Then
                            If tiffFile = Nothing Then
                                tiffFile = oGdPictureImaging.CreateClonedGdPictureImage(myImageID(I))
                                Dim lComp As TiffCompression = ErmittleBesteTiffKomprimeierung(tiffFile)
                                oGdPictureImaging.TiffSaveAsMultiPageFile(tiffFile, Pfad, lComp)
                            Else
                                oGdPictureImaging.TiffAddToMultiPageFile(tiffFile, myImageID(I))
                            End If
                        End If
                    Next
                    oGdPictureImaging.TiffCloseMultiPageFile(tiffFile)
                    oGdPictureImaging.ReleaseGdPictureImage(tiffFile)
                Else
                    oGDPicturePDF.SaveToFile(MDIform.SaveFileDialog1.FileName, True)
                End If
            End If

        Else
            ' Removes a four-character extension and numbers each image by its slot. For example,
            ' "C:\x\bild.jpg" with images in slots 0 and 3 gives "bild-0.jpg" and "bild-3.jpg" at
            ' quality 75.
            Dim tempString As String = Microsoft.VisualBasic.Left(Pfad, Len(Pfad) - 4)
            For I As Integer = 0 To 199
                If myImageID(I) <> Nothing Then
                    oGdPictureImaging.SaveAsJPEG(myImageID(I), tempString & "-" & I & ".jpg", 75)
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Writes the displayed email as an .eml file, named after the cleaned subject of the selected
    ''' list item, into Pfad\MailExport, and decodes each attachment beside it. Attachments with the
    ''' same name overwrite each other. Any failure is logged.
    ''' </summary>
    Private Sub EmailAusgeben(ByVal Pfad As String)
        Try
            Dim msg As MimeKit.MimeMessage
            msg = frmArchiv.ucMailViewer.Email
            ' Make sure the target directory exists, then just save the message
            If Directory.Exists(Pfad & "\MailExport") = False Then Directory.CreateDirectory(Pfad & "\MailExport")
            Dim BetreffExport As String = EntferneSonderzeichen(frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(3).Text)
            msg.WriteTo(Pfad & "\MailExport\" & BetreffExport & ".eml")

            Dim Anhänge As List(Of MimeKit.MimePart) = msg.Attachments.Cast(Of MimeKit.MimePart)().ToList
            For i = 0 To Anhänge.Count - 1
                Dim fileNew As FileStream
                fileNew = New FileStream(Pfad & "\MailExport\" & Path.GetFileName(Anhänge(i).ContentDisposition.FileName), FileMode.Create)
                Anhänge(i).Content.DecodeTo(fileNew)
                fileNew.Close()
            Next
        Catch ex As Exception
            logger.Error(ex, "Es ist ein Fehler beim speichern einer E-Mail und deren Anhänge im Pfad: " & Pfad & " aufgetrehten.")
        End Try

    End Sub

    Private Sub cmdBrennen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrennen.Click
        Dim ExportFolder As String
        ' The burn folder is wiped and recreated so that only this export's files end up on the
        ' disc list.
        ExportFolder = Tempverzeichnis & "Brennen"
        If Directory.Exists(ExportFolder) Then Directory.Delete(ExportFolder, True)
        Directory.CreateDirectory(ExportFolder)
        Me.Visible = False
        frmWork.Show()
        frmWork.txtWork.Text = "Export wird erstellt..."
        frmWork.pb.Visible = False
        frmWork.Refresh()
        Application.DoEvents()
        frmCDBrennen.Visible = False
        ' With Brennen set, CreateFullExport fills frmCDBrennen.ListBox1 and its file list before
        ' the burn dialog is shown. The busy form is closed first so it does not cover the dialog.
        CreateFullExport(ExportFolder, True)
        frmWork.Close()
        Application.DoEvents()
        frmCDBrennen.ShowDialog()
        frmCDBrennen.Dispose()
        Close()
    End Sub

    Private Sub cmdFaxen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFaxen.Click
        ' Files and emails cannot be faxed. The type code of the selected entry decides which
        ' message is shown.
        If frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "F" Then
            Me.Visible = False
            MsgBox("Dateien können nicht gefaxt werden...")
        ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "E" Then
            Me.Visible = False
            MsgBox("E-Mails können nicht gefaxt werden...")
        Else
            ' An image ID of Nothing together with zero PDF pages means nothing is loaded to fax.
            If myImageIDDisplay = Nothing And oGDPicturePDF.GetPageCount = Nothing Then
                MsgBox("Bitte öffnen Sie zuerst ein Dokument oder Bild...")
                Exit Sub
            End If
            frmFaxSenden.Visible = False
            frmFaxSenden.Tag = "Archiv"
            frmFaxSenden.ShowDialog()
            frmFaxSenden.Close()
        End If
        Close()
    End Sub

    Private Sub optDisplayed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDisplayed.CheckedChanged
        ' Burning is offered only for the checked entries, and faxing only for the displayed one.
        If optDisplayed.Checked Then
            cmdBrennen.Enabled = False
            cmdFaxen.Enabled = True
        Else
            cmdBrennen.Enabled = True
            cmdFaxen.Enabled = False
        End If
    End Sub

    Private Sub frmAusgabe_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Once the form is shown, any checked entry switches to "all" mode. This fires
        ' optDisplayed_CheckedChanged and updates the buttons.
        For j = 0 To frmArchiv.ucArchiv.lv.Items.Count - 1
            If frmArchiv.ucArchiv.lv.Items(j).Checked Then
                optAll.Checked = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flattens a folder tree: files from every subfolder, at any depth, are moved into
    ''' ZielVerzeichnis, and files directly in Verzeichnis stay where they are. For example, a\x.txt
    ''' and a\b\y.txt both end up in the target. File.Move throws if the target already has a file
    ''' of that name.
    ''' </summary>
    Public Sub VerzeichnisStruckturEntfernen(ByVal Verzeichnis As String, ByVal ZielVerzeichnis As String)
        Dim subDIR As DirectoryInfo = New DirectoryInfo(Verzeichnis)
        Dim dirArr As DirectoryInfo() = subDIR.GetDirectories
        For i = 0 To dirArr.Length - 1
            Dim fileDir As DirectoryInfo = New DirectoryInfo(dirArr(i).FullName)
            Dim FileArr As FileInfo() = fileDir.GetFiles
            For j = 0 To FileArr.Length - 1
                System.IO.File.Move(FileArr(j).FullName, ZielVerzeichnis & "\" & FileArr(j).Name)
            Next
            VerzeichnisStruckturEntfernen(dirArr(i).FullName, ZielVerzeichnis)
        Next
        ' Only the top-level call, where both paths are equal, deletes anything, and it removes
        ' just the first subfolder together with its contents.
        If Verzeichnis = ZielVerzeichnis AndAlso dirArr.Length > 0 Then
            Directory.Delete(dirArr(0).FullName, True)
        End If
    End Sub

    ''' <summary>
    ''' Holt ein Dateiinfo Objekt zu einem bestimmten Pfad
    ''' </summary>
    ''' <param name="Path">Dateipfad</param>
    ''' <returns>Dateiinfoobjekt</returns>
    ''' <remarks>Kann Fehler wie Pfaddefekt enthalten</remarks>
    Private Function getFileInfo(ByVal Path As String) As System.IO.FileInfo
        ' GetFileInfo does not require the file to exist; reading Length later throws if it is
        ' missing.
        Return My.Computer.FileSystem.GetFileInfo(Path)
    End Function

    ''' <summary>
    ''' Extracts the current zipfile.zip into Pfad\DateiExport, flattens the extracted folders and
    ''' opens the result in Explorer. Pfad and FolderBrowser.SelectedPath are used interchangeably;
    ''' they are the same when called from cmdSpeichern_Click.
    ''' </summary>
    Public Sub DateiAuslagern(ByVal Pfad As String)
        Try
            If Directory.Exists(Pfad & "\DateiExport") = False Then Directory.CreateDirectory(FolderBrowser.SelectedPath & "\" & "DateiExport")

            Using MyZip As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                For Each z As ZipEntry In MyZip
                    z.Extract(FolderBrowser.SelectedPath & "\" & "DateiExport", ExtractExistingFileAction.OverwriteSilently)
                Next
            End Using
            VerzeichnisStruckturEntfernen(Pfad & "\" & "DateiExport", FolderBrowser.SelectedPath & "\" & "DateiExport")
            System.Diagnostics.Process.Start("explorer.exe", Pfad & "\" & "DateiExport")
        Catch ex As BadPasswordException
            ' On a password error, the archive is reopened, the password is set on the ZipFile
            ' before each extraction, and the same flattening and Explorer steps follow.
            Using MyZip As ZipFile = ZipFile.Read(Tempverzeichnis & "zipfile.zip")
                For Each z As ZipEntry In MyZip
                    MyZip.Password = "<ZIP_PASSWORD>"
                    z.Extract(Pfad & "\" & "DateiExport", ExtractExistingFileAction.OverwriteSilently)
                Next
            End Using
            VerzeichnisStruckturEntfernen(Pfad & "\" & "DateiExport", FolderBrowser.SelectedPath & "\" & "DateiExport")
            System.Diagnostics.Process.Start("explorer.exe", Pfad & "\" & "DateiExport")

        Catch ex As Exception
            logger.Error(ex, "speichert eine Datei als Export.")
        End Try
    End Sub



    ''' <summary>
    ''' Checks in order: a document in the main viewer, then a document in the mail viewer's own
    ''' viewer, then an email printed with an empty printer name. File and video entries get a
    ''' message instead.
    ''' </summary>
    Private Sub EinDokumentDrucken()
        Try
            If frmArchiv.UcViewerNeu1.DataType <> ucViewerNeu.Source.Null Then
                frmArchiv.UcViewerNeu1.Drucken()
            ElseIf frmArchiv.ucMailViewer.UcViewerNeu1.DataType <> ucViewerNeu.Source.Null Then
                frmArchiv.ucMailViewer.UcViewerNeu1.Drucken()
            ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "E" Then
                frmArchiv.ucMailViewer.PrintData("")
            ElseIf frmArchiv.ucArchiv.lv.SelectedItems(0).SubItems(6).Text = "F" Then
                MessageBox.Show("Datein können nicht ausgedruckt werden.", "SeldeLin")
            Else
                MessageBox.Show("Video-Datein können nicht ausgedruckt werden.", "SeldeLin")
            End If
        Catch ex As Exception
            logger.Error(ex, "Fehler beim Drucken des angezeiten Dokuments über die Ausgabe.")
        End Try
    End Sub

    ''' <summary>
    ''' The printer is chosen once and reused for every checked entry. Entries that cannot be
    ''' printed are collected and reported after the loop.
    ''' </summary>
    Private Sub MehrerDokumenteDrucken()
        PrintDialog1.ShowDialog()
        Dim Druckername As String = PrintDialog1.PrinterSettings.PrinterName
        Dim Meldungs_Liste As New List(Of String)
        For El_Nr = 0 To frmArchiv.ucArchiv.lv.Items.Count - 1
            If frmArchiv.ucArchiv.lv.Items(El_Nr).Checked Then
                ' "F" (file) and "B" (video) entries are skipped with a message that uses their
                ' subject from column 3.
                If frmArchiv.ucArchiv.lv.Items(El_Nr).SubItems(6).Text = "F" Then
                    Meldungs_Liste.Add("Datein können nicht ausgedruckt werden. Die Datei:'" & frmArchiv.ucArchiv.lv.Items(El_Nr).SubItems(3).Text & "' wurde übersprungen.")
                ElseIf frmArchiv.ucArchiv.lv.Items(El_Nr).SubItems(6).Text = "B" Then
                    Meldungs_Liste.Add("Videodatein können nicht ausgedruckt werden. Das Video:'" & frmArchiv.ucArchiv.lv.Items(El_Nr).SubItems(3).Text & "' wurde übersprungen.")
                Else
                    ' Both print paths print whatever is currently loaded, so the entry must be
                    ' loaded before printing.
                    frmArchiv.ucArchiv.LoadObject(frmArchiv.ucArchiv.lv.Items(El_Nr).Index)
                    If frmArchiv.ucArchiv.lv.Items(El_Nr).SubItems(6).Text = "E" Then
                        frmArchiv.ucMailViewer.PrintData(Druckername)
                    Else
                        frmArchiv.UcViewerNeu1.GdViewer1.PrintSetDocumentName(frmArchiv.UcViewerNeu1.Dokument.Stichwort)
                        frmArchiv.UcViewerNeu1.GdViewer1.PrintSetActivePrinter(Druckername)
                        ' Pages 1 to PageCount select the whole document.
                        frmArchiv.UcViewerNeu1.GdViewer1.PrintSetFromToPage(1, frmArchiv.UcViewerNeu1.GdViewer1.PageCount)
                        frmArchiv.UcViewerNeu1.GdViewer1.Print(PrintSizeOption.PrintSizeOptionNormal)
                    End If
                End If
            End If
        Next
        If Meldungs_Liste.Count > 0 Then
            For i = 0 To Meldungs_Liste.Count - 1
                MessageBox.Show(Meldungs_Liste.ElementAt(i))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Replaces each listed character with a space, so the length stays the same. For example, "Re:
    ''' A/B?" becomes "Re  A B ". Dots are replaced too, so a subject cannot add its own extension.
    ''' For Nothing, Replace throws, the error is logged and Nothing is returned.
    ''' </summary>
    Private Function EntferneSonderzeichen(ByVal Text As String) As String
        Try
            Text = Text.Replace(":", " ")
            Text = Text.Replace("/", " ")
            Text = Text.Replace("\", " ")
            Text = Text.Replace("#", " ")
            Text = Text.Replace("+", " ")
            Text = Text.Replace("*", " ")
            Text = Text.Replace("!", " ")
            Text = Text.Replace("""", " ")
            Text = Text.Replace("§", " ")
            Text = Text.Replace("%", " ")
            Text = Text.Replace("&", " ")
            Text = Text.Replace("(", " ")
            Text = Text.Replace(")", " ")
            Text = Text.Replace("=", " ")
            Text = Text.Replace("?", " ")
            Text = Text.Replace("}", " ")
            Text = Text.Replace("]", " ")
            Text = Text.Replace("[", " ")
            Text = Text.Replace("{", " ")
            Text = Text.Replace("³", " ")
            Text = Text.Replace("²", " ")
            Text = Text.Replace(";", " ")
            Text = Text.Replace(",", " ")
            Text = Text.Replace(".", " ")
            Text = Text.Replace("~", " ")
            Text = Text.Replace("<", " ")
            Text = Text.Replace(">", " ")
            Text = Text.Replace("|", " ")
        Catch ex As Exception
            logger.Error(ex, "Es ist ein Fehler beim Entfernen von Sonderzeichen im Text: " & Text & "aufgetrehten.")
        End Try
        Return Text
    End Function

End Class
