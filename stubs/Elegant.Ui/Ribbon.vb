' Stand-in for Elegant.Ui: the ribbon. Ribbon draws a strip of tabs (one per RibbonTabPage, and
' the application menu button when an ApplicationMenu is set) and shows the current page below it;
' a RibbonTabPage lines up its RibbonGroups from left to right; a RibbonGroup shows its controls
' with its caption underneath.
Imports System.Collections.ObjectModel

Namespace Elegant.Ui

    Public Class RibbonTabPageCollection
        Inherits Collection(Of RibbonTabPage)

        Private ReadOnly _owner As Ribbon

        Friend Sub New(ByVal owner As Ribbon)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal pages As RibbonTabPage())
            For Each page As RibbonTabPage In pages
                Add(page)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RibbonTabPage)
            MyBase.InsertItem(index, item)
            _owner.PageAdded(item)
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As RibbonTabPage)
            Dim old As RibbonTabPage = Me(index)
            MyBase.SetItem(index, item)
            _owner.PageRemoved(old)
            _owner.PageAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim old As RibbonTabPage = Me(index)
            MyBase.RemoveItem(index)
            _owner.PageRemoved(old)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old As RibbonTabPage() = Me.ToArray()
            MyBase.ClearItems()
            For Each page As RibbonTabPage In old
                _owner.PageRemoved(page)
            Next
        End Sub
    End Class

    Public Class Ribbon
        Inherits Control

        Private Const StripHeight As Integer = 26
        Private Const AppButtonWidth As Integer = 44

        Private _currentTabPage As RibbonTabPage
        Private _applicationMenu As ApplicationMenu

        Public Event CurrentTabPageChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            TabPages = New RibbonTabPageCollection(Me)
            Dock = DockStyle.Top
            Height = 140
        End Sub

        Public ReadOnly Property TabPages As RibbonTabPageCollection

        Public Property CurrentTabPage As RibbonTabPage
            Get
                Return _currentTabPage
            End Get
            Set(ByVal value As RibbonTabPage)
                If value Is _currentTabPage Then Return
                If value IsNot Nothing AndAlso Not TabPages.Contains(value) Then Return
                _currentTabPage = value
                ShowCurrentPage()
                OnCurrentTabPageChanged(EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The menu the button left of the tabs opens.</summary>
        Public Property ApplicationMenu As ApplicationMenu
            Get
                Return _applicationMenu
            End Get
            Set(ByVal value As ApplicationMenu)
                _applicationMenu = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The pages fill the area below the tab strip.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(0, StripHeight, Width, Math.Max(0, Height - StripHeight))
            End Get
        End Property

        Protected Overridable Sub OnCurrentTabPageChanged(ByVal e As EventArgs)
            RaiseEvent CurrentTabPageChanged(Me, e)
        End Sub

        Friend Sub PageAdded(ByVal page As RibbonTabPage)
            page.Dock = DockStyle.Fill
            page.Visible = False
            Controls.Add(page)
            ' The first page is shown at once, as a tab strip always has one tab chosen.
            If _currentTabPage Is Nothing Then _currentTabPage = page
            ShowCurrentPage()
        End Sub

        Friend Sub PageRemoved(ByVal page As RibbonTabPage)
            Controls.Remove(page)
            If page Is _currentTabPage Then
                CurrentTabPage = If(TabPages.Count > 0, TabPages(0), Nothing)
            End If
            Invalidate()
        End Sub

        Private Sub ShowCurrentPage()
            For Each page As RibbonTabPage In TabPages
                page.Visible = page Is _currentTabPage
            Next
            Invalidate()
        End Sub

        Private Function AppButtonBounds() As Rectangle
            If _applicationMenu Is Nothing Then Return Rectangle.Empty
            Return New Rectangle(2, 2, AppButtonWidth, StripHeight - 3)
        End Function

        Private Function TabBounds() As List(Of Rectangle)
            Dim result As New List(Of Rectangle)
            Dim x As Integer = If(_applicationMenu Is Nothing, 4, AppButtonWidth + 8)
            For Each page As RibbonTabPage In TabPages
                Dim width As Integer = TextRenderer.MeasureText(If(page.Text, ""), Font).Width + 18
                result.Add(New Rectangle(x, 3, width, StripHeight - 3))
                x += width + 2
            Next
            Return result
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.FillRectangle(SystemBrushes.Control, 0, 0, Width, StripHeight)
            g.DrawLine(SystemPens.ControlDark, 0, StripHeight - 1, Width, StripHeight - 1)
            Dim textColor As Color = If(Enabled, ForeColor, SystemColors.GrayText)

            Dim app As Rectangle = AppButtonBounds()
            If Not app.IsEmpty Then
                g.FillRectangle(SystemBrushes.Highlight, app)
                For i As Integer = 0 To 2
                    Dim y As Integer = app.Top + app.Height \ 2 - 5 + i * 5
                    g.FillRectangle(SystemBrushes.HighlightText, app.Left + app.Width \ 2 - 8, y, 16, 2)
                Next
            End If

            Dim bounds As List(Of Rectangle) = TabBounds()
            For i As Integer = 0 To TabPages.Count - 1
                Dim page As RibbonTabPage = TabPages(i)
                Dim r As Rectangle = bounds(i)
                If page Is _currentTabPage Then
                    Using brush As New SolidBrush(page.BackColor)
                        g.FillRectangle(brush, r.Left, r.Top, r.Width, r.Height + 1)
                    End Using
                    g.DrawLines(SystemPens.ControlDark, {New Point(r.Left, r.Bottom), New Point(r.Left, r.Top), New Point(r.Right, r.Top), New Point(r.Right, r.Bottom)})
                End If
                TextRenderer.DrawText(g, page.Text, Font, r, textColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim app As Rectangle = AppButtonBounds()
            If app.Contains(e.Location) Then
                _applicationMenu.ShowAt(Me, New Point(app.Left, StripHeight))
                Return
            End If
            Dim bounds As List(Of Rectangle) = TabBounds()
            For i As Integer = 0 To bounds.Count - 1
                If bounds(i).Contains(e.Location) Then
                    CurrentTabPage = TabPages(i)
                    Return
                End If
            Next
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub
    End Class

    ''' <summary>One tab of the ribbon; its RibbonGroups stand side by side.</summary>
    Public Class RibbonTabPage
        Inherits System.Windows.Forms.Panel

        Public Sub New()
            BackColor = SystemColors.ControlLightLight
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim x As Integer = 2
            For Each child As Control In Controls
                If Not TypeOf child Is RibbonGroup OrElse Not DirectCast(child, RibbonGroup).Shown Then Continue For
                child.SetBounds(x, 2, child.Width, Height - 4)
                x += child.Width + 2
            Next
        End Sub
    End Class

    ''' <summary>A group of ribbon controls with its caption (Text) underneath.</summary>
    Public Class RibbonGroup
        Inherits System.Windows.Forms.Panel

        Private Const CaptionHeight As Integer = 18

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            Padding = New Padding(0, 0, 0, CaptionHeight)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            FitWidth()
            Invalidate()
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            AddHandler e.Control.LocationChanged, AddressOf ChildMoved
            AddHandler e.Control.SizeChanged, AddressOf ChildMoved
            FitWidth()
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            RemoveHandler e.Control.LocationChanged, AddressOf ChildMoved
            RemoveHandler e.Control.SizeChanged, AddressOf ChildMoved
        End Sub

        Private Sub ChildMoved(ByVal sender As Object, ByVal e As EventArgs)
            FitWidth()
        End Sub

        ''' <summary>Whether the group itself is set visible (Visible also says False while its page is hidden).</summary>
        Friend Property Shown As Boolean = True

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            Shown = value
            MyBase.SetVisibleCore(value)
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub

        ''' <summary>A group is as wide as its controls and its caption need.</summary>
        Private Sub FitWidth()
            Dim needed As Integer = TextRenderer.MeasureText(If(Text, ""), Font).Width + 12
            For Each child As Control In Controls
                needed = Math.Max(needed, child.Right + 4)
            Next
            If needed > Width Then Width = needed
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim caption As New Rectangle(0, Height - CaptionHeight, Width - 1, CaptionHeight)
            TextRenderer.DrawText(e.Graphics, Text, Font, caption, If(Enabled, SystemColors.ControlText, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            e.Graphics.DrawLine(SystemPens.ControlDark, Width - 1, 4, Width - 1, Height - 4)
        End Sub
    End Class

End Namespace
