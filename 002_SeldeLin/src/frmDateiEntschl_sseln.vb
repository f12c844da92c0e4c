' Decrypts a user-chosen file and writes the result beside it. Btndecrypte reads the whole file
' into memory and decrypts it with Verschluesselung.DeCryptArrayToByte. When CbEmail is checked,
' it then decompresses the decrypted bytes. The output is written to the source path plus a
' suffix.
Imports System.IO
Imports SeldeLin.Common

Public Class frmDateiEntschlüsseln

    Private Sub BtnChooseData_Click(sender As Object, e As EventArgs) Handles BtnChooseData.Click

        OpenFileDialog1.ShowDialog()
        ' After a cancelled dialog, the text box keeps whatever FileName the dialog still holds.
        TbFile.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub BtnChooseFolder_Click(sender As Object, e As EventArgs) Handles BtnChooseFolder.Click

        FolderBrowserDialog1.ShowDialog()
        TbFolder.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub Btndecrypte_Click(sender As Object, e As EventArgs) Handles Btndecrypte.Click

        Try

            'Datei als bytearray einlesen'
            Dim sourceFile As FileStream = System.IO.File.Open(TbFile.Text, FileMode.Open)
            Dim bytearraystream As MemoryBlockStream = New MemoryBlockStream
            ' The whole file is buffered because decryption takes a complete byte array, not a
            ' stream.
            sourceFile.CopyTo(bytearraystream)
            sourceFile.Close()
            Dim Array() As Byte = bytearraystream.ToArray

            'Datei entschlüsseln'
            Dim myMemoryStream As MemoryStream

            If CbEmail.Checked = True Then
                ' For e-mail content, decryption has to come first and decompression second.
                Dim EmailContentEncrypt As New MemoryStream(Verschluesselung.DeCryptArrayToByte(Array))
                myMemoryStream = New MemoryStream(DecompressByteToByte(EmailContentEncrypt.ToArray))
                EmailContentEncrypt.Flush()
            Else
                myMemoryStream = New MemoryStream(Verschluesselung.DeCryptArrayToByte(Array))
            End If

            ' Write to file.
            Dim FilePath As String = TbFile.Text & "-entschlüsselt"

            Dim FileStream1 As FileStream  'Output stream'

            ' File.Create overwrites an existing file with that name.
            FileStream1 = File.Create(FilePath)

            ' A MemoryStream built from a byte array starts at position 0, so CopyTo writes every
            ' decrypted byte.
            myMemoryStream.CopyTo(FileStream1)

            FileStream1.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
