' Stand-in for Elegant.Ui.NotifyIcon: hands on to the WinForms NotifyIcon (which is sealed).
Imports System.ComponentModel

Namespace Elegant.Ui

    Public Class NotifyIcon
        Inherits Component

        Private ReadOnly _icon As New System.Windows.Forms.NotifyIcon

        Public Event MouseClick As MouseEventHandler

        Public Sub New()
            AddHandler _icon.MouseClick, Sub(sender As Object, e As MouseEventArgs) RaiseEvent MouseClick(Me, e)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public Property Icon As Icon
            Get
                Return _icon.Icon
            End Get
            Set(ByVal value As Icon)
                _icon.Icon = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return _icon.Text
            End Get
            Set(ByVal value As String)
                _icon.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _icon.Visible
            End Get
            Set(ByVal value As Boolean)
                _icon.Visible = value
            End Set
        End Property

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then _icon.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
