' Checks ScannerManager's queue in a spool folder of its own under the temp folder: which files
' count as documents, their oldest-first order, how a stream is stored, and a folder that doesn't
' exist yet. Dispose deletes the folder with everything in it.
Imports System.IO
Imports SeldeLin.Common
Imports Xunit

Public Class ScannerManagerTests
    Implements IDisposable

    Private ReadOnly Spool As New DirectoryInfo(Path.Combine(Path.GetTempPath(), "Spool_" & Guid.NewGuid().ToString("N")))

    Public Sub Dispose() Implements IDisposable.Dispose
        If Spool.Exists Then Spool.Delete(True)
    End Sub

    ''' <summary>
    ''' Writes a file straight into the spool folder; its name lacks the ePrinter_ prefix, so it
    ''' never counts as a queued document.
    ''' </summary>
    Private Function Datei(ByVal Name As String, ByVal Inhalt As String) As FileInfo
        Directory.CreateDirectory(Spool.FullName)
        Dim Pfad = Path.Combine(Spool.FullName, Name)
        File.WriteAllText(Pfad, Inhalt)
        Return New FileInfo(Pfad)
    End Function

    <Fact>
    Public Sub QueueGivesTheOldestDocumentOfItsOwnPrefixFirst()
        Dim Eigene As New SeldeLin.ScannerManager(Spool, "ePrinter_anna")
        Eigene.DokHinzufügen(Datei("NewFile_anna.dat", "erstes"), 1)
        ' This overwrites the source file, but the first copy was already queued; names carry the
        ' time to the millisecond and a counter, so the second sorts after the first.
        Eigene.DokHinzufügen(Datei("NewFile_anna.dat", "zweites"), 1)
        Dim Fremde As New SeldeLin.ScannerManager(Spool, "ePrinter_bob")
        Fremde.DokHinzufügen(Datei("NewFile_bob.dat", "von bob"), 1)

        ' The printer's spool file itself and the other user's document are no part of the queue.
        Assert.Equal(2, Eigene.AnzahlDokumente())
        Assert.Equal("erstes", File.ReadAllText(Eigene.GetDoc().FullName))
        Assert.Equal(".dat", Eigene.GetDoc().Extension)

        ' With the oldest gone, the next one becomes the head of the queue.
        File.Delete(Eigene.GetDoc().FullName)
        Assert.Equal("zweites", File.ReadAllText(Eigene.GetDoc().FullName))
        Assert.Equal(1, Fremde.AnzahlDokumente())
    End Sub

    <Fact>
    Public Sub StreamIsQueuedWholeAsPdfEvenWhenReadToTheEnd()
        Dim Scan As New MemoryBlockStream(System.Text.Encoding.ASCII.GetBytes("%PDF-1.4 Seite"))
        ' The stream now stands at its end, so DokHinzufügen must rewind it to store it whole.
        Scan.Position = Scan.Length
        Dim Manager As New SeldeLin.ScannerManager(Spool, "ePrinter_anna")

        Manager.DokHinzufügen(Scan, 1)

        Assert.Equal(".pdf", Manager.GetDoc().Extension)
        Assert.Equal("%PDF-1.4 Seite", File.ReadAllText(Manager.GetDoc().FullName))
    End Sub

    <Fact>
    Public Sub MissingSpoolFolderIsAnEmptyQueue()
        Dim Manager As New SeldeLin.ScannerManager(Spool, "ePrinter_anna")
        Assert.Equal(0, Manager.AnzahlDokumente())
        Assert.Null(Manager.GetDoc())
    End Sub

End Class
