' Stand-in for the imaging library GdPicture 12: the thumbnail control ThumbnailEx, written
' from the program's calls. It shows small pictures of image ids, files, streams, the files
' of a folder or the pages of a GdViewer, in rows, with texts, selection (one or several) and
' the ItemClicked / ItemSelectionChanged events the program handles.
Imports System.IO

Public Class ThumbnailEx
    Inherits UserControl

    Public Event ItemClicked(Idx As Integer, Button As MouseButton)
    Public Event ItemSelectionChanged(Idx As Integer, Selected As Boolean)

    Private NotInheritable Class Item
        Friend Picture As Bitmap
        Friend FileSource As String = ""
        Friend Text As String = ""
        Friend Selected As Boolean
        Friend ViewerPage As Integer
    End Class

    Private ReadOnly mItems As New List(Of Item)
    Private mViewer As GdViewer
    Private mThumbnailSize As New Size(128, 128)
    Private mSpacing As New Size(4, 4)

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        AutoScroll = True
    End Sub

#Region "Settings the designers make"
    Public Property AllowDropFiles As Boolean
        Get
            Return AllowDrop
        End Get
        Set(value As Boolean)
            AllowDrop = value
        End Set
    End Property
    ''' <summary>
    ''' AllowMoveItems, DisplayAnnotations, HotTracking, PauseThumbsLoading,
    ''' PdfIncreaseTextContrast, PdfRasterizerEngine, PreloadAllItems and RotateExif are only stored
    ''' in this stub and nothing reads them. GdPicture's control acts on them, for instance letting
    ''' items be dragged into a new order or turning pictures by their EXIF orientation.
    ''' </summary>
    Public Property AllowMoveItems As Boolean
    Public Property CheckBoxes As Boolean
    Public Property CheckBoxesMarginLeft As Integer
    Public Property CheckBoxesMarginTop As Integer
    Public Property DefaultItemTextPrefixe As String = ""
    Public Property DisplayAnnotations As Boolean
    Public Property HorizontalTextAlignment As TextAlignment = TextAlignment.TextAlignmentCenter
    Public Property HotTracking As Boolean
    Public Property LockGdViewerEvents As Boolean
    Public Property MultiSelect As Boolean
    Public Property OwnDrop As Boolean
    Public Property PauseThumbsLoading As Boolean
    Public Property PdfIncreaseTextContrast As Boolean
    Public Property PdfRasterizerEngine As PdfRasterizerEngine = PdfRasterizerEngine.All
    Public Property PreloadAllItems As Boolean
    Public Property RotateExif As Boolean
    Public Property SelectedThumbnailBackColor As Color = SystemColors.Highlight
    Public Property ShowText As Boolean = True
    Public Property TextMarginLeft As Integer
    Public Property TextMarginTop As Integer
    Public Property ThumbnailAlignment As ThumbnailAlignment = ThumbnailAlignment.ImageFitToThumbnail
    Public Property ThumbnailBackColor As Color = Color.White
    Public Property ThumbnailBorder As Boolean = True
    Public Property ThumbnailForeColor As Color = Color.Black
    Public Property VerticalTextAlignment As TextAlignment = TextAlignment.TextAlignmentCenter

    Public Property ThumbnailSize As Size
        Get
            Return mThumbnailSize
        End Get
        Set(value As Size)
            If value.Width > 0 AndAlso value.Height > 0 Then mThumbnailSize = value
            LayoutItems()
        End Set
    End Property

    Public Property ThumbnailSpacing As Size
        Get
            Return mSpacing
        End Get
        Set(value As Size)
            mSpacing = value
            LayoutItems()
        End Set
    End Property
#End Region

