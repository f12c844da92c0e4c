' Stand-in for Elegant.Ui: the grouped navigation bar. GroupedNavigationBar stacks its
' NavigationBarGroups from top to bottom; each group shows a header (SmallImage and Title; a click
' on it expands or collapses the group) and, while expanded, its ContentControl below it. The
' expanded groups share the height left over by the headers.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Elegant.Ui

    Public Enum NavigationBarGroupContentSizeMode
        Stretch = 0
        Scaled = 1
        StarContentSize = 2
    End Enum

    Public Class NavigationBarGroupCollection
        Inherits Collection(Of NavigationBarGroup)

        Private ReadOnly _owner As GroupedNavigationBar

        Friend Sub New(ByVal owner As GroupedNavigationBar)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal groups As NavigationBarGroup())
            For Each group As NavigationBarGroup In groups
                Add(group)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As NavigationBarGroup)
            MyBase.InsertItem(index, item)
            _owner.Controls.Add(item)
            _owner.PerformLayout()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As NavigationBarGroup)
            _owner.Controls.Remove(Me(index))
            MyBase.SetItem(index, item)
            _owner.Controls.Add(item)
            _owner.PerformLayout()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            _owner.Controls.Remove(Me(index))
            MyBase.RemoveItem(index)
            _owner.PerformLayout()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each group As NavigationBarGroup In Me
                _owner.Controls.Remove(group)
            Next
            MyBase.ClearItems()
            _owner.PerformLayout()
        End Sub
    End Class

    Public Class GroupedNavigationBar
        Inherits Control
        Implements ISupportInitialize

        Private _captionVisible As Boolean = True
        Private _groupHeaderFont As Font

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            Groups = New NavigationBarGroupCollection(Me)
            BackColor = SystemColors.Window
        End Sub

        Public ReadOnly Property Groups As NavigationBarGroupCollection
        Public Property Id As String
        Public Property CaptionFont As Font
        Public Property AddOrRemoveButtonsItemVisible As Boolean
        Public Property GroupExpandButtonsVisible As Boolean
        Public Property ShowFewerButtonsItemVisible As Boolean
        Public Property ShowMoreButtonsItemVisible As Boolean
        Public Property ShowItemExpandTips As Boolean
        Public Property VisibleOutlookGroupHeadersCount As Integer

        ''' <summary>Whether the bar's Text is shown as a caption above the groups.</summary>
        Public Property CaptionVisible As Boolean
            Get
                Return _captionVisible
            End Get
            Set(ByVal value As Boolean)
                _captionVisible = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Property GroupHeaderFont As Font
            Get
                Return If(_groupHeaderFont, Font)
            End Get
            Set(ByVal value As Font)
                _groupHeaderFont = value
                PerformLayout()
                For Each group As NavigationBarGroup In Groups
                    group.Invalidate()
                Next
            End Set
        End Property

        Friend ReadOnly Property HeaderHeight As Integer
            Get
                Return GroupHeaderFont.Height + 12
            End Get
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return If(_captionVisible, If(CaptionFont, Font).Height + 10, 0)
            End Get
        End Property

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim shown As List(Of NavigationBarGroup) = Groups.ToList()
            Dim header As Integer = HeaderHeight
            Dim free As Integer = Math.Max(0, Height - CaptionHeight - shown.Count * header)
            Dim expanded As List(Of NavigationBarGroup) = shown.Where(Function(g) g.Expanded AndAlso g.ContentControl IsNot Nothing).ToList()
            ' Scaled groups share in proportion to the height their content was designed with, the
            ' others take equal parts of the height.
            Dim weights As New Dictionary(Of NavigationBarGroup, Double)
            For Each group As NavigationBarGroup In expanded
                weights(group) = If(group.ContentSizeMode = NavigationBarGroupContentSizeMode.Scaled, Math.Max(1, group.DesignedContentHeight), Math.Max(1, free))
            Next
            Dim total As Double = weights.Values.Sum()
            Dim y As Integer = CaptionHeight
            For Each group As NavigationBarGroup In shown
                Dim content As Integer = 0
                If weights.ContainsKey(group) Then content = CInt(Math.Floor(free * weights(group) / total))
                group.SetBounds(0, y, Width, header + content)
                y += header + content
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _captionVisible Then
                Dim r As New Rectangle(0, 0, Width, CaptionHeight)
                e.Graphics.FillRectangle(SystemBrushes.ControlDark, r)
                TextRenderer.DrawText(e.Graphics, Text, If(CaptionFont, Font), r, SystemColors.ControlLightLight, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub
    End Class

    Public Class NavigationBarGroup
        Inherits Control

        Private _title As String
        Private _smallImage As Image
        Private _contentControl As Control
        Private _expanded As Boolean = True

        Public Event ExpandedChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Property AllowExpandOrCollapse As Boolean = True
        Public Property ContentSizeMode As NavigationBarGroupContentSizeMode
        Public Property ToolTip As String
        Friend Property DesignedContentHeight As Integer

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
                Invalidate()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _smallImage
            End Get
            Set(ByVal value As Image)
                _smallImage = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The control shown below the header while the group is expanded.</summary>
        Public Property ContentControl As Control
            Get
                Return _contentControl
            End Get
            Set(ByVal value As Control)
                If _contentControl IsNot Nothing Then Controls.Remove(_contentControl)
                _contentControl = value
                If value IsNot Nothing Then
                    DesignedContentHeight = value.Height
                    value.Visible = _expanded
                    Controls.Add(value)
                End If
                LayoutOwner()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(ByVal value As Boolean)
                If value = _expanded Then Return
                _expanded = value
                If _contentControl IsNot Nothing Then _contentControl.Visible = value
                LayoutOwner()
                Invalidate()
                RaiseEvent ExpandedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Dim bar As GroupedNavigationBar = TryCast(Parent, GroupedNavigationBar)
                Return If(bar Is Nothing, Font.Height + 12, bar.HeaderHeight)
            End Get
        End Property

        Private Sub LayoutOwner()
            If Parent IsNot Nothing Then Parent.PerformLayout() Else PerformLayout()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If _contentControl IsNot Nothing Then
                _contentControl.SetBounds(0, HeaderHeight, Width, Math.Max(0, Height - HeaderHeight))
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim header As New Rectangle(0, 0, Width, HeaderHeight)
            e.Graphics.FillRectangle(SystemBrushes.Control, header)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, header.Bottom - 1, Width, header.Bottom - 1)
            Dim x As Integer = 4
            If _smallImage IsNot Nothing Then
                Dim side As Integer = Math.Min(16, header.Height - 4)
                e.Graphics.DrawImage(_smallImage, New Rectangle(x, (header.Height - side) \ 2, side, side))
                x += side + 4
            End If
            Dim bar As GroupedNavigationBar = TryCast(Parent, GroupedNavigationBar)
            Dim headerFont As Font = If(bar Is Nothing, Font, bar.GroupHeaderFont)
            TextRenderer.DrawText(e.Graphics, _title, headerFont, New Rectangle(x, 0, Width - x - 4, header.Height), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button = MouseButtons.Left AndAlso AllowExpandOrCollapse AndAlso e.Y < HeaderHeight Then
                Expanded = Not Expanded
            End If
        End Sub
    End Class

    ''' <summary>A holder for navigation bar items; the code only places it.</summary>
    Public Class NavigationBarGroupItemsContainer
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        Public Property Id As String

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
