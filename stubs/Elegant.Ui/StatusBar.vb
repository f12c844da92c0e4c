' Stand-in for Elegant.Ui: the status bar, its two areas and its panes (panels; an area lines up
' its panes from left to right).

Namespace Elegant.Ui

    Public Class StatusBar
        Inherits System.Windows.Forms.Panel

        Public Sub New()
            Dock = DockStyle.Bottom
            Height = 30
        End Sub

        Public Property ControlsArea As StatusBarControlsArea
        Public Property NotificationsArea As StatusBarNotificationsArea
        ''' <summary>Whether the bar blends into the form's frame; the frame is not drawn here, so it is kept only.</summary>
        Public Property IntegrateWithForm As Boolean
    End Class

    Public MustInherit Class StatusBarArea
        Inherits System.Windows.Forms.Panel

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim x As Integer = 0
            For Each child As Control In Controls
                If Not TypeOf child Is StatusBarPane OrElse Not DirectCast(child, StatusBarPane).Shown Then Continue For
                child.SetBounds(x, 0, child.Width, Height)
                x += child.Width
            Next
        End Sub
    End Class

    Public Class StatusBarControlsArea
        Inherits StatusBarArea
    End Class

    Public Class StatusBarNotificationsArea
        Inherits StatusBarArea
    End Class

    Public Class StatusBarPane
        Inherits System.Windows.Forms.Panel

        ''' <summary>Whether the pane itself is set visible (Visible also says False while the bar is hidden).</summary>
        Friend Property Shown As Boolean = True

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            Shown = value
            MyBase.SetVisibleCore(value)
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub
    End Class

End Namespace
