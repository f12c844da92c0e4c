' Renders a GdPicture image into an in-memory PDF stream and copies it to a file, each function
' returning "OK" or the caught exception's message instead of throwing.
Imports GdPicture12
Imports SeldeLin.Common

Module Test
    Function SaveStreamToFile(ByRef Pfad As String, ByRef STREAM As IO.Stream) As String
        Try
            ' FileMode.Create replaces any existing file at Pfad.
            Using fs As New IO.FileStream(Pfad, IO.FileMode.Create)
                ' Rewinding first makes the copy start at the stream's beginning, wherever earlier
                ' writes left it.
                STREAM.Position = 0

                ' Copy to the output stream
                STREAM.CopyTo(fs)

                ' Reset position
                STREAM.Position = 0
            End Using
            Return "OK"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    Function CreatePdfFileFromGdpID(ByRef Pfad As String, ByVal GdpID As Integer) As String
        Try
            Using imaging As New GdPictureImaging
                Using ms As New MemoryBlockStream
                    imaging.SaveAsPDF(GdpID, ms, False, "", "", "", "", "")

                    SaveStreamToFile(Pfad, ms)
                End Using
            End Using
            Return "OK"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
End Module
