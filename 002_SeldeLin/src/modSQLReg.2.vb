' Archives the current Signatur object. GetDBLinkID only reserves a file number through
' FotoModul.HoleNeueDateiNummer and returns it, passing the disk table back by reference.
' SaveToDatabase runs the full sequence: build a Dokument from Signatur, fill a stream from a file
' or an image, reserve a number, encrypt, write the main row, optionally update that row with the
' edited copy and the film, write GDT for patient documents, write post-box entries and finally
' release the images. It reads and resets the shared myImageIDtoSave, myImageIDtoSaveOriginal and
' dbPostfach.
Imports System.IO
Imports GdPicture12
Imports MySql.Data.MySqlClient
Imports SeldeLin.Common

''' <summary>
''' Archivieren über die Signatur (Signatur): Dateinummer reservieren und ein Objekt mit Bildern,
''' Datei oder Film ins Archiv schreiben.
''' </summary>
Partial Module modSQLReg

    ''' <summary>
    ''' Reserviert die nächste Dateinummer für das zu archivierende Objekt (Signatur) und liefert
    ''' sie als Verweis für die GDT-Datei; Disk erhält die aktuelle Disk-Tabelle.
    ''' </summary>
    Public Function GetDBLinkID(ByVal Privat As Boolean, ByVal Cmd As MySqlCommand, ByRef FileNr As String, ByVal MySource As Integer, ByRef RS As MySqlDataReader, ByRef Disk As Integer, ByVal connect As MySqlConnection) As String
        ' The connection is opened only if needed and is owned by the caller.
        If connect.State <> ConnectionState.Open Then connect.Open()
        Dim Objekt As New Dokument
        ' Private-archive objects are filed under patient number "0", the others under MySource.
        Objekt.PatientZumDokument.PatientenNummer = If(Privat, "0", CStr(MySource))
        Objekt.PatientZumDokument.Mandant = Signatur.Mandant
        Objekt.IsPrivatarchiv = Privat
        Dim NeueNummer, Tabelle As Integer
        FotoModul.HoleNeueDateiNummer(NeueNummer, Disk, Tabelle, Objekt, connect)
        ' FileNr receives the same number that is returned, e.g. 4711 becomes "4711".
        FileNr = CStr(NeueNummer)
        Return FileNr
    End Function

    ''' <summary>
    ''' Archiviert die Signatur (Signatur) mit dem Inhalt der Datei Pfad oder, ohne Pfad, mit den
    ''' Bildern myImageIDtoSave (bearbeitet) und myImageIDtoSaveOriginal und dem aufgenommenen Film
    ''' (Video/Sono). Gibt False zurück, wenn nicht archiviert werden konnte.
    ''' </summary>
    Public Function SaveToDatabase(ByVal Privat As Boolean, ByVal Pfad As String) As Boolean
        Try
            Dim Objekt As New Dokument
            Objekt.LadeSignatur(Signatur)
            Objekt.IsPrivatarchiv = Privat
            ' Normalises the number, e.g. " 00123" becomes "123"; non-numeric text becomes "0".
            If Not Privat Then Objekt.PatientZumDokument.PatientenNummer = CStr(CInt(Val(CurrentPatNr)))

            Dim Bearbeitet As Integer = 0
            Using Inhalt As New MemoryBlockStream
                If Pfad <> "" Then
                    Dim Bytes() As Byte = File.ReadAllBytes(Pfad)
                    Inhalt.Write(Bytes, 0, Bytes.Length)
                Else
                    ' The original is preferred and the edited image becomes the copy. Example:
                    ' original 5, edited 7 gives main 5, Bearbeitet 7. Only 7 gives main 7, no
                    ' copy. Both 7 gives no copy.
                    Dim Bild As Integer = If(myImageIDtoSaveOriginal <> 0, myImageIDtoSaveOriginal, myImageIDtoSave)
                    ' With no image there is nothing to archive, and the method returns before any
                    ' database access.
                    If Bild = 0 Then Return False
                    If Bild <> myImageIDtoSave Then Bearbeitet = myImageIDtoSave
                    oGdPictureImaging.SaveAsStream(Bild, Inhalt, DocumentFormat.DocumentFormatTIFF, GDPicture.ErmittleBesteTiffKomprimeierung(Bild))
                End If

                Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                    Verbindung.Open()
                    Dim Befehl As New MySqlCommand
                    Dim NeueDateiNummer, DiskNummer, Tabelle As Integer
                    ' The number and disk table reserved here are the ones the later UPDATE
                    ' targets.
                    FotoModul.HoleNeueDateiNummer(NeueDateiNummer, DiskNummer, Tabelle, Objekt, Verbindung)
                    Dim Verschlüsselt() As Byte = FotoModul.FotoEncryption(Objekt, Inhalt)
                    FotoModul.SaveFotoToDatabase(Objekt, Verschlüsselt, Tabelle, NeueDateiNummer, DiskNummer, Befehl, Verbindung, Objekt.SchreibeSignaturDataAsString())

                    ' Bearbeitetes Bild und Film kommen in dieselbe Zeile der Disk-Tabelle.
                    Dim Film As String = Path.Combine(Tempverzeichnis, "VideoFilme", "Film.wmv")
                    ' A film is attached only when archiving images; with a file path, an existing
                    ' film file is ignored.
                    If Bearbeitet <> 0 OrElse (Pfad = "" AndAlso File.Exists(Film)) Then
                        Befehl.Parameters.Clear()
                        ' IFNULL keeps an existing copy when its parameter is NULL, so a film-only
                        ' update does not clear it. The video columns are always set, to NULL when
                        ' there is no film.
                        Befehl.CommandText = "UPDATE " & MandantSchema(Objekt.PatientZumDokument.Mandant) & ".Disk" & DiskNummer &
                            " SET CopyBinFile=IFNULL(@CopyBinFile, CopyBinFile), CopyFile_Size=IFNULL(@CopyFile_Size, CopyFile_Size), VideoFile=@VideoFile, Video_File_Size=@Video_File_Size" &
                            " WHERE FileNr=@FileNr AND SourceTable=@SourceTable"
                        If Bearbeitet <> 0 Then
                            Using Kopie As New MemoryStream
                                oGdPictureImaging.SaveAsStream(Bearbeitet, Kopie, DocumentFormat.DocumentFormatTIFF, GDPicture.ErmittleBesteTiffKomprimeierung(Bearbeitet))
                                Dim KopieVerschlüsselt() As Byte = Verschluesselung.CryptArrayToByte(Kopie.ToArray())
                                Befehl.Parameters.AddWithValue("@CopyBinFile", KopieVerschlüsselt)
                                Befehl.Parameters.AddWithValue("@CopyFile_Size", KopieVerschlüsselt.Length)
                            End Using
                        Else
                            Befehl.Parameters.AddWithValue("@CopyBinFile", DBNull.Value)
                            Befehl.Parameters.AddWithValue("@CopyFile_Size", DBNull.Value)
                        End If
                        If Pfad = "" AndAlso File.Exists(Film) Then
                            Dim FilmBytes() As Byte = File.ReadAllBytes(Film)
                            Befehl.Parameters.AddWithValue("@VideoFile", FilmBytes)
                            Befehl.Parameters.AddWithValue("@Video_File_Size", FilmBytes.Length)
                        Else
                            Befehl.Parameters.AddWithValue("@VideoFile", DBNull.Value)
                            Befehl.Parameters.AddWithValue("@Video_File_Size", DBNull.Value)
                        End If
                        Befehl.Parameters.AddWithValue("@FileNr", NeueDateiNummer)
                        ' 10 marks the private archive; otherwise the table from the reservation
                        ' is used.
                        Befehl.Parameters.AddWithValue("@SourceTable", If(Privat, 10, Tabelle))
                        Befehl.ExecuteNonQuery()
                    End If

                    ' GDT is written only for patient documents, with the new file number as its
                    ' reference.
                    If Not Privat Then GDTSchnittstelle.GDT_Schreiben(Objekt, NeueDateiNummer, False, "")

                    Dim Postfächer As New List(Of String)
                    ' dbPostfach is read up to its first empty entry, and each entry read is
                    ' cleared: {"A","B",""} yields A and B and leaves the array empty.
                    For i As Integer = 0 To dbPostfach.Length - 1
                        If dbPostfach(i) = "" Then Exit For
                        Postfächer.Add(dbPostfach(i))
                        dbPostfach(i) = ""
                    Next
                    ' Clears the UPDATE's parameters before the command is reused.
                    Befehl.Parameters.Clear()
                    FotoModul.PostfachEinträgeSchreiben(Postfächer, Objekt, Verbindung, Befehl, NeueDateiNummer)
                End Using
            End Using

            ' Images are released only on the image path and only after success; the same ID held
            ' in both variables is released once.
            If Pfad = "" Then
                If myImageIDtoSave <> 0 Then oGdPictureImaging.ReleaseGdPictureImage(myImageIDtoSave)
                If myImageIDtoSaveOriginal <> 0 AndAlso myImageIDtoSaveOriginal <> myImageIDtoSave Then oGdPictureImaging.ReleaseGdPictureImage(myImageIDtoSaveOriginal)
                myImageIDtoSave = 0
                myImageIDtoSaveOriginal = 0
            End If
            Return True
        Catch ex As Exception
            ' On failure the image IDs stay set, so the images remain for another attempt.
            logger.Error(ex, "SaveToDatabase")
            Return False
        End Try
    End Function

End Module
