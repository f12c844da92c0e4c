' Stand-in for VB's GetObject(, "Word.Application") as the viewers call it: under Mono that call
' never reaches a running program. This function, in the global namespace, is found before
' Microsoft.VisualBasic.Interaction.GetObject by the code that references this library; it gives
' the running Word stand-in (see Application.vb) and hands every other call on to VB's own
' GetObject, which throws as the real call does when no Word runs.
Public Module WordGetObject

    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName Is Nothing AndAlso String.Equals([Class], "Word.Application", StringComparison.OrdinalIgnoreCase) Then
            Dim word As Object = Microsoft.Office.Interop.Word.Application.Laufende()
            If word IsNot Nothing Then Return word
        End If
        Return Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
    End Function

End Module
