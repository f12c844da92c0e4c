' Round-trips a German text through cCrypt with key size 256 and one password, checking that the
' cipher differs from the plain text and decrypts back to it.
Imports Xunit

Public Class CryptTests

    <Fact>
    Public Sub EncryptThenDecryptGivesTheTextBack()
        Dim crypt As New SeldeLin.cCrypt()
        Dim secret As String = crypt.Encrypt(256, "Befund Müller 12.03.", "Kennwort")
        Assert.NotEqual("Befund Müller 12.03.", secret)
        Assert.Equal("Befund Müller 12.03.", crypt.Decrypt(256, secret, "Kennwort"))
    End Sub

End Class
