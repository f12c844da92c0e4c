' Stand-in for the imaging library GdPicture: LicenseManager. The programs register their
' licence number at start; it is kept and changes nothing.
Public Class LicenseManager
    Private Shared ReadOnly Keys As New List(Of String)

    Public Function RegisterKEY(Key As String) As Boolean
        SyncLock Keys
            If Not Keys.Contains(Key) Then Keys.Add(Key)
        End SyncLock
        Return True
    End Function
End Class
