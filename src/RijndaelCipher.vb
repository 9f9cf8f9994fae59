Imports System.Security.Cryptography

''' <summary>
''' encrypt or decrypt
''' </summary>
Friend NotInheritable Class RijndaelCipher

    Dim sKey As String
    Dim sIV As String
    Dim sKeyVector As String
    Dim agreementLen As Short
    Dim blockBits As Short

    ''' <summary>
    ''' sets the key for the given length in bytes
    ''' </summary>
    ''' <param name="keyLength">key length in bytes, 16 or 32</param>
    Friend Sub New(ByVal keyLength As Short)
        sIV = String.Empty
        sKey = String.Empty
        sKeyVector = String.Empty
        agreementLen = 0
        blockBits = 0

        agreementLen = keyLength
        blockBits = CShort(keyLength * 8)
        Dim b1 As Byte() = New Byte() {75, 69, 89, 80, 76, 65, 67, 69, 72, 79, 76, 68, 69, 82}
        Dim b2 As Byte() = New Byte() {75, 69, 89, 80, 76, 65, 67, 69, 72, 79, 76, 68, 69, 82, 75, 69, 89, 80, 76, _
        65, 67, 69, 72, 79, 76, 68, 69, 82, 75, 69}
        Dim s1, s2 As String
        s2 = FileHelper.AsciiText(New Byte() {88, 88})
        s1 = FileHelper.AsciiText(New Byte() {88, 88})
        If keyLength = 16 Then
            sIV = FileHelper.AsciiText(b1) + s2
        ElseIf keyLength = 32 Then
            sIV = FileHelper.AsciiText(b2) + s1
        End If
    End Sub

    ''' <summary>
    ''' decrypts text whose first characters are the vector
    ''' </summary>
    ''' <param name="txtToDecypt">vector followed by the encrypted text</param>
    ''' <returns>decrypted text</returns>
    Friend Function Decrypt(ByVal txtToDecypt As String) As String
        sKey = txtToDecypt.Substring(0, agreementLen)
        sKeyVector = txtToDecypt.Substring(agreementLen, txtToDecypt.Length - agreementLen)
        Return sDED(sIV, sKey, sKeyVector)
    End Function

    ''' <summary>
    ''' encrypts text with a random vector and puts the vector in front
    ''' </summary>
    ''' <param name="sToEncrypt">text to encrypt</param>
    ''' <returns>vector followed by the encrypted text</returns>
    Friend Function Encrypt(ByVal sToEncrypt As String) As String
        Dim temp1 As Object
        Dim temp2 As String
        temp1 = RandomString(agreementLen)
        temp2 = sED(sIV, temp1, sToEncrypt)
        Return Replace(temp1 & temp2, StringResources.LookupString(1014495995), StringResources.LookupString(1014492725))
    End Function

    Friend Function RandomString(ByVal sLen As Integer) As String
        Dim chars As String = StringResources.LookupString(1014492733)
        chars = chars & UCase(chars) & StringResources.LookupString(1014491614)
        Dim result As String = String.Empty
        Dim rng As New RNGCryptoServiceProvider()
        Dim buffer(3) As Byte
        For x As Long = 1 To sLen
            rng.GetBytes(buffer)
            result += Mid(chars, CInt(BitConverter.ToUInt32(buffer, 0) Mod CUInt(Len(chars))) + 1, 1)
        Next
        Return result
    End Function

    ''' <summary>
    ''' encrypt
    ''' </summary>
    ''' <param name="key">key text</param>
    ''' <param name="IV">vector text</param>
    ''' <param name="txtToEncrypt">text to encrypt</param>
    ''' <returns>encrypted text in Base64</returns>
    Private Function sED(ByVal key As String, ByVal IV As String, ByVal txtToEncrypt As String)
        Dim plainText As String
        plainText = txtToEncrypt
        Dim rijndaelEncrypt As New RijndaelManaged
        rijndaelEncrypt.Padding = PaddingMode.Zeros
        rijndaelEncrypt.Mode = CipherMode.CBC
        rijndaelEncrypt.BlockSize = blockBits
        Dim keyBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(key)
        Dim IVBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(IV)

        ' Create the encryptor
        Dim encryptor As ICryptoTransform = rijndaelEncrypt.CreateEncryptor(keyBytes, IVBytes)

        'ENCRYPT
        Dim memStream As New System.IO.MemoryStream
        Dim crypStream As New CryptoStream(memStream, encryptor, _
                                              CryptoStreamMode.Write)
        Dim plainBytes As Byte()
        plainBytes = System.Text.Encoding.GetEncoding(StringResources.LookupString(1014483908)).GetBytes(plainText)
        crypStream.Write(plainBytes, 0, plainBytes.Length)
        crypStream.FlushFinalBlock()
        Dim CipherBytes As Byte() = memStream.ToArray
        Return Convert.ToBase64String(CipherBytes)
    End Function

    ''' <summary>
    ''' decrypt
    ''' </summary>
    ''' <param name="key">key text</param>
    ''' <param name="IV">vector text</param>
    ''' <param name="txtToDecrypt">encrypted text in Base64</param>
    ''' <returns>decrypted text</returns>
    Private Function sDED(ByVal key As String, ByVal IV As String, ByVal txtToDecrypt As String)
        Dim cipherText As String
        cipherText = txtToDecrypt
        Dim rijndaelDecrypt As New RijndaelManaged
        rijndaelDecrypt.Padding = PaddingMode.Zeros
        rijndaelDecrypt.Mode = CipherMode.CBC
        rijndaelDecrypt.KeySize = blockBits
        rijndaelDecrypt.BlockSize = blockBits
        Dim keyBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(key)
        Dim IVBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(IV)

        ' Create the decryptor
        Dim decryptor As ICryptoTransform = rijndaelDecrypt.CreateDecryptor(keyBytes, IVBytes)
        'DECRYPT
        Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)
        Dim plainBytes2 As Byte()
        ReDim plainBytes2(cipherBytes.Length)
        Dim memStream2 As New System.IO.MemoryStream(cipherBytes)
        Dim crypStream2 As New CryptoStream(memStream2, decryptor, _
                                                CryptoStreamMode.Read)
        crypStream2.Read(plainBytes2, 0, plainBytes2.Length)
        ' The zero padding of the last block is cut off, so the text comes back as it was given.
        Return System.Text.Encoding.GetEncoding(StringResources.LookupString(1014483908)).GetString(plainBytes2).TrimEnd(Chr(0))
    End Function

End Class
