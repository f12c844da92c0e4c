' Archives the image shown in frmImage and loads template thumbnails from the client's Vorlagen
' table. ArchiviereImage drives the archive path: it collects signature data and checked mailboxes
' from the form, saves the viewer image into a memory stream, and encrypts it. It then gets new
' file numbers, saves to the database, and writes a GDT file and mailbox entries. The helper
' methods log through the shared NLog logger and rethrow, so the top-level callers show frmError.
' LadeVorlagen clears the thumbnail control and then fills it through ReadImageFromDataBase, which
' hands non-raster data to PdfToThumb.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports SeldeLin.Common

Module ImageModule

    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()
    Public Sub ArchiviereImage()
        Dim Image As Dokument
        Dim Postfachliste As List(Of String)
        Dim Datei_Ausgebender As Integer
        Dim DateiNummerDocument As Integer
        Dim DateiNummer As Integer
        Using MysqlConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            MysqlConn.Open()
            Dim MysqlCmd As New MySqlCommand
            Image = New Dokument
            Postfachliste = New List(Of String)
            frmWork.Show()
            frmWork.txtWork.Text = "Archivierung wird durchgeführt..."
            frmWork.pb.Visible = False
            frmWork.Refresh()
            ' Lets the work form paint before the long archiving steps block the UI thread.
            Application.DoEvents()
            Try
                ' Must run first: the signature loaded into Image is later used by FotoEncryption
                ' and SchreibeSignaturDataAsString.
                LeseDokumentation(Image)
                PostfachlisteImageModulErmitteln(Postfachliste)
                Using imagestream As New MemoryBlockStream()
                    ImageToStream(imagestream)
                    Dim EncryptByteArray As Byte()
                    EncryptByteArray = FotoEncryption(Image, imagestream)
                    Dim SignaturJSON As String = Image.SchreibeSignaturDataAsString
                    ' The three number variables are still zero here and are only used by the
                    ' save, GDT and mailbox steps after this call.
                    HoleNeueDateiNummer(Datei_Ausgebender, DateiNummer, DateiNummerDocument, Image, MysqlConn)
                    SaveFotoToDatabase(Image, EncryptByteArray, DateiNummerDocument, Datei_Ausgebender, DateiNummer, MysqlCmd, MysqlConn, SignaturJSON)
                    GDTSchnittstelle.GDT_Schreiben(Image, CStr(Datei_Ausgebender))                                  '' Die Daten des Dokument mit den Einstellungen in eine Datei mit GDT-Format schreiben
                    FotoModul.PostfachEinträgeSchreiben(Postfachliste, Image, MysqlConn, MysqlCmd, Datei_Ausgebender) '' Schreibe in die Postfächer zugeteiltes Dokument in die Datenbank
                End Using
                frmWork.Close()
                Application.DoEvents()
                frmStateOK.Show()
            Catch ex As Exception
                frmWork.Close()
                Application.DoEvents()
                ' Hiding the form first avoids the exception WinForms throws when ShowDialog is
                ' called on a form that is already visible.
                frmError.Visible = False
                frmError.txtFehler.Text = ex.ToString
                frmError.txtException.Text = "Archivierung im Foto-Modul"
                frmError.ShowDialog()
            End Try
        End Using
    End Sub

    Public Sub LeseDokumentation(ByRef Image As Dokument)
        Try
            Dim Signatur As New defSignaturAsClass
            With Signatur
                .Computername = My.Computer.Name
                ' CDate throws on text that is not a date; the error is logged here and reaches
                ' the dialog in ArchiviereImage.
                .Datum = Format(CDate(frmImage.ucDokumentation1.txtDatum.Text), "dd.MM.yyy")
                .Flag = "I"
                .KontaktName = frmImage.ucPatientenkontakt1.txtName.Text
                .KontaktNr = frmImage.ucPatientenkontakt1.txtKdNr.Text
                .KontaktOrt = frmImage.ucPatientenkontakt1.txtOrt.Text
                .KontaktPLZ = frmImage.ucPatientenkontakt1.txtPLZ.Text
                .KontaktStrasse = frmImage.ucPatientenkontakt1.txtStrasse.Text
                .Mandant = frmImage.ucPatientenkontakt1.txtMandant.Text
                .Notiz = frmImage.ucDokumentation1.txtNotiz.Text
                .Stichwort = frmImage.ucDokumentation1.cboStichwort.Text
                ' LoginBenutzer holds the user ID at index 0 and the user name at index 1.
                .UserID = LoginBenutzer(0)
                .UserName = LoginBenutzer(1)
                .Zeit = CStr(TimeOfDay)
                .Rechte = frmImage.ucPatientenkontakt1.cboPrivatRechte.Text
                .Archiv = frmImage.ucPatientenkontakt1.cboPrivatArchiv.Text
                .Kategorie = frmImage.ucPatientenkontakt1.cboPrivatKategorie.Text
            End With
            Image.LadeSignatur(Signatur)
        Catch ex As Exception
            logger.Error(ex, "ImageModule.LeseDokumentation")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends to the list it is given and does not clear it; ArchiviereImage passes a fresh list.
    ''' </summary>
    Public Sub PostfachlisteImageModulErmitteln(ByRef Postfachliste As List(Of String))
        Try
            Dim Eintraege As Integer = frmImage.ucDokumentation1.cboPostfach.CheckedItems.Count
            For i = 0 To frmImage.ucDokumentation1.cboPostfach.CheckedItems.Count - 1
                Postfachliste.Add(CStr(frmImage.ucDokumentation1.cboPostfach.CheckedItems(i)))
            Next
        Catch ex As Exception
            logger.Error(ex, "ImageModul.PostfachlisteImageModulErmitteln")
            Throw
        End Try
    End Sub

    Public Sub ImageToStream(ByVal ImageStream As Stream)
        Try
            Dim Image As New GdPicture12.GdPictureImaging
            Dim fmt As Integer = 97
            ' Annotations are burned into the page before saving, so the stored stream contains
            ' them.
            frmImage.UcViewerNeu1.GdViewer1.BurnAnnotationsToPage(False)
            Image.SaveAsStream(frmImage.UcViewerNeu1._currentImage, ImageStream, 7, fmt)
        Catch ex As Exception
            logger.Error(ex, "ImageModul.ImageToStream")
            Throw
        End Try
    End Sub

    Public Sub LadeVorlagen()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Both the ID list and the displayed items are cleared, so reloading does not
            ' duplicate templates.
            frmImage.ucThumb1.GdpIdImageListe.Clear()
            Using mysqlConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                frmImage.ucThumb1.thumb.ClearAllItems()
                mysqlConn.Open()
                ReadImageFromDataBase(mysqlConn)
            End Using
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' The cursor is reset on both paths so a failed load does not leave the wait cursor
            ' showing.
            Cursor.Current = Cursors.Default
            frmError.Visible = False
            frmError.txtFehler.Text = ex.ToString
            frmError.txtException.Text = "Vorlagen können nicht geladen werden!"
            frmError.ShowDialog()
        End Try
    End Sub

    Public Function ReadImageFromDataBase(ByVal MysqlConn As MySqlConnection) As Boolean
        Try
            Dim Image As New GdPicture12.GdPictureImaging
            Dim GdpImage As Integer
            Dim MysqlCmd As MySqlCommand = MysqlConn.CreateCommand
            ' Backticks in the client name are doubled to keep the schema identifier quoted; for
            ' example, a`b becomes `seldelin_a``b`.
            MysqlCmd.CommandText = "SELECT Name, File_Size, File FROM `seldelin_" & Replace(dbMandant, "`", "``") & "`.Vorlagen"
            Dim datareader As MySqlDataReader = MysqlCmd.ExecuteReader
            Dim FileSize As UInt32
            ' The first row is read before HasRows is checked, so an empty table exits early and
            ' returns False.
            datareader.Read()
            If datareader.HasRows = False Then
                datareader.Close()
                Exit Function
            End If
            Dim rowsize As Integer = 0
            FileSize = datareader.GetInt32("File_Size")
            ' VB array bounds are upper indexes, so the array holds FileSize+1 bytes, and GetBytes
            ' fills the first FileSize of them.
            Dim filedata(FileSize) As Byte
            datareader.GetBytes(datareader.GetOrdinal("File"), 0, filedata, 0, FileSize) 'Bild aus der Datenbank in das Bytearray filedata schreiben
            GdpImage = Image.CreateGdPictureImageFromByteArray(filedata) 'Das Bild in das Bytearray filedata in ein Gdpictureimage Format konvertieren
            ' When GdPicture cannot decode the bytes as a raster image, they are treated as a PDF
            ' and rendered page by page.
            If Image.GetStat <> GdPicture12.GdPictureStatus.OK Then
                PdfToThumb(filedata)
            Else
                frmImage.ucThumb1.GdpImageHinzufügen(GdpImage)
                ' The name goes to the last item, index ItemCount-1, which assumes
                ' GdpImageHinzufügen appends at the end.
                frmImage.ucThumb1.thumb.SetItemText(frmImage.ucThumb1.thumb.ItemCount - 1, datareader.GetString("Name")) 'Name Auslesen und Zuschreiben
            End If
            rowsize += 1
            ' Each later row is handled like the first, with ReDim allocating a new buffer sized
            ' to that row's File_Size.
            While datareader.Read
                FileSize = datareader.GetInt32("File_Size")
                ReDim filedata(FileSize)
                datareader.GetBytes(datareader.GetOrdinal("File"), 0, filedata, 0, FileSize) 'Bild aus der Datenbank in das Bytearray filedata schreiben
                GdpImage = Image.CreateGdPictureImageFromByteArray(filedata) 'Das Bild in das Bytearray filedata in ein Gdpictureimage Format konvertieren
                If Image.GetStat <> GdPicture12.GdPictureStatus.OK Then
                    PdfToThumb(filedata)
                Else
                    frmImage.ucThumb1.GdpImageHinzufügen(GdpImage)
                    frmImage.ucThumb1.thumb.SetItemText(frmImage.ucThumb1.thumb.ItemCount - 1, datareader.GetString("Name")) 'Name Auslesen und Zuschreiben
                End If
            End While
        Catch ex As Exception
            logger.Error(ex, "ImageModul.ReadImageFromDataBase")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one thumbnail per PDF page, with no name text, unlike the raster path in
    ''' ReadImageFromDataBase.
    ''' </summary>
    Public Sub PdfToThumb(ByVal PdfArray As Byte())
        Try
            Dim Pdf As New GdPicture12.GdPicturePDF
            Using mbs As New MemoryBlockStream(PdfArray)
                Pdf.LoadFromStream(mbs)
                Dim GdpImage As Integer
                ' GdPicture PDF pages are numbered from 1, so the loop runs from 1 to
                ' GetPageCount.
                For page As Integer = 1 To Pdf.GetPageCount
                    Pdf.SelectPage(page)
                    ' Each rendered page is a new GdPicture image ID that the thumbnail control
                    ' keeps after the stream is disposed.
                    GdpImage = Pdf.RenderPageToGdPictureImage(100, False)
                    frmImage.ucThumb1.GdpImageHinzufügen(GdpImage)
                Next
            End Using
        Catch ex As Exception
            logger.Error(ex, "ImageModul.PdfToThumb")
            Throw
        End Try
    End Sub

End Module
