' Stand-in for the imaging library GdPicture 12: the viewer control GdViewer, written from the
' program's calls. It shows an image id, a GdPicturePDF or a file/stream/byte array (image or
' PDF; PDF pages are pictures made by pdftoppm), one page or all pages below each other, with
' the zoom modes, scrolling, paging and mouse modes the program sets; it holds annotations per
' page (added by code or drawn by the user), paints them, raises the events the program handles,
' burns them into the page and prints.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports GdPicture12.Annotations

Public Class GdViewer
    Inherits UserControl

    Public Event AnnotationAddedByUser(AnnotationIdx As Integer)
    Public Event OnCustomAnnotationPaint(Annot As AnnotationCustom, g As Graphics)

    ''' <summary>Resolution of the pictures of PDF pages (and of their document pixels).</summary>
    Private Const PdfDpi As Integer = 150
    Private Const PageGap As Integer = 8

    Private NotInheritable Class ViewPage
        Friend Picture As Bitmap
        Friend PictureVersion As Integer = -1
        Friend ReadOnly Annotations As New List(Of Annotation)
    End Class

    Private ReadOnly mPages As New List(Of ViewPage)
    Private mImageID As Integer
    Private mOwnImage As Boolean
    Private mPdf As GdPicturePDF
    Private mOwnPdf As Boolean
    Private mCurrent As Integer
    Private mZoom As Double = 1
    Private mZoomMode As ViewerZoomMode = ViewerZoomMode.ZoomModeFitToViewer
    Private mMouseMode As ViewerMouseMode = ViewerMouseMode.MouseModeDefault
    Private mSelected As Integer = -1
    Private mRect As Rectangle = Rectangle.Empty ' selection, in document pixels of the current page
    Private ReadOnly mRegions As New List(Of Rectangle)
    Private mPrinterName As String = ""
    Private mPrintDocumentName As String = "Document"
    Private mPrintFrom As Integer
    Private mPrintTo As Integer
    Private mEditorMode As Boolean = True

    ' What the mouse is doing.
    Private mPendingAdd As Func(Of Annotation)
    Private mDrag As DragKind
    Private mDragStart As Point
    Private mDragPage As Integer
    Private mDragAnnotation As Annotation
    Private mDragLast As PointF
    Private mDragScroll As Point

    Private Enum DragKind
        None
        Rect
        Create
        Move
        Pan
    End Enum

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        AutoScroll = True
        BackColor = Color.White
    End Sub

#Region "Settings the designers make"
    Public Property AllowDropFile As Boolean
        Get
            Return AllowDrop
        End Get
        Set(value As Boolean)
            AllowDrop = value
        End Set
    End Property
    ''' <summary>
    ''' Of the automatic properties from here on, the viewer itself reads only
    ''' AnnotationResizeRotateHandlesColor, DisplayQuality, DocumentAlignment, EnableMouseWheel,
    ''' Gamma, HQAnnotationRendering, LockViewer, MouseButtonForMouseMode, MouseWheelMode,
    ''' RectBorderColor, RectBorderSize and ZoomStep. The others are only stored and change nothing
    ''' in this stub. In GdPicture's viewer they do act: for example, AnimateGIF plays GIF
    ''' animations and EnableTextSelection lets the user select PDF text.
    ''' </summary>
    Public Property AnimateGIF As Boolean
    Public Property AnnotationDropShadow As Boolean
    Public Property AnnotationResizeRotateHandlesColor As Color = Color.Navy
    Public Property AnnotationResizeRotateHandlesScale As Single = 1
    Public Property ContinuousViewMode As Boolean
        Get
            Return mContinuous
        End Get
        Set(value As Boolean)
            mContinuous = value
            LayoutDocument()
        End Set
    End Property
    Private mContinuous As Boolean
    Public Property DisplayQuality As DisplayQuality = DisplayQuality.DisplayQualityBicubic
    Public Property DisplayQualityAuto As Boolean
    Public Property DocumentAlignment As ViewerDocumentAlignment = ViewerDocumentAlignment.DocumentAlignmentCenter
    Public Property DocumentPosition As ViewerDocumentPosition = ViewerDocumentPosition.DocumentPositionCenter
    Public Property EnabledProgressBar As Boolean
    Public Property EnableICM As Boolean
    Public Property EnableMenu As Boolean
    Public Property EnableMouseWheel As Boolean = True
    Public Property EnableTextSelection As Boolean
    Public Property ForceScrollBars As Boolean
    Public Property ForceTemporaryModeForImage As Boolean
    Public Property ForceTemporaryModeForPDF As Boolean
    Public Property Gamma As Single = 1
    Public Property HQAnnotationRendering As Boolean = True
    Public Property IgnoreDocumentResolution As Boolean
    Public Property KeepDocumentPosition As Boolean
    Public Property LockViewer As Boolean
    Public Property MagnifierHeight As Integer = 90
    Public Property MagnifierWidth As Integer = 160
    Public Property MagnifierZoomX As Single = 2
    Public Property MagnifierZoomY As Single = 2
    Public Property MouseButtonForMouseMode As MouseButton = MouseButton.MouseButtonLeft
    Public Property MouseWheelMode As ViewerMouseWheelMode = ViewerMouseWheelMode.MouseWheelModeVerticalScroll
    Public Property OptimizeDrawingSpeed As Boolean
    Public Property PdfDisplayFormField As Boolean = True
    Public Property PdfEnableFileLinks As Boolean
    Public Property PdfEnableLinks As Boolean
    Public Property PdfIncreaseTextContrast As Boolean
    Public Property PdfRasterizerEngine As PdfRasterizerEngine = PdfRasterizerEngine.All
    Public Property PdfShowDialogForPassword As Boolean
    Public Property PdfShowOpenFileDialogForDecryption As Boolean
    Public Property PdfVerifyDigitalCertificates As Boolean
    Public Property RectBorderColor As Color = Color.Black
    Public Property RectBorderSize As Integer = 1
    Public Property RectIsEditable As Boolean = True
    Public Property RegionsAreEditable As Boolean = True
    Public Property ScrollLargeChange As Short = 50
    Public Property ScrollSmallChange As Short = 1
    Public Property SilentMode As Boolean
    Public Property ZoomCenterAtMousePosition As Boolean
    Public Property ZoomStep As Integer = 25

    ''' <summary>Shows scroll bars when the page is larger than the viewer.</summary>
    Public Property ScrollBars As Boolean
        Get
            Return AutoScroll
        End Get
        Set(value As Boolean)
            AutoScroll = value
        End Set
    End Property

    ''' <summary>Turns and mirrors the display (not the document).</summary>
    Public Property ViewRotation As RotateFlipType
        Get
            Return mViewRotation
        End Get
        Set(value As RotateFlipType)
            mViewRotation = value
            LayoutDocument()
        End Set
    End Property
    Private mViewRotation As RotateFlipType = RotateFlipType.RotateNoneFlipNone

    Public Property MouseMode As ViewerMouseMode
        Get
            Return mMouseMode
        End Get
        Set(value As ViewerMouseMode)
            mMouseMode = value
            mDrag = DragKind.None
            ' Only area selection and pan have an effect here, and any other value behaves like
            ' the default mode. GdPicture's viewer also offers modes such as the magnifier, which
            ' the Magnifier properties above size.
            Cursor = If(value = ViewerMouseMode.MouseModeAreaSelection, Cursors.Cross, If(value = ViewerMouseMode.MouseModePan, Cursors.Hand, Cursors.Default))
        End Set
    End Property

    ''' <summary>The zoom factor (1 = one document pixel a screen pixel); setting it zooms so.</summary>
    Public Property Zoom As Double
        Get
            Return mZoom
        End Get
        Set(value As Double)
            If value <= 0 Then Return
            mZoom = value
            mZoomMode = ViewerZoomMode.ZoomModeCustom
            LayoutDocument()
        End Set
    End Property

    Public Property ZoomMode As ViewerZoomMode
        Get
            Return mZoomMode
        End Get
        Set(value As ViewerZoomMode)
            mZoomMode = value
            LayoutDocument()
        End Set
    End Property
#End Region

#Region "Document"
    Public ReadOnly Property PageCount As Integer
        Get
            Return mPages.Count
        End Get
    End Property

    Public ReadOnly Property CurrentPage As Integer
        Get
            Return mCurrent
        End Get
    End Property

    Public Function GetDocumentType() As DocumentType
        If mPdf IsNot Nothing Then Return DocumentType.DocumentTypePDF
        If mImageID <> 0 Then Return DocumentType.DocumentTypeBitmap
        Return DocumentType.DocumentTypeUnknown
    End Function

    Private Sub ResetDocument()
        If mOwnImage AndAlso mImageID <> 0 Then ImageStore.Remove(mImageID)
        If mOwnPdf AndAlso mPdf IsNot Nothing Then mPdf.Dispose()
        For Each p In mPages
            If p.Picture IsNot Nothing AndAlso mPdf IsNot Nothing Then p.Picture.Dispose()
        Next
        mPages.Clear()
        mImageID = 0
        mOwnImage = False
        mPdf = Nothing
        mOwnPdf = False
        mCurrent = 0
        mSelected = -1
        mRect = Rectangle.Empty
        mRegions.Clear()
        mPendingAdd = Nothing
        mDrag = DragKind.None
    End Sub

    Private Function Shown(firstPage As Integer) As GdPictureStatus
        mCurrent = If(mPages.Count = 0, 0, Math.Max(1, Math.Min(firstPage, mPages.Count)))
        mPrintFrom = 1
        mPrintTo = mPages.Count
        AutoScrollPosition = Point.Empty
        LayoutDocument()
        Invalidate()
        Return If(mPages.Count = 0, GdPictureStatus.GenericError, GdPictureStatus.OK)
    End Function

    ''' <summary>Shows the image of an id (all its pages), which stays its owner's.</summary>
    Public Function DisplayFromGdPictureImage(ImageID As Integer) As GdPictureStatus
        ResetDocument()
        Dim image = ImageStore.Get(ImageID)
        If image Is Nothing Then Return Shown(0)
        mImageID = ImageID
        For i = 1 To image.Pages.Count
            mPages.Add(New ViewPage())
        Next
        Return Shown(image.CurrentPage + 1)
    End Function

    ''' <summary>Shows a PDF document, which stays its owner's; changes to it are shown.</summary>
    Public Function DisplayFromGdPicturePDF(PDF As GdPicturePDF) As GdPictureStatus
        ResetDocument()
        If PDF Is Nothing Then Return Shown(0)
        mPdf = PDF
        For i = 1 To PDF.GetPageCount()
            mPages.Add(New ViewPage())
        Next
        Return Shown(1)
    End Function

    Private Function DisplayFromBytes(data As Byte()) As GdPictureStatus
        ResetDocument()
        If Codec.DetectFormat(data) = DocumentFormat.DocumentFormatPDF Then
            Dim pdf As New GdPicturePDF
            If pdf.LoadFromStream(New MemoryStream(data, False)) <> GdPictureStatus.OK Then Return Shown(0)
            Dim status = DisplayFromGdPicturePDF(pdf)
            mOwnPdf = True
            Return status
        End If
        Dim image = Codec.Load(data)
        If image Is Nothing Then
            Shown(0)
            Return GdPictureStatus.UnknownImageFormat
        End If
        Dim id = ImageStore.Add(image)
        Dim result = DisplayFromGdPictureImage(id)
        mOwnImage = True
        Return result
    End Function

    Public Function DisplayFromFile(FilePath As String) As GdPictureStatus
        Try
            Return DisplayFromBytes(File.ReadAllBytes(FilePath))
        Catch ex As IOException
            ResetDocument()
            Shown(0)
            Return GdPictureStatus.FileNotFound
        End Try
    End Function

    ''' <summary>Shows the document in the stream, read from its start.</summary>
    Public Function DisplayFromStream(Stream As Stream) As GdPictureStatus
        If Stream.CanSeek Then Stream.Position = 0
        Using ms As New MemoryStream()
            Stream.CopyTo(ms)
            If Stream.CanSeek Then Stream.Position = 0
            Return DisplayFromBytes(ms.ToArray())
        End Using
    End Function

    Public Function DisplayFromByteArray(Data As Byte()) As GdPictureStatus
        Return DisplayFromBytes(Data)
    End Function

    Public Function CloseDocument() As GdPictureStatus
        ResetDocument()
        Shown(0)
        Return GdPictureStatus.OK
    End Function

    Public Function Clear() As GdPictureStatus
        Return CloseDocument()
    End Function

    Public Function DisplayPage(Page As Integer) As GdPictureStatus
        If Page < 1 OrElse Page > mPages.Count Then Return GdPictureStatus.InvalidParameter
        mCurrent = Page
        mSelected = -1
        mRect = Rectangle.Empty
        LayoutDocument()
        If mContinuous Then
            Dim r = PageRectangle(Page)
            AutoScrollPosition = New Point(-AutoScrollPosition.X, r.Top - AutoScrollPosition.Y - PageGap)
        Else
            AutoScrollPosition = Point.Empty
        End If
        Invalidate()
        Return GdPictureStatus.OK
    End Function

    Public Function DisplayNextPage() As GdPictureStatus
        Return DisplayPage(mCurrent + 1)
    End Function

    Public Function DisplayPreviousPage() As GdPictureStatus
        Return DisplayPage(mCurrent - 1)
    End Function

    Public Sub SetVScrollBarPosition(Position As Integer)
        AutoScrollPosition = New Point(-AutoScrollPosition.X, Position)
    End Sub

    ''' <summary>Turns or mirrors the current page of the document itself.</summary>
    Public Function Rotate(RotateFlipType As RotateFlipType) As GdPictureStatus
        If mCurrent = 0 Then Return GdPictureStatus.InvalidParameter
        If mPdf IsNot Nothing Then
            mPdf.SelectPage(mCurrent)
            Select Case RotateFlipType
                Case RotateFlipType.Rotate90FlipNone : mPdf.RotatePage(90)
                Case RotateFlipType.Rotate180FlipNone : mPdf.RotatePage(180)
                Case RotateFlipType.Rotate270FlipNone : mPdf.RotatePage(270)
                Case RotateFlipType.RotateNoneFlipX : mPdf.FlipPage(True, False)
                Case RotateFlipType.RotateNoneFlipY : mPdf.FlipPage(False, True)
                Case RotateFlipType.RotateNoneFlipNone
                Case Else
                    Return GdPictureStatus.InvalidParameter
            End Select
        Else
            Dim image = ImageStore.Get(mImageID)
            If image Is Nothing Then Return GdPictureStatus.InvalidParameter
            SyncLock image
                image.CurrentPage = mCurrent - 1
                image.Bitmap = ImageOps.RotateFlip(image.Bitmap, RotateFlipType)
            End SyncLock
        End If
        LayoutDocument()
        Invalidate()
        Return GdPictureStatus.OK
    End Function

    ''' <summary>The picture of a page (from 1) as it is now, without annotations.</summary>
    Friend Function PagePicture(page As Integer) As Bitmap
        If page < 1 OrElse page > mPages.Count Then Return Nothing
        If mPdf IsNot Nothing Then
            Dim p = mPages(page - 1)
            If p.Picture Is Nothing OrElse p.PictureVersion <> mPdf.Version Then
                If p.Picture IsNot Nothing Then p.Picture.Dispose()
                ' A PDF page is shown as a picture rendered once at the fixed 150 dpi and rendered
                ' again only when the document's Version changes, so zooming beyond that
                ' resolution enlarges pixels. GdPicture's viewer renders PDF pages afresh at the
                ' display resolution.
                p.Picture = mPdf.RenderPageBitmap(page, PdfDpi)
                p.PictureVersion = mPdf.Version
            End If
            Return p.Picture
        End If
        Dim image = ImageStore.Get(mImageID)
        If image Is Nothing OrElse page > image.Pages.Count Then Return Nothing
        Return image.Pages(page - 1)
    End Function

    ''' <summary>Small pictures of all pages, for ThumbnailEx.</summary>
    Friend Function PageThumbnails() As List(Of Bitmap)
        If mPdf IsNot Nothing Then Return mPdf.RenderAllPages(36)
        Dim result As New List(Of Bitmap)
        For page = 1 To mPages.Count
            Dim picture = PagePicture(page)
            result.Add(If(picture Is Nothing, Nothing, ImageStore.CopyBitmap(picture)))
        Next
        Return result
    End Function

    ''' <summary>Size of a page in document pixels, and its pixels per inch.</summary>
    Private Function PageSize(page As Integer, ByRef dpi As Single) As Size
        If mPdf IsNot Nothing Then
            dpi = PdfDpi
            Dim pts = mPdf.PageSizePoints(page)
            Return New Size(CInt(pts.Width / 72 * PdfDpi), CInt(pts.Height / 72 * PdfDpi))
        End If
        Dim picture = PagePicture(page)
        If picture Is Nothing Then
            dpi = 96
            Return Size.Empty
        End If
        dpi = If(picture.HorizontalResolution > 0, picture.HorizontalResolution, 96)
        Return picture.Size
    End Function

    Private ReadOnly Property Turned As Boolean
        Get
            Select Case mViewRotation
                Case RotateFlipType.Rotate90FlipNone, RotateFlipType.Rotate270FlipNone, RotateFlipType.Rotate90FlipX, RotateFlipType.Rotate270FlipX
                    Return True
            End Select
            Return False
        End Get
    End Property
#End Region

#Region "Layout"
    Private mLayout As New List(Of Rectangle) ' page rectangles at scroll position 0, in screen pixels
    Private mDpi As New List(Of Single)

    Private Sub LayoutDocument()
        mLayout.Clear()
        mDpi.Clear()
        If mPages.Count = 0 Then
            AutoScrollMinSize = Size.Empty
            Invalidate()
            Return
        End If
        Dim sizes As New List(Of Size)
        For i = 1 To mPages.Count
            Dim dpi As Single
            Dim s = PageSize(i, dpi)
            If Turned Then s = New Size(s.Height, s.Width)
            sizes.Add(s)
            mDpi.Add(dpi)
        Next
        Dim area = ClientSize
        Dim reference = sizes(Math.Max(0, mCurrent - 1))
        If reference.Width > 0 AndAlso reference.Height > 0 Then
            Select Case mZoomMode
                Case ViewerZoomMode.ZoomModeFitToViewer
                    mZoom = Math.Min((area.Width - 2) / reference.Width, (area.Height - 2) / reference.Height)
                Case ViewerZoomMode.ZoomModeWidthViewer
                    mZoom = (area.Width - 2 - If(mContinuous OrElse reference.Height * (area.Width / reference.Width) > area.Height, SystemInformation.VerticalScrollBarWidth, 0)) / reference.Width
                Case ViewerZoomMode.ZoomModeHeightViewer
                    mZoom = (area.Height - 2) / reference.Height
                Case ViewerZoomMode.ZoomMode100
                    mZoom = 1
            End Select
        End If
        If mZoom <= 0 Then mZoom = 0.01
        Dim shownPages = If(mContinuous, Enumerable.Range(1, mPages.Count), {Math.Max(1, mCurrent)})
        Dim total As New Size(0, 0)
        Dim y = 0
        For Each p In Enumerable.Range(1, mPages.Count)
            Dim s = sizes(p - 1)
            Dim w = CInt(s.Width * mZoom), h = CInt(s.Height * mZoom)
            If shownPages.Contains(p) Then
                If mContinuous Then y += PageGap
                mLayout.Add(New Rectangle(0, y, w, h))
                y += h
                total.Width = Math.Max(total.Width, w)
            Else
                mLayout.Add(Rectangle.Empty)
            End If
        Next
        If mContinuous Then y += PageGap
        total.Height = y
        ' Pages narrower (or, for one page, lower) than the viewer are centred.
        For i = 0 To mLayout.Count - 1
            Dim r = mLayout(i)
            If r.IsEmpty Then Continue For
            Dim x = If(DocumentAlignment = ViewerDocumentAlignment.DocumentAlignmentTopLeft, 0, Math.Max(0, (Math.Max(area.Width, total.Width) - r.Width) \ 2))
            Dim top = r.Y
            If Not mContinuous AndAlso DocumentAlignment = ViewerDocumentAlignment.DocumentAlignmentCenter Then top = Math.Max(0, (area.Height - r.Height) \ 2)
            mLayout(i) = New Rectangle(x, top, r.Width, r.Height)
        Next
        AutoScrollMinSize = total
        Invalidate()
    End Sub

    ''' <summary>Where a page is on the screen now.</summary>
    Private Function PageRectangle(page As Integer) As Rectangle
        If page < 1 OrElse page > mLayout.Count Then Return Rectangle.Empty
        Dim r = mLayout(page - 1)
        If r.IsEmpty Then Return r
        r.Offset(AutoScrollPosition)
        Return r
    End Function

    Private Function PageAt(p As Point) As Integer
        For i = 1 To mLayout.Count
            If PageRectangle(i).Contains(p) Then Return i
        Next
        Return 0
    End Function

    ''' <summary>A screen point as document pixels of a page (before the view rotation is taken
    ''' back the page is as shown).</summary>
    Private Function ToDocument(page As Integer, p As Point) As PointF
        Dim r = PageRectangle(page)
        Return New PointF(CSng((p.X - r.X) / mZoom), CSng((p.Y - r.Y) / mZoom))
    End Function

    Private Function ToInches(page As Integer, p As Point) As PointF
        Dim d = ToDocument(page, p)
        Dim dpi = mDpi(page - 1)
        Return New PointF(d.X / dpi, d.Y / dpi)
    End Function

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If mZoomMode <> ViewerZoomMode.ZoomModeCustom AndAlso mZoomMode <> ViewerZoomMode.ZoomMode100 Then LayoutDocument()
    End Sub

    Protected Overrides Sub OnScroll(se As ScrollEventArgs)
        MyBase.OnScroll(se)
        UpdateCurrentFromScroll()
        Invalidate()
    End Sub

    Private Sub UpdateCurrentFromScroll()
        If Not mContinuous Then Return
        Dim middle = ClientSize.Height \ 3
        For i = 1 To mLayout.Count
            Dim r = PageRectangle(i)
            If r.Top <= middle AndAlso r.Bottom >= middle Then
                If mCurrent <> i Then mCurrent = i : mSelected = -1
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Painting"
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        For page = 1 To mLayout.Count
            Dim r = PageRectangle(page)
            If r.IsEmpty OrElse Not r.IntersectsWith(e.ClipRectangle) Then Continue For
            Dim picture = PagePicture(page)
            If picture Is Nothing Then Continue For
            Select Case DisplayQuality
                Case DisplayQuality.DisplayQualityLow : g.InterpolationMode = InterpolationMode.NearestNeighbor
                Case DisplayQuality.DisplayQualityBilinear : g.InterpolationMode = InterpolationMode.Bilinear
                Case Else : g.InterpolationMode = InterpolationMode.HighQualityBicubic
            End Select
            Dim shown = picture
            If mViewRotation <> RotateFlipType.RotateNoneFlipNone Then
                shown = ImageOps.RotateFlip(picture, mViewRotation)
            End If
            Using attributes As New ImageAttributes()
                If Gamma > 0 AndAlso Gamma <> 1 Then attributes.SetGamma(Gamma)
                g.DrawImage(shown, r, 0, 0, shown.Width, shown.Height, GraphicsUnit.Pixel, attributes)
            End Using
            If shown IsNot picture Then shown.Dispose()
            PaintAnnotations(g, page, r)
            If page = mCurrent AndAlso Not mRect.IsEmpty Then
                Using pen As New Pen(RectBorderColor, Math.Max(1, RectBorderSize)) With {.DashStyle = DashStyle.Dash}
                    g.DrawRectangle(pen, CInt(r.X + mRect.X * mZoom), CInt(r.Y + mRect.Y * mZoom), CInt(mRect.Width * mZoom), CInt(mRect.Height * mZoom))
                End Using
            End If
        Next
    End Sub

    Private Sub PaintAnnotations(g As Graphics, page As Integer, r As Rectangle)
        Dim list = mPages(page - 1).Annotations
        Dim creating = If(mDrag = DragKind.Create AndAlso mDragPage = page, mDragAnnotation, Nothing)
        If list.Count = 0 AndAlso creating Is Nothing Then Return
        Dim state = g.Save()
        g.SmoothingMode = If(HQAnnotationRendering, SmoothingMode.AntiAlias, SmoothingMode.None)
        g.TranslateTransform(r.X, r.Y)
        Dim scale = CSng(mZoom * mDpi(page - 1))
        g.ScaleTransform(scale, scale)
        For i = 0 To list.Count - 1
            PaintAnnotation(g, list(i), page)
            If page = mCurrent AndAlso i = mSelected Then
                ' The selected annotation is only marked by a dotted frame. No resize or rotate
                ' handles are drawn, and the mouse can only move annotations, unlike GdPicture's
                ' viewer, which offers handles to resize and turn them.
                Using pen As New Pen(AnnotationResizeRotateHandlesColor, 1 / scale) With {.DashStyle = DashStyle.Dot}
                    Dim b = list(i).Bounds
                    g.DrawRectangle(pen, b.X, b.Y, b.Width, b.Height)
                End Using
            End If
        Next
        If creating IsNot Nothing Then PaintAnnotation(g, creating, page)
        g.Restore(state)
    End Sub

    Private Sub PaintAnnotation(g As Graphics, annotation As Annotation, page As Integer)
        annotation.PageDpi = mDpi(page - 1)
        Dim custom = TryCast(annotation, AnnotationCustom)
        If custom IsNot Nothing Then custom.Painter = Sub(a, gr) RaiseEvent OnCustomAnnotationPaint(a, gr)
        annotation.Paint(g)
    End Sub
