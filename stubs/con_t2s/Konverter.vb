' Stand-in for the fax converter con_t2s.exe ("TIFF to SFF") that the fax server (001_DorbeTo) runs in
' its temp folder as "con_t2s.exe NAME.tif" before sending; it writes NAME.sff beside it. On the fax
' line of the AxFaxCAPI32 stand-in an .sff file holds the fax as a TIFF image, so the page images are
' taken over unchanged.
Imports System.IO

Module Konverter

    Function Main(args As String()) As Integer
        If args.Length <> 1 Then
            Console.Error.WriteLine("Aufruf: con_t2s.exe DATEI.tif")
            Return 2
        End If
        Dim quelle As String = args(0)
        Dim ziel As String = Path.ChangeExtension(quelle, ".sff")
        Try
            Dim kopf As Byte() = File.ReadAllBytes(quelle).Take(4).ToArray()
            ' A TIFF starts with "II*" NUL or "MM" NUL "*".
            If Not (kopf.Length = 4 AndAlso ((kopf(0) = 73 AndAlso kopf(1) = 73 AndAlso kopf(2) = 42 AndAlso kopf(3) = 0) OrElse (kopf(0) = 77 AndAlso kopf(1) = 77 AndAlso kopf(2) = 0 AndAlso kopf(3) = 42))) Then
                Console.Error.WriteLine(quelle & " ist keine TIFF-Datei.")
                Return 1
            End If
            File.Copy(quelle, ziel, True)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

End Module
