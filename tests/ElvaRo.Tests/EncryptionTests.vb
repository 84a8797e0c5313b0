Imports ElvaRo

Public Class EncryptionTests

    <Fact>
    Public Sub Des_RoundTrip()
        Dim secret As String = "Case 2020-CF-1 / party 42"
        Dim encrypted As String = Encryption.Encrypt(secret)
        ' Only inequality is checked, so this shows the text is changed and then restored, not
        ' what form the ciphertext takes.
        Assert.NotEqual(secret, encrypted)
        Assert.Equal(secret, Encryption.Decrypt(encrypted))
    End Sub

    <Fact>
    Public Sub Des_EmptyStaysEmpty()
        ' Empty input maps to empty output in both directions, rather than failing on a
        ' zero-length ciphertext.
        Assert.Equal("", Encryption.Encrypt(""))
        Assert.Equal("", Encryption.Decrypt(""))
    End Sub

    <Fact>
    Public Sub TripleDes_RoundTrip()
        ' ChrW(250) is outside ASCII, so the round trip also shows that such characters survive
        ' the conversion between text and bytes.
        Dim secret As String = "42" & ChrW(250) & "HOST" & ChrW(250) & "p@ss"
        Assert.Equal(secret, Encryption.DecryptTripleDES(Encryption.EncryptTripleDES(secret)))
    End Sub

    <Fact>
    Public Sub Md5_IsBase64OfDigest()
        ' MD5("abc") = 900150983cd24fb0d6963f7d28e17f72
        Assert.Equal("kAFQmDzST7DWlj99KOF/cg==", Encryption.GetMD5String("abc"))
    End Sub

    <Fact>
    Public Sub DratarelExcise_RoundTripWithConfiguredPassPhrase()
        Dim secret As String = "Folio 01-2345-678-9000"
        Dim encrypted As String = Encryption.Encrypt_DratarelExcise(secret)
        Assert.NotEqual(secret, encrypted)
        ' Two encryptions of the same text differ, so ciphertexts can't be compared with each
        ' other; only the decrypted text can.
        Assert.NotEqual(encrypted, Encryption.Encrypt_DratarelExcise(secret))
        Assert.Equal(secret, Encryption.Decrypt_DratarelExcise(encrypted))
    End Sub

    <Fact>
    Public Sub DratarelExcise_TamperedTextIsRejected()
        ' Sixteen zero bytes were not produced by Encrypt_DratarelExcise, and decrypting them must
        ' raise an exception rather than return text.
        Assert.ThrowsAny(Of Exception)(Function() Encryption.Decrypt_DratarelExcise(Convert.ToBase64String(New Byte(15) {})))
    End Sub

End Class
