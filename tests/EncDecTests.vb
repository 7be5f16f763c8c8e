Imports Xunit

''' <summary>
''' Checks that EncDec round-trips both a string and a byte array under the same password, that
''' decrypting with a different password throws EncryptionError, and that IsBase64 accepts the
''' ciphertext but rejects ordinary text.
''' </summary>
Public Class EncDecTests

    <Fact>
    Public Sub TextAndBytesDecryptOnlyWithTheirPassword()
        Dim cipherText As String = EncDec.Encrypt("Movie list", "password")
        Assert.Equal("Movie list", EncDec.Decrypt(cipherText, "password"))
        Dim clearData() As Byte = {1, 2, 3, 250}
        Assert.Equal(clearData, EncDec.Decrypt(EncDec.Encrypt(clearData, "password"), "password"))
        Assert.Throws(Of EncryptionError)(Function() EncDec.Decrypt(cipherText, "wrong password"))
        Assert.True(EncDec.IsBase64(cipherText))
        Assert.False(EncDec.IsBase64("not base64!"))
    End Sub

End Class