#End Region

#Region "Annotations"
    Private ReadOnly Property CurrentAnnotations As List(Of Annotation)
        Get
            If mCurrent < 1 OrElse mCurrent > mPages.Count Then Return New List(Of Annotation)
            Return mPages(mCurrent - 1).Annotations
        End Get
    End Property

    Public Function GetAnnotationCount() As Integer
        Return CurrentAnnotations.Count
    End Function

    Public Function GetAnnotationFromIdx(AnnotationIdx As Integer) As Annotation
        Dim list = CurrentAnnotations
        If AnnotationIdx < 0 OrElse AnnotationIdx >= list.Count Then Return Nothing
        Return list(AnnotationIdx)
    End Function

    ''' <summary>The index of the selected annotation of the current page, -1 for none.</summary>
    Public Function GetSelectedAnnotationIdx() As Integer
        Return If(mSelected < CurrentAnnotations.Count, mSelected, -1)
    End Function

    Public Function DeleteAnnotation(AnnotationIdx As Integer) As GdPictureStatus
        Dim list = CurrentAnnotations
        If AnnotationIdx < 0 OrElse AnnotationIdx >= list.Count Then Return GdPictureStatus.InvalidParameter
        list.RemoveAt(AnnotationIdx)
        If mSelected = AnnotationIdx Then mSelected = -1 Else If mSelected > AnnotationIdx Then mSelected -= 1
        Invalidate()
        Return GdPictureStatus.OK
    End Function

    ''' <summary>With the editor mode on, annotations can be picked and moved with the mouse.</summary>
    Public Function SetAnnotationEditorMode(EditorMode As Boolean) As GdPictureStatus
        mEditorMode = EditorMode
        Return GdPictureStatus.OK
    End Function

    Public Function CancelLastAnnotInteractiveAdd() As GdPictureStatus
        mPendingAdd = Nothing
        If mDrag = DragKind.Create Then mDrag = DragKind.None
        Invalidate()
        Return GdPictureStatus.OK
    End Function

    ''' <summary>The next drag with the left button on a page draws this annotation.</summary>
    Private Function AddInteractive(make As Func(Of Annotation)) As GdPictureStatus
        mPendingAdd = make
        Cursor = Cursors.Cross
        Return GdPictureStatus.OK
    End Function

    Public Function AddFreeHandAnnotInteractive(BorderColor As Color, BorderWidth As Single, StartCap As LineCap, EndCap As LineCap, Opacity As Single) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationFreeHand With {.ForeColor = BorderColor, .BorderWidth = BorderWidth, .StartCap = StartCap, .EndCap = EndCap, .Opacity = Opacity})
    End Function

    Public Function AddLineAnnotInteractive(BorderColor As Color, BorderWidth As Single, StartCap As LineCap, EndCap As LineCap, Opacity As Single) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationLine With {.ForeColor = BorderColor, .BorderWidth = BorderWidth, .StartCap = StartCap, .EndCap = EndCap, .Opacity = Opacity, .ArrowAtEnd = True})
    End Function

    ''' <summary>A line with an arrow head of ArrowWidth by ArrowHeight line widths, at its end
    ''' (ArrowAtEnd) or at its start.</summary>
    Public Function AddLineArrowAnnotInteractive(BorderColor As Color, BorderWidth As Single, ArrowWidth As Single, ArrowHeight As Single, ArrowAtEnd As Boolean, Opacity As Single) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationLine With {.ForeColor = BorderColor, .BorderWidth = BorderWidth, .ArrowWidth = ArrowWidth, .ArrowHeight = ArrowHeight, .ArrowAtEnd = ArrowAtEnd, .Opacity = Opacity})
    End Function

    Public Function AddRectangleAnnotInteractive(Fill As Boolean, Border As Boolean, FillColor As Color, BorderColor As Color, BorderWidth As Single, Opacity As Single) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationRectangle With {.Fill = Fill, .Border = Border, .FillColor = FillColor, .ForeColor = BorderColor, .BorderWidth = BorderWidth, .Opacity = Opacity})
    End Function

    Public Function AddRectangleHighlighterAnnotInteractive(HighlightColor As Color) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationRectangle With {.Highlighter = True, .FillColor = HighlightColor})
    End Function

    ''' <summary>A framed text fitted to the rectangle the user draws.</summary>
    Public Function AddRubberStampAnnotInteractive(Text As String, ForeColor As Color, FontName As String, FontStyle As FontStyle, BorderColor As Color, BorderWidth As Single, Opacity As Single, Rotation As Single) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationText With {.Text = Text, .ForeColor = ForeColor, .FontName = FontName, .FontStyle = FontStyle, .BorderColor = BorderColor, .ShowBorder = True, .BorderWidth = BorderWidth, .Opacity = Opacity, .Rotation = Rotation, .FontSize = 0})
    End Function

    Public Function AddTextAnnotationInteractive(Text As String, ForeColor As Color, FontName As String, FontStyle As FontStyle, FontSize As Single, ShowBorder As Boolean, BorderColor As Color, BackColor As Color, Opacity As Single, Rotation As Single) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationText With {.Text = Text, .ForeColor = ForeColor, .FontName = FontName, .FontStyle = FontStyle, .FontSize = FontSize, .ShowBorder = ShowBorder, .BorderColor = BorderColor, .BackColor = BackColor, .Opacity = Opacity, .Rotation = Rotation})
    End Function

    Public Function AddRulerAnnotInteractive(RulerColor As Color, BorderWidth As Single, Opacity As Single, Unit As Annotation.UnitMode) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationRuler With {.ForeColor = RulerColor, .BorderWidth = BorderWidth, .Opacity = Opacity, .Unit = Unit})
    End Function

    ''' <summary>A custom annotation, painted by the OnCustomAnnotationPaint handlers.</summary>
    Public Function AddCustomAnnotInteractive(ModelID As Integer) As GdPictureStatus
        Return AddInteractive(Function() New AnnotationCustom With {.ModelID = ModelID})
    End Function

    ''' <summary>The annotations of the current page as a transparent picture of the page.</summary>
    Private Function AnnotationLayer(page As Integer, width As Integer, height As Integer, dpi As Single) As Bitmap
        Dim layer As New Bitmap(width, height, PixelFormat.Format32bppArgb)
        layer.SetResolution(dpi, dpi)
        Using g = Graphics.FromImage(layer)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.ScaleTransform(dpi, dpi)
            For Each a In mPages(page - 1).Annotations
                PaintAnnotation(g, a, page)
            Next
        End Using
        Return layer
    End Function

    ''' <summary>Draws the annotations of the current page into the page itself (the image of
    ''' the id shown, or the PDF page) and removes them from the viewer.</summary>
    Public Function BurnAnnotationsToPage(WithoutRedraw As Boolean) As GdPictureStatus
        If mCurrent < 1 Then Return GdPictureStatus.InvalidParameter
        Dim page = mPages(mCurrent - 1)
        If page.Annotations.Count = 0 Then Return GdPictureStatus.OK
        Try
            If mPdf IsNot Nothing Then
                Dim pts = mPdf.PageSizePoints(mCurrent)
                Using layer = AnnotationLayer(mCurrent, CInt(pts.Width / 72 * PdfDpi), CInt(pts.Height / 72 * PdfDpi), PdfDpi)
                    mPdf.DrawOverlay(mCurrent, layer)
                End Using
            Else
                Dim image = ImageStore.Get(mImageID)
                If image Is Nothing Then Return GdPictureStatus.InvalidParameter
                SyncLock image
                    image.CurrentPage = mCurrent - 1
                    Dim target = image.Bitmap
                    Dim dpi = If(target.HorizontalResolution > 0, target.HorizontalResolution, 96)
                    Dim burnt = ImageOps.To24Bpp(target)
                    Using layer = AnnotationLayer(mCurrent, target.Width, target.Height, dpi), g = Graphics.FromImage(burnt)
                        g.DrawImage(layer, 0, 0, target.Width, target.Height)
                    End Using
                    image.Bitmap = burnt
                End SyncLock
            End If
            page.Annotations.Clear()
            mSelected = -1
            If Not WithoutRedraw Then Invalidate()
            Return GdPictureStatus.OK
        Catch ex As Exception
            Trace.WriteLine("GdViewer: " & ex.Message)
            Return GdPictureStatus.GenericError
        End Try
    End Function
