' Tests importing scan-folder files as incoming faxes. The constructor writes the folder path and
' the file-name mode into the registry settings before the server starts. Each test places its
' files, starts the server, and Warte polls the database until the rows appear. Dispose resets
' both settings and deletes the test rows.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports SeldeLin.Common
Imports Xunit

Public Class OrdnerImportTests
    Implements IDisposable

    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "DorbeTo_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Scan As String = Path.Combine(Ordner, "Scan")
    Private Server As frmFaxServer

    Public Sub New()
        Directory.CreateDirectory(Scan)
        aRegWrite("Konfiguration", "FaxServer_ScanFolder", Scan)
        aRegWrite("Konfiguration", "Fax_FritzFax", False)
        Sql("DELETE FROM seldelin_z.Fax WHERE AbsenderNummer LIKE '0301234%'")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Server IsNot Nothing Then Beende(Server)
        aRegWrite("Konfiguration", "FaxServer_ScanFolder", "")
        aRegWrite("Konfiguration", "Fax_FritzFax", False)
        Sql("DELETE FROM seldelin_z.Fax WHERE AbsenderNummer LIKE '0301234%'")
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
    End Sub

    Private Function Anzahl(ByVal Nummer As String) As Long
        ' Counts finished incoming faxes under a number, which the import takes from the file
        ' name.
        Return CLng(Sql("SELECT COUNT(*) FROM seldelin_z.Fax WHERE AbsenderNummer=@p0 AND ArchivEingang=1 AND Warteschlange=0", Nummer))
    End Function

    <Fact>
    Public Sub PdfAndTifFilesInTheScanFolderBecomeIncomingFaxes()
        Using Pdf As New PdfDocument()
            Dim Seite = Pdf.AddPage()
            XGraphics.FromPdfPage(Seite).DrawRectangle(XBrushes.Black, 50, 50, 300, 20)
            Pdf.Save(Path.Combine(Scan, "0301234556.pdf"))
        End Using
        File.WriteAllBytes(Path.Combine(Scan, "0301234555.tif"), EmpfangTests.Faxseite())
        File.WriteAllText(Path.Combine(Scan, "Notiz.txt"), "bleibt liegen")

        Server = Starte(Ordner)
        Assert.True(Warte(Function() Anzahl("0301234555") = 1 AndAlso Anzahl("0301234556") = 1, 120), Log(Server))

        Dim Tiff = CType(Sql("SELECT TIF_File FROM seldelin_z.Fax WHERE AbsenderNummer='0301234556'"), Byte())
        ' The PDF must be stored converted to a TIFF in little-endian form, whose header begins
        ' with 'II*'.
        Assert.Equal("II*", System.Text.Encoding.ASCII.GetString(Tiff, 0, 3))
        ' Imported files leave the folder, and only Notiz.txt, which is neither PDF nor TIFF, is
        ' left.
        Assert.True(Warte(Function() Directory.GetFiles(Scan).Length = 1, 10))
        Assert.True(File.Exists(Path.Combine(Scan, "Notiz.txt")))
    End Sub

    <Fact>
    Public Sub FritzFaxFileNameGivesTheNumberAfterTheLastDot()
        ' With this flag on, the number is the part after the last dot of the name, so the earlier
        ' dots are ignored and 0301234577 is taken.
        aRegWrite("Konfiguration", "Fax_FritzFax", True)
        File.WriteAllBytes(Path.Combine(Scan, "Fax 12.01.2024.0301234577.tiff"), EmpfangTests.Faxseite())

        Server = Starte(Ordner)
        Assert.True(Warte(Function() Anzahl("0301234577") = 1, 60), Log(Server))
    End Sub

End Class
