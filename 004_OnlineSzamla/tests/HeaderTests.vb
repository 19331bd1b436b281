Imports System.Security.Cryptography
Imports System.Text
Imports Org.BouncyCastle.Crypto.Digests
Imports OnlineSzamla

Public Class HeaderTests

    Private Shared Function Sha3Hex(text As String) As String
        Dim digest As New Sha3Digest(512)
        Dim data = Encoding.ASCII.GetBytes(text)
        digest.BlockUpdate(data, 0, data.Length)
        Dim result(63) As Byte
        digest.DoFinal(result, 0)
        Return String.Concat(result.Select(Function(b) b.ToString("X2")))
    End Function

    <Fact>
    Public Sub TokenExchangeHeaderCarriesPasswordHashAndSignature()
        Utils.login = "tesztuser"
        Utils.password = "Jelszo123"
        Utils.signKey = "ce-8f5e-215119fa7dd621DLMRHRLH2S"
        Utils.taxNumber = "12345678"

        Dim request As New SzlaTokenExchangeRequest()
        Dim xml = request.GenXML()

        Dim expectedHash = String.Concat(New SHA512Managed().ComputeHash(Encoding.ASCII.GetBytes("Jelszo123")).Select(Function(b) b.ToString("X2")))
        Assert.Equal(expectedHash, request.user.passwordHash)
        Dim expectedSignature = Sha3Hex(request.header.requestId & Utils.utcDate.ToString("yyyyMMddHHmmss") & Utils.signKey)
        Assert.Equal(expectedSignature, request.user.requestSignature)
        Assert.Contains(expectedSignature, xml)
        Assert.Contains("<login>tesztuser</login>", xml)
    End Sub

    <Fact>
    Public Sub AesDecryptReadsTokenEncryptedWithExchangeKey()
        Dim key = "1234567890abcdef"
        Using aes As New RijndaelManaged With {.Key = Encoding.ASCII.GetBytes(key), .Mode = CipherMode.ECB, .Padding = PaddingMode.PKCS7}
            Dim plain = Encoding.ASCII.GetBytes("token-0123456789")
            Dim encrypted = aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length)
            Assert.Equal("token-0123456789", Utils.AES_Decrypt(Convert.ToBase64String(encrypted), key))
        End Using
    End Sub

End Class
