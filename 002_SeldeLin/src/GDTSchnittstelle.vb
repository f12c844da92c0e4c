' Builds and reads GDT text records exchanged with another program through a file and a DDE
' command. Both GDT_Schreiben overloads build a record of length-prefixed lines (three-digit
' length, four-digit field ID, content, CRLF). They take the values either from the global
' Patient1/Signatur state or from a passed document, put the record-type and total-length lines in
' front, and write the result to archifix.gdt in a configured or per-user folder. GDT_Auswerten
' does the reverse: it waits until the file is free and parses its fields into an array. It then
' fills Patient1 and either opens the referenced archive entry in the UI or refreshes patient data
' on a background thread. The "(Flag/LinkID): ..." keyword text written by the writers is the same
' text the reader later splits back into flag and link ID.
Option Explicit On
Module GDTSchnittstelle
    ''' <summary>
    ''' NLog logger for this module; only GDT_Auswerten writes to it, the writers report errors
    ''' through a message box instead.
    ''' </summary>
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' GDTSchnittstelle.GDT_Schreiben()
    ''' GDT Schnittstelle schreiben von aktuellem Dokument.
    ''' </summary>
    ''' <param name="UseDBValues"></param>
    ''' <param name="Sondermandant"></param>
    ''' <remarks></remarks>
    Public Sub GDT_Schreiben(Optional ByVal UseDBValues As Boolean = False, Optional ByVal Sondermandant As String = "")

        ' Any failure while building or writing the record lands in the outer Catch and is shown
        ' to the user; nothing is retried.
        Try
            ' a collects the record body line by line, b holds the record-type line, and c is the
            ' total record length that goes into field 8100.
            Dim a, b As String
            Dim c As Long

            ' Every GDT line has length = 3 (length) + 4 (field ID) + content + 2 (CRLF), i.e.
            ' content + 9. Here "PRAX_EDV" has 8 characters, so the prefix is 017.
            a = "0178315PRAX_EDV" + vbCrLf
            ' The length is built as "0" & (8 + 9) = "017", which only yields three digits while
            ' the sender name stays between 1 and 90 characters.
            a = a + "0" & Len(Trim("SeldeLin")) + 9 & "8316" & Trim("SeldeLin") & vbCrLf

            ' GDT Version
            a = a + "014921802.10" + vbCrLf

            ' With UseDBValues False the patient fields come from Patient1 (year of birth from
            ' PatDaten(6)); with True they come from the contact data held in Signatur.
            If UseDBValues = False Then

                ' Patienten-Nr
                If Sondermandant = "" Then
                    ' Mandant "A" sends the bare patient number. Any other mandant is prefixed in
                    ' upper case, which adds one character, hence +10 instead of +9. Example:
                    ' mandant "b", number "1234" gives "0143000B1234". GDT_Auswerten reverses this
                    ' prefix.
                    If UCase(Signatur.Mandant) = "A" Then
                        a = a + Format(Len(Trim(Patient1.PatientenNummer)) + 9, "000") + "3000" & Trim(Patient1.PatientenNummer) + vbCrLf
                    Else
                        a = a + Format(Len(Trim(Patient1.PatientenNummer)) + 10, "000") + "3000" & UCase(Signatur.Mandant) & Trim(Patient1.PatientenNummer) + vbCrLf
                    End If
                Else
                    ' On this path a non-empty Sondermandant is always prefixed, even when it is
                    ' "A", unlike the UseDBValues branch below.
                    a = a + Format(Len(Trim(Patient1.PatientenNummer)) + 10, "000") + "3000" & UCase(Sondermandant) & Trim(Patient1.PatientenNummer) + vbCrLf
                End If

                ' Nachname
                a = a + Format(Len(Trim(Patient1.Nachname)) + 9, "000") + "3101" & Trim(Patient1.Nachname) & vbCrLf
                ' Vorname
                a = a + Format(Len(Trim(Patient1.Vorname)) + 9, "000") + "3102" & Trim(Patient1.Vorname) & vbCrLf
                ' Geburtsdatum
                a = a + "0173103" & Trim(Left(Patient1.Geburtsdatum, 2) + Right(Left(Trim(Patient1.Geburtsdatum), 5), 2) + Right(Trim(PatDaten(6)), 4)) & vbCrLf
            Else
                ' Patienten-Nr
                If Sondermandant = "" Then
                    If UCase(Signatur.Mandant) = "A" Then
                        a = a + Format(Len(Trim(Signatur.KontaktNr)) + 9, "000") + "3000" & Trim(Signatur.KontaktNr) + vbCrLf
                    Else
                        a = a + Format(Len(Trim(Signatur.KontaktNr)) + 10, "000") + "3000" & UCase(Signatur.Mandant) & Trim(Signatur.KontaktNr) + vbCrLf
                    End If
                Else
                    ' Here a Sondermandant of "A" is treated like mandant "A" and gets no prefix.
                    If UCase(Sondermandant) = "A" Then
                        a = a + Format(Len(Trim(Signatur.KontaktNr)) + 9, "000") + "3000" & Trim(Signatur.KontaktNr) + vbCrLf
                    Else
                        a = a + Format(Len(Trim(Signatur.KontaktNr)) + 10, "000") + "3000" & UCase(Sondermandant) & Trim(Signatur.KontaktNr) + vbCrLf
                    End If
                End If

                ' Nachname
                a = a + Format(Len(Trim(Signatur.KontaktName)) + 9, "000") + "3101" & Trim(Signatur.KontaktName) & vbCrLf
                ' Vorname
                a = a + Format(Len(Trim(Signatur.KontaktVorname)) + 9, "000") + "3102" & Trim(Signatur.KontaktVorname) & vbCrLf
                ' Geburtsdatum
                a = a + "0173103" & Trim(Left(Signatur.Geburtsdatum, 2) + Right(Left(Trim(Signatur.Geburtsdatum), 5), 2) + Right(Trim(Signatur.Geburtsdatum), 4)) & vbCrLf
            End If


            ' Datum
            a = a + Format(Len(Left(Signatur.Datum, 2) + Right(Left(Signatur.Datum, 5), 2) + Right(Signatur.Datum, 4)) + 9, "000") + "6200" & Trim(Left(Signatur.Datum, 2) + Right(Left(Signatur.Datum, 5), 2) + Right(Signatur.Datum, 4)) & vbCrLf
            ' Uhrzeit
            a = a + Format(Len(Left(Signatur.Zeit, 2) + Right(Left(Signatur.Zeit, 5), 2) + Right(Signatur.Zeit, 2)) + 9, "000") + "6201" & Trim(Left(Signatur.Zeit, 2) + Right(Left(Signatur.Zeit, 5), 2) + Right(Signatur.Zeit, 2)) & vbCrLf
            ' Dokumenten-Stichwort
            a = a + Format(Len(Trim("(" & Signatur.Flag & "/" & dbLinkID & "): " & Signatur.Stichwort & " - " & Signatur.Notiz)) + 9, "000") + "6220" & Trim("(" & Signatur.Flag & "/" & dbLinkID & "): " & Signatur.Stichwort & " - " & Signatur.Notiz) & vbCrLf   '* 21 bis 60 Zeichen

            ' Record-type line: field 8000 with value 6310, 4 + 9 = 13 characters, hence "013".
            b = "01380006310" & vbCrLf
            ' Länge aktueller Satz + "8100xxxx"
            c = Len(a) + Len(b) + 14
            ' The 8000 line must come first and the 8100 length line second, which is why both are
            ' put in front after the body is complete.
            a = b + "0148100" & Format(c, "00000") & vbCrLf + a

            'User Directory
            If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv Then
                ' The target folder is created on demand, so a missing configured path does not
                ' stop the write.
                If Not IO.Directory.Exists(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis) = True Then
                    IO.Directory.CreateDirectory(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis)
                End If

                ' A failed delete is ignored; the StreamWriter below opens with append False and
                ' overwrites the file anyway, or throws into the outer Catch if the file is
                ' locked.
                If IO.File.Exists(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\archifix.gdt") Then
                    Try
                        IO.File.Delete(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\archifix.gdt")
                    Catch ex As Exception
                    End Try
                End If

                ' Encoding.Default is the system ANSI code page, matching the encoding
                ' GDT_Auswerten reads with.
                Dim x As New IO.StreamWriter(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\archifix.gdt", False, System.Text.Encoding.Default)
                x.WriteLine(a)
                x.Close()
            Else
                ' Without a configured folder each Windows user gets their own GDT_<username>
                ' folder below the program directory.
                If Not IO.Directory.Exists(Application.StartupPath & "\GDT_" & Environment.UserName) = True Then
                    IO.Directory.CreateDirectory(Application.StartupPath & "\GDT_" & Environment.UserName)
                End If

                If IO.File.Exists(Application.StartupPath & "\GDT_" & Environment.UserName & "\archifix.gdt") Then
                    Try
                        IO.File.Delete(Application.StartupPath & "\GDT_" & Environment.UserName & "\archifix.gdt")
                    Catch ex As Exception
                    End Try
                End If

                Dim x As New IO.StreamWriter(Application.StartupPath & "\GDT_" & Environment.UserName & "\archifix.gdt", False, System.Text.Encoding.Default)
                x.WriteLine(a)
                x.Close()
            End If

            Try
                ' After the file is written, a DDE connection to service "el", topic "dde" sends
                ' the command "S70" with a 60-second timeout. Any DDE error is swallowed, so the
                ' written file stays in place even if no partner answers.
                Using dataClientExcel1 As New NDde.Client.DdeClient("el", "dde")
                    AddHandler dataClientExcel1.Disconnected, AddressOf OnDisconnected
                    dataClientExcel1.Connect()
                    dataClientExcel1.Execute("S70", 60000)
                End Using
            Catch ex As Exception
            End Try
            ' Achtung: nach auslesen einer GDT-Datei muss diese unter Umständen wieder gelöscht werden, sonst kann es zu Endlosschleifen kommen !!!
        Catch ex As Exception
            ' Errors from the record building or the file write reach the user only as a message
            ' box.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' GDTSchnittstelle.GDT_Schreiben()
    ''' GDT Schnittstelle schreiben von aktuellem Dokument.
    ''' </summary>
    ''' <param name="AktuellesDokument"></param>
    ''' <param name="aktuellerDatenbankLink"></param>
    ''' <param name="UseDBValues"></param>
    ''' <param name="Sondermandant"></param>
    ''' <remarks></remarks>
    Public Sub GDT_Schreiben(ByVal AktuellesDokument As Dokument, aktuellerDatenbankLink As String, Optional ByVal UseDBValues As Boolean = False, Optional ByVal Sondermandant As String = "")

        ' Same record layout as the parameterless overload, but every patient value comes from
        ' AktuellesDokument.PatientZumDokument, and date, time, flag and link come from the
        ' document and aktuellerDatenbankLink instead of the globals.
        Try
            Dim a, b As String
            Dim c As Long

            a = "0178315PRAX_EDV" + vbCrLf
            a = a + "0" & Len(Trim("SeldeLin")) + 9 & "8316" & Trim("SeldeLin") & vbCrLf

            ' GDT Version
            a = a + "014921802.10" + vbCrLf

            ' Both branches read the same patient object. They differ only in how a Sondermandant
            ' of "A" is prefixed and in where the year of birth comes from.
            If UseDBValues = False Then

                ' Patienten-Nr
                If Sondermandant = "" Then
                    If UCase(AktuellesDokument.PatientZumDokument.Mandant) = "A" Then
                        a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.PatientenNummer)) + 9, "000") + "3000" & Trim(AktuellesDokument.PatientZumDokument.PatientenNummer) + vbCrLf
                    Else
                        a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.PatientenNummer)) + 10, "000") + "3000" & UCase(AktuellesDokument.PatientZumDokument.Mandant) & Trim(AktuellesDokument.PatientZumDokument.PatientenNummer) + vbCrLf
                    End If
                Else
                    ' A non-empty Sondermandant is always prefixed here, including "A".
                    a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.PatientenNummer)) + 10, "000") + "3000" & UCase(Sondermandant) & Trim(AktuellesDokument.PatientZumDokument.PatientenNummer) + vbCrLf
                End If

                ' Nachname
                a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.Nachname)) + 9, "000") + "3101" & Trim(AktuellesDokument.PatientZumDokument.Nachname) + vbCrLf
                ' Vorname
                a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.Vorname)) + 9, "000") + "3102" & Trim(AktuellesDokument.PatientZumDokument.Vorname) + vbCrLf
                ' Geburtsdatum
                a = a + "0173103" & Trim(Left(AktuellesDokument.PatientZumDokument.Geburtsdatum, 2) + Right(Left(Trim(AktuellesDokument.PatientZumDokument.Geburtsdatum), 5), 2) + Right(Trim(PatDaten(6)), 4)) & vbCrLf
            Else
                ' Patienten-Nr
                If Sondermandant = "" Then
                    ' Identical to the other branch's mandant handling; the "A" check for
                    ' Sondermandant follows below.
                    If UCase(AktuellesDokument.PatientZumDokument.Mandant) = "A" Then
                        a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.PatientenNummer)) + 9, "000") + "3000" & Trim(AktuellesDokument.PatientZumDokument.PatientenNummer) + vbCrLf
                    Else
                        a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.PatientenNummer)) + 10, "000") + "3000" & UCase(AktuellesDokument.PatientZumDokument.Mandant) & Trim(AktuellesDokument.PatientZumDokument.PatientenNummer) + vbCrLf
                    End If
                Else
                    ' Sondermandant "A" sends the bare number, as mandant "A" does.
                    If UCase(Sondermandant) = "A" Then
                        a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.PatientenNummer)) + 9, "000") + "3000" & Trim(AktuellesDokument.PatientZumDokument.PatientenNummer) + vbCrLf
                    Else
                        a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.PatientenNummer)) + 10, "000") + "3000" & UCase(Sondermandant) & Trim(AktuellesDokument.PatientZumDokument.PatientenNummer) + vbCrLf
                    End If
                End If

                ' Nachname
                a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.Nachname)) + 9, "000") + "3101" & Trim(AktuellesDokument.PatientZumDokument.Nachname) & vbCrLf
                ' Vorname
                a = a + Format(Len(Trim(AktuellesDokument.PatientZumDokument.Vorname)) + 9, "000") + "3102" & Trim(AktuellesDokument.PatientZumDokument.Vorname) & vbCrLf
                ' Geburtsdatum
                a = a + "0173103" & Trim(Left(AktuellesDokument.PatientZumDokument.Geburtsdatum, 2) + Right(Left(Trim(AktuellesDokument.PatientZumDokument.Geburtsdatum), 5), 2) + Right(Trim(AktuellesDokument.PatientZumDokument.Geburtsdatum), 4)) & vbCrLf
            End If

            ' Datum
            a = a + Format(Len(Left(AktuellesDokument.ArchivierungsDatum, 2) + Right(Left(AktuellesDokument.ArchivierungsDatum, 5), 2) + Right(AktuellesDokument.ArchivierungsDatum, 4)) + 9, "000") + "6200" & Trim(Left(AktuellesDokument.ArchivierungsDatum, 2) + Right(Left(AktuellesDokument.ArchivierungsDatum, 5), 2) + Right(AktuellesDokument.ArchivierungsDatum, 4)) & vbCrLf
            ' Uhrzeit
            a = a + Format(Len(Left(AktuellesDokument.ArchivierungsUhrzeit, 2) + Right(Left(AktuellesDokument.ArchivierungsUhrzeit, 5), 2) + Right(AktuellesDokument.ArchivierungsUhrzeit, 2)) + 9, "000") + "6201" & Trim(Left(AktuellesDokument.ArchivierungsUhrzeit, 2) + Right(Left(AktuellesDokument.ArchivierungsUhrzeit, 5), 2) + Right(AktuellesDokument.ArchivierungsUhrzeit, 2)) & vbCrLf


            ' Dokumenten-Stichwort
            a = a + Format(Len(Trim("(" & AktuellesDokument.DokumentenFlag & "/" & aktuellerDatenbankLink & "): " & AktuellesDokument.Stichwort & " - " & AktuellesDokument.Notiz)) + 9, "000") + "6220" & Trim("(" & AktuellesDokument.DokumentenFlag & "/" & aktuellerDatenbankLink & "): " & AktuellesDokument.Stichwort & " - " & AktuellesDokument.Notiz) & vbCrLf   '* 21 bis 60 Zeichen

            b = "01380006310" & vbCrLf
            ' Länge aktueller Satz + "8100xxxx"
            c = Len(a) + Len(b) + 14

            ' Puts the 8000 line first and the 8100 line with the five-digit total length c
            ' second, as in the other overload.
            a = b + "0148100" & Format(c, "00000") & vbCrLf + a

            'User Directory
            If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv Then
                ' Creates the configured output folder if it does not exist yet.
                If Not IO.Directory.Exists(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis) = True Then
                    IO.Directory.CreateDirectory(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis)
                End If

                ' A delete failure is ignored because the writer below overwrites the file.
                If IO.File.Exists(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\archifix.gdt") Then
                    Try
                        IO.File.Delete(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\archifix.gdt")
                    Catch ex As Exception
                    End Try
                End If

                ' Writes the record in the system ANSI code page.
                Dim x As New IO.StreamWriter(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\archifix.gdt", False, System.Text.Encoding.Default)
                x.WriteLine(a)
                x.Close()
            Else
                ' Falls back to the per-user GDT_<username> folder under the program directory.
                If Not IO.Directory.Exists(Application.StartupPath & "\GDT_" & Environment.UserName) = True Then
                    IO.Directory.CreateDirectory(Application.StartupPath & "\GDT_" & Environment.UserName)
                End If

                If IO.File.Exists(Application.StartupPath & "\GDT_" & Environment.UserName & "\archifix.gdt") Then
                    Try
                        IO.File.Delete(Application.StartupPath & "\GDT_" & Environment.UserName & "\archifix.gdt")
                    Catch ex As Exception
                    End Try
                End If

                Dim x As New IO.StreamWriter(Application.StartupPath & "\GDT_" & Environment.UserName & "\archifix.gdt", False, System.Text.Encoding.Default)
                x.WriteLine(a)
                x.Close()
            End If

            ' The DDE notification after writing is best effort; exceptions are discarded.
            Try
                Using dataClientExcel1 As New NDde.Client.DdeClient("el", "dde")
                    AddHandler dataClientExcel1.Disconnected, AddressOf OnDisconnected
                    dataClientExcel1.Connect()
                    dataClientExcel1.Execute("S70", 60000)
                End Using
            Catch ex As Exception
            End Try
            ' Achtung: nach auslesen einer GDT-Datei muss diese unter Umständen wieder gelöscht werden, sonst kann es zu Endlosschleifen kommen !!!
        Catch ex As Exception
            ' The outer Catch reports any build or write failure as a message box.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' GDTSchnittstelle.GDT_Auswerten()
    ''' PatientenDetails auswerten von GDT Datei
    ''' </summary>
    ''' <param name="GDTFile"></param>
    ''' <param name="Anzeigen"></param>
    ''' <param name="SofortLesen"></param>
    ''' <param name="PatientenWechseln"></param>
    ''' <remarks></remarks>
    Public Sub GDT_Auswerten(ByVal GDTFile As String, ByVal Anzeigen As Boolean, Optional ByVal SofortLesen As Boolean = False, Optional ByVal PatientenWechseln As Boolean = False)
        ' x is the current line, g its four-digit field ID, h its content. y holds the parsed
        ' fields at fixed indexes (0 patient number, 2 surname, 3 first name, 4 birth date, 15
        ' keyword text, 16 date, 17 time, and so on) for Patient1.LadeGDTDatenArray.
        Dim x, g, h As String
        Dim y(20) As String
        Dim GDTDatei As IO.FileStream
        Dim GDTReader As IO.StreamReader
        Dim LinkID As String = ""

        ' Both flags are raised before anything else; this method clears GDTisReading on the
        ' normal and error paths but never clears GDTDoppellesenVerhindern.
        GDTisReading = True
        GDTDoppellesenVerhindern = True

        ' Polls every 100 ms with no upper limit until the writing program has released the file.
        While Daten.IsFileInUse(GDTFile)
            Wait(100)
        End While

        Try
            ' On an open failure the work form is closed, the user is told to check the
            ' configuration, and the method returns with GDTisReading cleared.
            GDTDatei = New IO.FileStream(GDTFile, IO.FileMode.Open, IO.FileAccess.Read)
            GDTReader = New IO.StreamReader(GDTDatei, System.Text.Encoding.Default)
        Catch ex As Exception
            frmWork.Close()
            MsgBox("Fehler beim öffnen der GDT-Datei. Bitte GDT-Schnittstellenkonfiguration prüfen.")
            logger.Info(ex, "Fehler beim öffnen der GDT-Datei,Keine GDT Datei Gefunden")
            GDTisReading = False
            Exit Sub
        End Try


        Try
            ' Reading stops at end of file or at the first blank line; anything after a blank line
            ' is ignored.
            Do While Not (GDTReader.EndOfStream = True)
                x = GDTReader.ReadLine
                If Trim(x) = "" Then
                    Exit Do
                End If
                ' Characters 4-7 of a line are the field ID; everything after character 7 is the
                ' content.
                g = Right(Left(x, 7), 4)
                If Val(g) = 8000 Then
                    h = Right(x, Len(x) - 7)
                    ' A record of type 6300 ends the method at once, without loading any patient
                    ' data. The other record types fall through to field parsing.
                    If Val(h) = 6300 Then   ' Initialisierung
                        Exit Sub
                    ElseIf Val(h) = 6301 Then   ' Ende
                    ElseIf Val(h) = 6302 Then   ' GDT Version
                    ElseIf Val(h) = 6310 Then   ' GDT Version
                    End If
                End If

                g = Right(Left(x, 7), 4)
                h = Right(x, Len(x) - 7)

                ' g is compared to numbers by implicit conversion, so a line whose field ID is not
                ' numeric raises an error that the outer Catch logs, which abandons the rest of
                ' the file.
                If g = 3000 Then ' Practice nummer

                    ' A first character outside "A".."Z" (digits, or lower-case letters, whose
                    ' codes lie above "Z") means the number has no mandant prefix, and mandant "a"
                    ' is assumed.
                    If Asc(Left(h, 1)) < Asc("A") Then   'numerisch
                        y(0) = h
                        dbMandant = "a"
                        y(0) = h
                    ElseIf Asc(Left(h, 1)) > Asc("Z") Then  'numerisch
                        y(0) = h
                        dbMandant = "a"
                        y(0) = h
                    Else
                        y(0) = h
                        ' An upper-case first letter is the mandant written by GDT_Schreiben.
                        ' Example: "B1234" gives dbMandant "b" and y(0) = 1234.
                        dbMandant = LCase(Left(h, 1))
                        y(0) = CInt(Right(h, Len(h) - 1))
                    End If

                ElseIf g = 3100 Then
                    'userkeys,also die Nummer vom Datenbanksystem
                    y(1) = h

                ElseIf g = 3101 Then
                    'Nachname
                    y(2) = h
                ElseIf g = 3102 Then
                    'vorname
                    y(3) = h

                ElseIf g = 3103 Then    'geburtsdatum
                    y(4) = h

                    ' An 8-character ddmmyyyy date is turned back into "dd.mm.yyyy"; other lengths
                    ' are kept as received.
                    If Len(y(4)) = 8 Then
                        y(4) = Left(y(4), 2) & "." & Right(Left(y(4), 4), 2) & "." & Right(y(4), 4)
                    End If

                ElseIf g = 3104 Then
                    'title
                    y(5) = h
                ElseIf g = 3105 Then
                    'tel -festnetz
                    y(6) = h
                ElseIf g = 3106 Then
                    'tel- mobil
                    y(7) = h
                ElseIf g = 3107 Then
                    'tel-fax
                    y(8) = h
                ElseIf g = 3108 Then
                    'mail
                    y(9) = h
                ElseIf g = 3110 Then
                    'sex
                    If Val(h) = 1 Then
                        ' Sex code 1 maps to "M"; every other value, including a missing or
                        ' non-numeric one, maps to "W".
                        y(10) = "M"
                    Else
                        y(10) = "W"
                    End If
                ElseIf g = 3622 Then    'Austributionsdatum wird für flag_from verwendet
                    ' Slots 12-14 are filled from fields 3622, 3623 and 3628; slot 11 and slots
                    ' 19-20 stay empty.
                    y(12) = h
                ElseIf g = 3623 Then    'Austributionszeit wird für flag_to verwendet
                    y(13) = h
                ElseIf g = 3628 Then    'Empfängername
                    y(14) = h

                    'dokument
                ElseIf g = 6220 Or g = 8410 Then
                    'title
                    y(15) = y(15) + h
                ElseIf g = 6200 Or g = 8432 Then
                    'datum
                    y(16) = h

                    ' Same ddmmyyyy to "dd.mm.yyyy" conversion as for the birth date.
                    If Len(y(16)) = 8 Then
                        y(16) = Left(y(16), 2) & "." & Right(Left(y(16), 4), 2) & "." & Right(y(16), 4)
                    End If

                ElseIf g = 6201 Or g = 8439 Then
                    'uhrzeit
                    y(17) = h
                ElseIf g = 8402 Then
                    'kategorie
                    y(18) = h
                End If

            Loop

            ' The file is closed before the UI work below, so the other program can replace it
            ' again.
            GDTReader.Close()
            GDTDatei.Close()

            ' The patient number is taken first from the parsed field and taken again from
            ' Patient1 once the array has been loaded.
            CurrentPatNr = CInt(y(0))
            ' Hands the whole field array to the patient object at the indexes listed above.
            Patient1.LadeGDTDatenArray(y)

            If Anzeigen Then
                frmWork.txtWork.Text = "Warte auf Datenbankfreigabe..."
                frmWork.Refresh()

                ' Waits until the main form's background worker is idle before touching the
                ' archive, polling every 100 ms.
                While MDIform.bkWorker1.IsBusy = True
                    Wait(100)
                End While

                frmWork.txtWork.Text = "Link wir ausgewertet..."
                frmWork.Refresh()

                ' The archive flag is the character right after the first "(" in the keyword text,
                ' e.g. "D" in "(D/123): ...".
                For i = 1 To Len(y(15))
                    'Archivflag
                    If Right(Left(y(15), i), 1) = "(" Then
                        dbFlag = Right(Left(y(15), i + 1), 1)
                        Exit For
                    End If
                Next

                For i = 1 To Len(y(15))
                    'Archiv ID
                    If Right(Left(y(15), i), 1) = "/" Then
                        For j = 1 To Len(y(15))
                            If Right(Left(y(15), j), 1) = ")" Then
                                ' Assumes the text starts with "(", a one-character flag and "/".
                                ' For "(D/123): ..." the ")" is at j = 7, so Left(y(15), 6) =
                                ' "(D/123" and its last j - 4 = 3 characters give "123".
                                LinkID = Right(Left(y(15), j - 1), j - 4)
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next

                ' Uses the number as Patient1 now holds it after LadeGDTDatenArray.
                CurrentPatNr = Patient1.PatientenNummer
                dbLinkID = LinkID

                frmWork.txtWork.Text = "Archiv wird geladen..."
                frmWork.Refresh()

                frmWork.pb.Value = 2
                frmWork.Refresh()

                ' All child forms are closed before the main form is shown and brought to the
                ' front, so the archive view starts fresh.
                GUI.UnloadAllForms()

                MDIform.Show()
                GUI.BringFormToFront(MDIform.Handle.ToInt64, MDIform)

                ' The archive form is only loaded if its ribbon tab is already active; otherwise
                ' the ribbon switches to the first tab.
                If MDIform.Ribbon.CurrentTabPage.Text = "Archiv" Then
                    GUI.LoadForm(LoadFormNames.Archiv)
                Else
                    MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages(0)
                End If

                ' The DoEvents calls let the UI finish loading forms and repaint the progress bar
                ' before the archive entry is loaded.
                Application.DoEvents()

                Application.DoEvents()

                frmWork.pb.Value = 3
                frmWork.Refresh()
                Application.DoEvents()

                Application.DoEvents()

                frmWork.pb.Value = 5
                frmWork.Refresh()
                Application.DoEvents()

                frmArchiv.vcx.Visible = False
                frmArchiv.Panel1.Visible = False

                frmWork.txtWork.Text = "Objekt wird geladen..."
                frmWork.Refresh()


                ' An empty or non-numeric link ID makes CInt throw here; the outer Catch then logs
                ' the error and clears GDTisReading.
                frmArchiv.ucArchiv.LoadFileNr(CInt(dbLinkID))

                Application.DoEvents()

                ' The flag picks which panel shows the entry: "F" uses Panel1 and "E" the e-mail
                ' panel. Every other flag uses the viewer, with a flag-specific grid for D, B, S,
                ' P and I.
                If dbFlag = "F" Then
                    frmArchiv.vcx.Visible = False
                    frmArchiv.Panel1.Visible = True
                    frmArchiv.ucViewer.Visible = False
                    frmArchiv.pnlEMail.Visible = False
                ElseIf dbFlag = "E" Then
                    frmArchiv.vcx.Visible = False
                    frmArchiv.Panel1.Visible = False
                    frmArchiv.ucViewer.Visible = False
                    frmArchiv.pnlEMail.Visible = True
                Else
                    frmArchiv.ucViewer.SetSeiteEins(1)

                    If dbFlag = "D" Then
                        frmArchiv.ucViewer.SetRaster(AnzeigeRasterArchiv_Dokumente, dbFlag)
                        ' Documents in a one-column grid are additionally zoomed to the viewer
                        ' width.
                        If AnzeigeRasterArchiv_Dokumente = 1 Then
                            frmArchiv.ucViewer.SetViewerZoomMode(GdPicture12.ViewerZoomMode.ZoomModeWidthViewer)
                        End If
                    End If

                    If dbFlag = "B" Then
                        frmArchiv.ucViewer.SetRaster(AnzeigeRasterArchiv_Video, dbFlag)
                    End If

                    If dbFlag = "S" Then
                        frmArchiv.ucViewer.SetRaster(AnzeigeRasterArchiv_ScreenShot, dbFlag)
                    End If

                    If dbFlag = "P" Then
                        frmArchiv.ucViewer.SetRaster(AnzeigeRasterArchiv_Photo, dbFlag)
                    End If

                    If dbFlag = "I" Then
                        frmArchiv.ucViewer.SetRaster(AnzeigeRasterArchiv_Image, dbFlag)
                    End If

                    frmArchiv.vcx.Visible = False
                    frmArchiv.Panel1.Visible = False
                    frmArchiv.pnlEMail.Visible = False
                End If

                ' Selects the list row whose second column equals the loaded link ID, so the
                ' opened entry is highlighted.
                For i = 0 To frmArchiv.ucArchiv.lv.Items.Count - 1
                    If frmArchiv.ucArchiv.lv.Items.Item(i).SubItems.Item(1).Text = dbLinkID Then
                        frmArchiv.ucArchiv.lv.Items.Item(i).Selected = True
                        Exit For
                    End If
                Next

                ' Patient data is updated on a background thread so the UI stays responsive;
                ' IsBackground keeps the thread from holding the process open at exit.
                Dim updateThread As New Threading.Thread(Sub() UpdateOrAddPatDaten()) With {.IsBackground = True}
                updateThread.Start()

            Else
                ' Without display, PatientenWechseln only reloads the patient contact panel;
                ' otherwise patient data is updated in the background as above.
                If PatientenWechseln Then
                    frmSideBar.ucPatientenkontakt.LoadPat()
                Else
                    Dim updateThread As New Threading.Thread(Sub() UpdateOrAddPatDaten()) With {.IsBackground = True}
                    updateThread.Start()
                End If
            End If

            ' Cleared only when the normal path reaches the end; the early exit for record type
            ' 6300 returns before this line.
            GDTisReading = False
        Catch ex As Exception
            ' Errors during parsing or loading are logged rather than shown, and the
            ' read-in-progress flag is cleared.
            GDTisReading = False
            logger.Error(ex)
        End Try

    End Sub

End Module