#End Region

#Region "Area selection"
    Public Function IsRect() As Boolean
        Return Not mRect.IsEmpty
    End Function

    ''' <summary>The selected rectangle in pixels of the current page.</summary>
    Public Sub GetRectCoordinatesOnDocument(ByRef Left As Integer, ByRef Top As Integer, ByRef Width As Integer, ByRef Height As Integer)
        Left = mRect.X : Top = mRect.Y : Width = mRect.Width : Height = mRect.Height
    End Sub

    Public Function RemoveAllRegions() As GdPictureStatus
        mRegions.Clear()
        Invalidate()
        Return GdPictureStatus.OK
    End Function
#End Region

#Region "Mouse"
    Private Function ButtonMatches(button As MouseButtons) As Boolean
        Select Case MouseButtonForMouseMode
            Case MouseButton.MouseButtonRight : Return button = MouseButtons.Right
            Case MouseButton.MouseButtonMiddle : Return button = MouseButtons.Middle
            Case Else : Return button = MouseButtons.Left
        End Select
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If Not LockViewer Then Focus()
        Dim page = PageAt(e.Location)
        mDrag = DragKind.None
        If Not LockViewer AndAlso page > 0 AndAlso e.Button = MouseButtons.Left AndAlso mPendingAdd IsNot Nothing Then
            If page <> mCurrent Then mCurrent = page : mSelected = -1
            mDragAnnotation = mPendingAdd()
            mDragAnnotation.PageDpi = mDpi(page - 1)
            mDrag = DragKind.Create
            mDragPage = page
            mDragStart = e.Location
            UpdateCreated(e.Location)
        ElseIf Not LockViewer AndAlso page > 0 AndAlso mMouseMode = ViewerMouseMode.MouseModeAreaSelection AndAlso ButtonMatches(e.Button) Then
            If page <> mCurrent Then mCurrent = page : mSelected = -1
            mDrag = DragKind.Rect
            mDragPage = page
            mDragStart = e.Location
            mRect = Rectangle.Empty
            Invalidate()
        ElseIf Not LockViewer AndAlso page > 0 AndAlso e.Button = MouseButtons.Left AndAlso mEditorMode AndAlso HitAnnotation(page, e.Location) >= 0 Then
            If page <> mCurrent Then mCurrent = page
            mSelected = HitAnnotation(page, e.Location)
            mDrag = DragKind.Move
            mDragPage = page
            mDragAnnotation = mPages(page - 1).Annotations(mSelected)
            mDragLast = ToInches(page, e.Location)
            Invalidate()
        ElseIf Not LockViewer AndAlso e.Button = MouseButtons.Left Then
            If page > 0 AndAlso page <> mCurrent Then mCurrent = page
            If mSelected >= 0 Then mSelected = -1 : Invalidate()
            If mMouseMode = ViewerMouseMode.MouseModePan Then
                mDrag = DragKind.Pan
                mDragStart = e.Location
                mDragScroll = New Point(-AutoScrollPosition.X, -AutoScrollPosition.Y)
            End If
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Function HitAnnotation(page As Integer, p As Point) As Integer
        Dim list = mPages(page - 1).Annotations
        Dim at = ToInches(page, p)
        Dim tolerance = CSng(4 / (mZoom * mDpi(page - 1)))
        For i = list.Count - 1 To 0 Step -1
            If list(i).HitTest(at, tolerance) Then Return i
        Next
        Return -1
    End Function

    Private Sub UpdateCreated(p As Point)
        Dim a = ToInches(mDragPage, mDragStart), b = ToInches(mDragPage, p)
        Dim box = RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
        Select Case True
            Case TypeOf mDragAnnotation Is AnnotationFreeHand
                Dim f = CType(mDragAnnotation, AnnotationFreeHand)
                f.Points.Add(b)
                f.FitBounds()
            Case TypeOf mDragAnnotation Is AnnotationLine
                Dim l = CType(mDragAnnotation, AnnotationLine)
                l.StartPoint = a : l.EndPoint = b
                l.SetBounds(box)
            Case TypeOf mDragAnnotation Is AnnotationRuler
                Dim r = CType(mDragAnnotation, AnnotationRuler)
                r.StartPoint = a : r.EndPoint = b
                r.SetBounds(box)
            Case Else
                mDragAnnotation.SetBounds(box)
        End Select
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        Select Case mDrag
            Case DragKind.Create
                UpdateCreated(e.Location)
            Case DragKind.Rect
                Dim a = ToDocument(mDragPage, mDragStart), b = ToDocument(mDragPage, e.Location)
                mRect = DocumentRect(mDragPage, a, b)
                Invalidate()
            Case DragKind.Move
                Dim now = ToInches(mDragPage, e.Location)
                mDragAnnotation.Offset(now.X - mDragLast.X, now.Y - mDragLast.Y)
                mDragLast = now
                Invalidate()
            Case DragKind.Pan
                AutoScrollPosition = New Point(mDragScroll.X - (e.X - mDragStart.X), mDragScroll.Y - (e.Y - mDragStart.Y))
                UpdateCurrentFromScroll()
                Invalidate()
        End Select
        MyBase.OnMouseMove(e)
    End Sub

    Private Function DocumentRect(page As Integer, a As PointF, b As PointF) As Rectangle
        Dim dpi As Single
        Dim s = PageSize(page, dpi)
        Dim r = Rectangle.FromLTRB(CInt(Math.Min(a.X, b.X)), CInt(Math.Min(a.Y, b.Y)), CInt(Math.Max(a.X, b.X)), CInt(Math.Max(a.Y, b.Y)))
        r.Intersect(New Rectangle(Point.Empty, s))
        Return r
    End Function

    ''' <summary>Finishes what the mouse drew before the program's MouseUp handlers run.</summary>
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        Dim added = -1
        Select Case mDrag
            Case DragKind.Create
                UpdateCreated(e.Location)
                Dim list = mPages(mDragPage - 1).Annotations
                If mDragAnnotation.Width <= 0 AndAlso mDragAnnotation.Height <= 0 AndAlso Not TypeOf mDragAnnotation Is AnnotationFreeHand Then
                    ' A click without drawing makes an annotation of a default size.
                    Dim at = ToInches(mDragPage, e.Location)
                    mDragAnnotation.SetBounds(New RectangleF(at.X, at.Y, 1.5F, 0.5F))
                End If
                list.Add(mDragAnnotation)
                added = list.Count - 1
                mSelected = added
                mPendingAdd = Nothing
                Cursor = If(mMouseMode = ViewerMouseMode.MouseModeAreaSelection, Cursors.Cross, Cursors.Default)
            Case DragKind.Rect
                Dim a = ToDocument(mDragPage, mDragStart), b = ToDocument(mDragPage, e.Location)
                mRect = DocumentRect(mDragPage, a, b)
        End Select
        mDrag = DragKind.None
        Invalidate()
        If added >= 0 Then RaiseEvent AnnotationAddedByUser(added)
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        If LockViewer OrElse Not EnableMouseWheel Then Return
        If MouseWheelMode = ViewerMouseWheelMode.MouseWheelModeZoom OrElse (ModifierKeys And Keys.Control) = Keys.Control Then
            Dim factor = 1 + Math.Max(1, ZoomStep) / 100.0
            Zoom = If(e.Delta > 0, mZoom * factor, mZoom / factor)
        Else
            MyBase.OnMouseWheel(e)
            UpdateCurrentFromScroll()
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnDragEnter(e As DragEventArgs)
        MyBase.OnDragEnter(e)
        If AllowDropFile AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Protected Overrides Sub OnDragDrop(e As DragEventArgs)
        MyBase.OnDragDrop(e)
        Dim files = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If AllowDropFile AndAlso files IsNot Nothing AndAlso files.Length > 0 Then DisplayFromFile(files(0))
    End Sub
