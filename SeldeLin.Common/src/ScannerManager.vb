Imports System.IO

Namespace Global.SeldeLin

    ''' <summary>Die Warteschlange der später zu bearbeitenden Dokumente ("Später scannen") im Spool-Ordner:
    ''' jede Datei &lt;Präfix&gt;_&lt;Zeitstempel&gt; ist ein Dokument, das älteste kommt zuerst.</summary>
    Public Class ScannerManager

        Private ReadOnly Verzeichnis As DirectoryInfo
        Private ReadOnly Präfix As String

        Public Sub New(ByVal Verzeichnis As DirectoryInfo, ByVal Präfix As String)
            Me.Verzeichnis = Verzeichnis
            Me.Präfix = Präfix
        End Sub

        Private Function Dokumente() As FileInfo()
            Verzeichnis.Refresh()
            If Not Verzeichnis.Exists Then Return New FileInfo() {}
            Dim Liste = Verzeichnis.GetFiles(Präfix & "_*")
            Array.Sort(Liste, Function(a, b) String.CompareOrdinal(a.Name, b.Name))
            Return Liste
        End Function

        Public Function AnzahlDokumente() As Integer
            Return Dokumente().Length
        End Function

        ''' <summary>Das nächste (älteste) Dokument, oder Nothing, wenn keines wartet.</summary>
        Public Function GetDoc() As FileInfo
            Return Dokumente().FirstOrDefault()
        End Function

        'Anzahl: die Aufrufer übergeben 1 (ein Dokument).
        Public Sub DokHinzufügen(ByVal Datei As FileInfo, ByVal Anzahl As Integer)
            Datei.CopyTo(NeuerName(Datei.Extension))
        End Sub

        ''' <summary>Legt den ganzen Inhalt des Stroms (ein PDF) als Dokument ab.</summary>
        Public Sub DokHinzufügen(ByVal Daten As Stream, ByVal Anzahl As Integer)
            Using Ziel As New FileStream(NeuerName(".pdf"), FileMode.CreateNew)
                Daten.Position = 0
                Daten.CopyTo(Ziel)
            End Using
        End Sub

        Private Function NeuerName(ByVal Endung As String) As String
            Verzeichnis.Create()
            Dim Name = Path.Combine(Verzeichnis.FullName, Präfix & "_" & DateTime.Now.ToString("yyyyMMddHHmmssfff"))
            Dim Nr As Integer = 0
            Do While File.Exists(Name & "_" & Nr.ToString("000") & Endung)
                Nr += 1
            Loop
            Return Name & "_" & Nr.ToString("000") & Endung
        End Function

    End Class

End Namespace
