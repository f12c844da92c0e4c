' Stand-in for Elegant.Ui: DropDownColorPicker (a button showing its colour that opens a palette)
' and MoreColorsButton (opens the colour dialog), with ColorPropertyChangedEventArgs.

Namespace Elegant.Ui

    Public Class ColorPropertyChangedEventArgs
        Inherits EventArgs

        Friend Sub New(ByVal oldValue As Color, ByVal newValue As Color)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Friend ReadOnly Property OldValue As Color
        Friend ReadOnly Property NewValue As Color
    End Class

    ''' <summary>A button that lets the user pick any colour in the colour dialog.</summary>
    Public Class MoreColorsButton
        Inherits System.Windows.Forms.Button

        Private _selectedColor As Color = Color.Black

        Public Event SelectedColorChanged As EventHandler(Of ColorPropertyChangedEventArgs)

        Public Property SelectedColor As Color
            Get
                Return _selectedColor
            End Get
            Set(ByVal value As Color)
                If value = _selectedColor Then Return
                Dim old As Color = _selectedColor
                _selectedColor = value
                RaiseEvent SelectedColorChanged(Me, New ColorPropertyChangedEventArgs(old, value))
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Using dialog As New ColorDialog With {.Color = _selectedColor, .FullOpen = True}
                If dialog.ShowDialog(FindForm()) = DialogResult.OK Then SelectedColor = dialog.Color
            End Using
        End Sub
    End Class

    ''' <summary>A button with a bar in the chosen colour; a click opens a palette of colours.</summary>
    Public Class DropDownColorPicker
        Inherits System.Windows.Forms.Button

        Private Shared ReadOnly Palette As Color() = {
            Color.Black, Color.DimGray, Color.Gray, Color.White,
            Color.DarkRed, Color.Red, Color.Orange, Color.Yellow,
            Color.DarkGreen, Color.Green, Color.Teal, Color.Cyan,
            Color.Navy, Color.Blue, Color.Purple, Color.Magenta}

        Private _selectedColor As Color = Color.Black
        Private _dropDown As ToolStripDropDown

        Public Event SelectedColorChanged As EventHandler(Of ColorPropertyChangedEventArgs)

        Public Property SelectedColor As Color
            Get
                Return _selectedColor
            End Get
            Set(ByVal value As Color)
                If value = _selectedColor Then Return
                Dim old As Color = _selectedColor
                _selectedColor = value
                Invalidate()
                RaiseEvent SelectedColorChanged(Me, New ColorPropertyChangedEventArgs(old, value))
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            Using brush As New SolidBrush(_selectedColor)
                pevent.Graphics.FillRectangle(brush, 4, Height - 8, Width - 8, 4)
            End Using
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If _dropDown Is Nothing Then _dropDown = BuildPalette()
            _dropDown.Show(Me, New Point(0, Height))
        End Sub

        Private Function BuildPalette() As ToolStripDropDown
            Dim panel As New System.Windows.Forms.Panel With {.Size = New Size(4 * 24 + 4, 4 * 24 + 32)}
            For i As Integer = 0 To Palette.Length - 1
                Dim colour As Color = Palette(i)
                Dim swatch As New System.Windows.Forms.Button With {
                    .BackColor = colour, .FlatStyle = FlatStyle.Flat,
                    .Bounds = New Rectangle(2 + (i Mod 4) * 24, 2 + (i \ 4) * 24, 22, 22)}
                AddHandler swatch.Click, Sub()
                                             _dropDown.Close()
                                             SelectedColor = colour
                                         End Sub
                panel.Controls.Add(swatch)
            Next
            Dim more As New MoreColorsButton With {.Text = "...", .Bounds = New Rectangle(2, 4 * 24 + 4, 4 * 24, 24)}
            AddHandler more.Click, Sub() _dropDown.Close()
            AddHandler more.SelectedColorChanged, Sub(sender As Object, args As ColorPropertyChangedEventArgs) SelectedColor = args.NewValue
            panel.Controls.Add(more)
            Dim dropDown As New ToolStripDropDown With {.Padding = Padding.Empty}
            dropDown.Items.Add(New ToolStripControlHost(panel) With {.Margin = Padding.Empty, .Padding = Padding.Empty, .AutoSize = False, .Size = panel.Size})
            Return dropDown
        End Function
    End Class

End Namespace