#Region "Items"
    Public ReadOnly Property ItemCount As Integer
        Get
            Return mItems.Count
        End Get
    End Property

    Private Function Thumbnail(picture As Image) As Bitmap
        Dim f = Math.Min(1.0, Math.Min(256 / picture.Width, 256 / picture.Height))
        Dim w = Math.Max(1, CInt(picture.Width * f)), h = Math.Max(1, CInt(picture.Height * f))
        Dim result As New Bitmap(w, h, Imaging.PixelFormat.Format24bppRgb)
        Using g = Graphics.FromImage(result)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
            g.DrawImage(picture, 0, 0, w, h)
        End Using
        Return result
    End Function

    Private Function AddItem(picture As Image, source As String, text As String) As GdPictureStatus
        Dim item As New Item With {.FileSource = If(source, ""), .Text = If(text, DefaultItemTextPrefixe & (mItems.Count + 1).ToString())}
        If picture IsNot Nothing Then item.Picture = Thumbnail(picture)
        mItems.Add(item)
        LayoutItems()
        Return If(picture Is Nothing, GdPictureStatus.UnknownImageFormat, GdPictureStatus.OK)
    End Function

    ''' <summary>The first page of an image or PDF as a picture (Nothing when it is neither).</summary>
    Private Shared Function FirstPage(data As Byte()) As Bitmap
        If Codec.DetectFormat(data) = DocumentFormat.DocumentFormatPDF Then
            Using pdf As New GdPicturePDF
                If pdf.LoadFromStream(New MemoryStream(data, False)) <> GdPictureStatus.OK Then Return Nothing
                Return pdf.RenderPageBitmap(1, 36)
            End Using
        End If
        Dim image = Codec.Load(data)
        If image Is Nothing Then Return Nothing
        For i = 1 To image.Pages.Count - 1
            image.Pages(i).Dispose()
        Next
        Return image.Pages(0)
    End Function

    Public Function AddItemFromFile(FilePath As String) As GdPictureStatus
        Dim picture As Bitmap = Nothing
        Try
            picture = FirstPage(File.ReadAllBytes(FilePath))
            Return AddItem(picture, FilePath, Path.GetFileName(FilePath))
        Catch ex As IOException
            Return GdPictureStatus.FileNotFound
        Finally
            If picture IsNot Nothing Then picture.Dispose()
        End Try
    End Function

    Public Function AddItemFromStream(Stream As Stream) As GdPictureStatus
        If Stream.CanSeek Then Stream.Position = 0
        Using ms As New MemoryStream()
            Stream.CopyTo(ms)
            Using picture = FirstPage(ms.ToArray())
                Return AddItem(picture, "", Nothing)
            End Using
        End Using
    End Function

    Public Function AddItemFromGdPictureImage(ImageID As Integer) As GdPictureStatus
        Dim image = ImageStore.Get(ImageID)
        If image Is Nothing Then Return GdPictureStatus.InvalidParameter
        SyncLock image
            Return AddItem(image.Bitmap, "", Nothing)
        End SyncLock
    End Function

    ''' <summary>One item for each image or PDF file of the folder, in the order of the names.</summary>
    Public Function LoadFromDirectory(FolderPath As String, IncludeSubFolders As Boolean) As GdPictureStatus
        ClearAllItems()
        If String.IsNullOrEmpty(FolderPath) OrElse Not Directory.Exists(FolderPath) Then Return GdPictureStatus.FileNotFound
        Dim files = Directory.GetFiles(FolderPath, "*", If(IncludeSubFolders, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
        For Each f In files.OrderBy(Function(n) n, StringComparer.OrdinalIgnoreCase)
            Dim kind = Codec.FormatFromFileName(f)
            If kind = DocumentFormat.DocumentFormatUNKNOWN AndAlso LCase(Path.GetExtension(f)) <> ".gif" Then Continue For
            Dim picture As Bitmap = Nothing
            Try
                picture = FirstPage(File.ReadAllBytes(f))
                If picture IsNot Nothing Then AddItem(picture, f, Path.GetFileName(f))
            Catch ex As Exception
                ' Files that cannot be read get no item.
            Finally
                If picture IsNot Nothing Then picture.Dispose()
            End Try
        Next
        Return GdPictureStatus.OK
    End Function

    ''' <summary>One item for each page of the viewer's document; a click shows that page.</summary>
    Public Function LoadFromGdViewer(Viewer As GdViewer) As GdPictureStatus
        ClearAllItems()
        mViewer = Viewer
        If Viewer Is Nothing Then Return GdPictureStatus.InvalidParameter
        Dim pictures = Viewer.PageThumbnails()
        For page = 1 To pictures.Count
            AddItem(pictures(page - 1), "", DefaultItemTextPrefixe & page.ToString())
            If pictures(page - 1) IsNot Nothing Then pictures(page - 1).Dispose()
            mItems(mItems.Count - 1).ViewerPage = page
            If page = Viewer.CurrentPage Then mItems(mItems.Count - 1).Selected = True
        Next
        Invalidate()
        Return GdPictureStatus.OK
    End Function

    Public Sub ClearAllItems()
        For Each item In mItems
            If item.Picture IsNot Nothing Then item.Picture.Dispose()
        Next
        mItems.Clear()
        mViewer = Nothing
        LayoutItems()
    End Sub

    Public Function RemoveItem(Idx As Integer) As GdPictureStatus
        If Idx < 0 OrElse Idx >= mItems.Count Then Return GdPictureStatus.InvalidParameter
        If mItems(Idx).Picture IsNot Nothing Then mItems(Idx).Picture.Dispose()
        mItems.RemoveAt(Idx)
        LayoutItems()
        Return GdPictureStatus.OK
    End Function

    Public Function GetItemFileSource(Idx As Integer) As String
        If Idx < 0 OrElse Idx >= mItems.Count Then Return ""
        Return mItems(Idx).FileSource
    End Function

    Public Function GetItemSelectState(Idx As Integer) As Boolean
        If Idx < 0 OrElse Idx >= mItems.Count Then Return False
        Return mItems(Idx).Selected
    End Function

    Public Function SetItemSelectState(Idx As Integer, Selected As Boolean) As GdPictureStatus
        If Idx < 0 OrElse Idx >= mItems.Count Then Return GdPictureStatus.InvalidParameter
        SelectItem(Idx, Selected, Not MultiSelect)
        Return GdPictureStatus.OK
    End Function

    Public Function SetItemText(Idx As Integer, Text As String) As GdPictureStatus
        If Idx < 0 OrElse Idx >= mItems.Count Then Return GdPictureStatus.InvalidParameter
        mItems(Idx).Text = If(Text, "")
        Invalidate()
        Return GdPictureStatus.OK
    End Function

    Public Sub SetItemsSize(Width As Integer, Height As Integer)
        ThumbnailSize = New Size(Width, Height)
    End Sub

    Private Sub SelectItem(idx As Integer, selected As Boolean, onlyThis As Boolean)
        If onlyThis AndAlso selected Then
            For i = 0 To mItems.Count - 1
                If i <> idx AndAlso mItems(i).Selected Then
                    mItems(i).Selected = False
                    RaiseEvent ItemSelectionChanged(i, False)
                End If
            Next
        End If
        If mItems(idx).Selected <> selected Then
            mItems(idx).Selected = selected
            RaiseEvent ItemSelectionChanged(idx, selected)
        End If
        Invalidate()
    End Sub
#End Region

#Region "Layout, painting, mouse"
    Private ReadOnly Property TextHeight As Integer
        Get
            Return If(ShowText, Font.Height + 4 + TextMarginTop, 0)
        End Get
    End Property

    Private ReadOnly Property Cell As Size
        Get
            Return New Size(mThumbnailSize.Width + mSpacing.Width + 4, mThumbnailSize.Height + TextHeight + mSpacing.Height + 4)
        End Get
    End Property

    Private ReadOnly Property Columns As Integer
        Get
            Return Math.Max(1, (ClientSize.Width - SystemInformation.VerticalScrollBarWidth) \ Cell.Width)
        End Get
    End Property

    Private Sub LayoutItems()
        Dim rows = (mItems.Count + Columns - 1) \ Columns
        AutoScrollMinSize = New Size(Cell.Width, rows * Cell.Height)
        Invalidate()
    End Sub

    Private Function ItemRectangle(idx As Integer) As Rectangle
        Dim r As New Rectangle((idx Mod Columns) * Cell.Width + mSpacing.Width \ 2, (idx \ Columns) * Cell.Height + mSpacing.Height \ 2, Cell.Width - mSpacing.Width, Cell.Height - mSpacing.Height)
        r.Offset(AutoScrollPosition)
        Return r
    End Function

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        LayoutItems()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        For i = 0 To mItems.Count - 1
            Dim r = ItemRectangle(i)
            If Not r.IntersectsWith(e.ClipRectangle) Then Continue For
            Dim item = mItems(i)
            Using back As New SolidBrush(If(item.Selected, SelectedThumbnailBackColor, ThumbnailBackColor))
                g.FillRectangle(back, r)
            End Using
            Dim box As New Rectangle(r.X + 2, r.Y + 2, mThumbnailSize.Width, mThumbnailSize.Height)
            If item.Picture IsNot Nothing Then
                Dim p = item.Picture
                Dim f = Math.Min(box.Width / p.Width, box.Height / p.Height)
                If ThumbnailAlignment = ThumbnailAlignment.ImageOriginalSize Then f = Math.Min(1, f)
                Dim w = CInt(p.Width * f), h = CInt(p.Height * f)
                g.DrawImage(p, box.X + (box.Width - w) \ 2, box.Y + (box.Height - h) \ 2, w, h)
            End If
            If ThumbnailBorder Then g.DrawRectangle(Pens.Gray, r.X, r.Y, r.Width - 1, r.Height - 1)
            If CheckBoxes Then
                ControlPaint.DrawCheckBox(g, r.X + 2 + CheckBoxesMarginLeft, r.Y + 2 + CheckBoxesMarginTop, 14, 14, If(item.Selected, ButtonState.Checked, ButtonState.Normal))
            End If
            If ShowText Then
                Dim textBox As New Rectangle(r.X + TextMarginLeft, box.Bottom + TextMarginTop, r.Width - TextMarginLeft, TextHeight - TextMarginTop)
                Dim flags = TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine
                flags = flags Or If(HorizontalTextAlignment = TextAlignment.TextAlignmentCenter, TextFormatFlags.HorizontalCenter, If(HorizontalTextAlignment = TextAlignment.TextAlignmentFar, TextFormatFlags.Right, TextFormatFlags.Left))
                flags = flags Or If(VerticalTextAlignment = TextAlignment.TextAlignmentCenter, TextFormatFlags.VerticalCenter, If(VerticalTextAlignment = TextAlignment.TextAlignmentFar, TextFormatFlags.Bottom, TextFormatFlags.Top))
                TextRenderer.DrawText(g, item.Text, Font, textBox, ThumbnailForeColor, flags)
            End If
        Next
    End Sub

    Private Function ItemAt(p As Point) As Integer
        For i = 0 To mItems.Count - 1
            If ItemRectangle(i).Contains(p) Then Return i
        Next
        Return -1
    End Function

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim idx = ItemAt(e.Location)
        If idx < 0 Then Return
        If e.Button = MouseButtons.Left Then
            If MultiSelect AndAlso ((ModifierKeys And Keys.Control) = Keys.Control OrElse CheckBoxes) Then
                SelectItem(idx, Not mItems(idx).Selected, False)
            Else
                SelectItem(idx, True, True)
            End If
            If mViewer IsNot Nothing AndAlso mItems(idx).ViewerPage > 0 AndAlso Not LockGdViewerEvents Then mViewer.DisplayPage(mItems(idx).ViewerPage)
        End If
        Dim button = If(e.Button = MouseButtons.Right, MouseButton.MouseButtonRight, If(e.Button = MouseButtons.Middle, MouseButton.MouseButtonMiddle, MouseButton.MouseButtonLeft))
        RaiseEvent ItemClicked(idx, button)
    End Sub

    Protected Overrides Sub OnDragEnter(e As DragEventArgs)
        MyBase.OnDragEnter(e)
        If AllowDropFiles AndAlso Not OwnDrop AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Protected Overrides Sub OnDragDrop(e As DragEventArgs)
        MyBase.OnDragDrop(e)
        If Not AllowDropFiles OrElse OwnDrop Then Return
        Dim files = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If files Is Nothing Then Return
        For Each f In files
            AddItemFromFile(f)
        Next
    End Sub
#End Region

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then ClearAllItems()
        MyBase.Dispose(disposing)
    End Sub
End Class
