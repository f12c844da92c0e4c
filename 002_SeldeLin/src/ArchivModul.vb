Imports SeldeLin.Common

Module ArchivModul
	''' <summary>
	''' Logger
	''' </summary>
	Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

	''' <summary>
	''' Laden des angeforderten Dokuments aus der Datenbank.
	''' Die Ansicht wird auf Dokument umgestellt.
	''' </summary>
	''' <param name="Document"></param>
	''' <param name="AusTresor"></param>
	''' <param name="MailRead"></param>
	Public Sub ReadFromDatabaseNew(ByRef Document As Dokument, Optional ByVal AusTresor As Boolean = False, Optional ByVal MailRead As frmeMailRead = Nothing)
		Try
			' This must run before the flag branches. It writes the video temp file and sets
			' VideoVorhanden, which the "B" branch reads below.
			Dim Stream As System.IO.Stream = LoadDocumentFromDatabase(Document, AusTresor, MailRead)
			If Document.DokumentenFlag = "E" Then
				LoadEmailFromStreamToArchiv(Document, Stream)
				frmArchiv.UcViewerNeu1.NurWerkzeugExportundSonstigesAnzeigen()
			ElseIf Document.DokumentenFlag = "F" Then
				' The "F" branch does not use the decoded stream. loadFileFromDatabase reads
				' BinFile again and writes it unchanged to zipfile.zip.
				LoadFileView()
				loadFileFromDatabase(Document)
			ElseIf Document.DokumentenFlag = "B" Then
				If frmArchiv.ucViewer.VideoVorhanden = True Then
					loadVideoViewer()
					frmArchiv.ucViewer.SetRaster(modSQLReg.AnzeigeRasterArchiv_Video, Document.DokumentenFlag)
					frmArchiv.ucViewer.cmdVideo.Visible = True
				Else
					LoadDocumentViewer()
					frmArchiv.UcViewerNeu1.ZeigeDokumentAn(Stream)
					frmArchiv.UcViewerNeu1.Dokument = Document
					frmArchiv.UcViewerNeu1.AlleWerkzeugeAnzeigen()
				End If
			Else
				LoadDocumentViewer()
				frmArchiv.UcViewerNeu1.ZeigeDokumentAn(Stream)
				frmArchiv.UcViewerNeu1.Dokument = Document
				frmArchiv.UcViewerNeu1.AlleWerkzeugeAnzeigen()
			End If
		Catch ex As Exception
			' The error is logged and rethrown unchanged so the caller can react.
			logger.Error(ex, "Fehler beim lesen eines Dokuments aus der Datenbank.")
			Throw
		End Try
	End Sub
	''' <summary>
	''' Anstelle des Viewers, werden die Dateiinhalte (ZIP) mit der 
	''' Dateiinformation eingeblendet. Die enthaltenen Dateien sind uK als 
	''' Dokumente zu interpretieren, die beim Laden gesorgt werden.
	''' </summary>
	''' <param name="Document"></param>
	''' <remarks></remarks>
	Private Sub loadFileFromDatabase(ByVal Document As Dokument)
		Try
			frmArchiv.Dateiliste.Columns.Clear()
			frmArchiv.Dateiliste.Items.Clear()
			frmArchiv.Dateiliste.View = View.Details
			' The name column takes whatever width remains after subtracting 650, e.g. a 1000
			' pixel list gives it 350.
			frmArchiv.Dateiliste.Columns.Add("Dateiname", frmArchiv.Dateiliste.Width - 650, HorizontalAlignment.Center)
			frmArchiv.Dateiliste.Columns.Add("Größe", 100, HorizontalAlignment.Left)
			frmArchiv.Dateiliste.Columns.Add("Datum / Uhrzeit", 200, HorizontalAlignment.Left)
			frmArchiv.Dateiliste.Columns.Add("Dateityp", 300, HorizontalAlignment.Left)
			'Falls die Datei noch nicht gelöscht wurde, hier löschen
			If System.IO.File.Exists(Tempverzeichnis & "zipfile.zip") Then
				' OpenOrCreate below does not truncate, so an older, longer zipfile.zip would keep
				' its tail unless it is deleted first.
				System.IO.File.Delete(Tempverzeichnis & "zipfile.zip")
			End If
			'Verbindung öffnen
			Dim Datenbankbefehl As New MySql.Data.MySqlClient.MySqlCommand
			Using Verbindung As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
				Verbindung.Open()
				Datenbankbefehl.Connection = Verbindung
				If frmArchiv.ucPatientenkontakt.Tab.SelectedTabPage.Text = "Privatarchiv" Then
					Datenbankbefehl.CommandText = "SELECT BinFile, File_Size, SigData FROM seldelin_" & LoginBenutzer(4) & ".Disk" & Document.Disk & " USE INDEX (IdxFileNr, IdxSourceTable) WHERE `FileNr`=@FileNr AND `SourceTable`=10"
					Datenbankbefehl.Parameters.AddWithValue("@FileNr", Document.FileNr)
				Else
					Datenbankbefehl.CommandText = "SELECT BinFile, File_Size, SigData FROM seldelin_" & LoginBenutzer(4) & ".Disk" & Document.Disk & " USE INDEX (IdxFileNr, IdxSourceTable) WHERE `FileNr`=@FileNr AND `SourceTable`=@SourceTable"
					Datenbankbefehl.Parameters.AddWithValue("@FileNr", Document.FileNr)
					' The last character of the patient number matches the Mod 10 value used in
					' LoadDocumentFromDatabase.
					Datenbankbefehl.Parameters.AddWithValue("@SourceTable", Right(CurrentPatNr, 1))
				End If
				Dim DatenbankReader As MySql.Data.MySqlClient.MySqlDataReader = Datenbankbefehl.ExecuteReader
				DatenbankReader.Read()
				' HasRows is checked after Read. With no row, the list keeps only its column
				' headers and nothing is shown.
				If DatenbankReader.HasRows = False Then
					DatenbankReader.Close()
					Exit Sub
				End If
				Dim MyFileSize As UInt32 = DatenbankReader.GetInt32("File_Size")
				Dim MyData(CInt(MyFileSize)) As Byte
				DatenbankReader.GetBytes(DatenbankReader.GetOrdinal("BinFile"), 0, MyData, 0, CInt(MyFileSize))
				Dim fs As New System.IO.FileStream(Tempverzeichnis & "zipfile.zip", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
				fs.Write(MyData, 0, CInt(MyFileSize))
				'Datei-Stream schließen
				fs.Close()
				DatenbankReader.Close()
			End Using
			Dim lvItem As ListViewItem
			Using zipArchiv = Ionic.Zip.ZipFile.Read(Tempverzeichnis & "zipfile.zip")
				For Each e As Ionic.Zip.ZipEntry In zipArchiv
					lvItem = frmArchiv.Dateiliste.Items.Add(e.FileName)

					' KB is shown only when the MB value formats as "0,00", i.e. below 5,120
					' bytes: 4,096 bytes gives "4,00 KB". The comparison can only match when the
					' current culture uses a decimal comma.
					If Format(e.UncompressedSize / 1024 / 1024, "0.00") & " MB" = "0,00 MB" Then
						lvItem.SubItems.Add(Format(e.UncompressedSize / 1024, "0.00") & " KB")
					Else
						lvItem.SubItems.Add(Format(e.UncompressedSize / 1024 / 1024, "0.00") & " MB")
					End If
					e.LastModified.ToString()
					lvItem.SubItems.Add(e.LastModified.ToString())
					lvItem.SubItems.Add("")
				Next e
			End Using
			frmArchiv.MenuebandEnable(True)
		Catch ex As Exception
			logger.Error(ex, "Fehler beim Laden einer Datei aus der Datenbank.")
			frmArchiv.MenuebandEnable(False)
			Throw
		End Try
	End Sub
	''' <summary>
	''' Eigentliches Laden des Dokumentes. Kann auch gefahrlos als Funktion verwendet werden.
	''' Führt auch die Dekomprimierung der Daten durch.
	''' Bei Rückgabe "Nothing" ist ein Fehler aufgetreten.
	''' </summary>
	''' <param name="Document"></param>
	''' <param name="AusTresor"></param>
	''' <param name="MailRead"></param>
	Public Function LoadDocumentFromDatabase(ByRef Document As Dokument, Optional ByVal AusTresor As Boolean = False, Optional ByVal MailRead As frmeMailRead = Nothing) As System.IO.Stream
		Dim MyData() As Byte
		Dim MyStream As MemoryBlockStream
		Dim MyFileSize As UInt32
		Try
			' The SourceTable value is the last digit of the patient number, e.g. patient 12347
			' gives 7. The private archive uses 10 instead.
			Dim Diskbubble As Integer = Document.PatientZumDokument.PatientenNummer Mod 10
			'Kontrollieren und Auslesen der Datenbank.
			Dim DaNam As Integer = Document.FileNr

			Using SeldeLinDatenbank As MySql.Data.MySqlClient.MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
				SeldeLinDatenbank.Open()
				Dim Datenbankbefehl As New MySql.Data.MySqlClient.MySqlCommand
				Datenbankbefehl.Connection = SeldeLinDatenbank
				If Document.IsPrivatarchiv = True Then
					Diskbubble = 10
				End If
				Datenbankbefehl.CommandText = "SELECT BinFile, File_Size, CopyBinFile, CopyFile_Size, SigData, VideoFile, Video_File_Size FROM seldelin_" & dbMandant & ".Disk" & Document.Disk & " USE INDEX (IdxFileNr, IdxSourceTable) WHERE `FileNr`=@FileNr AND `SourceTable`=@SourceTable"
				Datenbankbefehl.Parameters.AddWithValue("@FileNr", Document.FileNr)
				Datenbankbefehl.Parameters.AddWithValue("@SourceTable", Diskbubble)

				Dim DatenbankReader As MySql.Data.MySqlClient.MySqlDataReader = Datenbankbefehl.ExecuteReader
				DatenbankReader.Read()

				If DatenbankReader.HasRows = False Then
					DatenbankReader.Close()
					MessageBox.Show("Dokument konnte nicht gefunden werden.")
					Return Nothing
				End If

				' Index 5 is VideoFile in the SELECT column order, so changing the column list
				' shifts this index.
				If DatenbankReader.IsDBNull(5) = False Then
					'Video vorhanden
					Try
						'Read the number of bytes in the jpeg column to a variable
						MyFileSize = DatenbankReader.GetInt32("Video_File_Size")
						'Read jpeg file in a buffer
						ReDim MyData(0 To CInt(MyFileSize) - 1)
						DatenbankReader.GetBytes(DatenbankReader.GetOrdinal("VideoFile"), 0, MyData, 0, CInt(MyFileSize))
						'eigentliche Videos auslagern --> Replacer
						If System.IO.Directory.Exists(Tempverzeichnis & "VideoFilme") = False Then
							'Temp/VideoFilme Anlegen
							System.IO.Directory.CreateDirectory(Tempverzeichnis & "VideoFilme")
						End If
						'Alte Datei löschen
						If System.IO.File.Exists(Tempverzeichnis & "VideoFilme\FilmArchiv.wmv") Then
							' The file is deleted first because OpenOrCreate does not truncate an
							' existing file.
							System.IO.File.Delete(Tempverzeichnis & "VideoFilme\FilmArchiv.wmv")
						End If
						'Open output stream and write it
						Dim fs As New System.IO.FileStream(Tempverzeichnis & "VideoFilme\FilmArchiv.wmv", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
						fs.Write(MyData, 0, CInt(MyFileSize))
						'Close the data stream object
						fs.Close()
						'SETZE:Daten schreiben done!
						frmArchiv.ucViewer.SetVideoVorhanden(True)
					Catch ex As Exception
						' A failed video write is not rethrown. It only clears VideoVorhanden, so
						' the "B" branch then falls back to the document viewer.
						frmArchiv.ucViewer.SetVideoVorhanden(False)
						'Videoformat nicht lesbar
					End Try
				End If
				'Signatur laden
				Document.LadeSignatur(SignaturReadFromDatabase(DatenbankReader.GetString("SigData")))
				' FileNr is restored from the value captured before the query if it reads as
				' empty.
				If Document.FileNr = Nothing Then
					Document.FileNr = DaNam
				End If
				' Comparing an Integer with Nothing compares it with 0, so a zero CopyFile_Size
				' selects the original. AusTresor also forces the original. IsOriginalDokument
				' records which of the two was read.
				If DatenbankReader.GetInt32("CopyFile_Size") = Nothing Or AusTresor = True Then
					'Kopie, bzw Komprimierung ist nicht vorhanden, benutze Originaldatei

					'Read the number of bytes in the jpeg column to a variable
					MyFileSize = DatenbankReader.GetInt32("File_Size")
					'Read jpeg file in a buffer
					ReDim MyData(0 To CInt(MyFileSize) - 1)
					DatenbankReader.GetBytes(DatenbankReader.GetOrdinal("BinFile"), 0, MyData, 0, CInt(MyFileSize))
					Document.IsOriginalDokument = True
				Else
					'Read the number of bytes in the jpeg column to a variable
					MyFileSize = DatenbankReader.GetInt32("CopyFile_Size")
					'Read jpeg file in a buffer
					ReDim MyData(0 To CInt(MyFileSize) - 1)
					DatenbankReader.GetBytes(DatenbankReader.GetOrdinal("CopyBinFile"), 0, MyData, 0, CInt(MyFileSize))
					Document.IsOriginalDokument = False
				End If
				' E-mails are stored encrypted and compressed, so they are decrypted first and
				' then decompressed. All other types are only decrypted.
				If Document.DokumentenFlag = "E" Then
					'Dekomprimieren
					Dim ComStream As New IO.MemoryStream(DeCryptArrayToByte((MyData)))
					Dim decomp As Byte() = DecompressByteToByte(ComStream.ToArray)
					If IsNothing(decomp) Then
						'Fehler bei der Dekomprimierung
						MessageBox.Show("Fehler bei Dekomprimierung")
						' Nothing is returned after the message when decompression yields no data.
						Return Nothing
					Else
						MyStream = New MemoryBlockStream(decomp)
						ComStream.Flush()
					End If
				Else
					MyStream = New MemoryBlockStream(DeCryptArrayToByte((MyData)))
				End If

				'Sicherheitscheck
				If SignaturFromDatabase.SHA256Unverschlüsselt = System.BitConverter.ToString(yCrypt_new.ComputeHash(MyStream.ToArray)).Replace("-", "") Then
					' The hash is taken over the decrypted (and for e-mails decompressed) bytes as
					' uppercase hex without dashes. The flag is only set on a match; otherwise the
					' stream is still returned.
					SignaturFromDatabase.Check_SHA256Unverschlüsselt = True
				End If
			End Using
			Return MyStream
		Catch ex As Exception
			logger.Error(ex, "Fehler beim laden eines Dokuments aus der Datenbank. ")
			Throw
		End Try
	End Function

	''' <summary>
	''' Metode um den Dateiversicht anzuzeigen
	''' </summary>
	Public Sub LoadFileView()
		Try
			frmArchiv.Panel1.Visible = True
			frmArchiv.ucViewer.Visible = False
			frmArchiv.UcViewerNeu1.Visible = False
			frmArchiv.pnlEMail.Visible = False

		Catch ex As Exception
			logger.Error(ex, "Fehler bei der Erstellung der Ansicht für Dateien.")
			Throw
		End Try
	End Sub

	''' <summary>
	''' Metode um den den E-Mail-Betrachter zu laden
	''' </summary>
	Public Sub LoadEmailView()
		Try
			frmArchiv.Panel1.Visible = False
			frmArchiv.ucViewer.Visible = False
			frmArchiv.UcViewerNeu1.Visible = False
			frmArchiv.pnlEMail.Visible = True
		Catch ex As Exception
			logger.Error(ex, "Fehler bei der Erstellung der Ansicht für E-Mails.")
			Throw
		End Try
	End Sub

	''' <summary>
	''' Methode zum anzeigen des Dokumentbetrachters
	''' </summary>
	Public Sub LoadDocumentViewer()
		Try
			frmArchiv.Panel1.Visible = False
			frmArchiv.ucViewer.Visible = False
			frmArchiv.UcViewerNeu1.Visible = True
			frmArchiv.pnlEMail.Visible = False
		Catch ex As Exception
			logger.Error(ex, "Fehler bei der Erstellung der Ansicht für Dokumente.")
			Throw
		End Try

	End Sub

	''' <summary>
	''' Methode zum Laden der Videoanzeige
	''' </summary>
	Public Sub loadVideoViewer()
		Try
			frmArchiv.pnlEMail.Visible = False
			frmArchiv.UcViewerNeu1.Visible = False
			frmArchiv.Panel1.Visible = False
			frmArchiv.ucViewer.Visible = True
			frmArchiv.ucViewer.navBar.Visible = False
			frmArchiv.ucViewer.rasterBar.Visible = False
			frmArchiv.ucViewer.VideoBar.Visible = True
			frmArchiv.ucViewer.FlowPanel.Visible = False
			frmArchiv.ucViewer.vcx.Visible = True
			frmArchiv.ucViewer.vcx.PlayerOpen(Tempverzeichnis & "VideoFilme\FilmArchiv.wmv")
			frmArchiv.ucViewer.TrackBar1.Minimum = 0
			' The track bar counts in 100 ms steps, e.g. a 65,000 ms video gives a maximum of 650.
			frmArchiv.ucViewer.TrackBar1.Maximum = frmArchiv.ucViewer.vcx.PlayerGetLenMS / 100
			frmArchiv.MenuebandEnable(True)
		Catch ex As Exception
			frmArchiv.MenuebandEnable(False)
			logger.Error(ex, "Fehler bei der Erstellung der Ansicht für Videos.")
			Throw
		End Try
	End Sub

	''' <summary>
	''' Email-Stream laden um Daten an Email-Viewer weiterzugeben.
	''' Wird auch häufig auch nebenlaufen mit abgearbeitet um E-Mails in eine MD-Datei zu verpacken.
	''' </summary>
	''' <param name="Document"></param>
	''' <param name="EmailStream"></param>
	''' <remarks></remarks>
	Public Sub LoadEmailFromStreamToArchiv(ByVal Document As Dokument, ByVal EmailStream As MemoryBlockStream)
		Try
			' MimeKit parses from the current position, so the stream is rewound to the start
			' first.
			EmailStream.Position = 0

			Dim MyMessage As MimeKit.MimeMessage = MimeKit.MimeMessage.Load(EmailStream)

			frmArchiv.ucMailViewer.Document = Document
			frmArchiv.ucMailViewer.Email = MyMessage


			LoadEmailView()
			frmArchiv.ClearAttachments()

			frmArchiv.txtMailAbsender.Text = MyMessage.From.ToString
			frmArchiv.txtMailDatum.Text = MyMessage.Date.ToString
			frmArchiv.txtMailAbsender.Tag = MyMessage.ReplyTo.ToString
			frmArchiv.txtMailBetreff.Text = MyMessage.Subject.ToString
			frmArchiv.txtMailEmpfänger.Text = MyMessage.To.ToString

			frmArchiv.ucMailViewer.DisplayData(MyMessage.TextBody, MyMessage.HtmlBody, 1)

			' With no attachments the loop runs from 0 to -1, so its body never executes.
			Dim Anzahl As Integer = MyMessage.Attachments.Count - 1
			For i = 0 To Anzahl
				Dim s = New System.IO.MemoryStream
				DirectCast(MyMessage.Attachments.ElementAt(i), MimeKit.MimePart).Content.DecodeTo(s)
				frmArchiv.AddAttachment(MyMessage.Attachments.ElementAt(i).ContentDisposition.FileName, s.Length, s)
			Next

			If MyMessage.Attachments.Count = 0 Then
				frmArchiv.pnlAttachments.Visible = False
			Else
				frmArchiv.pnlAttachments.Visible = True
				For Each Datei As ucMailAttachment In frmArchiv.pnlAttachments.Controls
					Datei.DoResize()
				Next
			End If

			'Email direkt öffnen (Autoexe bei den Rules)
			If MyMessage.Attachments.Count > 0 Then
				' Exit Sub here skips only the auto-open block, since it is the last step.
				If Einstellungen.EMail_Anhänge_Sofort_Öffnen = "" Then Exit Sub

				Dim MyAccounts As String = Einstellungen.EMail_Anhänge_Sofort_Öffnen

				Dim MyAccount() As String
				MyAccount = MyAccounts.Split(";"c)

				For Each exe In MyAccount
					Dim breite As String = exe.Trim
					If breite.Length > 0 Then
						'Prüfen, ob Absender in der Liste enthalten ist
						If InStr(LCase(MyMessage.From.ToString), LCase(breite)) > 1 Or LCase(MyMessage.From.ToString) = LCase(breite) Then
							'Anzeigen der 1ten Anlage- vereinfacht enthalten (->schwarze Liste)
							Dim s = New System.IO.MemoryStream
							DirectCast(MyMessage.Attachments.ElementAt(0), MimeKit.MimePart).Content.DecodeTo(s)
							' Only the first attachment is opened, and only when GdPicture
							' recognises its format.
							If GdPicture12.GdPictureDocumentUtilities.GetDocumentFormat(s) <> GdPicture12.DocumentFormat.DocumentFormatUNKNOWN Then
								frmArchiv.ucMailViewer.ZeigeAnhang(s, MyMessage.Attachments.ElementAt(0).ContentDisposition.FileName)
							End If
							s.Flush()
						End If
					End If
				Next

			End If


		Catch ex As Exception
			' The message is shown and the exception is rethrown, so callers still see the
			' failure.
			MessageBox.Show("E-Mail konnte nicht geladen werden")
			logger.Error(ex, "Fehler beim laden einer Email aus einem Stream.")
			Throw
		End Try
	End Sub

	''' <summary>
	''' Lädt ein archiviertes Objekt aus der Disk-Tabelle in die Bildnummern der alten Betrachter
	''' (myImageID bzw. oGDPicturePDF). Original = True liest das Original statt der bearbeiteten
	''' Kopie; E-Mails werden im übergebenen Lesefenster bzw. im E-Mail-Modul angezeigt.
	''' </summary>
	Public Sub ReadFromDatabase(ByVal PatNr As String, ByVal FileNr As Integer, ByVal Original As Boolean, ByVal Flag As String, ByVal Privat As Boolean,
								Optional ByVal MailWindow As frmeMailRead = Nothing, Optional ByVal Disk As Integer = 1)
		Dim Objekt As New Dokument
		Objekt.FileNr = FileNr
		Objekt.Disk = Disk
		Objekt.IsPrivatarchiv = Privat
		Objekt.DokumentenFlag = Flag
		Objekt.PatientZumDokument.PatientenNummer = If(Privat, "0", PatNr)
		CurrentFileNr = FileNr

		Dim Inhalt As System.IO.Stream = ArchivModul.LoadDocumentFromDatabase(Objekt, Original, MailWindow)
		If Inhalt Is Nothing Then Exit Sub
		Inhalt.Position = 0

		If Flag = "E" Then
			Dim Nachricht As MimeKit.MimeMessage = MimeKit.MimeMessage.Load(Inhalt)
			Dim Anzeige As ucMailViewer = If(MailWindow IsNot Nothing, MailWindow.ucMailViewer, frmeMail.ucMailViewer)
			Anzeige.DisplayData(Nachricht.TextBody, Nachricht.HtmlBody, 1)
			Exit Sub
		End If

		Dim Seiten As List(Of Integer)
		If GdPicture12.GdPictureDocumentUtilities.GetDocumentFormat(Inhalt) = GdPicture12.DocumentFormat.DocumentFormatPDF Then
			Seiten = PDFtoGdpIdList(Inhalt)
		Else
			Seiten = MultiPageTiffToGdpIdList(Inhalt)
		End If
		For i As Integer = 0 To Math.Min(Seiten.Count, myImageID.Length) - 1
			If myImageID(i) <> 0 Then oGdPictureImaging.ReleaseGdPictureImage(myImageID(i))
			myImageID(i) = Seiten(i)
		Next
	End Sub

End Module
