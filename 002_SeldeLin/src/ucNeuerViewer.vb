''' <summary>
''' Declares the ucNeuerViewer class, which adds no members here.
''' </summary>
Public Class ucNeuerViewer

End Class
