''' <summary>
''' Plain data holder for one address-book entry: nine string fields, each exposed through a get/set
''' property with no validation, conversion or change notification, so postal code and birth date
''' stay free text. The `Geburtsdatum` property reads and writes the field `_Geburtstag`. The
''' address-book window filters lists of these objects on `Nachname`, `Vorname`, `Straße`, `Ort`,
''' `Email` and `Postleitzahl`. It also lets the grid generate one column per property, collapsing
''' `PatientenNummer`, `Geburtsdatum` and `Mandant`, so renaming a property changes both the filter
''' and the column handling.
''' </summary>
Public Class PatientMitEmail

#Region "Felder"
    Private _Nachname As String
    Private _Vorname As String
    Private _Straße As String
    Private _Postleitzahl As String
    Private _Ort As String
    Private _PatientenNummer As String
    Private _Email As String
    Private _Geburtstag As String
    Private _Mandant As String
#End Region

#Region "Eigenschaften"
    Public Property Nachname() As String
        Get
            Return _Nachname
        End Get
        Set(ByVal value As String)
            _Nachname = value
        End Set
    End Property

    Public Property Vorname() As String
        Get
            Return _Vorname
        End Get
        Set(ByVal value As String)
            _Vorname = value
        End Set
    End Property

    Public Property Straße() As String
        Get
            Return _Straße
        End Get
        Set(ByVal value As String)
            _Straße = value
        End Set
    End Property

    Public Property Postleitzahl() As String
        Get
            Return _Postleitzahl
        End Get
        Set(ByVal value As String)
            _Postleitzahl = value
        End Set
    End Property

    Public Property Ort() As String
        Get
            Return _Ort
        End Get
        Set(ByVal value As String)
            _Ort = value
        End Set
    End Property

    Public Property PatientenNummer() As String
        Get
            Return _PatientenNummer
        End Get
        Set(ByVal value As String)
            _PatientenNummer = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property

    Public Property Geburtsdatum() As String
        Get
            Return _Geburtstag
        End Get
        Set(ByVal value As String)
            _Geburtstag = value
        End Set
    End Property

    Public Property Mandant() As String
        Get
            Return _Mandant
        End Get
        Set(ByVal value As String)
            _Mandant = value
        End Set
    End Property
#End Region

End Class
