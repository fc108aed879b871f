''' <summary>
''' Tests that DES with a fixed eight-byte key round-trips mixed Korean and ASCII text, and how
''' empty text, a short key and a damaged cipher are treated.
''' </summary>
Public Class CryptoTests
    Private ReadOnly Key As Byte() = Encoding.ASCII.GetBytes("zalneVia")

    <Fact>
    Public Sub TextRoundTripsThroughDES()
        Dim cipher As String = Crypto.EncryptDES("거래처 암호 abc123", Key)
        Assert.NotEqual("거래처 암호 abc123", cipher)
        Assert.Equal("거래처 암호 abc123", Crypto.DecryptDES(cipher, Key))
    End Sub

    <Fact>
    Public Sub EmptyTextWrongKeyAndDamagedCipherAreRefused()
        Assert.Throws(Of ArgumentException)(Function() Crypto.EncryptDES("", Key))
        ' New Byte(6) {} holds seven bytes, one short of a DES key.
        Assert.Throws(Of Exception)(Function() Crypto.EncryptDES("abc", New Byte(6) {}))
        ' Empty cipher text is expected to raise ArgumentNullException, not ArgumentException as
        ' empty plain text does.
        Assert.Throws(Of ArgumentNullException)(Function() Crypto.DecryptDES("", Key))
        Assert.Throws(Of Exception)(Function() Crypto.DecryptDES("AAAAAAAAAAA=", New Byte(6) {}))

        Dim cipher As Byte() = Convert.FromBase64String(Crypto.EncryptDES("abc", Key))
        ' Flipping the low bit of the last byte spoils the final padded block, and DecryptDES is
        ' expected to return an empty string rather than throw.
        cipher(cipher.Length - 1) = cipher(cipher.Length - 1) Xor CByte(1)
        Assert.Equal("", Crypto.DecryptDES(Convert.ToBase64String(cipher), Key))
    End Sub

End Class
