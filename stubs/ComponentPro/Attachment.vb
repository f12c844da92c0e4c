' Stand-in for an attachment of a ComponentPro mail message: one MIME part (or attached message) of a
' MimeKit message, or a file added for sending.
Imports System.IO
Imports MimeKit

Namespace ComponentPro.Net.Mail

    Public Class Attachment

        Friend ReadOnly Entity As MimeEntity

        Friend Sub New(entity As MimeEntity)
            Me.Entity = entity
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Dim part = TryCast(Entity, MimePart)
                If part IsNot Nothing Then Return If(part.FileName, "")
                Dim nachricht = TryCast(Entity, MessagePart)
                If Entity.ContentDisposition IsNot Nothing AndAlso Not String.IsNullOrEmpty(Entity.ContentDisposition.FileName) Then
                    Return Entity.ContentDisposition.FileName
                End If
                Return If(nachricht?.Message?.Subject, "Nachricht") & ".eml"
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                If Not String.IsNullOrEmpty(Entity.ContentType.Name) Then Return Entity.ContentType.Name
                Return FileName
            End Get
        End Property

        Public Function GetContentLength() As Long
            Using inhalt As New MemoryStream
                Save(inhalt)
                Return inhalt.Length
            End Using
        End Function

        Public Sub Save(fileName As String)
            Using datei As FileStream = File.Create(fileName)
                Save(datei)
            End Using
        End Sub

        Public Sub Save(stream As Stream)
            Dim part = TryCast(Entity, MimePart)
            If part IsNot Nothing Then
                If part.Content IsNot Nothing Then part.Content.DecodeTo(stream)
            Else
                DirectCast(Entity, MessagePart).Message.WriteTo(stream)
            End If
        End Sub

    End Class

End Namespace
