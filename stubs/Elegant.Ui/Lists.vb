' Stand-in for Elegant.Ui: Calendar (a month calendar drawn here) and CheckedListBox (over the WinForms one)
' with their event-args types.
Imports System.ComponentModel

Namespace Elegant.Ui

    Public Class PreviewEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' A month calendar drawn here (Mono's MonthCalendar draws no day numbers): CalendarDimensions
    ''' months side by side, arrows to page through them, a click chooses a day, a double click also
    ''' raises PreviewDoubleClick, and the today button (when visible) goes back to today.
    ''' </summary>
    Public Class Calendar
        Inherits Control
        Implements ISupportInitialize

        Private _selectedDate As Date = Date.Today
        Private _firstMonth As Date = New Date(Date.Today.Year, Date.Today.Month, 1)
        Private _dimensions As New Size(1, 1)
        Private _monthHeaderBackColor As Color = SystemColors.ControlDark
        Private _todayButtonVisible As Boolean = True
        Private _todayButtonCustomText As String

        Public Event PreviewDoubleClick As EventHandler(Of PreviewEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            Size = New Size(180, 180)
        End Sub

        ''' <summary>The chosen day; setting Nothing leaves the day chosen so far.</summary>
        Public Property SelectedDate As Date
            Get
                Return _selectedDate
            End Get
            Set(ByVal value As Date)
                If value = Date.MinValue Then Return
                _selectedDate = value.Date
                ShowMonthOf(_selectedDate)
            End Set
        End Property

        ''' <summary>How many months are shown across and down.</summary>
        Public Property CalendarDimensions As Size
            Get
                Return _dimensions
            End Get
            Set(ByVal value As Size)
                _dimensions = New Size(Math.Max(1, value.Width), Math.Max(1, value.Height))
                Invalidate()
            End Set
        End Property

        Public Property MonthHeaderBackColor As Color
            Get
                Return _monthHeaderBackColor
            End Get
            Set(ByVal value As Color)
                _monthHeaderBackColor = value
                Invalidate()
            End Set
        End Property

        Public Property TodayButtonVisible As Boolean
            Get
                Return _todayButtonVisible
            End Get
            Set(ByVal value As Boolean)
                _todayButtonVisible = value
                Invalidate()
            End Set
        End Property

        Public Property TodayButtonCustomText As String
            Get
                Return _todayButtonCustomText
            End Get
            Set(ByVal value As String)
                _todayButtonCustomText = value
                Invalidate()
            End Set
        End Property

        Public Property MonthSelectionPopupSelectedTextColor As Color
        ''' <summary>Whether a button clears the choice; the choice always holds a day here, so it is kept only.</summary>
        Public Property NoneButtonVisible As Boolean
        Public Property UseVisualThemeForBackground As Boolean

        Private Sub ShowMonthOf(ByVal day As Date)
            Dim months As Integer = _dimensions.Width * _dimensions.Height
            Dim last As Date = _firstMonth.AddMonths(months)
            If day < _firstMonth OrElse day >= last Then _firstMonth = New Date(day.Year, day.Month, 1)
            Invalidate()
        End Sub

        Private ReadOnly Property TodayBarHeight As Integer
            Get
                Return If(_todayButtonVisible, Font.Height + 8, 0)
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        Private Function MonthBounds(ByVal index As Integer) As Rectangle
            Dim w As Integer = Width \ _dimensions.Width
            Dim h As Integer = (Height - TodayBarHeight) \ _dimensions.Height
            Return New Rectangle((index Mod _dimensions.Width) * w, (index \ _dimensions.Width) * h, w, h)
        End Function

        Private Function FirstDayOfWeek() As DayOfWeek
            Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek
        End Function

        ''' <summary>The cell of a day inside its month's bounds: 7 columns, a row of day names, 6 weeks.</summary>
        Private Function DayCell(ByVal month As Rectangle, ByVal day As Date) As Rectangle
            Dim first As New Date(day.Year, day.Month, 1)
            Dim offset As Integer = (CInt(first.DayOfWeek) - CInt(FirstDayOfWeek()) + 7) Mod 7
            Dim index As Integer = offset + day.Day - 1
            Return CellBounds(month, index Mod 7, index \ 7 + 1)
        End Function

        Private Function CellBounds(ByVal month As Rectangle, ByVal column As Integer, ByVal row As Integer) As Rectangle
            Dim top As Integer = month.Top + HeaderHeight
            Dim cellWidth As Integer = (month.Width - 4) \ 7
            Dim cellHeight As Integer = Math.Max(1, (month.Height - HeaderHeight) \ 7)
            Return New Rectangle(month.Left + 2 + column * cellWidth, top + row * cellHeight, cellWidth, cellHeight)
        End Function

        Private Function TodayButtonBounds() As Rectangle
            Return New Rectangle(0, Height - TodayBarHeight, Width, TodayBarHeight)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim format As Globalization.DateTimeFormatInfo = Globalization.CultureInfo.CurrentCulture.DateTimeFormat
            Dim months As Integer = _dimensions.Width * _dimensions.Height
            For i As Integer = 0 To months - 1
                Dim month As Date = _firstMonth.AddMonths(i)
                Dim r As Rectangle = MonthBounds(i)
                Dim header As New Rectangle(r.Left + 1, r.Top + 1, r.Width - 2, HeaderHeight - 2)
                Using brush As New SolidBrush(_monthHeaderBackColor)
                    g.FillRectangle(brush, header)
                End Using
                Dim caption As String = format.GetMonthName(month.Month) & " " & month.Year
                TextRenderer.DrawText(g, caption, Font, header, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                If i = 0 Then TextRenderer.DrawText(g, "◄", Font, New Rectangle(header.Left, header.Top, 20, header.Height), Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                If i = _dimensions.Width - 1 Then TextRenderer.DrawText(g, "►", Font, New Rectangle(header.Right - 20, header.Top, 20, header.Height), Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)

                For column As Integer = 0 To 6
                    Dim name As String = format.ShortestDayNames((CInt(FirstDayOfWeek()) + column) Mod 7)
                    TextRenderer.DrawText(g, name, Font, CellBounds(r, column, 0), SystemColors.GrayText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                Next
                For d As Integer = 1 To Date.DaysInMonth(month.Year, month.Month)
                    Dim day As New Date(month.Year, month.Month, d)
                    Dim cell As Rectangle = DayCell(r, day)
                    Dim textColor As Color = ForeColor
                    If day = _selectedDate Then
                        g.FillRectangle(SystemBrushes.Highlight, cell)
                        textColor = SystemColors.HighlightText
                    End If
                    If day = Date.Today Then g.DrawRectangle(Pens.Red, cell.Left, cell.Top, cell.Width - 1, cell.Height - 1)
                    TextRenderer.DrawText(g, d.ToString(), Font, cell, textColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                Next
            Next
            If _todayButtonVisible Then
                Dim text As String = If(String.IsNullOrEmpty(_todayButtonCustomText), Date.Today.ToShortDateString(), _todayButtonCustomText)
                TextRenderer.DrawText(g, text, Font, TodayButtonBounds(), ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            End If
        End Sub

        ''' <summary>The day under a point, or Nothing.</summary>
        Private Function DayAt(ByVal p As Point) As Date?
            Dim months As Integer = _dimensions.Width * _dimensions.Height
            For i As Integer = 0 To months - 1
                Dim month As Date = _firstMonth.AddMonths(i)
                Dim r As Rectangle = MonthBounds(i)
                If Not r.Contains(p) Then Continue For
                For d As Integer = 1 To Date.DaysInMonth(month.Year, month.Month)
                    Dim day As New Date(month.Year, month.Month, d)
                    If DayCell(r, day).Contains(p) Then Return day
                Next
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Focus()
            If _todayButtonVisible AndAlso TodayButtonBounds().Contains(e.Location) Then
                SelectedDate = Date.Today
                Return
            End If
            Dim first As Rectangle = MonthBounds(0)
            If e.Y < first.Top + HeaderHeight Then
                If e.X < 20 Then
                    _firstMonth = _firstMonth.AddMonths(-1)
                    Invalidate()
                ElseIf e.X >= MonthBounds(_dimensions.Width - 1).Right - 20 Then
                    _firstMonth = _firstMonth.AddMonths(1)
                    Invalidate()
                End If
                Return
            End If
            Dim day As Date? = DayAt(e.Location)
            If day.HasValue Then
                _selectedDate = day.Value
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If e.Button = MouseButtons.Left AndAlso DayAt(e.Location).HasValue Then
                RaiseEvent PreviewDoubleClick(Me, New PreviewEventArgs)
            End If
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ListBoxItemEventArgs
        Inherits EventArgs

        Friend Sub New(ByVal itemIndex As Integer)
            Me.ItemIndex = itemIndex
        End Sub

        Friend ReadOnly Property ItemIndex As Integer
    End Class

    ''' <summary>A list with a check box per item; a click on an item checks or unchecks it.</summary>
    Public Class CheckedListBox
        Inherits System.Windows.Forms.CheckedListBox
        Implements ISupportInitialize

        ''' <summary>Raised after an item's check state has changed.</summary>
        Public Event ItemCheckStateChanged As EventHandler(Of ListBoxItemEventArgs)
        Public Event SelectionChanged As EventHandler

        Public Sub New()
            CheckOnClick = True
        End Sub

        Public Property Id As String
        Public Property AutoScroll As Boolean

        Public ReadOnly Property CheckedItemIndices As Integer()
            Get
                Return CheckedIndices.Cast(Of Integer)().ToArray()
            End Get
        End Property

        Public ReadOnly Property SelectedItemIndex As Integer
            Get
                Return SelectedIndex
            End Get
        End Property

        Protected Overrides Sub OnItemCheck(ByVal ice As ItemCheckEventArgs)
            MyBase.OnItemCheck(ice)
            ' The new state is stored only after ItemCheck returns; report it once it is.
            Dim index As Integer = ice.Index
            If IsHandleCreated Then
                BeginInvoke(New Action(Sub() RaiseEvent ItemCheckStateChanged(Me, New ListBoxItemEventArgs(index))))
            End If
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
