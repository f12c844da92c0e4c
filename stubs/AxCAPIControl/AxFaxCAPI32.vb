' Stand-in for the ISDN CAPI fax card control AxCAPIControl.AxFaxCAPI32 (an ActiveX control, which
' Mono cannot host). It stands for a fax line made of two folders:
'   SELDELIN_FAX_OUTBOX  (environment variable; default <temp>/SeldeLin-Faxleitung/Ausgang):
'       every fax sent is written there as "<number>_<yyyyMMdd-HHmmss>.tif" and reported through
'       Connected, FaxSent and Disconnected.
'   SELDELIN_FAX_INBOX   (environment variable; default <temp>/SeldeLin-Faxleitung/Eingang):
'       a file put there, named "<caller>_<called MSN>.<ext>", rings as IncomingCall; when the
'       handler sets AcceptFax, it is copied to SaveToFile and FaxReceived and Disconnected follow.
'       A call not accepted rings again after 30 seconds; after three refused calls the file is
'       moved to the subfolder "abgelehnt".
' The fax files of this line ("*.sff") hold the fax as a TIFF image, as the converter stand-ins
' con_t2s.exe and con_s2b.exe write and read them. Events are raised on the form's thread.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Namespace AxCAPIControl

    Public Class AxFaxCAPI32
        Inherits Control
        Implements ISupportInitialize

        Public Event CallProgress(sender As Object, e As __FaxCAPI32_CallProgressEvent)
        Public Event Connected(sender As Object, e As __FaxCAPI32_ConnectedEvent)
        Public Event DebuggingMessage(sender As Object, e As __FaxCAPI32_DebuggingMessageEvent)
        Public Event DebugPrint(sender As Object, e As __FaxCAPI32_DebugPrintEvent)
        Public Event Disconnected As EventHandler
        Public Event FaxReceived As EventHandler
        Public Event FaxSent(sender As Object, e As __FaxCAPI32_FaxSentEvent)
        Public Event IncomingCall(sender As Object, e As __FaxCAPI32_IncomingCallEvent)

        Private Const WartezeitNachAblehnung As Integer = 30
        Private Const AnrufeBisAblehnung As Integer = 3

        Private ReadOnly _takt As New Timer With {.Interval = 1000}
        Private _gestartet As Boolean
        Private _lauscht As Boolean
        Private _imTakt As Boolean
        Private _verbindet As Boolean
        Private _verbunden As Boolean
        Private _sendet As Boolean
        Private _empfaengt As Boolean
        Private _sendeAuftrag As String()
        ' Refused calls per inbox file: how often refused, and when the caller rings again.
        Private ReadOnly _abgelehnt As New Dictionary(Of String, Tuple(Of Integer, DateTime))

        Public Sub New()
            AddHandler _takt.Tick, AddressOf Takt
        End Sub

        ''' <summary>Whether the call now ringing (IncomingCall) is taken.</summary>
        Public Property AcceptFax As Boolean

        ''' <summary>Where a received fax is written.</summary>
        Public Property SaveToFile As String

        ''' <summary>The stored state of the ActiveX control; the folder line has none.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Shared Function Ordner(variable As String, standard As String) As String
            Dim pfad As String = Environment.GetEnvironmentVariable(variable)
            If String.IsNullOrEmpty(pfad) Then pfad = Path.Combine(Path.GetTempPath(), "SeldeLin-Faxleitung", standard)
            Return pfad
        End Function

        Private Shared ReadOnly Property Ausgang As String
            Get
                Return Ordner("SELDELIN_FAX_OUTBOX", "Ausgang")
            End Get
        End Property

        Private Shared ReadOnly Property Eingang As String
            Get
                Return Ordner("SELDELIN_FAX_INBOX", "Eingang")
            End Get
        End Property

        ''' <summary>Opens the line: both folders must exist or be created.</summary>
        Public Sub StartCapi()
            Directory.CreateDirectory(Ausgang)
            Directory.CreateDirectory(Eingang)
            _gestartet = True
            _takt.Start()
            Meldung("Faxleitung bereit: Ausgang " & Ausgang & ", Eingang " & Eingang)
        End Sub

        ''' <summary>Takes incoming calls from now on.</summary>
        Public Sub StartListen()
            If Not _gestartet Then Throw New InvalidOperationException("Die Faxleitung ist nicht gestartet (StartCapi).")
            _lauscht = True
        End Sub

        Public Sub StopCapi()
            _takt.Stop()
            _lauscht = False
            _gestartet = False
            _sendeAuftrag = Nothing
            _verbindet = False
            _verbunden = False
            _sendet = False
            _empfaengt = False
        End Sub

        Public Function isConnected() As Boolean
            Return _verbunden
        End Function

        Public Function isConnecting() As Boolean
            Return _verbindet
        End Function

        Public Function isReceiving() As Boolean
            Return _empfaengt
        End Function

        Public Function isSending() As Boolean
            Return _sendet
        End Function

        ''' <summary>Dials toNumber and sends the fax file; the result follows through FaxSent.</summary>
        Public Sub SendFax(toNumber As String, msn As String, senderId As String, headline As String, fileName As String)
            If Not _gestartet Then Throw New InvalidOperationException("Die Faxleitung ist nicht gestartet (StartCapi).")
            _sendeAuftrag = {toNumber, msn, senderId, headline, fileName}
            _verbindet = True
            _sendet = True
            RaiseEvent CallProgress(Me, New __FaxCAPI32_CallProgressEvent("Wähle " & toNumber & " (MSN " & msn & ")"))
        End Sub

        ''' <summary>Hangs up the current call; a send not yet made is dropped.</summary>
        Public Sub Disconnect()
            Dim imGespraech As Boolean = _verbindet OrElse _verbunden OrElse _sendet OrElse _empfaengt
            _sendeAuftrag = Nothing
            _verbindet = False
            _verbunden = False
            _sendet = False
            _empfaengt = False
            If imGespraech Then RaiseEvent Disconnected(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The line keeps no fax file open, so there is nothing to release.</summary>
        Public Sub CloseFaxFile()
        End Sub

        Private Sub Meldung(text As String)
            RaiseEvent DebugPrint(Me, New __FaxCAPI32_DebugPrintEvent(text))
        End Sub

        Private Sub Takt(sender As Object, e As EventArgs)
            ' Event handlers of the fax server call DoEvents; a tick then must not start a second call.
            If _imTakt Then Return
            _imTakt = True
            Try
                If _sendeAuftrag IsNot Nothing Then
                    Senden()
                ElseIf _lauscht AndAlso Not (_sendet OrElse _empfaengt) Then
                    Klingeln()
                End If
            Finally
                _imTakt = False
            End Try
        End Sub

        Private Sub Senden()
            Dim auftrag As String() = _sendeAuftrag
            _sendeAuftrag = Nothing
            Dim erfolg As Boolean
            Try
                _verbindet = False
                _verbunden = True
                RaiseEvent Connected(Me, New __FaxCAPI32_ConnectedEvent(auftrag(0)))
                Dim ziel As String = Path.Combine(Ausgang, Dateiname(auftrag(0)) & "_" & Date.Now.ToString("yyyyMMdd-HHmmss") & ".tif")
                File.Copy(auftrag(4), ziel, True)
                Meldung("Fax an " & auftrag(0) & " übertragen: " & ziel)
                erfolg = True
            Catch ex As Exception
                RaiseEvent DebuggingMessage(Me, New __FaxCAPI32_DebuggingMessageEvent("Übertragung an " & auftrag(0) & " fehlgeschlagen: " & ex.Message))
            End Try
            ' The fax server may hang up (Disconnect) from its FaxSent handler.
            RaiseEvent FaxSent(Me, New __FaxCAPI32_FaxSentEvent(erfolg))
            If _sendet OrElse _verbunden Then Disconnect()
        End Sub

        Private Sub Klingeln()
            Dim datei As String = Nothing
            Dim ordnerInfo As New DirectoryInfo(Eingang)
            If Not ordnerInfo.Exists Then Return
            For Each kandidat As FileInfo In ordnerInfo.GetFiles().OrderBy(Function(f) f.LastWriteTimeUtc)
                Dim abgelehnt As Tuple(Of Integer, DateTime) = Nothing
                If _abgelehnt.TryGetValue(kandidat.FullName, abgelehnt) AndAlso abgelehnt.Item2 > Date.Now Then Continue For
                datei = kandidat.FullName
                Exit For
            Next
            If datei Is Nothing Then Return

            ' "<caller>_<called MSN>.<ext>"; without "_" the whole name is the caller and no MSN is called.
            Dim name As String = Path.GetFileNameWithoutExtension(datei)
            Dim trenner As Integer = name.LastIndexOf("_"c)
            Dim anrufer As String = If(trenner < 0, name, name.Substring(0, trenner))
            Dim angerufen As String = If(trenner < 0, "", name.Substring(trenner + 1))

            AcceptFax = False
            RaiseEvent IncomingCall(Me, New __FaxCAPI32_IncomingCallEvent(angerufen, anrufer))
            If Not _lauscht Then Return
            If Not AcceptFax Then
                Dim versuche As Integer = 1
                If _abgelehnt.ContainsKey(datei) Then versuche = _abgelehnt(datei).Item1 + 1
                If versuche >= AnrufeBisAblehnung Then
                    _abgelehnt.Remove(datei)
                    Dim ablage As String = Path.Combine(Eingang, "abgelehnt")
                    Directory.CreateDirectory(ablage)
                    File.Move(datei, Path.Combine(ablage, Path.GetFileNameWithoutExtension(datei) & "-" & Date.Now.ToString("yyyyMMdd-HHmmss") & Path.GetExtension(datei)))
                    Meldung("Anruf von " & anrufer & " " & versuche & "-mal abgelehnt, Fax abgelegt unter " & ablage)
                Else
                    _abgelehnt(datei) = Tuple.Create(versuche, Date.Now.AddSeconds(WartezeitNachAblehnung))
                End If
                Return
            End If

            _abgelehnt.Remove(datei)
            _empfaengt = True
            _verbunden = True
            Try
                RaiseEvent Connected(Me, New __FaxCAPI32_ConnectedEvent(angerufen))
                File.Copy(datei, SaveToFile, True)
                File.Delete(datei)
                Meldung("Fax von " & anrufer & " empfangen: " & SaveToFile)
            Catch ex As Exception
                RaiseEvent DebuggingMessage(Me, New __FaxCAPI32_DebuggingMessageEvent("Empfang von " & anrufer & " fehlgeschlagen: " & ex.Message))
                Disconnect()
                Return
            End Try
            _empfaengt = False
            _verbunden = False
            RaiseEvent FaxReceived(Me, EventArgs.Empty)
            RaiseEvent Disconnected(Me, EventArgs.Empty)
        End Sub

        Private Shared Function Dateiname(text As String) As String
            For Each zeichen As Char In Path.GetInvalidFileNameChars()
                text = text.Replace(zeichen, "-"c)
            Next
            Return text
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _takt.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
