''' <summary>
''' Test form whose buttons exercise Crypt and clsUserRights: encrypting and decrypting a file with
''' a password-derived key and IV, a string round trip shown step by step in ListBox1, and a
''' full-control check on the startup folder.
''' </summary>
Public Class frmTest

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        ' Button2_Click must derive key and IV from this same password, or it cannot decrypt the
        ' file written here.
        Dim key As Byte() = Crypt.CreateKey("test")
        Dim iv As Byte() = Crypt.CreateIV("test")

        Crypt.EncryptOrDecryptFile("d:\test.jpg", "d:\test.jpg.enc", key, iv, cCrypt.CryptoAction.ActionEncrypt)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        Dim key As Byte() = Crypt.CreateKey("test")
        Dim iv As Byte() = Crypt.CreateIV("test")

        Crypt.EncryptOrDecryptFile("d:\test.jpg.enc", "d:\test.jpg", key, iv, cCrypt.CryptoAction.ActionDecrypt)

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ListBox1.Items.Clear()

        ListBox1.Items.Add("Start...")

        ListBox1.Items.Add("Text: Das ist ein Test...")

        Dim crypted As String = Crypt.Encrypt(256, "Das ist ein Test...", "test")

        ListBox1.Items.Add("Text: " & crypted)

        ' Decrypt gets the same 256 and password as Encrypt, and its result overwrites crypted, so
        ' the list shows the round-tripped text.
        crypted = Crypt.Decrypt(256, crypted, "test")

        ListBox1.Items.Add("Wieder entschlüsselt...")

        ListBox1.Items.Add("Text: " & crypted)
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim UA As New clsUserRights.UserAccessRights(Application.StartupPath)

        ' GetAllowedRights gives a semicolon-separated list, and entries are trimmed before
        ' comparing, so a match on FullControl exits without a message.
        Dim rights As String() = UA.GetAllowedRights.Split(";"c)

        For n As Integer = 0 To rights.Length - 1
            If rights(n).Trim = "FullControl" Then Exit Sub
        Next

        MsgBox("Bitte setzen Sie auf das Verzeichnis <" & Application.StartupPath & "> Vollzugriffsrechte!")
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        MessageBox.Show(DirectCast(Nothing, Object).ToString)
    End Sub

End Class
