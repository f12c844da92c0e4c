' Stand-in for Elegant.Ui: TabControl and TabPage over the WinForms ones, with the
' SelectedTabPage/SelectedTabPageChanged names the code uses and the tab images from SmallImages.
Imports System.ComponentModel

Namespace Elegant.Ui

    Public Class TabPageChangedEventArgs
        Inherits EventArgs

        Friend Sub New(ByVal oldPage As TabPage, ByVal newPage As TabPage)
            Me.OldPage = oldPage
            Me.NewPage = newPage
        End Sub

        Friend ReadOnly Property OldPage As TabPage
        Friend ReadOnly Property NewPage As TabPage
    End Class

    Public Class TabControl
        Inherits System.Windows.Forms.TabControl
        Implements ISupportInitialize

        Private _shownPage As TabPage

        Public Event SelectedTabPageChanged As EventHandler(Of TabPageChangedEventArgs)

        Public Property SelectedTabPage As TabPage
            Get
                Return TryCast(SelectedTab, TabPage)
            End Get
            Set(ByVal value As TabPage)
                SelectedTab = value
            End Set
        End Property

        Public Sub SelectFirstTab()
            If TabCount > 0 Then SelectedIndex = 0
        End Sub

        Public Sub SelectLastTab()
            If TabCount > 0 Then SelectedIndex = TabCount - 1
        End Sub

        Public Sub SelectNextTab()
            If SelectedIndex + 1 < TabCount Then SelectedIndex += 1
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim oldPage As TabPage = _shownPage
            _shownPage = SelectedTabPage
            RaiseEvent SelectedTabPageChanged(Me, New TabPageChangedEventArgs(oldPage, _shownPage))
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If _shownPage Is Nothing Then _shownPage = SelectedTabPage
            UpdateTabImages()
        End Sub

        ''' <summary>Shows each page's normal small image on its tab.</summary>
        Friend Sub UpdateTabImages()
            Dim pages As List(Of TabPage) = TabPages.OfType(Of TabPage)().ToList()
            If Not pages.Any(Function(p) p.SmallImages.Images.NormalImage() IsNot Nothing) Then Return
            Dim list As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(16, 16)}
            For Each page As TabPage In pages
                Dim image As Image = page.SmallImages.Images.NormalImage()
                If image Is Nothing Then
                    page.ImageIndex = -1
                Else
                    list.Images.Add(image)
                    page.ImageIndex = list.Images.Count - 1
                End If
            Next
            Dim old As ImageList = ImageList
            ImageList = list
            If old IsNot Nothing Then old.Dispose()
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TabPage
        Inherits System.Windows.Forms.TabPage

        Public Sub New()
            AddHandler SmallImages.Images.Changed, Sub()
                                                       Dim owner As TabControl = TryCast(Parent, TabControl)
                                                       If owner IsNot Nothing Then owner.UpdateTabImages()
                                                   End Sub
        End Sub

        Public ReadOnly Property SmallImages As New ControlImages
        ''' <summary>The control that has the focus on this page.</summary>
        Public Property ActiveControl As Control
        Public Property KeyTip As String
    End Class

End Namespace
