''' <summary>
''' Checks that a RijndaelCipher decrypts its own output back to the input, and that PercentPaid
''' gives the paid share: 30 of 100 is 30.
''' </summary>
Public Class CipherAndAccountTests

    <Fact>
    Public Sub DecryptGivesBackTheEncryptedText()
        Dim cipher As New RijndaelCipher(16)
        Assert.Equal("user key", cipher.Decrypt(cipher.Encrypt("user key")))
    End Sub

    <Fact>
    Public Sub PercentPaidIsThePaidShare()
        Dim record As New AccountRecord("C", "N", "2020-01-02", "", "", "", "100", "30", "0", "", "", "", "", "", "", "", "", "", "")
        Assert.Equal(30.0F, record.PercentPaid)
    End Sub
End Class
