' Stand-in for the NorvoZo word-processing control: TextControl is an editable RichTextBox that
' loads and saves plain text, RTF and HTML (HTML through a plain conversion of its own), prints
' its text page by page and inserts images (kept as marks in the text that HTML writes out as
' images and reads back); ButtonBar is a formatting bar for it.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace NorvoZo

    Public Enum StringStreamType
        PlainText = 1
        RichTextFormat = 2
        HTMLFormat = 3
    End Enum

    Public Enum ViewMode
        PageView = 1
    End Enum

    Public Enum BackgroundStyle
        Dimmed = 1
    End Enum

    ''' <summary>An image file to insert into the text.</summary>
    Public Class Image
        Public Property FileName As String
    End Class

    ''' <summary>Where the caret is: the text has one section.</summary>
    Public Class InputPosition
        Friend Sub New()
        End Sub

        Public ReadOnly Property Section As Integer
            Get
                Return 1
            End Get
        End Property
    End Class

    ''' <summary>The selected part of a TextControl.</summary>
    Public Class Selection
        Private ReadOnly _owner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
        End Sub

        ''' <summary>Replaces the selection (or inserts at the caret) with the given text.</summary>
        Public Sub Load(ByVal text As String, ByVal type As StringStreamType)
            Select Case type
                Case StringStreamType.RichTextFormat
                    If TextControl.IsRtf(text) Then _owner.SelectedRtf = text Else _owner.SelectedText = text
                Case StringStreamType.HTMLFormat
                    _owner.SelectedText = _owner.HtmlToText(text)
                Case Else
                    _owner.SelectedText = If(text, "")
            End Select
        End Sub

        Public Property ForeColor As Color
            Get
                Return _owner.SelectionColor
            End Get
            Set(ByVal value As Color)
                _owner.SelectionColor = value
            End Set
        End Property
    End Class

    ''' <summary>The images of a TextControl.</summary>
    Public Class ImageCollection
        Private ReadOnly _owner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
        End Sub

        ''' <summary>Inserts the image file at the caret of the given section (the text has one).</summary>
        Public Sub Add(ByVal image As Image, ByVal section As Integer)
            Using picture As System.Drawing.Image = System.Drawing.Image.FromFile(image.FileName), png As New MemoryStream
                picture.Save(png, ImageFormat.Png)
                _owner.SelectedText = _owner.AddImage(png.ToArray())
            End Using
        End Sub
    End Class

    Public Class TextControl
        Inherits RichTextBox

        ''' <summary>First of the private-use characters that stand for the images in the text.</summary>
        Private Const FirstImageMark As Integer = &HE000
        Private ReadOnly _imageData As New List(Of Byte())
        Private _buttonBar As ButtonBar
        Private _printPages As List(Of String)
        Private _printPage As Integer

        Public Sub New()
            Selection = New Selection(Me)
            Images = New ImageCollection(Me)
            InputPosition = New InputPosition()
        End Sub

        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property Images As ImageCollection
        Public ReadOnly Property InputPosition As InputPosition
        ''' <summary>How the pages are shown; the text is shown as one page here, so it is kept only.</summary>
        Public Property ViewMode As ViewMode
        Public Property BackgroundStyle As BackgroundStyle

        Public Shadows Property ScrollBars As ScrollBars
            Get
                Return CType(MyBase.ScrollBars, ScrollBars)
            End Get
            Set(ByVal value As ScrollBars)
                MyBase.ScrollBars = CType(value, RichTextBoxScrollBars)
            End Set
        End Property

        ''' <summary>The formatting bar that works on this control.</summary>
        Public Property ButtonBar As ButtonBar
            Get
                Return _buttonBar
            End Get
            Set(ByVal value As ButtonBar)
                If _buttonBar IsNot Nothing Then _buttonBar.Target = Nothing
                _buttonBar = value
                If value IsNot Nothing Then value.Target = Me
            End Set
        End Property

        ''' <summary>Replaces the whole text with the given text.</summary>
        Public Overloads Sub Load(ByVal text As String, ByVal type As StringStreamType)
            Select Case type
                Case StringStreamType.RichTextFormat
                    If IsRtf(text) Then Rtf = text Else Me.Text = text
                Case StringStreamType.HTMLFormat
                    Me.Text = HtmlToText(text)
                Case Else
                    Me.Text = If(text, "")
            End Select
        End Sub

        ''' <summary>Writes the whole text in the given format into text.</summary>
        Public Overloads Sub Save(ByRef text As String, ByVal type As StringStreamType)
            Select Case type
                Case StringStreamType.RichTextFormat
                    text = Rtf
                Case StringStreamType.HTMLFormat
                    text = TextToHtml(Me.Text)
                Case Else
                    text = Me.Text
            End Select
        End Sub

        ''' <summary>The text of each printed page, on the default printer's page (A4 with 1 inch
        ''' margins when there is no printer).</summary>
        Public Function GetPages() As List(Of String)
            Dim bounds As New Rectangle(100, 100, 627, 969)
            Using document As New PrintDocument
                Try
                    Dim settings As PageSettings = document.DefaultPageSettings
                    bounds = New Rectangle(settings.Margins.Left, settings.Margins.Top,
                                           settings.Bounds.Width - settings.Margins.Left - settings.Margins.Right,
                                           settings.Bounds.Height - settings.Margins.Top - settings.Margins.Bottom)
                Catch ex As InvalidPrinterException
                End Try
            End Using
            Using measure As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(measure)
                g.PageUnit = GraphicsUnit.Display
                Return Paginate(g, bounds)
            End Using
        End Function

        Public Overloads Sub Print(ByVal documentName As String)
            Using document As New PrintDocument With {.DocumentName = documentName}
                Print(document)
            End Using
        End Sub

        Public Overloads Sub Print(ByVal document As PrintDocument)
            _printPages = Nothing
            AddHandler document.PrintPage, AddressOf PrintPage
            Try
                document.Print()
            Finally
                RemoveHandler document.PrintPage, AddressOf PrintPage
            End Try
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            If _printPages Is Nothing Then
                _printPages = Paginate(e.Graphics, e.MarginBounds)
                _printPage = 0
            End If
            If _printPages.Count > 0 Then
                Using brush As New SolidBrush(ForeColor)
                    e.Graphics.DrawString(_printPages(_printPage), Font, brush, e.MarginBounds, StringFormat.GenericTypographic)
                End Using
            End If
            _printPage += 1
            e.HasMorePages = _printPage < _printPages.Count
            If Not e.HasMorePages Then _printPages = Nothing
        End Sub

        ''' <summary>Keeps a PNG image and returns the mark that stands for it in the text.</summary>
        Friend Function AddImage(ByVal png As Byte()) As String
            _imageData.Add(png)
            Return ChrW(FirstImageMark + _imageData.Count - 1)
        End Function

        Private Function ImageOf(ByVal mark As Char) As Byte()
            Dim index As Integer = AscW(mark) - FirstImageMark
            If index < 0 OrElse index >= _imageData.Count Then Return Nothing
            Return _imageData(index)
        End Function

        ''' <summary>Splits the text into the parts that fill one page area each.</summary>
        Private Function Paginate(ByVal g As Graphics, ByVal area As Rectangle) As List(Of String)
            Dim pages As New List(Of String)
            Dim rest As String = Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            Dim layout As New SizeF(area.Width, area.Height)
            ' A page holds at most this many lines, so only that much of the rest needs measuring.
            Dim maxLines As Integer = CInt(area.Height / Font.GetHeight(g)) + 1
            Do
                Dim chunkEnd As Integer = 0
                For line As Integer = 1 To maxLines
                    Dim lineEnd As Integer = rest.IndexOf(vbLf, chunkEnd, StringComparison.Ordinal)
                    chunkEnd = If(lineEnd < 0, rest.Length, lineEnd + 1)
                    If chunkEnd >= rest.Length Then Exit For
                Next
                Dim chunk As String = rest.Substring(0, Math.Min(chunkEnd, maxLines * 400))
                Dim fitted, lines As Integer
                g.MeasureString(chunk, Font, layout, StringFormat.GenericTypographic, fitted, lines)
                If fitted <= 0 Then fitted = Math.Min(1, rest.Length)
                pages.Add(rest.Substring(0, fitted))
                rest = rest.Substring(fitted)
            Loop While rest.Length > 0
            Return pages
        End Function

        Friend Shared Function IsRtf(ByVal text As String) As Boolean
            Return text IsNot Nothing AndAlso text.TrimStart().StartsWith("{\rtf", StringComparison.Ordinal)
        End Function

        ''' <summary>The text an HTML document shows: tags dropped, block ends as line breaks, entities
        ''' decoded, embedded images kept as image marks.</summary>
        Friend Function HtmlToText(ByVal html As String) As String
            If String.IsNullOrEmpty(html) Then Return ""
            Dim s As String = Regex.Replace(html, "<(script|style|head)[^>]*>.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            s = Regex.Replace(s, "<!--.*?-->", "", RegexOptions.Singleline)
            s = Regex.Replace(s, "\s*[\r\n]+\s*", " ")
            s = Regex.Replace(s, "<img\b[^>]*\bsrc\s*=\s*[""']data:image/[a-z]+;base64,([^""']+)[""'][^>]*>",
                              Function(m) AddImage(Convert.FromBase64String(m.Groups(1).Value)), RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<br\s*/?>", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "</(p|div|h[1-6]|li|tr|table|blockquote)\s*>", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<li[^>]*>", "- ", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]+>", "")
            s = Regex.Replace(s, " *\r\n *", vbCrLf)
            s = WebUtility.HtmlDecode(s)
            Return s.Trim(" "c, ChrW(13), ChrW(10))
        End Function

        ''' <summary>A small HTML document that shows the text, line breaks kept and image marks as
        ''' embedded images.</summary>
        Friend Function TextToHtml(ByVal text As String) As String
            Dim body As New StringBuilder("<html><body>" & vbCrLf)
            For Each part As String In Regex.Split(If(text, "").Replace(vbCrLf, vbLf), "([\uE000-\uF8FF])")
                Dim image As Byte() = If(part.Length = 1, ImageOf(part(0)), Nothing)
                If image IsNot Nothing Then
                    body.Append("<img src=""data:image/png;base64,").Append(Convert.ToBase64String(image)).Append(""">")
                Else
                    body.Append(WebUtility.HtmlEncode(part).Replace(vbLf, "<br>" & vbCrLf))
                End If
            Next
            Return body.Append(vbCrLf & "</body></html>").ToString()
        End Function
    End Class

    ''' <summary>A bar with bold, italic and underline buttons for the TextControl it is set on.</summary>
    Public Class ButtonBar
        Inherits ToolStrip

        Friend Property Target As TextControl

        Public Sub New()
            MyBase.New()
            Dock = DockStyle.None
            GripStyle = ToolStripGripStyle.Hidden
            AddStyleButton("F", FontStyle.Bold)
            AddStyleButton("K", FontStyle.Italic)
            AddStyleButton("U", FontStyle.Underline)
        End Sub

        Private Sub AddStyleButton(ByVal caption As String, ByVal style As FontStyle)
            Dim button As New ToolStripButton(caption)
            button.Font = New Font(button.Font, style)
            AddHandler button.Click, Sub()
                                         If Target Is Nothing Then Return
                                         Dim current As Font = If(Target.SelectionFont, Target.Font)
                                         Target.SelectionFont = New Font(current, current.Style Xor style)
                                         Target.Focus()
                                     End Sub
            Items.Add(button)
        End Sub
    End Class

End Namespace
