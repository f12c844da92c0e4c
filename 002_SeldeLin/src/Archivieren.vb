' Archives a patient document in the patient's client database and can later replace the stored
' working copy of an archived file. SaveDocumentToDataBase opens a connection, loads the patient,
' fills in the archiving metadata and encrypts the stream through FotoModul. It then gets a disk
' number and has WriteDocumentToDatabase insert a metadata row into a Data table picked by the
' patient number's last digit and the bytes into a Disk table picked by the disk number.
' UpdateDataEntry rewrites only the copy columns of an existing Disk row.
Imports System.IO
Imports MySql.Data.MySqlClient

Imports NLog

Module Archivieren
	Private logger As Logger = LogManager.GetCurrentClassLogger()

	''' <summary>
	''' speichert Dokument in Datenbank
	''' </summary>
	''' <param name="Beschreibng">Beschreibng</param>
	''' <param name="Notiz">Notiz</param>
	''' <returns>das gespeicherte Dokument</returns>
	Public Function SaveDocumentToDataBase(ByVal patnr As String, ByVal DocumentStream As Stream, ByVal DocumentFlag As Char, ByVal Beschreibng As String, ByVal Notiz As String, Optional ByVal Privatarchiv As Boolean = False)
		Try
			Dim DiskNummer As Integer
			Dim Signatur As String
			Dim DokumentData() As Byte
			Dim PatientenNummer As Integer
			Dim TabellenSuffix As Integer
			Dim DokBlock As SeldeLin.Common.MemoryBlockStream


			Using myscqlConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
				myscqlConn.Open()

				Dim myCmd As New MySqlCommand
				Dim MyDokument As New Dokument
				Dim DatenBlock As New SeldeLin.Common.MemoryBlockStream
				Dim MimeBlock As New SeldeLin.Common.MemoryBlockStream

				' Implicit String-to-Integer conversion; a non-numeric patnr throws here and ends
				' in the error dialog.
				PatientenNummer = patnr
				TabellenSuffix = patnr Mod 10

				MyDokument.DokumentenFlag = DocumentFlag
				' Loaded before encryption and disk lookup, both of which receive the document.
				MyDokument.LadePatienten(PatientenNummer, "A"c)

				schreibeDokumentation(MyDokument, Beschreibng, Notiz)

				' These encrypted bytes are what gets stored, not the raw stream.
				DokumentData = FotoModul.FotoEncryption(MyDokument, DocumentStream)

				DiskNummer = EArztBrief.getDiskAndNewFileNumber(MyDokument, myscqlConn)


				Signatur = MyDokument.SchreibeSignaturDataAsString()

				WriteDocumentToDatabase(MyDokument, DokumentData, DiskNummer, myscqlConn, Signatur)
				' Returning inside Using still disposes the connection; after an exception the
				' function shows the dialog and returns Nothing.
				Return MyDokument


			End Using
		Catch ex As Exception
			logger.Error(ex, "Archivieren.SaveDocumentToDatabase")
			' ShowDialog fails on an already visible form, so it is hidden first.
			frmError.Visible = False
			frmError.txtFehler.Text = ex.ToString
			frmError.txtException.Text = "Archivierung Dokument"
			frmError.ShowDialog()
		End Try
	End Function


	''' <summary>
	''' setzt die Archivierungsdaten des Dokuments
	''' </summary>
	''' <remarks></remarks>
	Private Sub schreibeDokumentation(ByVal Dokument As Dokument, ByVal Beschreibung As String, ByVal Notiz As String)

		' *** Dokument ***
		Try
			' Date and time are stored in separate columns; Date.Today carries no time part.
			Dokument.ArchivierungsDatum = Date.Today
			Dokument.ArchivierungsUhrzeit = TimeOfDay ' Uhrzeit "hh:mm:ss" 
			Dokument.Stichwort = Beschreibung
			Dokument.Notiz = Notiz
			Dokument.ComputerName = Environment.MachineName
			Dokument.UserID = LoginBenutzer(0)
			Dokument.UserName = LoginBenutzer(1)
			Dokument.KontaktFirma = ""
			Dokument.Rechte = "Standard"
			Dokument.Archiv = ""
			Dokument.Kategorie = ""
			Dokument.IsPrivatarchiv = False

		Catch ex As Exception
			logger.Error(ex, "EArztBriefModul.schreibeDokumentation")
			Throw
		End Try

	End Sub

	''' <summary>
	''' Speichert Dokument in Datenbank
	''' </summary>
	''' <param name="Document">Document</param>
	''' <remarks></remarks>
	Private Sub WriteDocumentToDatabase(ByVal Document As Dokument, ByVal DokumentData As Byte(), ByVal DiskNummer As Integer,
					ByVal myscqlConn As MySqlConnection, ByVal SignaturData As String)

		Dim tmpSourceTable As Integer
		Dim copyBytes As Byte()

		Try

			Dim myCmd As New MySqlCommand

			' Picks the Data table, e.g. patient 1234 gives Data4 and SourceTable 4.
			tmpSourceTable = Document.PatientZumDokument.PatientenNummer Mod 10
			copyBytes = DokumentData

			myCmd.Connection = myscqlConn
			myCmd.CommandTimeout = 800

			' Schema and table names are concatenated into the SQL; only the values are
			' parameters.
			myCmd.CommandText = "INSERT INTO seldelin_" & Document.PatientZumDokument.Mandant & ".Data" & tmpSourceTable &
					" (FileNr, PatNr, Datum, Beschreibung, Notiz, Rechte, Mandant, Uhrzeit, Flag, Disk) " &
					"VALUES (?FileNr, ?PatNr, ?Datum, ?Beschreibung, ?Notiz, ?Rechte, ?Mandant, ?Uhrzeit, ?Flag, ?Disk)"

			myCmd.Parameters.AddWithValue("?PatNr", CInt(Document.PatientZumDokument.PatientenNummer))
			myCmd.Parameters.AddWithValue("?FileNr", Document.FileNr)
			myCmd.Parameters.AddWithValue("?Datum", Document.ArchivierungsDatum)
			myCmd.Parameters.AddWithValue("?Beschreibung", Document.Stichwort)
			myCmd.Parameters.AddWithValue("?Notiz", Document.Notiz)
			myCmd.Parameters.AddWithValue("?Rechte", Document.Rechte)
			' The Mandant column comes from the login data, while the schema name comes from the
			' patient.
			myCmd.Parameters.AddWithValue("?Mandant", LoginBenutzer(4))
			myCmd.Parameters.AddWithValue("?Uhrzeit", Document.ArchivierungsUhrzeit)
			myCmd.Parameters.AddWithValue("?Flag", Document.DokumentenFlag)
			myCmd.Parameters.AddWithValue("?Disk", DiskNummer)
			myCmd.ExecuteNonQuery()
			' Clearing lets the same command be reused for the second insert without duplicate
			' parameter names.
			myCmd.Parameters.Clear()

			' SourceTable records which Data table owns the row, so FileNr together with
			' SourceTable identifies it, as the WHERE clause in UpdateDataEntry expects.
			myCmd.CommandText = "INSERT INTO seldelin_" & Document.PatientZumDokument.Mandant & ".Disk" & DiskNummer &
					" (FileNr, BinFile, File_Size, CopyBinFile, CopyFile_Size, SigData, SourceTable) " &
					"VALUES (?FileNr, ?BinFile, ?File_Size, ?CopyBinFile, ?CopyFile_Size, ?SigData, ?SourceTable)"

			myCmd.Parameters.AddWithValue("?FileNr", Document.FileNr)
			' Original and copy start as identical bytes; UpdateDataEntry later replaces only the
			' copy.
			myCmd.Parameters.AddWithValue("?BinFile", copyBytes)
			myCmd.Parameters.AddWithValue("?File_Size", copyBytes.Length)
			myCmd.Parameters.AddWithValue("?CopyBinFile", copyBytes)
			myCmd.Parameters.AddWithValue("?CopyFile_Size", copyBytes.Length)
			myCmd.Parameters.AddWithValue("?SigData", SignaturData)
			myCmd.Parameters.AddWithValue("?SourceTable", tmpSourceTable)
			myCmd.ExecuteNonQuery()
			myCmd.Parameters.Clear()

		Catch ex As Exception
			logger.Error(ex, "EArztbriefModul.WriteEArztBriefToDatabase")
			Throw
		End Try

	End Sub

	Public Sub UpdateDataEntry(ByVal FileNumber As Integer, ByVal DiskNumber As Integer, ByVal PatientNumber As Integer, ByVal DocumentStream As SeldeLin.Common.MemoryBlockStream)
		Dim diskTableSuffix As Integer
		Try
			Using myscqlConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
				myscqlConn.Open()

				Dim myCmd As New MySqlCommand

				If PatientNumber = 0 Then
					diskTableSuffix = 10
				Else
					diskTableSuffix = PatientNumber Mod 10
				End If

				' The new content is encrypted with Verschluesselung.CryptArrayToByte before being
				' stored.
				Dim InputMemStream As MemoryStream = New MemoryStream(Verschluesselung.CryptArrayToByte(DocumentStream.ToArray))

				' Private archive rows use suffix 10; otherwise the last digit of CurrentPatNr is
				' used, e.g. "1234" gives 4.
				If CurrentArchiv = "Privat" Then
					diskTableSuffix = 10
				Else
					diskTableSuffix = Right(CurrentPatNr, 1)
				End If

				myCmd.Connection = myscqlConn
				' The schema comes from dbMandant, and the integer file number and suffix are
				' concatenated into the WHERE clause.
				myCmd.CommandText = "UPDATE seldelin_" & dbMandant & ".Disk" & DiskNumber & " " &
						"SET CopyBinFile=?CopyBinFile, CopyFile_Size=?CopyFile_Size " &
						"WHERE FileNr=" & FileNumber & " AND " & "SourceTable=" & diskTableSuffix

				myCmd.Parameters.AddWithValue("?CopyBinFile", InputMemStream.ToArray)
				' UBound plus one equals the byte count, e.g. 500 bytes give UBound 499 and size
				' 500.
				myCmd.Parameters.AddWithValue("?CopyFile_Size", UBound(InputMemStream.ToArray) + 1)
				myCmd.ExecuteNonQuery()

			End Using

		Catch ex As Exception
			logger.Error(ex, "Dokument(Veränderung) kann nicht gespeichert werden(Archivieren.UpdateDataEntry).")
			' Rethrown after logging so the caller decides how to report the failure.
			Throw
		End Try

	End Sub
End Module