#End Region

#Region "Copy, save, print"
    ''' <summary>Page pictures with their annotations, for copying and printing.</summary>
    Private Function ComposedPage(page As Integer) As Bitmap
        Dim picture = PagePicture(page)
        If picture Is Nothing Then Return Nothing
        Dim result = ImageOps.To24Bpp(picture)
        If mPages(page - 1).Annotations.Count > 0 Then
            Using layer = AnnotationLayer(page, picture.Width, picture.Height, mDpi(page - 1)), g = Graphics.FromImage(result)
                g.DrawImage(layer, 0, 0, picture.Width, picture.Height)
            End Using
        End If
        Return result
    End Function

    Public Function CopyToClipboard() As GdPictureStatus
        Dim picture = ComposedPage(mCurrent)
        If picture Is Nothing Then Return GdPictureStatus.InvalidParameter
        Try
            ' The picture goes as a bitmap and as "PNG" data (Mono's clipboard keeps no bitmaps).
            Dim png As New MemoryStream()
            picture.Save(png, ImageFormat.Png)
            Dim data As New DataObject()
            data.SetImage(picture)
            data.SetData("PNG", False, png)
            Clipboard.SetDataObject(data, True)
            Return GdPictureStatus.OK
        Catch ex As Exception
            Return GdPictureStatus.GenericError
        End Try
    End Function

    Public Function SaveDocumentToJPEG(FilePath As String, Quality As Integer) As GdPictureStatus
        Dim picture = PagePicture(mCurrent)
        If picture Is Nothing Then Return GdPictureStatus.InvalidParameter
        Try
            Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                Codec.Save(picture, fs, DocumentFormat.DocumentFormatJPEG, Quality)
            End Using
            Return GdPictureStatus.OK
        Catch ex As Exception
            Return GdPictureStatus.GenericError
        End Try
    End Function

    Public Function SaveDocumentToPDF(FilePath As String) As GdPictureStatus
        Try
            Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                Return SaveDocumentToPDF(fs)
            End Using
        Catch ex As IOException
            Return GdPictureStatus.GenericError
        End Try
    End Function

    ''' <summary>The whole document as PDF: a PDF as it is, every page of an image as a page.</summary>
    Public Function SaveDocumentToPDF(Stream As Stream) As GdPictureStatus
        If mPages.Count = 0 Then Return GdPictureStatus.InvalidParameter
        If mPdf IsNot Nothing Then Return mPdf.SaveToStream(Stream)
        Using pdf As New GdPicturePDF
            pdf.NewPDF()
            For page = 1 To mPages.Count
                pdf.AddPage(PagePicture(page))
            Next
            Return pdf.SaveToStream(Stream)
        End Using
    End Function

    Public Function SaveDocumentToTIFF(FilePath As String, Compression As TiffCompression) As GdPictureStatus
        Try
            Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
                Return SaveDocumentToTIFF(fs, Compression)
            End Using
        Catch ex As IOException
            Return GdPictureStatus.GenericError
        End Try
    End Function

    ''' <summary>Every page of the document as a multipage TIFF.</summary>
    Public Function SaveDocumentToTIFF(Stream As Stream, Compression As TiffCompression) As GdPictureStatus
        If mPages.Count = 0 Then Return GdPictureStatus.InvalidParameter
        Try
            Dim pictures As New List(Of Bitmap)
            For page = 1 To mPages.Count
                pictures.Add(PagePicture(page))
            Next
            Codec.WriteTiff(pictures, Stream, Compression)
            Return GdPictureStatus.OK
        Catch ex As Exception
            Trace.WriteLine("GdViewer: " & ex.Message)
            Return GdPictureStatus.GenericError
        End Try
    End Function

    Public Function PrintSetActivePrinter(PrinterName As String) As Boolean
        ' Always returns True and keeps any name, even one no installed printer has, whereas
        ' GdPicture reports False when the printer cannot be selected.
        mPrinterName = If(PrinterName, "")
        Return True
    End Function

    Public Sub PrintSetDocumentName(DocumentName As String)
        mPrintDocumentName = If(DocumentName, "")
    End Sub

    Public Sub PrintSetFromToPage(FromPage As Integer, ToPage As Integer)
        mPrintFrom = FromPage
        mPrintTo = ToPage
    End Sub

    Private Function PrintMode(size As PrintSizeOption) As GdPictureImaging.PrintSizeMode
        Select Case size
            Case PrintSizeOption.PrintSizeOptionFit : Return GdPictureImaging.PrintSizeMode.Fit
            Case PrintSizeOption.PrintSizeOptionActualSize : Return GdPictureImaging.PrintSizeMode.ActualSize
        End Select
        Return GdPictureImaging.PrintSizeMode.Normal
    End Function

    Private Function PrintRange() As List(Of Bitmap)
        Dim pages As New List(Of Bitmap)
        For page = Math.Max(1, mPrintFrom) To Math.Min(If(mPrintTo < 1, mPages.Count, mPrintTo), mPages.Count)
            pages.Add(ComposedPage(page))
        Next
        Return pages
    End Function

    ''' <summary>Prints the pages set by PrintSetFromToPage (all by default) on the active
    ''' printer.</summary>
    Public Function Print(SizeOption As PrintSizeOption) As GdPictureStatus
        Try
            GdPictureImaging.PrintPages(PrintRange(), mPrinterName, mPrintDocumentName, Nothing, PrintMode(SizeOption))
            Return GdPictureStatus.OK
        Catch ex As Exception
            Trace.WriteLine("GdViewer print: " & ex.Message)
            Return GdPictureStatus.GenericError
        End Try
    End Function

    ''' <summary>As Print after the user chose the printer and pages.</summary>
    Public Function PrintDialog(SizeOption As PrintSizeOption) As GdPictureStatus
        If mPages.Count = 0 Then Return GdPictureStatus.InvalidParameter
        Try
            Using dialog As New System.Windows.Forms.PrintDialog()
                dialog.UseEXDialog = True
                dialog.AllowSomePages = True
                dialog.PrinterSettings.MinimumPage = 1
                dialog.PrinterSettings.MaximumPage = mPages.Count
                dialog.PrinterSettings.FromPage = 1
                dialog.PrinterSettings.ToPage = mPages.Count
                If mPrinterName <> "" Then dialog.PrinterSettings.PrinterName = mPrinterName
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Return GdPictureStatus.OK
                If dialog.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.SomePages Then
                    PrintSetFromToPage(dialog.PrinterSettings.FromPage, dialog.PrinterSettings.ToPage)
                End If
                GdPictureImaging.PrintPages(PrintRange(), dialog.PrinterSettings.PrinterName, mPrintDocumentName, dialog.PrinterSettings, PrintMode(SizeOption))
            End Using
            Return GdPictureStatus.OK
        Catch ex As Exception
            Trace.WriteLine("GdViewer print: " & ex.Message)
            Return GdPictureStatus.GenericError
        End Try
    End Function
#End Region

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then ResetDocument()
        MyBase.Dispose(disposing)
    End Sub
End Class
