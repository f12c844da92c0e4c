' Holds one patient's master data as strings and fills it from fixed-position arrays. A plain
' patient array uses slots 0 number, 1 first name, 2 last name, 3 street, 4 postal code, 5 town, 6
' birth date and 7 client, and SchreibePatDatenArray writes the fields back in that same order.
' LadeGDTDatenArray reads a GDT field array with a different layout instead. Birthday turns the
' stored birth-date text into a DateTime.
Imports System.Array

Public Class Patient

    ''' <summary>
    ''' Used by Birthday to record conversion failures.
    ''' </summary>
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    Public Property PatientenNummer As String
        Get
            Return _PatientenNummer
        End Get

        Set(value As String)
            _PatientenNummer = Trim(value)
        End Set
    End Property
    Public Property Vorname As String
        Get
            Return _Vorname
        End Get

        Set(value As String)
            _Vorname = Trim(value)
        End Set
    End Property
    Public Property Nachname As String
        Get
            Return _Nachname

        End Get

        Set(value As String)
            _Nachname = value
        End Set
    End Property
    Public Property Straße As String
        Get
            Return _Straße
        End Get

        Set(value As String)
            _Straße = Trim(value)
        End Set
    End Property
    Public Property Ort As String
        Get
            Return _Ort
        End Get

        Set(value As String)
            _Ort = Trim(value)
        End Set
    End Property
    Public Property Postleitzahl As String
        Get
            Return _Postleitzahl
        End Get

        Set(value As String)
            _Postleitzahl = Trim(value)
        End Set
    End Property
    Public Property Geburtsdatum As String
        Get
            Return _Geburtsdatum
        End Get

        Set(value As String)
            _Geburtsdatum = Trim(value)
        End Set
    End Property
    Public Property Mandant As String
        Get
            Return _Mandant
        End Get

        Set(value As String)
            _Mandant = Trim(value)
        End Set
    End Property

    Private _PatientenNummer As String
    Private _Vorname As String
    Private _Nachname As String
    Private _Straße As String
    Private _Ort As String
    Private _Postleitzahl As String
    Private _Geburtsdatum As String
    Private _Mandant As String


    Public Sub New()

    End Sub
    ''' <summary>
    ''' Needs at least eight elements. Each value is trimmed before it is stored.
    ''' </summary>
    Public Sub New(ByVal PatDaten() As String)


        _PatientenNummer = Trim(PatDaten(0))
        _Vorname = Trim(PatDaten(1))
        _Nachname = Trim(PatDaten(2))
        _Straße = Trim(PatDaten(3))
        _Ort = Trim(PatDaten(5))
        _Postleitzahl = Trim(PatDaten(4))
        _Geburtsdatum = Trim(PatDaten(6))
        _Mandant = Trim(PatDaten(7))
        ' An empty client slot falls back to "a". LadePatDatenArray has no such default.
        If _Mandant.Length < 1 Then _Mandant = "a"

    End Sub

    Public Function Birthday() As DateTime 'geburtstag als Datum zurückgeben
        Try
            ' Parsing follows the current culture. If it fails, the exception is logged and the
            ' function returns the DateTime default value.
            Return (Convert.ToDateTime(_Geburtsdatum))
        Catch ex As Exception
            logger.Error(ex, "Geburtstag im DateTimeformat ausgeben")
        End Try
    End Function

    ''' <summary>
    ''' Uses the same slot layout as the constructor, so an array written by SchreibePatDatenArray
    ''' loads back unchanged.
    ''' </summary>
    Public Sub LadePatDatenArray(ByRef Patdaten As Array) 'patientendaten aus dem Array in Variable laden
        _PatientenNummer = Trim(Patdaten(0))
        _Vorname = Trim(Patdaten(1))
        _Nachname = Trim(Patdaten(2))
        _Straße = Trim(Patdaten(3))
        _Ort = Trim(Patdaten(5))
        _Postleitzahl = Trim(Patdaten(4))
        _Geburtsdatum = Trim(Patdaten(6))
        _Mandant = Trim(Patdaten(7))
    End Sub

    ''' <summary>
    ''' The target array must already hold at least eight elements. Values are written as stored,
    ''' with no further trimming.
    ''' </summary>
    Public Sub SchreibePatDatenArray(Patdaten As Array) 'patientendaten aus Variable in das array schreiben
        Patdaten(0) = _PatientenNummer
        Patdaten(1) = _Vorname
        Patdaten(2) = _Nachname
        Patdaten(3) = _Straße
        Patdaten(5) = _Ort
        Patdaten(4) = _Postleitzahl
        Patdaten(6) = _Geburtsdatum
        Patdaten(7) = _Mandant
    End Sub

    Public Sub LadeGDTDatenArray(ByVal GDTDaten() As String) 'gdt felder in die variablen schreiben 
        ' The field goes through an integer conversion, so leading zeros are lost, e.g. "00123"
        ' becomes "123", and non-numeric text throws.
        _PatientenNummer = CInt(GDTDaten(0))
        _Vorname = Trim(GDTDaten(3))
        _Nachname = Trim(GDTDaten(2))
        _Straße = Trim(GDTDaten(8))
        ' Field 7 holds postal code and town together. An empty field gets the placeholders
        ' "99999" and "Leer".
        If Len(GDTDaten(7)) = 0 Then
            _Postleitzahl = "99999"
            _Ort = "Leer"
        Else
            ' The first five characters are the postal code and the rest is the town, e.g. "12345
            ' Berlin" gives "12345" and "Berlin".
            _Postleitzahl = Trim(Left$(GDTDaten(7), 5))
            _Ort = Trim(Right$(GDTDaten(7), Len(GDTDaten(7)) - 5))
        End If
        _Geburtsdatum = Trim(GDTDaten(4))
        ' The client comes from modSQLReg rather than from the GDT fields.
        _Mandant = modSQLReg.dbMandant

    End Sub

End Class
