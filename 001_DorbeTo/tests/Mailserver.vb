' A throwaway mail server on a loopback port chosen by the system, served by one background thread
' that handles one connection at a time in the dialect given to the constructor. SMTP stores each
' message text in Gesendet. POP3 and IMAP hand out Postfach by 1-based number and remove deleted
' entries at QUIT or EXPUNGE, so tests inspect Postfach afterwards to see what the client deleted.
' Dispose stops the listener, and the exception this causes ends the accept loop.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>A small mail server on this machine for the e-mail gateway of the fax server: SMTP takes
''' mails into Gesendet, POP3 and IMAP serve the mails in Postfach (plain connection, any login).</summary>
Friend Class Mailserver
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system pick a free port; Port reads the real one after Start, and the tests
    ''' give it to the form as the server port.
    ''' </summary>
    Private ReadOnly Horcher As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly Protokoll As String
    ''' <summary>
    ''' Gesendet is filled on the server thread under SyncLock, while Postfach is read and changed
    ''' there without a lock, so tests fill it before they trigger the client.
    ''' </summary>
    Public ReadOnly Gesendet As New List(Of String)
    Public ReadOnly Postfach As New List(Of Byte())

    Public Sub New(ByVal Protokoll As String)
        Me.Protokoll = Protokoll
        Horcher.Start()
        ' A background thread does not keep the test process alive if Dispose is never reached.
        Dim t As New Thread(AddressOf Annehmen) With {.IsBackground = True}
        t.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(Horcher.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Horcher.Stop()
    End Sub

    Private Sub Annehmen()
        Try
            Do
                ' Clients are served one after another, so a second connection waits until the
                ' first has ended.
                Using Client = Horcher.AcceptTcpClient(), Strom = Client.GetStream()
                    Dim Leser As New StreamReader(Strom, Encoding.ASCII)
                    Dim Schreiber As New StreamWriter(Strom, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
                    Try
                        Select Case Protokoll
                            Case "SMTP" : Smtp(Leser, Schreiber)
                            Case "POP3" : Pop3(Leser, Schreiber)
                            Case Else : Imap(Leser, Schreiber)
                        End Select
                    Catch ex As IOException
                    End Try
                End Using
            Loop
        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        End Try
    End Sub

    Private Sub Smtp(ByVal Leser As StreamReader, ByVal Schreiber As StreamWriter)
        ' Any command not listed gets 250, so MAIL FROM and RCPT TO pass unchecked, and AUTH
        ' succeeds for any credentials.
        Schreiber.WriteLine("220 localhost ESMTP")
        Do
            Dim Zeile = Leser.ReadLine()
            If Zeile Is Nothing Then Return
            Dim Befehl = Zeile.Split(" "c)(0).ToUpperInvariant()
            Select Case Befehl
                ' A multi-line reply: every line except the last has a hyphen after the code.
                Case "EHLO" : Schreiber.WriteLine("250-localhost" & vbCrLf & "250-AUTH PLAIN" & vbCrLf & "250 8BITMIME")
                Case "AUTH" : Schreiber.WriteLine("235 2.7.0 Authentication successful")
                Case "DATA"
                    Schreiber.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim Text As New StringBuilder
                    Do
                        Dim Daten = Leser.ReadLine()
                        If Daten = "." Then Exit Do
                        ' Undoes dot-stuffing, so a line the client sent as '..x' is stored as
                        ' '.x', while a lone '.' ends the message.
                        Text.AppendLine(If(Daten.StartsWith(".."), Daten.Substring(1), Daten))
                    Loop
                    SyncLock Gesendet
                        Gesendet.Add(Text.ToString())
                    End SyncLock
                    Schreiber.WriteLine("250 2.0.0 Ok")
                Case "QUIT"
                    Schreiber.WriteLine("221 2.0.0 Bye")
                    Return
                Case Else : Schreiber.WriteLine("250 2.0.0 Ok")
            End Select
        Loop
    End Sub

    Private Sub Pop3(ByVal Leser As StreamReader, ByVal Schreiber As StreamWriter)
        ' DELE marks 0-based indexes that are applied only at QUIT, so deletions take effect when
        ' the session ends.
        Dim Gelöscht As New HashSet(Of Integer)
        Schreiber.WriteLine("+OK POP3 ready")
        Do
            Dim Zeile = Leser.ReadLine()
            If Zeile Is Nothing Then Return
            Dim Teile = Zeile.Split(" "c)
            Select Case Teile(0).ToUpperInvariant()
                Case "CAPA" : Schreiber.WriteLine("+OK" & vbCrLf & "USER" & vbCrLf & "UIDL" & vbCrLf & ".")
                ' STAT gives count and total bytes, e.g. mails of 300 and 120 bytes give '+OK 2
                ' 420'.
                Case "STAT" : Schreiber.WriteLine("+OK " & Postfach.Count & " " & Postfach.Sum(Function(m) m.Length))
                Case "UIDL"
                    Schreiber.WriteLine("+OK")
                    For i = 1 To Postfach.Count
                        ' UIDs are 'uid' plus the position, e.g. 'uid1', so they hold only while
                        ' nothing is removed.
                        Schreiber.WriteLine(i & " uid" & i)
                    Next
                    Schreiber.WriteLine(".")
                Case "RETR"
                    Schreiber.WriteLine("+OK")
                    ' Line ends are normalised to LF, then each line is rewritten with CRLF; a
                    ' line starting with '.' gets another '.' so the client does not read it as
                    ' the end marker.
                    For Each Daten In Encoding.UTF8.GetString(Postfach(CInt(Teile(1)) - 1)).Replace(vbCrLf, vbLf).Split(CChar(vbLf))
                        Schreiber.WriteLine(If(Daten.StartsWith("."), "." & Daten, Daten))
                    Next
                    Schreiber.WriteLine(".")
                Case "DELE"
                    Gelöscht.Add(CInt(Teile(1)) - 1)
                    Schreiber.WriteLine("+OK")
                Case "QUIT"
                    ' Removing from the highest index down keeps earlier removals from shifting
                    ' later positions, e.g. marks 0 and 1 remove 1 first, then 0.
                    For Each i In Gelöscht.OrderByDescending(Function(x) x)
                        Postfach.RemoveAt(i)
                    Next
                    Schreiber.WriteLine("+OK")
                    Return
                Case Else : Schreiber.WriteLine("+OK")
            End Select
        Loop
    End Sub

    Private Sub Imap(ByVal Leser As StreamReader, ByVal Schreiber As StreamWriter)
        Dim Gelöscht As New HashSet(Of Integer)
        ' Each command line is 'tag command args'; every case except SELECT and LOGOUT falls
        ' through to the tagged OK at the end, and unknown commands get only that OK.
        Schreiber.WriteLine("* OK [CAPABILITY IMAP4rev1] ready")
        Do
            Dim Zeile = Leser.ReadLine()
            If Zeile Is Nothing Then Return
            Dim Teile = Zeile.Split(" "c)
            Dim Tag = Teile(0)
            Select Case Teile(1).ToUpperInvariant()
                Case "CAPABILITY" : Schreiber.WriteLine("* CAPABILITY IMAP4rev1")
                Case "LIST" : Schreiber.WriteLine("* LIST (\HasNoChildren) ""/"" INBOX")
                Case "SELECT", "EXAMINE"
                    Schreiber.WriteLine("* " & Postfach.Count & " EXISTS")
                    Schreiber.WriteLine("* 0 RECENT")
                    Schreiber.WriteLine("* OK [UIDVALIDITY 1] UIDs valid")
                    Schreiber.WriteLine("* OK [UIDNEXT " & (Postfach.Count + 1) & "] next")
                    Schreiber.WriteLine("* FLAGS (\Deleted \Seen)")
                    Schreiber.WriteLine(Tag & " OK [READ-WRITE] SELECT completed")
                    ' SELECT has already sent its own tagged completion, so Continue Do skips the
                    ' generic one.
                    Continue Do
                Case "FETCH"
                    Dim Bereich = Teile(2).Split(":"c)
                    Dim Von = CInt(Bereich(0))
                    ' Parses '1', '2:4' or '1:*', where '*' is the last message, e.g. '1:*' with
                    ' three mails fetches 1 to 3; UIDs equal sequence numbers.
                    Dim Bis = If(Bereich.Length = 1, Von, If(Bereich(1) = "*", Postfach.Count, CInt(Bereich(1))))
                    For i = Von To Bis
                        If Zeile.ToUpperInvariant().Contains("BODY.PEEK[]") Then
                            Dim Daten = Postfach(i - 1)
                            ' The byte count in braces announces exactly how many raw bytes
                            ' follow, so the writer is flushed and the mail bytes go straight to
                            ' the stream, keeping the count independent of text encoding.
                            Schreiber.Write("* " & i & " FETCH (UID " & i & " BODY[] {" & Daten.Length & "}" & vbCrLf)
                            Schreiber.Flush()
                            Schreiber.BaseStream.Write(Daten, 0, Daten.Length)
                            Schreiber.WriteLine(")")
                        Else
                            ' A FETCH without BODY.PEEK[] gets only the UID.
                            Schreiber.WriteLine("* " & i & " FETCH (UID " & i & ")")
                        End If
                    Next
                Case "STORE"
                    ' Every STORE is taken as marking a message deleted, and Teile(2) is read as a
                    ' single number, not a range.
                    Gelöscht.Add(CInt(Teile(2)) - 1)
                Case "EXPUNGE"
                    For Each i In Gelöscht.OrderByDescending(Function(x) x)
                        Postfach.RemoveAt(i)
                        ' Each EXPUNGE line names the 1-based number, and going from highest down
                        ' keeps the reported numbers valid as the list shrinks.
                        Schreiber.WriteLine("* " & (i + 1) & " EXPUNGE")
                    Next
                    Gelöscht.Clear()
                Case "LOGOUT"
                    Schreiber.WriteLine("* BYE")
                    Schreiber.WriteLine(Tag & " OK LOGOUT completed")
                    Return
            End Select
            Schreiber.WriteLine(Tag & " OK completed")
        Loop
    End Sub

End Class
