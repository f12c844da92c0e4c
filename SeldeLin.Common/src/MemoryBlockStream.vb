Imports System.IO

''' <summary>Ein im Speicher gehaltener, beliebig beschreibbarer Datenstrom.</summary>
Public Class MemoryBlockStream
    Inherits MemoryStream

    Public Sub New()
        MyBase.New()
    End Sub

    'Die Bytes werden kopiert, damit der Strom danach weiter wachsen kann.
    Public Sub New(ByVal Daten As Byte())
        MyBase.New()
        Write(Daten, 0, Daten.Length)
        Position = 0
    End Sub

End Class
