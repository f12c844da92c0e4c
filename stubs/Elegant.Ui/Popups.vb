' Stand-in for Elegant.Ui: PopupMenu (a drop-down holding the controls in Items), DropDown (a
' button that opens its PopupMenu), the application menu types and ContextMenuExtenderProvider.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Elegant.Ui

    Public Enum PopupPlacementMode
        Bottom = 3
    End Enum

    Public Class PopupMenuItemCollection
        Inherits Collection(Of Control)

        Public Sub AddRange(ByVal items As Control())
            For Each item As Control In items
                Add(item)
            Next
        End Sub
    End Class

    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize, IMessageFilter

        Private _dropDown As ToolStripDropDown
        Private _host As Control

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Items As New PopupMenuItemCollection
        Public Property PlacementMode As PopupPlacementMode = PopupPlacementMode.Bottom
        Public Property KeepPopupsWithOffsetPlacementWithinPlacementArea As Boolean
        Public Property Size As Size

        ''' <summary>Opens the menu at a point of the owner control; a click on an item closes it.</summary>
        Friend Sub ShowAt(ByVal owner As Control, ByVal location As Point)
            If _dropDown Is Nothing Then
                ' The items go into the panel before it is hosted: added later, Mono does not draw them.
                Dim host As New System.Windows.Forms.Panel With {.Margin = Padding.Empty}
                host.Size = Arrange(host)
                _dropDown = New ToolStripDropDown With {.Padding = Padding.Empty}
                _dropDown.Items.Add(New ToolStripControlHost(host) With {.Margin = Padding.Empty, .Padding = Padding.Empty, .AutoSize = False, .Size = host.Size})
                _host = host
                Application.AddMessageFilter(Me)
            End If
            _dropDown.Show(owner, location)
        End Sub

        ''' <summary>Puts the items into the panel one under the other; returns the size they need.</summary>
        Friend Overridable Function Arrange(ByVal host As Control) As Size
            Return Stack(Items, host, 0)
        End Function

        Friend Function Stack(ByVal list As IEnumerable(Of Control), ByVal host As Control, ByVal left As Integer) As Size
            Dim y As Integer = 2
            Dim width As Integer = 0
            For Each item As Control In list
                If item.Parent IsNot host Then
                    host.Controls.Add(item)
                    AddHandler item.Click, AddressOf ItemClicked
                End If
                item.Location = New Point(left + 2, y)
                y += item.Height
                width = Math.Max(width, item.Width)
            Next
            Return New Size(Math.Max(left + width + 4, Size.Width), Math.Max(y + 2, 8))
        End Function

        Private Sub ItemClicked(ByVal sender As Object, ByVal e As EventArgs)
            If _dropDown IsNot Nothing Then _dropDown.Close()
        End Sub

        ''' <summary>Closes the menu when the left mouse button is let go over one of its items, before the
        ''' item's Click runs: an item whose Click opens a modal dialog would else leave the menu drawn.</summary>
        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Const WM_LBUTTONUP As Integer = &H202
            If m.Msg = WM_LBUTTONUP AndAlso _dropDown.Visible Then
                Dim target As Control = Control.FromHandle(m.HWnd)
                If target IsNot Nothing AndAlso target IsNot _host AndAlso _host.Contains(target) Then _dropDown.Close()
            End If
            Return False
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _dropDown IsNot Nothing Then
                Application.RemoveMessageFilter(Me)
                _dropDown.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The menu of the ribbon's application button: its items, and beside them the right pane's.</summary>
    Public Class ApplicationMenu
        Inherits PopupMenu

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property RightPaneControl As ApplicationMenuRightPanePopupMenu

        Friend Overrides Function Arrange(ByVal host As Control) As Size
            Dim leftPane As Size = Stack(Items, host, 0)
            If RightPaneControl Is Nothing Then Return leftPane
            Dim rightPane As Size = Stack(RightPaneControl.Items, host, leftPane.Width)
            Return New Size(rightPane.Width, Math.Max(leftPane.Height, rightPane.Height))
        End Function
    End Class

    Public Class ApplicationMenuRightPanePopupMenu
        Inherits PopupMenu

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A button that opens its Popup menu below itself.</summary>
    Public Class DropDown
        Inherits System.Windows.Forms.Button

        Public Property Id As String
        Public Property Popup As PopupMenu

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If Popup IsNot Nothing Then Popup.ShowAt(Me, New Point(0, Height))
        End Sub

        Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            Dim x As Integer = Width - 10
            Dim y As Integer = Height - 8
            pevent.Graphics.FillPolygon(If(Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), {New Point(x, y), New Point(x + 6, y), New Point(x + 3, y + 3)})
        End Sub
    End Class

    ''' <summary>Gives controls a popup menu as context menu; the code only creates it.</summary>
    Public Class ContextMenuExtenderProvider
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class

End Namespace
