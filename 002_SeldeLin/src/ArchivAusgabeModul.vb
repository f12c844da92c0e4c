Imports System.IO

Module ArchivAusgabeModul
    ''' <summary>
    ''' One NLog logger shared by every routine of the module. Errors are logged here before the
    ''' user sees a message box.
    ''' </summary>
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' Prints whatever frmArchiv is currently showing, not a freshly loaded document; Document only
    ''' selects the refusal text when neither viewer holds anything printable. The image viewer wins
    ''' whenever its DataType is not null, then a visible mail viewer; otherwise a flag of "F" gets
    ''' the file message and every other flag the video message.
    ''' </summary>
    Public Sub EinDokumentDrucken(ByVal Document As Dokument)
        Try
            If frmArchiv.UcViewerNeu1.DataType <> ucViewerNeu.Source.null Then
                frmArchiv.UcViewerNeu1.Drucken()
            Else
                If frmArchiv.ucMailViewer.Visible Then
                    frmArchiv.ucMailViewer.PrintData("")

                Else
                    If Document.DokumentenFlag = "F" Then
                        MessageBox.Show("Datein können nicht ausgedruckt werden.", "SeldeLin")
                    Else
                        MessageBox.Show("Video-Datein können nicht ausgedruckt werden.", "SeldeLin")
                    End If
                End If
            End If
        Catch ex As Exception
            logger.Error(ex, "Fehler beim Drucken des angezeiten Dokuments über die Ausgabe.")
            MessageBox.Show("Es ist ein Fehler beim Drucken eines Dokuments aufgetrehten.")
        End Try
    End Sub

    ''' <summary>
    ''' Asks once for a printer and then prints each list entry in order. "F" and "B" entries are
    ''' skipped and their notices are collected, so the user sees them only after the loop, one box
    ''' each. DruckeEmailtext rethrows its errors, so a failing mail ends the whole loop in the
    ''' Catch below: later documents are not printed and the collected notices are not shown.
    ''' </summary>
    Public Sub MehrerDokumenteDrucken(ByVal DokumentenListe As List(Of Dokument))
        Try
            ' Cancelling the print dialog ends the run before any document is loaded or printed.
            If frmAusgabeNeu.PrintDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If
            Dim ausgewählter_Drucker As String = frmAusgabeNeu.PrintDialog1.PrinterSettings.PrinterName
            Dim Fehlermeldungen As New List(Of String)
            For Each Document In DokumentenListe
                If Document.DokumentenFlag = "F" Then
                    Fehlermeldungen.Add("Datein können nicht ausgedruckt werden. Die Datei:'" + Document.Stichwort + "' wurde übersprungen.")
                Else
                    If Document.DokumentenFlag = "B" Then
                        Fehlermeldungen.Add("Videodatein können nicht ausgedruckt werden. Das Video:'" + Document.Stichwort + "' wurde übersprungen.")
                    Else
                        If Document.DokumentenFlag = "E" Then
                            DruckeEmailtext(Document)
                        Else


                            ' Loads the document into frmArchiv.UcViewerNeu1 so the GdViewer calls
                            ' below act on it. The print name is then taken from the viewer's
                            ' Dokument, and every page from 1 to PageCount goes to the chosen
                            ' printer.
                            ArchivModul.ReadFromDatabaseNew(Document, False, Nothing)
                            frmArchiv.UcViewerNeu1.GdViewer1.PrintSetDocumentName(frmArchiv.UcViewerNeu1.Dokument.Stichwort)
                            frmArchiv.UcViewerNeu1.GdViewer1.PrintSetActivePrinter(ausgewählter_Drucker)
                            frmArchiv.UcViewerNeu1.GdViewer1.PrintSetFromToPage(1, frmArchiv.UcViewerNeu1.GdViewer1.PageCount)
                            frmArchiv.UcViewerNeu1.GdViewer1.Print(CType(1, GdPicture12.PrintSizeOption))
                        End If
                    End If
                End If
            Next
            If Fehlermeldungen.Count > 0 Then
                For Fehlerindex = 0 To Fehlermeldungen.Count - 1
                    MessageBox.Show(Fehlermeldungen.ElementAt(Fehlerindex))
                Next
            End If

        Catch ex As Exception
            logger.Error(ex, "Fehler beim Drucken mehrer Dokumente über die Ausgabe im Archiv-Modul.")
            MessageBox.Show("Es ist ein Fehler beim Drucken mehrer Dokumente aufgetrehten.")
        End Try
    End Sub

    ''' <summary>
    ''' Writes one document into Exportfolder\DatenExport (files into Exportfolder\DateiExport) and
    ''' adds each produced path to frmeMailSend.lstAttachments. FileNr prefixes every name so
    ''' several documents in one run do not collide. With FileNr 3 and Stichwort "Brief", the "E"
    ''' branch writes "...\DatenExport\3_Brief.eml" and "...\DatenExport\3_" plus each attachment
    ''' name.
    ''' </summary>
    Public Sub CreatEmailExport(ByVal Exportfolder As String, ByVal Document As Dokument, Optional ByVal FileNr As Integer = 0)
        Try
            Dim TempExportFolder
            Dim Filepfad As String = ""
            ' Must run first: the "E" branch reads the message from frmArchiv.ucMailViewer.Email,
            ' and the other branch saves from the image viewer. ZipFileToFolder reads the fixed
            ' zipfile.zip in Tempverzeichnis rather than anything taken from Document.
            ArchivModul.ReadFromDatabaseNew(Document, False, Nothing)
            'ist es eine Datei
            If Document.DokumentenFlag = "F" Then
                TempExportFolder = Exportfolder + "\DateiExport\" + FileNr.ToString + "_" + Document.Stichwort
                Filepfad = ZipFileToFolder(Exportfolder, TempExportFolder)
                frmeMailSend.lstAttachments.Items.Add(Filepfad)
            Else
                'ist es eine Eemaildatei
                If Document.DokumentenFlag = "E" Then

                    TempExportFolder = Exportfolder + "\DatenExport\"

                    Dim mail As MimeKit.MimeMessage = frmArchiv.ucMailViewer.Email

                    ' Cast throws if an attachment is not a MimePart. The Catch below then reports
                    ' the whole document as not exportable.
                    Dim attachment As List(Of MimeKit.MimePart) = mail.Attachments.Cast(Of MimeKit.MimePart)().ToList()
                    If Not Directory.Exists(TempExportFolder) Then
                        Directory.CreateDirectory(TempExportFolder)
                    End If
                    ' Special characters are replaced before Stichwort becomes part of a file
                    ' name, so the subject cannot add path separators or characters that Windows
                    ' file names reject.
                    Dim EMailDaten As String = EntferneSonderzeichen(Document.Stichwort)

                    mail.WriteTo(TempExportFolder & FileNr & "_" & EMailDaten & ".eml")

                    frmeMailSend.lstAttachments.Items.Add(TempExportFolder & FileNr & "_" & EMailDaten & ".eml")

                    For iAttachment = 0 To attachment.Count - 1
                        ' Attachment files use the same FileNr prefix as the .eml file. Two
                        ' attachments with the same name overwrite each other, because
                        ' FileMode.Create replaces an existing file.
                        Dim Anhangname As String = AnhangDateiname(attachment(iAttachment))
                        Dim fs As New FileStream(TempExportFolder & FileNr & "_" & Anhangname, FileMode.Create)
                        attachment(iAttachment).Content.DecodeTo(fs)
                        fs.Close()
                        frmeMailSend.lstAttachments.Items.Add(TempExportFolder & FileNr & "_" & Anhangname)
                    Next
                Else

                    If Document.DokumentenFlag = "B" Then
                        MessageBox.Show("Video-Datein können nicht auf einen Datenträger ausgegeben werden.", "SeldeLin")
                    Else
                        TempExportFolder = Exportfolder + "\DatenExport\"
                        Filepfad = DocumentFromViewerToFile(Document, TempExportFolder, FileNr)
                        frmeMailSend.lstAttachments.Items.Add(Filepfad)
                    End If
                End If
            End If
        Catch ex As Exception
            logger.Error(ex, "Ein Fehler ist aufgetrehten beim Ausgeben des Dokuments auf einen Datenträger.")
            MessageBox.Show("Das Dokument: " + Document.Stichwort + " kann nicht auf den Datenträger Exportiert werden.")
        End Try

    End Sub

    ''' <summary>
    ''' Extracts every entry of Tempverzeichnis\zipfile.zip into TempExportFolder, overwriting
    ''' silently, and creates Exportfolder first if it is missing. The returned path is that of the
    ''' last extracted entry, so for a multi-entry archive only one path reaches the caller. Errors
    ''' other than a wrong password are logged, and the path reached so far is returned, possibly
    ''' empty.
    ''' </summary>
    Private Function ZipFileToFolder(ByVal Exportfolder As String, ByVal TempExportFolder As Object) As String

        Dim ZipFilepfad As String = ""
        If Not Directory.Exists(Exportfolder) Then
            Directory.CreateDirectory(Exportfolder)
        End If

        Try
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Tempverzeichnis + "zipfile.zip")
                For Each zipinhalt As Ionic.Zip.ZipEntry In zip
                    zipinhalt.Extract(TempExportFolder, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                    ZipFilepfad = TempExportFolder & "\" & zipinhalt.FileName
                Next
            End Using
            Return ZipFilepfad
        Catch ex As Ionic.Zip.BadPasswordException
            frmeMailSend.lstAttachments.Items.Clear()
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Tempverzeichnis + "zipfile.zip")
                For Each zipinhalt As Ionic.Zip.ZipEntry In zip
                    zip.Password = "<ZIP_PASSWORD>"
                    zipinhalt.Extract(frmAusgabeNeu.FolderBrowser.SelectedPath + "\DateiExport", Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                    ZipFilepfad = TempExportFolder & "\" & zipinhalt.FileName
                Next
            End Using

            Return ZipFilepfad

        Catch ex As Exception
            logger.Error(ex, "Fehler beim Entpacken der gezipen Datein aus dem Archiv.")
            Return ZipFilepfad
        End Try

    End Function


    ''' <summary>
    ''' Schreibt ein Document aus dem Viewer des Archivs als Datei 
    ''' in einen angegeben Ordner.
    ''' </summary>
    ''' <param name="Document"></param>
    ''' <param name="TempExportfolder">Zielordner der Datei</param>
    ''' <param name="FileNr">Nummer, um eindeutige Datei Namen zu bekommen.</param>
    ''' <returns>Gibt den Pfad als String zurück</returns>
    Private Function DocumentFromViewerToFile(ByVal Document As Dokument, ByVal TempExportfolder As String, ByVal FileNr As Integer) As String
        Dim FilePath As String = ""
        Try

            If Not Directory.Exists(TempExportfolder) Then
                Directory.CreateDirectory(TempExportfolder)
            End If
            Dim DocumentName As String = EntferneSonderzeichen(Document.Stichwort)
            Dim dieserDokumentImViewer As Boolean = False

            Using stream As New SeldeLin.Common.MemoryBlockStream
                ' The stored document is copied into a memory stream first, because
                ' GetDocumentFormat inspects the content to decide which extension and which write
                ' path apply.
                ArchivModul.LoadDocumentFromDatabase(Document, False, Nothing).CopyTo(stream)

                Dim format As GdPicture12.DocumentFormat = GdPicture12.GdPictureDocumentUtilities.GetDocumentFormat(stream)
                Select Case format
                    Case GdPicture12.DocumentFormat.DocumentFormatJPEG
                        FilePath = TempExportfolder + FileNr.ToString + "_" + DocumentName + ".jpeg"
                    Case CType(1000, GdPicture12.DocumentFormat)
                    Case GdPicture12.DocumentFormat.DocumentFormatTIFF
                        FilePath = TempExportfolder + FileNr.ToString + "_" + DocumentName + ".tif"
                    Case GdPicture12.DocumentFormat.DocumentFormatBMP
                        FilePath = TempExportfolder + FileNr.ToString + "_" + DocumentName + ".bmp"
                    Case GdPicture12.DocumentFormat.DocumentFormatPNG
                        FilePath = TempExportfolder + FileNr.ToString + "_" + DocumentName + ".png"
                    Case Else
                        FilePath = TempExportfolder + FileNr.ToString + "_" + DocumentName + ".pdf"
                        frmArchiv.UcViewerNeu1.GdViewer1.SaveDocumentToPDF(FilePath)
                        dieserDokumentImViewer = True
                End Select
                ' Only the image formats reach this point; in the PDF case the viewer has already
                ' written the file.
                If Not dieserDokumentImViewer Then
                    Dim fs_pdf As New FileStream(FilePath, FileMode.Create)
                    stream.CopyTo(fs_pdf)
                    fs_pdf.Close()
                End If
            End Using

            Return FilePath


        Catch ex As Exception
            logger.Error(ex, "Es ist ein Fehler beim Auslesen oder Schreiben eines Dokuments in den Ordner(" + FilePath + ")")
            Return FilePath
        End Try

    End Function

    ''' <summary>
    ''' Turns each listed character into a space so a Stichwort can be used as a file name. Spaces
    ''' are not removed, so "Brief: A/B.pdf" becomes "Brief  A B pdf", with the former colon leaving
    ''' a double space. A Nothing input throws on the first Replace; that is logged, and Nothing is
    ''' returned.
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
            logger.Error(ex, "Es ist ein Fehler beim Entfernen von Sonderzeichen im Text: " + Text + "aufgetrehten.")
        End Try
        Return Text
    End Function
    Private Function getFileInfo(ByVal Path As String) As System.IO.FileInfo
        Return My.Computer.FileSystem.GetFileInfo(Path)

    End Function
    ''' <summary>
    ''' Path.GetFileName drops any directory part of the declared attachment name, so "..\x.pdf"
    ''' becomes "x.pdf" and the file stays inside the export folder. An attachment without a
    ''' Content-Disposition throws here, and the caller's Catch handles it.
    ''' </summary>
    Private Function AnhangDateiname(ByVal Anhang As MimeKit.MimePart) As String
        Return Path.GetFileName(Anhang.ContentDisposition.FileName)
    End Function
    ''' <summary>
    ''' Parses the stored MIME message from the database rather than from the viewer, shows its body
    ''' in the mail viewer's WebBrowser and prints it. Unlike the other routines it rethrows after
    ''' logging, so the caller decides how to react.
    ''' </summary>
    Public Sub DruckeEmailtext(ByVal Document As Dokument)
        Try
            If Document.DokumentenFlag = "E" Then
                Using ms As System.IO.Stream = ArchivModul.LoadDocumentFromDatabase(Document, False, Nothing)
                    ' The stream is rewound because MimeMessage.Load parses from the current
                    ' position.
                    ms.Position = 0
                    Dim mime As MimeKit.MimeMessage = MimeKit.MimeMessage.Load(ms)
                    ' In VB, comparing Nothing with "" gives True, so a message without an HTML
                    ' part also falls back to TextBody.
                    If mime.HtmlBody <> "" Then
                        frmArchiv.ucMailViewer.WebBrowser.DocumentText = mime.HtmlBody
                    Else
                        frmArchiv.ucMailViewer.WebBrowser.DocumentText = mime.TextBody
                    End If
                    frmArchiv.ucMailViewer.WebBrowser.Print()
                End Using
            Else
                MessageBox.Show("E-Mail: " + Document.Stichwort + " kann nicht ausgedruckt werden.", "SeldeLin")
            End If

        Catch ex As Exception
            logger.Error(ex, "E-Mail: " + Document.Stichwort + " kann nicht ausgedruckt werden.")
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Returns False only when a file is over the limit and the user answers No; smaller files and
    ''' a Yes answer both give True. The size is truncated twice by integer division, so 11,000,000
    ''' bytes give 11,000,000 \ 1024 = 10,742, then \ 1024 = 10 MB, which is not over the limit.
    ''' 12,000,000 bytes give 11 MB and bring up the prompt.
    ''' </summary>
    Public Function FileBiggerThenTenMB(ByVal DataPath As String) As Boolean
        Dim DateiGrößeMb As Integer = (getFileInfo(DataPath).Length) \ 1024 \ 1024
        If DateiGrößeMb > 10 Then
            Dim Name As String = getFileInfo(DataPath).Name
            If MessageBox.Show("Die Ausgewählte Datei(" + Name + ".pdf) ist größer als 10 Mb(" + DateiGrößeMb.ToString + " Mb)." + vbCrLf + vbCrLf + "Im Normalfall können Dateien, die größer als 10 Mb sind, nicht per E-Mail versand werden. Wir möchten Sie daher darauf hinweisen, dass es auf Grund der Dateigröße zu Fehlern kommen kann." + vbCrLf + vbCrLf + "Möchten Sie dennoch fortfahren? ", "Achtung", MessageBoxButtons.YesNo) = DialogResult.No Then
                Return False
            End If
        End If
        Return True
    End Function
    'Macht einen Exportd er Datei
    Public Sub CreatFileExport(ByVal Document As Dokument, ByVal Exportfolder As String, Optional ByVal FileNr As Integer = 0)

        Try

            ArchivModul.ReadFromDatabaseNew(Document, False, Nothing)
            Dim TempExportFolder
            'ist es eine Datei
            If Document.DokumentenFlag = "F" Then
                TempExportFolder = Exportfolder + FileNr.ToString + "_" + Document.Stichwort
                ZipFileToFolder(Exportfolder, TempExportFolder)
            Else
                'ist es eine Eemaildatei
                If Document.DokumentenFlag = "E" Then

                    TempExportFolder = Exportfolder
                    ' As in CreatEmailExport, the message comes from the mail viewer filled by
                    ' ReadFromDatabaseNew above. This branch does not create the folder, so
                    ' Exportfolder must already exist.
                    Dim mail As MimeKit.MimeMessage = frmArchiv.ucMailViewer.Email
                    Dim attachment As List(Of MimeKit.MimePart) = mail.Attachments.Cast(Of MimeKit.MimePart)().ToList()

                    Dim EMailDaten As String = EntferneSonderzeichen(Document.Stichwort)
                    mail.WriteTo(TempExportFolder & FileNr & "_" & EMailDaten & ".eml")
                    For iAttachment = 0 To attachment.Count - 1
                        Dim fs As New FileStream(TempExportFolder & FileNr & "_" & AnhangDateiname(attachment(iAttachment)), FileMode.Create)
                        attachment(iAttachment).Content.DecodeTo(fs)
                        fs.Close()
                    Next
                Else
                    If Document.DokumentenFlag = "B" Then
                        MessageBox.Show("Video-Datein können nicht per E-mail versendet werden.", "SeldeLin")
                    Else
                        DocumentFromViewerToFile(Document, Exportfolder, FileNr)

                    End If
                End If
            End If
        Catch ex As Exception
            logger.Error(ex, "Ein Fehler ist aufgetrehten beim Ausgeben des Dokuments in den Ordner: " + Exportfolder + ".")
            MessageBox.Show("Das Dokument: " + Document.Stichwort + " kann nicht als datei in den Ordner: " + Exportfolder + " exportiert werden.")
        End Try
    End Sub

    ''' <summary>
    ''' Same routing and file layout as CreatEmailExport, under Exportfolder\DatenExport. Each
    ''' produced file is handed to frmCDBrennen: its short name goes into ListBox1 for display, and
    ''' its full path is passed to AddFile.
    ''' </summary>
    Public Sub CreateBurnExport(ByVal Exportfolder As String, ByVal Document As Dokument, Optional ByVal FileNr As Integer = 0)
        Try
            Dim TempExportFolder
            Dim Filepfad As String = ""
            ArchivModul.ReadFromDatabaseNew(Document, False, Nothing)
            'ist es eine Datei
            If Document.DokumentenFlag = "F" Then
                TempExportFolder = Exportfolder + "\DatenExport\" + FileNr.ToString + "_" + Document.Stichwort
                Filepfad = ZipFileToFolder(Exportfolder, TempExportFolder)
                ' The displayed entry is the prefixed Stichwort, while AddFile gets the path of
                ' the last extracted zip entry returned by ZipFileToFolder.
                frmCDBrennen.ListBox1.Items.Add(FileNr.ToString + "_" + Document.Stichwort)
                frmCDBrennen.AddFile(Filepfad)
            Else
                'ist es eine Eemaildatei
                If Document.DokumentenFlag = "E" Then

                    TempExportFolder = Exportfolder + "\DatenExport\"

                    Dim mail As MimeKit.MimeMessage = frmArchiv.ucMailViewer.Email

                    Dim attachment As List(Of MimeKit.MimePart) = mail.Attachments.Cast(Of MimeKit.MimePart)().ToList()
                    If Not Directory.Exists(TempExportFolder) Then
                        Directory.CreateDirectory(TempExportFolder)
                    End If
                    Dim EMailDaten As String = EntferneSonderzeichen(Document.Stichwort)

                    mail.WriteTo(TempExportFolder & FileNr & "_" & EMailDaten & ".eml")

                    frmCDBrennen.ListBox1.Items.Add(FileNr.ToString + "_" + EMailDaten + ".eml")
                    frmCDBrennen.AddFile(TempExportFolder & FileNr & "_" & EMailDaten & ".eml")

                    ' Each decoded attachment is listed and added to the burn list right after it
                    ' is written, next to the .eml it belongs to.
                    For iAttachment = 0 To attachment.Count - 1
                        Dim Anhangname As String = AnhangDateiname(attachment(iAttachment))
                        Dim fs As New FileStream(TempExportFolder & FileNr & "_" & Anhangname, FileMode.Create)
                        attachment(iAttachment).Content.DecodeTo(fs)
                        fs.Close()
                        frmCDBrennen.ListBox1.Items.Add(FileNr.ToString + "_" + Anhangname)
                        frmCDBrennen.AddFile(TempExportFolder & FileNr & "_" & Anhangname)
                    Next
                Else
                    If Document.DokumentenFlag = "B" Then
                        MessageBox.Show("Video-Datein können nicht per E-mail versendet werden.", "SeldeLin")
                    Else
                        TempExportFolder = Exportfolder + "\DatenExport\"
                        Filepfad = DocumentFromViewerToFile(Document, TempExportFolder, FileNr)
                        ' The list shows the prefixed Stichwort without an extension, while
                        ' AddFile receives the full path that DocumentFromViewerToFile returned.
                        frmCDBrennen.ListBox1.Items.Add(FileNr.ToString + "_" + Document.Stichwort)
                        frmCDBrennen.AddFile(Filepfad)
                    End If
                End If
            End If
        Catch ex As Exception
            logger.Error(ex, "Ein Fehler ist aufgetrehten ´beim Ausgeben des Dokuments als E-Mailanhang.")
            MessageBox.Show("Das Dokument: " + Document.Stichwort + " kann nicht als E-Mail Anhang exportiert werden.")
        End Try

    End Sub

End Module
