' Stand-in for the imaging library GdPicture: the OCR calls of GdPictureImaging (with the
' region of interest they read). The recognition is handed on to Debian's tesseract
' (tesseract-ocr with tesseract-ocr-deu).
Imports System.Drawing.Imaging
Imports System.IO

Partial Public Class GdPictureImaging

    Private mRoi As Rectangle = Rectangle.Empty
    Private mOcrContext As OCRContext = OCRContext.OCRContextDefault

    Public Function SetROI(Left As Integer, Top As Integer, Width As Integer, Height As Integer) As GdPictureStatus
        mRoi = New Rectangle(Left, Top, Width, Height)
        mStatus = GdPictureStatus.OK
        Return mStatus
    End Function

    Public Function ResetROI() As GdPictureStatus
        mRoi = Rectangle.Empty
        mStatus = GdPictureStatus.OK
        Return mStatus
    End Function

    ''' <summary>Document reads a whole page with its layout (tesseract's automatic page
    ''' segmentation); Default reads the region as one block of text.</summary>
    Public Function OCRTesseractSetOCRContext(Context As OCRContext) As GdPictureStatus
        mOcrContext = Context
        mStatus = GdPictureStatus.OK
        Return mStatus
    End Function

    ''' <summary>tesseract is started for every read, so there is nothing to set up again.</summary>
    Public Function OCRTesseractReinit() As GdPictureStatus
        mStatus = GdPictureStatus.OK
        Return mStatus
    End Function

    Public Function OCRTesseractClear() As GdPictureStatus
        mStatus = GdPictureStatus.OK
        Return mStatus
    End Function

    ''' <summary>The text in the region of interest (or the whole page) of the image, read in
    ''' the language Dictionary. DictionaryPath is used when it holds that language's data,
    ''' else the installed data; CharWhiteList limits the characters read.</summary>
    Public Function OCRTesseractDoOCR(ImageID As Integer, Dictionary As String, DictionaryPath As String, Optional CharWhiteList As String = "") As String
        Dim text = ""
        Apply(ImageID, Sub(image)
                           Dim page = image.Bitmap
                           Dim part As Bitmap = Nothing
                           If Not mRoi.IsEmpty Then
                               part = ImageOps.Crop(page, mRoi)
                               If part Is Nothing Then Return
                           End If
                           Dim input = Path.Combine(Path.GetTempPath(), "gdocr-" & Guid.NewGuid().ToString("N") & ".png")
                           Try
                               Dim source = If(part, page)
                               source.Save(input, ImageFormat.Png)
                               text = RunTesseract(input, Dictionary, DictionaryPath, CharWhiteList)
                           Finally
                               If part IsNot Nothing Then part.Dispose()
                               If File.Exists(input) Then File.Delete(input)
                           End Try
                       End Sub)
        Return text
    End Function

    Private Function RunTesseract(input As String, language As String, dataPath As String, whiteList As String) As String
        Dim args As New Text.StringBuilder()
        args.AppendFormat("""{0}"" stdout -l {1} --psm {2}", input, If(String.IsNullOrEmpty(language), "deu", language), If(mOcrContext = OCRContext.OCRContextDocument, 3, 6))
        If Not String.IsNullOrEmpty(dataPath) AndAlso File.Exists(Path.Combine(dataPath, language & ".traineddata")) Then args.AppendFormat(" --tessdata-dir ""{0}""", dataPath)
        If Not String.IsNullOrEmpty(whiteList) Then args.AppendFormat(" -c tessedit_char_whitelist=""{0}""", whiteList)
        Dim start As New ProcessStartInfo("tesseract", args.ToString()) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True,
            .StandardOutputEncoding = Text.Encoding.UTF8}
        Using p = Process.Start(start)
            Dim errorsTask = p.StandardError.ReadToEndAsync()
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New IOException("tesseract: " & errorsTask.Result.Trim())
            Return output.Replace(vbFormFeed, "").TrimEnd().Replace(vbLf, vbCrLf)
        End Using
    End Function
End Class
