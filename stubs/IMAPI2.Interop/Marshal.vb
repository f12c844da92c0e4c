' Stand-in for the COM release calls (Marshal.ReleaseComObject, FinalReleaseComObject) that the CD
' burning form makes on the IMAPI2 objects: those of this stand-in are no COM objects, and the
' framework's Marshal refuses them. This class, in the global namespace, is found before
' System.Runtime.InteropServices.Marshal by the code that references this library; it hands real
' COM objects and every other call on to the framework's Marshal.
Public NotInheritable Class Marshal

    Private Sub New()
    End Sub

    Public Shared Function ReleaseComObject(ByVal o As Object) As Integer
        If Not System.Runtime.InteropServices.Marshal.IsComObject(o) Then Return 0
        Return System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
    End Function

    Public Shared Function FinalReleaseComObject(ByVal o As Object) As Integer
        If Not System.Runtime.InteropServices.Marshal.IsComObject(o) Then Return 0
        Return System.Runtime.InteropServices.Marshal.FinalReleaseComObject(o)
    End Function

    Public Shared Function SizeOf(ByVal [structure] As Object) As Integer
        Return System.Runtime.InteropServices.Marshal.SizeOf([structure])
    End Function

End Class
