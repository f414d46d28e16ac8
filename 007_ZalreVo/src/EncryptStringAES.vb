' Encrypts byte arrays or UTF-8 text with AES into Base64 strings and decrypts them back, using
' the 16-byte key and IV held in the two fields. Both directions get their transform from
' GetAesManaged, so Decrypt reverses Encrypt only while the same key and IV are in place.
' Decrypt(String) accepts exactly the Base64 text that Encrypt returns.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Convert


Public Class EncryptStringAES

    ' Placeholder: supply the 16-byte initialization vector
    Private m_IV() As Byte = New Byte(15) {}
    ' Placeholder: supply the 16-byte key
    Private m_Key() As Byte = New Byte(15) {}

    ''' <summary>
    ''' A new AesManaged is built on every call with a 128-bit key and block taken from the fields,
    ''' so each encryptor or decryptor starts from the same IV.
    ''' </summary>
    Private Function GetAesManaged() As AesManaged
        Dim myAES As New AesManaged
        myAES.KeySize = 128
        myAES.BlockSize = 128
        myAES.IV = m_IV
        myAES.Key = m_Key

        Return myAES
    End Function
    Private Function GetEncryptor() As ICryptoTransform
        Dim myAES As AesManaged = GetAesManaged()
        Return myAES.CreateEncryptor

    End Function
    Private Function GetDecryptor() As ICryptoTransform
        Dim myAES As AesManaged = GetAesManaged()
        Return myAES.CreateDecryptor

    End Function

    ''' <summary>
    ''' The bytes pass through an encrypting CryptoStream into memory, and FlushFinalBlock pads and
    ''' writes the last block before the result is turned into Base64.
    ''' </summary>
    Public Function Encrypt(ba() As Byte) As String
        Dim szReturn As String = ""

        Using msEncrypt As New MemoryStream
            Using encStream As New CryptoStream(msEncrypt, GetEncryptor(), CryptoStreamMode.Write)
                encStream.Write(ba, 0, ba.Length)
                encStream.FlushFinalBlock()
                encStream.Close()
                encStream.Dispose()
            End Using
            ' ToArray is still allowed on a MemoryStream after closing the CryptoStream has closed
            ' it.
            szReturn = Convert.ToBase64String(msEncrypt.ToArray)
        End Using
        Return szReturn
    End Function
    Public Function Encrypt(strText As String) As String
        Return Encrypt(Encoding.UTF8.GetBytes(strText))
    End Function

    ''' <summary>
    ''' Null or empty input returns "" without decrypting, and text that is not valid Base64 throws
    ''' from FromBase64String.
    ''' </summary>
    Public Function Decrypt(strText As String) As String
        If String.IsNullOrEmpty(strText) Then Return ""
        Dim ba() As Byte = Convert.FromBase64String(strText)
        Return Decrypt(ba)
    End Function

    Public Function Decrypt(ba() As Byte) As String
        Dim szReturn As String = ""
        Dim iBytesWritten As Integer = 0

        Using msDecrypt As New MemoryStream()
            ' The ciphertext is pushed through in write mode, and FlushFinalBlock strips the
            ' padding, so the memory stream ends up holding only the plaintext bytes.
            Using decStream As New CryptoStream(msDecrypt, GetDecryptor(), CryptoStreamMode.Write)
                decStream.Write(ba, 0, ba.Length)
                decStream.FlushFinalBlock()
                ' The length is read before Close because Length throws once the underlying
                ' MemoryStream is closed, while ToArray does not.
                iBytesWritten = msDecrypt.Length
                decStream.Close()
                decStream.Dispose()
            End Using
            szReturn = Encoding.UTF8.GetString(msDecrypt.ToArray, 0, iBytesWritten)
        End Using
        Return szReturn
    End Function

End Class
