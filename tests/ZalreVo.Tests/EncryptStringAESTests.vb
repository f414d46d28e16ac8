' Checks that one EncryptStringAES instance turns text with non-ASCII letters into different text
' and back unchanged.
Imports Xunit

Public Class EncryptStringAESTests
    <Fact>
    Public Sub DecryptReturnsWhatEncryptWasGiven()
        Dim aes As New ZalreVo.EncryptStringAES
        Dim secret As String = aes.Encrypt("Password 123 ÄÖ")
        Assert.NotEqual("Password 123 ÄÖ", secret)
        Assert.Equal("Password 123 ÄÖ", aes.Decrypt(secret))
    End Sub
End Class
