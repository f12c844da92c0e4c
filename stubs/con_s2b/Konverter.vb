' Stand-in for the fax converter con_s2b.exe ("SFF to bitmap") that the fax server (001_DorbeTo) runs
' in its temp folder as "con_s2b.exe -tif NAME.sff" after a fax came in; it writes NAME.tif beside it.
' On the fax line of the AxFaxCAPI32 stand-in an .sff file holds the fax as a TIFF image, so the page
' images are taken over unchanged.
Imports System.IO

Module Konverter

    Function Main(args As String()) As Integer
        If args.Length <> 2 OrElse args(0) <> "-tif" Then
            Console.Error.WriteLine("Aufruf: con_s2b.exe -tif DATEI.sff")
            Return 2
        End If
        Dim quelle As String = args(1)
        Try
            File.Copy(quelle, Path.ChangeExtension(quelle, ".tif"), True)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

End Module
