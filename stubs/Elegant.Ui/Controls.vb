' Stand-in for Elegant.Ui: the plain controls (Button, Label, TextBox, CheckBox, GroupBox, Panel,
' SplitContainer, Separator), each over the nearest WinForms control.
Imports System.ComponentModel

Namespace Elegant.Ui

    Public Class Button
        Inherits System.Windows.Forms.Button

        Public Sub New()
            AddHandler SmallImages.Images.Changed, Sub() Image = SmallImages.Images.NormalImage()
        End Sub

        Public Property Id As String
        Public ReadOnly Property SmallImages As New ControlImages
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label

        ''' <summary>Draws the text itself: Mono's Label leaves out a line that is not wholly as high
        ''' as the label, and the designer sizes these labels to the font's height.</summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim flags As TextFormatFlags = If(Height >= 2 * Font.Height, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
            Select Case TextAlign
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    flags = flags Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Right
            End Select
            Select Case TextAlign
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    flags = flags Or TextFormatFlags.VerticalCenter
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Bottom
            End Select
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
