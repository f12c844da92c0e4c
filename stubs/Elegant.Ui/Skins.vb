' Stand-in for Elegant.Ui: skins, themes and the licence key. The controls here draw in the
' system colours, so loading a theme and the frame skinner change nothing.
Imports System.ComponentModel

Namespace Elegant.Ui

    Public Enum EmbeddedTheme
        Blue
        Black
        Silver
        Office2010Blue
        Office2010Black
        Office2010Silver
        Office2010WindowsXP
        Office2013Azure
        Office2013Red
    End Enum

    Public Enum Product
        Ribbon
    End Enum

    Public NotInheritable Class SkinManager
        Private Sub New()
        End Sub

        Public Shared Sub LoadEmbeddedTheme(ByVal theme As EmbeddedTheme, ByVal product As Product)
        End Sub
    End Class

    Public NotInheritable Class RibbonLicenser
        Private Sub New()
        End Sub

        Public Shared Property LicenseKey As String
    End Class

    Public Class FormFrameSkinner
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class

    Public Class ThemeSelector
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class

End Namespace
