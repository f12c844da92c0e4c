' Stand-in for Elegant.Ui: the plain controls (Button, Label, TextBox, CheckBox, GroupBox, Panel,
' SplitContainer, Separator), each over the nearest WinForms control.
Imports System.ComponentModel

Namespace Elegant.Ui

    ''' <summary>
    ''' A button that draws its image (from SmallImages) and its text itself, placed as
    ''' TextImageRelation, ImageAlign and TextAlign say: Mono's Button leaves out a line that is not
    ''' wholly as high as its text area, and the designer sizes many buttons to the font's height.
    ''' </summary>
    Public Class Button
        Inherits System.Windows.Forms.Button

        Private _paintingFace As Boolean

        Public Sub New()
            AddHandler SmallImages.Images.Changed, Sub() Invalidate()
        End Sub

        Public Property Id As String
        Public ReadOnly Property SmallImages As New ControlImages

        ''' <summary>Empty while the WinForms button paints its face, as the text is drawn here.</summary>
        Public Overrides Property Text As String
            Get
                Return If(_paintingFace, String.Empty, MyBase.Text)
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
            _paintingFace = True
            Try
                MyBase.OnPaint(pevent)
            Finally
                _paintingFace = False
            End Try
            Dim face As Rectangle = Rectangle.Inflate(ClientRectangle, -4, -4)
            face = New Rectangle(face.Left + Padding.Left, face.Top + Padding.Top, face.Width - Padding.Horizontal, face.Height - Padding.Vertical)
            Dim textArea As Rectangle = face
            Dim image As Image = SmallImages.Images.NormalImage()
            If image IsNot Nothing Then
                Dim imageArea As Rectangle = face
                Select Case TextImageRelation
                    Case TextImageRelation.ImageAboveText
                        imageArea.Height = image.Height
                        textArea = Rectangle.FromLTRB(face.Left, face.Top + image.Height, face.Right, face.Bottom)
                    Case TextImageRelation.TextAboveImage
                        imageArea = Rectangle.FromLTRB(face.Left, face.Bottom - image.Height, face.Right, face.Bottom)
                        textArea.Height = face.Height - image.Height
                    Case TextImageRelation.ImageBeforeText
                        imageArea.Width = image.Width
                        textArea = Rectangle.FromLTRB(face.Left + image.Width, face.Top, face.Right, face.Bottom)
                    Case TextImageRelation.TextBeforeImage
                        imageArea = Rectangle.FromLTRB(face.Right - image.Width, face.Top, face.Right, face.Bottom)
                        textArea.Width = face.Width - image.Width
                End Select
                Dim place As Point = AlignedIn(imageArea, image.Size, ImageAlign)
                If Enabled Then
                    pevent.Graphics.DrawImage(image, New Rectangle(place, image.Size))
                Else
                    ControlPaint.DrawImageDisabled(pevent.Graphics, image, place.X, place.Y, BackColor)
                End If
            End If
            Dim flags As TextFormatFlags = AlignmentFlags(TextAlign) Or If(textArea.Height >= 2 * Font.Height, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
            If Not UseMnemonic Then flags = flags Or TextFormatFlags.NoPrefix
            TextRenderer.DrawText(pevent.Graphics, Text, Font, textArea, If(Enabled, ForeColor, SystemColors.GrayText), flags)
        End Sub

        ''' <summary>The place of something of the given size in an area, as the alignment says.</summary>
        Private Shared Function AlignedIn(ByVal area As Rectangle, ByVal size As Size, ByVal align As ContentAlignment) As Point
            Dim x As Integer = area.Left
            Dim y As Integer = area.Top
            Select Case align
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    x += (area.Width - size.Width) \ 2
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    x = area.Right - size.Width
            End Select
            Select Case align
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    y += (area.Height - size.Height) \ 2
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    y = area.Bottom - size.Height
            End Select
            Return New Point(x, y)
        End Function
    End Class

    Friend Module TextPlacement
        ''' <summary>The TextRenderer flags that place text as a ContentAlignment says.</summary>
        Friend Function AlignmentFlags(ByVal align As ContentAlignment) As TextFormatFlags
            Dim flags As TextFormatFlags = TextFormatFlags.Left
            Select Case align
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    flags = flags Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Right
            End Select
            Select Case align
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    flags = flags Or TextFormatFlags.VerticalCenter
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Bottom
            End Select
            Return flags
        End Function
    End Module

    Public Class Label
        Inherits System.Windows.Forms.Label

        ''' <summary>Draws the text itself: Mono's Label leaves out a line that is not wholly as high
        ''' as the label, and the designer sizes these labels to the font's height.</summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim flags As TextFormatFlags = AlignmentFlags(TextAlign) Or If(Height >= 2 * Font.Height, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
            If Not UseMnemonic Then flags = flags Or TextFormatFlags.NoPrefix
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), flags)
        End Sub

        Public Property TextAlignment As ContentAlignment

            Get
                Return TextAlign
            End Get
            Set(ByVal value As ContentAlignment)
                TextAlign = value
            End Set
        End Property
    End Class

    Public Enum TextBoxBorderStyle
        Normal = 0
        None = 1
    End Enum

    Public Class TextBox
        Inherits System.Windows.Forms.TextBox

        Private _borderStyle As TextBoxBorderStyle = TextBoxBorderStyle.Normal

        Public Property Id As String
        ''' <summary>Width of the editing part; the whole box is the editor here, so it is kept only.</summary>
        Public Property TextEditorWidth As Integer
        Public Property BannerTextFont As Font

        Public Shadows Property BorderStyle As TextBoxBorderStyle
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As TextBoxBorderStyle)
                _borderStyle = value
                MyBase.BorderStyle = If(value = TextBoxBorderStyle.None, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.Fixed3D)
            End Set
        End Property
    End Class

    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox

        Public Property Id As String
    End Class

    Public Class GroupBox
        Inherits System.Windows.Forms.GroupBox

        Public Property Id As String
    End Class

    Public Class Panel
        Inherits System.Windows.Forms.Panel
    End Class

    Public Class SplitContainer
        Inherits System.Windows.Forms.SplitContainer

        Public Property Id As String
    End Class

    Public Enum SeparatorOrientation
        Vertical = 0
        Horizontal = 1
    End Enum

    ''' <summary>A thin etched line across the middle of the control.</summary>
    Public Class Separator
        Inherits Control

        Private _orientation As SeparatorOrientation

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            SetStyle(ControlStyles.Selectable, False)
            TabStop = False
        End Sub

        Public Property Id As String

        Public Property Orientation As SeparatorOrientation
            Get
                Return _orientation
            End Get
            Set(ByVal value As SeparatorOrientation)
                _orientation = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _orientation = SeparatorOrientation.Horizontal Then
                Dim y As Integer = Height \ 2
                e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, Width - 1, y)
                e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, y + 1, Width - 1, y + 1)
            Else
                Dim x As Integer = Width \ 2
                e.Graphics.DrawLine(SystemPens.ControlDark, x, 0, x, Height - 1)
                e.Graphics.DrawLine(SystemPens.ControlLightLight, x + 1, 0, x + 1, Height - 1)
            End If
        End Sub
    End Class

End Namespace
