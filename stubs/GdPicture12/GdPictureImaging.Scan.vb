' Stand-in for the imaging library GdPicture: the scanner calls of GdPictureImaging (TWAIN and
' WIA). A scanner is a device, so there is one plain source: it "scans" the image files of the
' folder named by the environment variable SELDELIN_SCANNER_ORDNER (TIFF, JPEG, PNG, BMP, GIF,
' PBM; every page of a multipage TIFF), in the order of their names. From the feeder one
' acquisition delivers all pages; from the flatbed each delivers the next page in turn. Each
' page is turned into the pixel type asked for. There is no WIA source.
Imports System.Drawing.Imaging
Imports System.IO

Partial Public Class GdPictureImaging

    Friend Const ScannerSourceName As String = "SeldeLin folder scanner"
    Friend Const ScannerFolderVariable As String = "SELDELIN_SCANNER_ORDNER"
    Private Shared FlatbedNext As Integer

    Private mTwainState As TwainStatus = TwainStatus.TWAIN_PRESESSION
    Private mTwainFeeder As Boolean = True
    Private mTwainAutoFeed As Boolean
    Private mTwainPixelType As TwainPixelType = TwainPixelType.TWPT_RGB
    Private mTwainBitDepth As Integer = 24
    Private mTwainResolution As Integer = 200
    Private mTwainDuplex As Boolean
    Private mTwainHideUI As Boolean
    Private mTwainIndicators As Boolean
    Private mTwainAutoScan As Boolean
    Private mTwainPending As Queue(Of Bitmap)

    Private Function TwainOk(Optional result As Boolean = True) As Boolean
        mStatus = If(result, GdPictureStatus.OK, GdPictureStatus.InvalidParameter)
        Return result
    End Function

    ''' <summary>
    ''' Always one source, the folder scanner, whatever devices are attached, whereas GdPicture
    ''' returns the number of sources the TWAIN source manager lists.
    ''' </summary>
    Public Function TwainGetSourceCount(Hwnd As IntPtr) As Integer
        TwainOk()
        Return 1
    End Function

    ''' <summary>The name of source number SourceNo (from 1).</summary>
    Public Function TwainGetSourceName(Hwnd As IntPtr, SourceNo As Integer) As String
        If Not TwainOk(SourceNo = 1) Then Return ""
        Return ScannerSourceName
    End Function

    Public Function TwainOpenSource(Hwnd As IntPtr, SourceName As String) As Boolean
        If Not TwainOk(String.Equals(Trim(SourceName), ScannerSourceName, StringComparison.OrdinalIgnoreCase)) Then Return False
        If mTwainState < TwainStatus.TWAIN_SOURCE_OPEN Then mTwainState = TwainStatus.TWAIN_SOURCE_OPEN
        Return True
    End Function

    Public Function TwainCloseSource() As Boolean
        DropPendingPages()
        If mTwainState > TwainStatus.TWAIN_SM_OPEN Then mTwainState = TwainStatus.TWAIN_SM_OPEN
        Return TwainOk()
    End Function

    Public Function TwainCloseSourceManager(Hwnd As IntPtr) As Boolean
        DropPendingPages()
        mTwainState = TwainStatus.TWAIN_PRESESSION
        Return TwainOk()
    End Function

    Public Function TwainGetState() As TwainStatus
        Return mTwainState
    End Function

    ''' <summary>
    ''' Always True in this stub, whereas GdPicture asks the open source whether it has a document
    ''' feeder.
    ''' </summary>
    Public Function TwainHasFeeder() As Boolean
        Return TwainOk()
    End Function

    Public Function TwainSelectFeeder(Feeder As Boolean) As Boolean
        mTwainFeeder = Feeder
        Return TwainOk()
    End Function

    Public Function TwainSetAutoFeed(AutoFeed As Boolean) As Boolean
        mTwainAutoFeed = AutoFeed
        Return TwainOk()
    End Function

    Public Function TwainSetAutoScan(AutoScan As Boolean) As Boolean
        mTwainAutoScan = AutoScan
        Return TwainOk()
    End Function

    ''' <summary>
    ''' Always TWDX_NONE here, whereas GdPicture returns the duplex mode the open source reports.
    ''' </summary>
    Public Function TwainGetDuplexMode() As TwainDuplexMode
        TwainOk()
        Return TwainDuplexMode.TWDX_NONE
    End Function

    ''' <summary>The source has no second side: the setting is kept and changes nothing.</summary>
    Public Function TwainEnableDuplex(Duplex As Boolean) As Boolean
        mTwainDuplex = Duplex
        Return TwainOk()
    End Function

    ''' <summary>
    ''' The setting is only kept, as is the one of TwainSetIndicators: this source never shows a
    ''' scanner dialog or progress window, whereas GdPicture passes both settings on to the TWAIN
    ''' source.
    ''' </summary>
    Public Function TwainSetHideUI(HideUI As Boolean) As Boolean
        mTwainHideUI = HideUI
        Return TwainOk()
    End Function

    Public Function TwainSetIndicators(ShowIndicators As Boolean) As Boolean
        mTwainIndicators = ShowIndicators
        Return TwainOk()
    End Function

    Public Function TwainSetPixelType(PixelType As TwainPixelType) As Boolean
        mTwainPixelType = PixelType
        Return TwainOk()
    End Function

    Public Function TwainSetBitDepth(BitDepth As Integer) As Boolean
        mTwainBitDepth = BitDepth
        Return TwainOk()
    End Function

    ''' <summary>Pages keep the resolution of their files; the value is kept.</summary>
    Public Function TwainSetResolution(Resolution As Integer) As Boolean
        mTwainResolution = Resolution
        Return TwainOk()
    End Function

    ''' <summary>The next page as a new image, or 0 when there is none. The state stays above
    ''' TWAIN_SOURCE_ENABLED while the feeder holds further pages.</summary>
    Public Function TwainAcquireToGdPictureImage(Hwnd As IntPtr) As Integer
        If mTwainState < TwainStatus.TWAIN_SOURCE_OPEN Then
            TwainOk(False)
            Return 0
        End If
        Try
            If mTwainPending Is Nothing Then
                Dim pages = ScannerPages()
                mTwainPending = New Queue(Of Bitmap)
                If mTwainFeeder OrElse mTwainAutoFeed Then
                    For Each p In pages
                        mTwainPending.Enqueue(p)
                    Next
                ElseIf pages.Count > 0 Then
                    Dim index = FlatbedNext Mod pages.Count
                    FlatbedNext = index + 1
                    mTwainPending.Enqueue(pages(index))
                    For i = 0 To pages.Count - 1
                        If i <> index Then pages(i).Dispose()
                    Next
                End If
            End If
            If mTwainPending.Count = 0 Then
                mTwainPending = Nothing
                mTwainState = TwainStatus.TWAIN_SOURCE_ENABLED
                mStatus = GdPictureStatus.GenericError
                Return 0
            End If
            Dim page = mTwainPending.Dequeue()
            If mTwainPending.Count = 0 Then
                mTwainPending = Nothing
                mTwainState = TwainStatus.TWAIN_SOURCE_ENABLED
            Else
                mTwainState = TwainStatus.TWAIN_TRANSFER_READY
            End If
            Dim converted As Bitmap
            Select Case mTwainPixelType
                Case TwainPixelType.TWPT_BW : converted = ImageOps.To1Bpp(page, 128)
                Case TwainPixelType.TWPT_GRAY : converted = ImageOps.To8BppGray(page)
                Case Else : converted = If(page.PixelFormat = PixelFormat.Format24bppRgb, page, ImageOps.To24Bpp(page))
            End Select
            If converted IsNot page Then page.Dispose()
            mStatus = GdPictureStatus.OK
            Return ImageStore.Add(converted)
        Catch ex As Exception
            Trace.WriteLine("GdPictureImaging scanner: " & ex.Message)
            DropPendingPages()
            mTwainState = TwainStatus.TWAIN_SOURCE_ENABLED
            mStatus = GdPictureStatus.GenericError
            Return 0
        End Try
    End Function

    Private Sub DropPendingPages()
        If mTwainPending Is Nothing Then Return
        For Each p In mTwainPending
            p.Dispose()
        Next
        mTwainPending = Nothing
    End Sub

    Private Shared Function ScannerPages() As List(Of Bitmap)
        Dim pages As New List(Of Bitmap)
        Dim folder = Environment.GetEnvironmentVariable(ScannerFolderVariable)
        If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Return pages
        Dim files = Directory.GetFiles(folder).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase)
        For Each f In files
            Dim image As GdImage = Nothing
            Try
                image = Codec.Load(File.ReadAllBytes(f))
            Catch ex As Exception
            End Try
            If image IsNot Nothing Then pages.AddRange(image.Pages)
        Next
        Return pages
    End Function

    ''' <summary>
    ''' No WIA device is ever listed here, whereas GdPicture counts the WIA devices installed.
    ''' </summary>
    Public Function WiaGetSourceCount() As Integer
        TwainOk()
        Return 0
    End Function

    Public Function WiaGetSourceName(SourceNo As Integer) As String
        TwainOk(False)
        Return ""
    End Function
End Class
