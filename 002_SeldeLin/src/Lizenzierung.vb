' Registers this workstation with a remote MySQL licence server and decides which program features
' are licensed. GeheOnline looks up the row for the normalised customer number and host name in
' arbeitsstationen, then inserts it (using the practice name from local FoxPro tables) or
' refreshes it, and sets onlinestatus 1; GeheOffline sets it back to 0. GetLicenceFromServer runs
' GeheOnline first and reads the Deaktiviert flag. It then reads the local seldelin_z.Konfig row
' with Data1=1 and either activates from ela.lizenzen or decodes the stored licence string,
' falling back to a 30-day demo at ElseLabel. All results land in shared state: the Lizenz* flags,
' seldelinDemoModus, deactivated and MySQLConnectString.
Imports MySql.Data.MySqlClient
Imports System.Net

Module Lizenzierung
    ''' <summary>
    ''' NLog logger for this module; most failures below are logged here and swallowed instead of
    ''' being passed to the caller.
    ''' </summary>
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger

    ''' <summary>
    ''' Private, and called in this module only from GetLicenceFromServer on a background task; any
    ''' exception is logged so an unreachable server does not stop the licence check that follows.
    ''' </summary>
    Private Sub GeheOnline()
        Try

            Dim Kundennummer As String = LizenzKundennummer
            ' Dashes and surrounding blanks are removed, so "12-345 " becomes "12345"; GeheOffline
            ' normalises the same way so that both address the same row.
            Kundennummer = Trim(Kundennummer.Replace("-", ""))
            ' Version text is Major.Minor.Build, for example "3.2.150"; the Revision part is left
            ' out.
            Dim Kundenversion As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

            Dim connection As New MySqlConnection
            Dim command As New MySqlCommand
            Dim datenReader As MySqlDataReader

            connection.ConnectionString = "Data Source=lizenzserver.example;Port=53306;User Id=ela;Pwd=PASSWORD_PLACEHOLDER;"

            ' The host name is the second key column next to KdNr, so each computer of one
            ' customer gets its own row.
            Dim AktuellerrechnerName As String = Dns.GetHostName()
            Dim AktuellesOS As String = My.Computer.Info.OSFullName
            connection.Open()
            command.Connection = connection
            ' This query only tells whether this workstation is already registered; its result
            ' decides between INSERT and UPDATE below.
            command.CommandText = "Select * From test.arbeitsstationen where KdNr=?KdNr and computername=?Computername"
            ' Both parameters stay attached to the command and also fill ?KdNr and ?Computername
            ' in the later INSERT or UPDATE, so they must not be cleared in between.
            command.Parameters.AddWithValue("?KdNr", Kundennummer)
            command.Parameters.AddWithValue("?Computername", AktuellerrechnerName)
            datenReader = command.ExecuteReader

            If datenReader.HasRows = False Then
                'Arbeitsstation am Computer gibt es Noch Nicht:
                connection.Close()
                ' The practice name for a new row comes from the installation's FoxPro tables in
                ' the Sys folder below EL_Verzeichnis, read through ADO and the Visual FoxPro ODBC
                ' driver.
                Dim adoConnection As New ADODB.Connection
                Dim RecordSet As New ADODB.Recordset
                adoConnection.Open("Driver={Microsoft Visual FoxPro Driver};SourceType=DBF;SourceDB=" & Einstellungen.EL_Verzeichnis & "\Sys;")
                ' Only the first record of el_is.dbf is read; a static, read-only cursor is enough
                ' for that.
                RecordSet.Open("SELECT is__reg, is___sb FROM el_is.dbf", adoConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                Dim Installiert As String = RecordSet.Fields(0).Value
                Dim Demo As String = RecordSet.Fields(1).Value
                RecordSet.Close()
                RecordSet.Open("SELECT im_prax FROM el_im.dbf", adoConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                ' im_prax of the first el_im.dbf record becomes kdname of the new workstation row.
                Dim KundenName As String = RecordSet.Fields(0).Value

                RecordSet.Close()

                adoConnection.Close()

                Demo = Demo.Trim

                ' The MySQL connection was closed before the FoxPro access and must be reopened
                ' before the INSERT.
                connection.Open()
                ' onlinestatus is concatenated into the statement as the literal 1; every other
                ' value is a parameter.
                command.CommandText = "INSERT INTO test.arbeitsstationen " _
                & "(kdnr, installedversion, Datum, Uhrzeit, kdname, betriebsystem, computername, onlinestatus) " _
                & "values " _
                & "(?KdNr, ?Version, ?Datum, ?Uhrzeit, ?KdName, ?OS, ?Computername, " & 1 & "  )"
                command.Parameters.AddWithValue("?Version", Kundenversion)
                ' Date and time are stored as text, as yyyy-MM-dd and 24-hour HH:mm such as
                ' "14:05".
                command.Parameters.AddWithValue("?Datum", DateTime.Now.ToString("yyyy-MM-dd"))
                command.Parameters.AddWithValue("?Uhrzeit", DateTime.Now.ToString("HH:mm"))
                command.Parameters.AddWithValue("?KdName", KundenName)
                command.Parameters.AddWithValue("?OS", AktuellesOS)

                command.ExecuteNonQuery()

            Else

                ' Closing and reopening releases the still open data reader, because a
                ' MySqlConnection allows only one open reader and ExecuteNonQuery would fail
                ' otherwise.
                connection.Close()
                connection.Open()

                Dim datum As String = DateTime.Now.ToString("yyyy-MM-dd")
                Dim Zeit As String = DateTime.Now.ToString("HH:mm")

                ' Only version, date, time and onlinestatus are refreshed; kdname and
                ' betriebsystem keep the values written when the row was inserted.
                command.CommandText = "Update test.arbeitsstationen set installedversion=?Version, Datum= ?Datum, Uhrzeit= ?Uhrzeit, onlinestatus =1 where kdnr =?KdNr and computername=?Computername"
                command.Parameters.AddWithValue("?Version", Kundenversion)
                command.Parameters.AddWithValue("?Datum", datum)
                command.Parameters.AddWithValue("?Uhrzeit", Zeit)
                command.ExecuteNonQuery()
            End If
            connection.Close()

        Catch ex As Exception
            ' On any failure, such as no network or a missing FoxPro driver, GeheOnline still
            ' returns normally and the licence check continues.
            logger.Error(ex, "Setze Online Status")
        End Try
    End Sub

    ''' <summary>
    ''' Gegenstück zu GeheOnline beim Beenden: meldet die Arbeitsstation beim Lizenzserver als
    ''' offline (onlinestatus 0).
    ''' </summary>
    Public Sub GeheOffline()
        Try
            ' Using disposes the connection even when the UPDATE throws; if no row exists for this
            ' workstation the UPDATE changes nothing.
            Using connection As New MySqlConnection("Data Source=lizenzserver.example;Port=53306;User Id=ela;Pwd=PASSWORD_PLACEHOLDER;")
                connection.Open()
                Dim command As New MySqlCommand("Update test.arbeitsstationen set onlinestatus=0 where kdnr=?KdNr and computername=?Computername", connection)
                command.Parameters.AddWithValue("?KdNr", Trim(LizenzKundennummer.Replace("-", "")))
                command.Parameters.AddWithValue("?Computername", Dns.GetHostName())
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            logger.Error(ex, "Setze Offline Status")
        End Try
    End Sub

    ''' <summary>
    ''' Async Sub: the caller cannot await it, and control returns to the caller at the first Await,
    ''' so the licence flags are set only later. Order of work: workstation status, Deaktiviert
    ''' check, then activation, decoding of the stored licence or the demo period.
    ''' </summary>
    Public Async Sub GetLicenceFromServer()
        ' GeheOnline runs on the thread pool; the rest of the method continues only after it has
        ' finished.
        Await Task.Run(Sub()
                           GeheOnline()
                       End Sub)

        ' This connection is the local SeldeLin database holding seldelin_z.Konfig; each jump to
        ' EndLabel leaves the Using block, which still disposes it.
        Using connection As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            Dim command As New MySqlCommand
            Dim datenReader As MySqlDataReader

            'Lizenzdaten vom Lizenzserver abrufen
            Dim connection3 As New MySqlConnection
            ' The shared MySQLConnectString is set to the local SeldeLin server from Einstellungen
            ' before any licence data is read.
            MySQLConnectString = "Data Source=" & Einstellungen.SQL_Server_IP_Adresse & ";User Id=seldelin;Pwd=<PASSWORD>;"
            ' connection3 first points to the licence server; it is later switched to the local
            ' server and back again.
            connection3.ConnectionString = "Data Source=lizenzserver.example;Port=53306;User Id=ela;Pwd=PASSWORD_PLACEHOLDER;"
            Try
                connection3.Open()
                command.Connection = connection3

                ' No row for the customer sets deactivated True; Deaktiviert 0 gives False and any
                ' other value, for example 1, gives True.
                command.CommandText = "SELECT Deaktiviert FROM ela.lizenzen WHERE KdNr='" & ClearString(LizenzKundennummer, True, True, True) & "'"
                datenReader = command.ExecuteReader
                datenReader.Read()
                If datenReader.HasRows Then
                    If datenReader.GetValue(0) = 0 Then
                        deactivated = False
                    Else
                        deactivated = True
                    End If
                Else
                    deactivated = True
                End If
                datenReader.Close()
                connection.Close()
                connection3.Close()
            Catch ex As Exception
                ' If the licence server cannot be reached, deactivated keeps whatever value it had
                ' before.
                logger.Error(ex, "Lizenz abrufen(keine aktive Verbindung zum LizenzServer(Internetverbindung Prüfen))")
            End Try
            Try

                Try
                    ' A failed open is only logged; the commands that follow then throw and end up
                    ' in the outer handler.
                    connection.Open()
                Catch ex As Exception
                    logger.Error(ex, "Öffne Datenbank")
                End Try
                Try
                    ' A customer number ending in DEMO, such as "12345DEMO", skips activation and
                    ' goes straight to the demo branch.
                    If Right(LizenzKundennummer, 4) = "DEMO" Then
                        GoTo ElseLabel
                    End If
                Catch ex As Exception
                    logger.Error(ex, "Rufe Versionsnummer ab")
                End Try

                Try
                    command.Connection = connection
                    ' The Konfig row with Data1=1 holds the local licence state; ordinal 2 is the
                    ' encrypted licence string that the Else branch decodes.
                    command.CommandText = "SELECT * FROM seldelin_z.Konfig WHERE Data1=1"
                    datenReader = command.ExecuteReader
                    datenReader.Read()
                Catch ex As Exception
                    logger.Error(ex, "Lade seldelin_z.Konfig")
                End Try
                ' Without a Konfig row the outer Try is left at once: no licence flag and no demo
                ' mode is changed.
                If datenReader.HasRows = False Then
                    datenReader.Close()
                    connection.Close()
                    Exit Try
                End If
                ' An empty or "-" licence string means this installation is not activated yet.
                ' With an empty customer number nothing happens in this branch and control falls
                ' through to ElseLabel, the demo branch.
                If datenReader.GetValue(2) = "" Or datenReader.GetValue(2) = "-" Then
                    If LizenzKundennummer <> "" Then
                        datenReader.Close()
                        Try
                            connection3.Close()
                            ' connection3 is switched to the local SeldeLin server only to test
                            ' that it can be reached; an open followed by close is the whole test.
                            MySQLConnectString = "Data Source=" & Einstellungen.SQL_Server_IP_Adresse & ";User Id=seldelin;Pwd=<PASSWORD>;"
                            connection3.ConnectionString = MySQLConnectString

                        Catch ex As Exception
                            logger.Error(ex, "Connection-string Wechsel")
                        End Try

                        Try
                            connection3.Open()
                            connection3.Close()
                        Catch ex As Exception
                            logger.Error(ex, "Verbindungsaufbau zur SeldeLin Datenbank")
                            connection3.Close()
                            ' If the local server cannot be reached, activation is not attempted
                            ' and the demo rules apply.
                            GoTo ElseLabel
                        End Try
                        ' Back to the licence server for reading and updating the customer's
                        ' licence row.
                        connection3.ConnectionString = "Data Source=lizenzserver.example;Port=53306;User Id=ela;Pwd=PASSWORD_PLACEHOLDER;"
                        Try

                            Try
                                connection3.Open()
                                command.Connection = connection3

                                ' Ordinals 1 to 9 of the licence row are read as the nine feature
                                ' flags and ordinal 10 as the connection count.
                                command.CommandText = "SELECT * FROM ela.lizenzen WHERE KdNr=" & ClearString(LizenzKundennummer, True, True, True)
                                datenReader = command.ExecuteReader
                                datenReader.Read()
                            Catch ex As Exception
                                logger.Error(ex, "Lese Lizenzdaten vom Webserver")
                            End Try
                            ' A customer number without a licence row falls back to the demo
                            ' branch.
                            If datenReader.HasRows = False Then
                                datenReader.Close()
                                connection3.Close()
                                GoTo ElseLabel
                            End If

                            ' When ordinal 11 is true, ordinal 12 must equal FestplattenSN as a
                            ' number. On a mismatch the user is told and the method ends without
                            ' changing any flag. A failed number conversion is only logged, and
                            ' activation continues.
                            If datenReader.GetValue(11) = True Then
                                Try
                                    If CLng(datenReader.GetString(12)) <> CLng(FestplattenSN) Then
                                        MsgBox("Der Versuch, SeldeLin neu zu aktivieren schlug fehl. Bitte Kontaktieren Sie unseren Support unter 0123-456789.")
                                        connection3.Close()
                                        connection.Close()
                                        GoTo EndLabel

                                    End If
                                Catch ex As Exception
                                    logger.Error(ex, "Festplattennummer Abgleich")
                                End Try

                            End If

                            ' The server's flags are copied first, but the rule below overwrites
                            ' them.
                            LizenzScanner = datenReader.GetValue(1)
                            LizenzVideo = datenReader.GetValue(2)
                            LizenzFax = datenReader.GetValue(3)
                            LizenzScreenShot = datenReader.GetValue(4)
                            LizenzPhoto = datenReader.GetValue(5)
                            LizenzImageTool = datenReader.GetValue(6)
                            LizenzDateien = datenReader.GetValue(7)
                            LizenzEPrinter = datenReader.GetValue(8)
                            LizenzEMail = datenReader.GetValue(9)
                            LizenzDBConns = datenReader.GetString(10)

                            datenReader.Close()

                            seldelinDemoModus = False
                            ' Any one of Video, EMail, ScreenShot, Photo or ImageTool grants all
                            ' nine features; otherwise only Scanner, Fax and Dateien are granted.
                            ' For example, a row with only Photo set yields all True.
                            ' LizenzDBConns always becomes "99", replacing the server value.
                            If LizenzVideo = True Or LizenzEMail = True Or LizenzScreenShot = True Or LizenzPhoto = True Or LizenzImageTool = True Then
                                LizenzScanner = True
                                LizenzVideo = True
                                LizenzFax = True
                                LizenzScreenShot = True
                                LizenzPhoto = True
                                LizenzImageTool = True
                                LizenzDateien = True
                                LizenzEPrinter = True
                                LizenzEMail = True
                                LizenzDBConns = "99"
                            Else
                                LizenzScanner = True
                                LizenzFax = True
                                LizenzDateien = True
                                LizenzVideo = False
                                LizenzScreenShot = False
                                LizenzPhoto = False
                                LizenzImageTool = False
                                LizenzEPrinter = False
                                LizenzEMail = False
                                LizenzDBConns = "99"
                            End If

                            Try
                                command.Connection = connection3
                                ' Records the activation on the server, with ServerSN set to
                                ' FestplattenSN and Aktiviert True. The parameters are cleared
                                ' afterwards so that later AddWithValue calls on the same command
                                ' do not add duplicate names.
                                command.CommandText = "UPDATE ela.lizenzen SET ServerSN=?Inhalt, Aktiviert=?Inhalt1 WHERE KdNr=" & ClearString(LizenzKundennummer, True, True, True)
                                command.Parameters.AddWithValue("?Inhalt", FestplattenSN)
                                command.Parameters.AddWithValue("?Inhalt1", True)
                                command.ExecuteNonQuery()
                                command.Parameters.Clear()
                            Catch ex As Exception
                                logger.Error(ex, "Speichere die Aktivierung auf dem Server")
                            End Try


                            ' Chiffre(10) has 11 slots; slot 10 stays Nothing, so the joined text
                            ' ends with "~". With only the base features this gives
                            ' "1~0~1~0~0~0~1~0~0~99~".
                            Dim Chiffre(10) As String
                            Try
                                If LizenzScanner = True Then
                                    ' The Integer 1 or 0 is stored as the string "1" or "0".
                                    Chiffre(0) = 1
                                Else
                                    Chiffre(0) = 0
                                End If
                                If LizenzVideo = True Then
                                    Chiffre(1) = 1
                                Else
                                    Chiffre(1) = 0
                                End If
                                If LizenzFax = True Then
                                    Chiffre(2) = 1
                                Else
                                    Chiffre(2) = 0
                                End If
                                If LizenzScreenShot = True Then
                                    Chiffre(3) = 1
                                Else
                                    Chiffre(3) = 0
                                End If
                                If LizenzPhoto = True Then
                                    Chiffre(4) = 1
                                Else
                                    Chiffre(4) = 0
                                End If
                                If LizenzImageTool = True Then
                                    Chiffre(5) = 1
                                Else
                                    Chiffre(5) = 0
                                End If
                                If LizenzDateien = True Then
                                    Chiffre(6) = 1
                                Else
                                    Chiffre(6) = 0
                                End If
                                If LizenzEPrinter = True Then
                                    Chiffre(7) = 1
                                Else
                                    Chiffre(7) = 0
                                End If
                                If LizenzEMail = True Then
                                    Chiffre(8) = 1
                                Else
                                    Chiffre(8) = 0
                                End If
                                Chiffre(9) = LizenzDBConns
                            Catch ex As Exception
                                logger.Error(ex, "Schreibe seldelin_z.konfig")
                            End Try
                            Try
                                MsgBox(Verschluesselung.Encrypt(Join(Chiffre, "~"), "ENCRYPTION_KEY_PLACEHOLDER"))

                                command.Connection = connection
                                ' Stores the disk serial, the encrypted licence string and the
                                ' customer number in the local Konfig row; on the next start
                                ' ordinal 2 is no longer empty and the Else branch decodes it.
                                command.CommandText = "UPDATE seldelin_z.Konfig SET Data2=?ServerSN, Data3=?Lizenz, Data4=?KdNr WHERE Data1=1"
                                command.Parameters.AddWithValue("?ServerSN", FestplattenSN)
                                command.Parameters.AddWithValue("?Lizenz", Verschluesselung.Encrypt(Join(Chiffre, "~"), "ENCRYPTION_KEY_PLACEHOLDER"))
                                command.Parameters.AddWithValue("?KdNr", LizenzKundennummer)
                                command.ExecuteNonQuery()
                                command.Parameters.Clear()
                                connection3.Close()
                                connection.Close()
                            Catch ex As Exception
                                logger.Error(ex, "Schreibe seldelin_z.konfig")
                            End Try
                            ' A completed activation skips the demo branch.
                            GoTo EndLabel
                        Catch ex As Exception
                            ' Any other failure during activation is logged and control falls
                            ' through to ElseLabel, so the demo rules apply.
                            logger.Error(ex, "Lizenzierung der SeldeLin Module 1")
                            connection3.Close()
                        End Try

                    End If
                Else
                    ' Splitting on "~" yields the slots written above: bits(0) to bits(8) are
                    ' feature flags compared with 1 and bits(9) is the connection count. A "0"
                    ' leaves a flag unchanged, but the rule below sets every flag anyway.
                    Dim bits = Split(Verschluesselung.Decrypt(datenReader.GetString(2), "ENCRYPTION_KEY_PLACEHOLDER"), "~")
                    If bits(0) = 1 Then LizenzScanner = True
                    If bits(1) = 1 Then LizenzVideo = True
                    If bits(2) = 1 Then LizenzFax = True
                    If bits(3) = 1 Then LizenzScreenShot = True
                    If bits(4) = 1 Then LizenzPhoto = True
                    If bits(5) = 1 Then LizenzImageTool = True
                    If bits(6) = 1 Then LizenzDateien = True
                    If bits(7) = 1 Then LizenzEPrinter = True
                    If bits(8) = 1 Then LizenzEMail = True
                    LizenzDBConns = bits(9)


                    seldelinDemoModus = False

                    ' Same rule as after activation: any extended feature unlocks all nine,
                    ' otherwise only Scanner, Fax and Dateien, and the connection count is always
                    ' "99".
                    If LizenzVideo = True Or LizenzEMail = True Or LizenzScreenShot = True Or LizenzPhoto = True Or LizenzImageTool = True Then
                        LizenzScanner = True
                        LizenzVideo = True
                        LizenzFax = True
                        LizenzScreenShot = True
                        LizenzPhoto = True
                        LizenzImageTool = True
                        LizenzDateien = True
                        LizenzEPrinter = True
                        LizenzEMail = True
                        LizenzDBConns = "99"
                    Else
                        LizenzScanner = True
                        LizenzFax = True
                        LizenzDateien = True
                        LizenzVideo = False
                        LizenzScreenShot = False
                        LizenzPhoto = False
                        LizenzImageTool = False
                        LizenzEPrinter = False
                        LizenzEMail = False
                        LizenzDBConns = "99"
                    End If
                    datenReader.Close()
                    command.Connection = connection
                    ' SHOW PROCESSLIST lists the server sessions; column 1 is the user name, and
                    ' sessions of the user seldelin are counted.
                    command.CommandText = "SHOW PROCESSLIST"
                    datenReader = command.ExecuteReader
                    datenReader.Read()
                    If datenReader.HasRows = False Then
                        datenReader.Close()
                        connection.Close()
                        GoTo EndLabel
                    End If

                    ' The first row is already positioned by Read above, so it is counted before
                    ' the loop reads the rest, case-insensitively.
                    Dim Benutzer As Integer = 0
                    If LCase(datenReader.GetString(1)) = LCase("seldelin") Then Benutzer += 1
                    Do While datenReader.Read()
                        If LCase(datenReader.GetString(1)) = LCase("seldelin") Then Benutzer += 1
                    Loop

                    'LizenzDBVerbindungen
                    Dim maxverbindungen As Integer = LizenzDBConns * 2 + 2

                    datenReader.Close()
                    connection.Close()

                    GoTo EndLabel
                End If
ElseLabel:


                ' Every path that reaches this label runs in demo mode, including a failed
                ' activation and DEMO customer numbers.
                seldelinDemoModus = True
                Try
                    ' DEMO customer numbers get all features with no trial limit.
                    If Right(LizenzKundennummer, 4) = "DEMO" Then
                        LizenzScanner = True
                        LizenzVideo = True
                        LizenzFax = True
                        LizenzScreenShot = True
                        LizenzPhoto = True
                        LizenzImageTool = True
                        LizenzDateien = True
                        LizenzEPrinter = True
                        LizenzEMail = True
                        connection.Close()
                        GoTo EndLabel
                    End If
                Catch ex As Exception
                    ' This handler jumps to EndLabel without logging and without closing the
                    ' connection.
                    GoTo EndLabel
                End Try

                Try
                    command.Connection = connection
                    command.CommandText = "SELECT * FROM seldelin_z.Konfig WHERE Data1=1"
                    datenReader = command.ExecuteReader
                    datenReader.Read()
                Catch ex As Exception
                    logger.Error(ex, "lade seldelin_z.konfig zum 2. mal")
                End Try
                ' An empty or "-" Data8 (ordinal 7) means the trial starts now: today's date is
                ' stored encrypted and all features are granted.
                If datenReader.GetValue(7) = "-" Or datenReader.GetValue(7) = "" Then
                    Try
                        datenReader.Close()

                        command.Connection = connection
                        command.CommandText = "UPDATE seldelin_z.Konfig SET Data8=?Data8 WHERE Data1=1"
                        command.Parameters.AddWithValue("?Data8", Verschluesselung.Encrypt(Now.Date, "ENCRYPTION_KEY_PLACEHOLDER"))

                        command.ExecuteNonQuery()
                        command.Parameters.Clear()

                    Catch ex As Exception
                        logger.Error(ex, "schreibe Anfangsdatum der Demo Version")
                    End Try
                    LizenzScanner = True
                    LizenzVideo = True
                    LizenzFax = True
                    LizenzScreenShot = True
                    LizenzPhoto = True
                    LizenzImageTool = True
                    LizenzDateien = True
                    LizenzEPrinter = True
                    LizenzEMail = True
                    connection.Close()
                    GoTo EndLabel
                Else
                    ' The trial lasts 30 days from the stored start day D: features stay on
                    ' through D+30 and all nine turn off from D+31.
                    If DateAdd("d", 30, Verschluesselung.Decrypt(datenReader.GetValue(7), "ENCRYPTION_KEY_PLACEHOLDER")) < Now.Date Then

                        LizenzScanner = False
                        LizenzVideo = False
                        LizenzFax = False
                        LizenzScreenShot = False
                        LizenzPhoto = False
                        LizenzImageTool = False
                        LizenzDateien = False
                        LizenzEPrinter = False
                        LizenzEMail = False
                    Else
                        LizenzScanner = True
                        LizenzVideo = True
                        LizenzFax = True
                        LizenzScreenShot = True
                        LizenzPhoto = True
                        LizenzImageTool = True
                        LizenzDateien = True
                        LizenzEPrinter = True
                        LizenzEMail = True
                    End If
                End If
                ' The Konfig reader is closed; the connection itself is closed when the Using
                ' block disposes it.
                datenReader.Close()

            Catch ex As Exception
                logger.Error(ex, "Lizenzierung der SeldeLin Module 2")

                ' Any unexpected error in the Konfig logic is logged and an open local connection
                ' is closed; the flags keep whatever values were set up to that point.
                If connection.State = ConnectionState.Open Then connection.Close()
            End Try
        End Using
' Target of every early exit; it lies after End Using, so the local connection is disposed on each
' jump to it.
EndLabel:
    End Sub

End Module
