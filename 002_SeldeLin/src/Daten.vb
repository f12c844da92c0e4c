' Groups stand-alone helpers that the rest of the program calls directly. They cover a WMI lookup
' of a disk signature, file-size formatting, GZip compression of a byte array, character filtering
' and a fuzzy string score, and timestamp-based temporary names. Further helpers open files and
' put pictures on the clipboard with fallbacks for Mono, probe whether a file is locked, rewrite a
' directory's access list, and convert a list to a DataTable through reflection. The only state
' the module holds is its logger, and no function here calls another one of them.
Imports System.IO.Compression
Imports System.Management
Imports System.IO
Imports System.Security.AccessControl
Imports System.ComponentModel

Module Daten
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger

    ''' <summary>
    ''' Enumerates every Win32_DiskDrive through WMI and returns the Signature of the drive whose
    ''' Index equals HDD_idx; an empty signature and an index matching no drive both give an empty
    ''' string.
    ''' </summary>
    Public Function GetHDDSerial(HDD_idx As Integer) As String
        Dim serial As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        For Each obj As ManagementObject In serial.Get()
            If obj("Index") = HDD_idx Then
                If String.IsNullOrEmpty(obj("Signature")) Then
                    Return ""
                Else
                    Return obj("Signature").ToString
                End If
            End If

        Next
        Return ""
    End Function


    ''' <summary>
    ''' Divides by 1024 while the value is above 1024, rounding to two places at each step; 1572864
    ''' bytes become 1536, then 1.5, and print as "1.5 Mb" in the current culture's number format,
    ''' while exactly 1024 bytes stays "1024 b" because the test is strict.
    ''' </summary>
    Public Function FormatFileSize(ByVal FileSizeBytes As Long) As String
        Dim i As Integer
        Dim SizeDenomination = {"b", "Kb", "Mb", "Gb"}

        Dim decLength As Decimal = FileSizeBytes
        i = 0
        Do While decLength > 1024

            decLength = decLength / 1024
            decLength = Math.Round(decLength, 2)
            i += 1
            ' Stops at the last index so the unit never runs past Gb; larger sizes keep growing as
            ' Gb values, such as 2048 Gb.
            If i >= SizeDenomination.Length - 1 Then Exit Do
        Loop

        Return decLength.ToString & " " & SizeDenomination(i)
    End Function

    Function CompressByteToByte(ByVal byteSource As Byte()) As Byte()
        Dim ms = New MemoryStream()
        ' True keeps the memory stream open when the GZip stream is disposed, so the compressed
        ' bytes can still be read from it.
        Dim gzs = New GZipStream(ms, CompressionMode.Compress, True)
        Dim compress() As Byte

        gzs.Write(byteSource, 0, byteSource.Length)
        ' Disposing flushes the last compressed block and the GZip footer; reading the memory
        ' stream before this would give incomplete data.
        gzs.Dispose()
        ms.Position = 0

        'Ergebnis an die Zeichenfolge übergeben
        ReDim compress(ms.Length)
        ms.Read(compress, 0, compress.Length)
        ms.Dispose()

        Return compress
    End Function


    ''' <summary>
    ''' Takes the first character, keeps it if its code is an ASCII digit (48–57), capital (65–90)
    ''' or small letter (97–122) and the matching flag is set, then drops it with Right; umlauts and
    ''' punctuation are never kept, so "Ab-3" with all flags gives "Ab3".
    ''' </summary>
    Function ClearString(ByVal MeinString As String, ByVal ZahlenBehalten As Boolean, ByVal GrossbuchstabenBehalten As Boolean, ByVal KleinbuchstabenBehalten As Boolean) As String
        ' Starts as Nothing, so when no character is kept the function returns Nothing rather than
        ' an empty string.
        Dim MeinErgebnis As String
        While MeinString <> ""
            If ZahlenBehalten = True Then
                If Asc(Left(MeinString, 1)) > 47 And Asc(Left(MeinString, 1)) < 58 Then
                    MeinErgebnis += Left(MeinString, 1)
                End If

            End If

            If GrossbuchstabenBehalten = True Then
                If Asc(Left(MeinString, 1)) > 64 And Asc(Left(MeinString, 1)) < 91 Then
                    MeinErgebnis += Left(MeinString, 1)
                End If
            End If


            If KleinbuchstabenBehalten = True Then
                If Asc(Left(MeinString, 1)) > 96 And Asc(Left(MeinString, 1)) < 123 Then
                    MeinErgebnis += Left(MeinString, 1)
                End If
            End If

            MeinString = Right(MeinString, Len(MeinString) - 1)
        End While

        Return MeinErgebnis
    End Function

    Public Function GetNewTempString() As String
        Dim MeinString As String
        ' Slices the string forms of Date.Now and TimeOfDay into ddMMyyyy_HHmmss, which holds only
        ' when the culture shows dates as dd.MM.yyyy and times as HH:mm:ss; other layouts give
        ' other slices.
        MeinString = Left(Date.Now, 2) & Right(Left(Date.Now, 5), 2) & Right(Left(Date.Now, 10), 4) & "_" & Left(TimeOfDay, 2) & Right(Left(TimeOfDay, 5), 2) & Right(TimeOfDay, 2)
        Return MeinString
    End Function


    ''' <summary>
    ''' Opens a file or folder with its associated program, like Process.Start. Mono's shell start
    ''' never reaches xdg-open, so there xdg-open is started itself.
    ''' </summary>
    Public Sub DateiÖffnen(ByVal Pfad As String)
        Try
            Process.Start(Pfad)
        Catch ex As Win32Exception When Type.GetType("Mono.Runtime") IsNot Nothing
            ' Backslashes become the platform separator and the path is quoted so a path with
            ' spaces stays one argument.
            Process.Start("xdg-open", """" & Pfad.Replace("\"c, Path.DirectorySeparatorChar) & """")
        End Try
    End Sub

    ''' <summary>
    ''' Puts a picture on the clipboard as a bitmap and also as "PNG" data: Mono's clipboard gives back
    ''' no bitmap set in this process, and programs without a bitmap format read the PNG.
    ''' </summary>
    Public Sub BildInZwischenablage(ByVal Bild As Image)
        Dim Png As New MemoryStream()
        Bild.Save(Png, System.Drawing.Imaging.ImageFormat.Png)
        Dim Daten As New DataObject()
        Daten.SetImage(Bild)
        ' False turns off automatic conversion, so the "PNG" entry is offered only in that format.
        Daten.SetData("PNG", False, Png)
        ' True leaves the data on the clipboard after the program exits.
        Clipboard.SetDataObject(Daten, True)
    End Sub

    Public Function GetNewTempFile() As String
        ' Same stamp as GetNewTempString, prefixed directly with modSQLReg.Tempverzeichnis, which
        ' therefore has to end with a separator.
        Dim MeinString As String = modSQLReg.Tempverzeichnis & Left(Date.Now, 2) & Right(Left(Date.Now, 5), 2) & Right(Left(Date.Now, 10), 4) & "_" & Left(TimeOfDay, 2) & Right(Left(TimeOfDay, 5), 2) & Right(TimeOfDay, 2)
        ' Within one second the name repeats; a number keeps the files of one second apart
        ' (frmPhoto writes one file per DICOM image, several a second).
        Dim Name As String = MeinString & ".tmp"
        Dim Nummer As Integer = 0
        ' Tries name.tmp, then name_1.tmp, name_2.tmp and so on until a name is free; the file
        ' itself is not created here.
        While IO.File.Exists(Name)
            Nummer += 1
            Name = MeinString & "_" & Nummer & ".tmp"
        End While
        Return Name
    End Function


    ''' <summary>
    ''' Counts characters of str1 found in order in str2, word by word, divided by the longer length
    ''' and rounded to two places. Each character is searched forward from j inside the current word
    ''' of str2, and a hit moves j past it. For "abc" against "abd", a and b match but c does not,
    ''' giving 2/3 = 0.67. Two empty strings give NaN.
    ''' </summary>
    Public Function CompareString(ByVal str1 As String, ByVal str2 As String) As Double
        Dim longer As Integer = If(str1.Length > str2.Length, str1.Length, str2.Length)
        Dim count As Integer = 0, i As Integer = 0, j As Integer = 0
        For i = 0 To str1.Length - 1
            If str1(i) = " " Then
                i += 1
                ' A space in str1 moves j just past the next space in str2 and counts as a match,
                ' which aligns the words; raising i skips the space itself, and when str2 has no
                ' further space IndexOf gives -1 and j restarts at 0.
                j = (str2.IndexOf(" "c, j)) + 1
                count += 1
            End If
            While j < str2.Length AndAlso str2(j) <> " "c
                If str1(i) = str2(j) Then
                    count += 1
                    j += 1
                    Exit While
                End If
                j += 1
            End While
            ' When j has run onto a space or past the end, it steps back one, so the next
            ' character is still searched in the current word instead of the following one.
            If j >= str2.Length OrElse str2(j) = " "c Then
                j -= 1
            End If
        Next
        Return Math.Round((count / longer), 2)
    End Function

    ''' <summary>
    ''' Opens the file for read/write with an exclusive lock through the VB file-number functions;
    ''' any failure to open, whether from another process's lock or from missing rights, is reported
    ''' as in use, and a missing file gives False.
    ''' </summary>
    Public Function IsFileInUse(ByVal sFile As String) As Boolean
        Dim iFile As Int16 : Dim iResult As Boolean = False
        If System.IO.File.Exists(sFile) Then
            Try
                iFile = FreeFile
                FileOpen(iFile, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                FileClose(iFile)
            Catch
                iResult = True
            End Try
        End If
        Return iResult
    End Function


    ''' <summary>
    ''' Sizes the array from stream.Length, reads into it and closes the stream, so the caller's
    ''' stream cannot be used afterwards; a length beyond Int32 makes Convert.ToInt32 throw.
    ''' </summary>
    Private Function GetStreamAsByteArray(ByVal stream As System.IO.Stream) As Byte()
        Dim intLength As Int32 = Convert.ToInt32(stream.Length)
        Dim byData(intLength) As Byte

        'Die Datei als Byte-Strom auslesen
        stream.Read(byData, 0, intLength)
        stream.Close()

        Return byData
    End Function

    ''' <summary>
    ''' Reads the security descriptor of Application.StartupPath and writes it back with
    ''' SetAccessControl; without rights to change the directory's permissions, the exception
    ''' reaches the caller.
    ''' </summary>
    Public Sub SetzteVollzugriffsrechte()
        'Verzeichnisberechtigungen des seldelin Verzeichnisses ändern
        Dim dsecurity As DirectorySecurity = Directory.GetAccessControl(Application.StartupPath)
        Dim fsAccessRule = New FileSystemAccessRule("Jeder", System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.AccessControlType.Deny)

        Directory.SetAccessControl(Application.StartupPath, dsecurity)
    End Sub

    ''' <summary>
    ''' Makes one column per property that TypeDescriptor reports for T and one row per list item,
    ''' in list order; an empty list gives a table with columns but no rows.
    ''' </summary>
    Public Function ConvertToDataTable(Of T)(ByVal data As IList(Of T)) As DataTable
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))
        Dim table As New DataTable
        For Each prop As PropertyDescriptor In properties
            ' Picks the underlying type for Nullable properties and the declared type otherwise,
            ' so an Integer? property becomes an Integer column.
            table.Columns.Add(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType))
        Next

        For Each item As T In data
            Dim row As DataRow = table.NewRow()
            For Each prop As PropertyDescriptor In properties
                ' Nothing is stored as DBNull.Value, the DataTable marker for a missing value.
                row(prop.Name) = If(prop.GetValue(item), DBNull.Value)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

End Module
