''' <summary>
''' Der Hintergrund der rechts fest stehenden Seitenleiste: hält ihren Platz am Bildschirmrand,
''' während sie ein- und ausgeblendet wird. frmSideBar zeigt und schließt ihn.
''' </summary>
Public Class frmSideBarBack

End Class
