''' <summary>
''' Holds a file number, a patient number and one further string value as plain read-write
''' properties, each backed by its own private field, with no validation or conversion on get or
''' set.
''' </summary>
Public Class DokumentOcrTest
    Private _fileNr As String
    Private _patNr As String
    Private newPropertyValue As String ' Ein weiteres Attribut

    Public Property FileNr As String
        Get
            Return _fileNr
        End Get
        Set(ByVal Value As String)
            _fileNr = Value
        End Set
    End Property

    Public Property PatNr As String
        Get
            Return _patNr
        End Get
        Set(ByVal Value As String)
            _patNr = Value
        End Set
    End Property

    Public Property NewProperty As String
        Get
            Return newPropertyValue
        End Get
        Set(ByVal Value As String)
            newPropertyValue = Value
        End Set
    End Property
End Class
