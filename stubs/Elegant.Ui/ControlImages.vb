' Stand-in for Elegant.Ui: the image sets of the controls (SmallImages.Images.AddRange).
Imports System.Collections.ObjectModel

Namespace Elegant.Ui

    ''' <summary>An image with the state it is shown in ("Normal").</summary>
    Public Class ControlImage
        Public Sub New(ByVal state As String, ByVal image As Image)
            Me.State = state
            Me.Image = image
        End Sub

        Friend ReadOnly Property State As String
        Friend ReadOnly Property Image As Image
    End Class

    Public Class ControlImageCollection
        Inherits Collection(Of ControlImage)

        Friend Event Changed As EventHandler

        Public Sub AddRange(ByVal images As ControlImage())
            For Each image As ControlImage In images
                Add(image)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ControlImage)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As ControlImage)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The image for the normal state, else the first one; Nothing when empty.</summary>
        Friend Function NormalImage() As Image
            For Each item As ControlImage In Me
                If String.Equals(item.State, "Normal", StringComparison.OrdinalIgnoreCase) Then Return item.Image
            Next
            If Count > 0 Then Return Me(0).Image
            Return Nothing
        End Function
    End Class

    ''' <summary>The images a control shows (its SmallImages).</summary>
    Public Class ControlImages
        Public ReadOnly Property Images As New ControlImageCollection
    End Class

End Namespace
