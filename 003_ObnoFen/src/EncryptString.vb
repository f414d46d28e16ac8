' Turns strings into Base64 ciphertext and back using two independent classes. EncryptString uses
' DES behind IEncryptString and turns any failure into an empty string. EncryptStringEx uses
' 256-bit-block Rijndael and lets exceptions reach the caller. In both, the bytes go through a
' CryptoStream into a MemoryStream, and each class decrypts only what its own key and IV fields
' produced.
Imports System.IO
Imports System.Security.Cryptography
Public Class EncryptString
    Implements IEncryptString
    ' Placeholder: supply the real 8-byte initialization vector.
    Private iv As Byte() = New Byte(7) {}
    ''' <summary>
    ''' Both methods take only the first eight characters, because DES needs an 8-byte key, so these
    ''' must encode to exactly eight UTF-8 bytes.
    ''' </summary>
    Private strEncrKey As String = "YOUR_ENCRYPTION_KEY_HERE"

    ':PURPOSE: To create an encrypted string.
    ':RETURNS: Encrypted string
    ':PARAMETERS: String to encrypt
    ':Called by: Saving password.
    Public Function Encrypt(ByVal strText As String) As String Implements IEncryptString.Encrypt
        Dim bytKey() As Byte = {}

        ' Any exception, such as UTF8.GetBytes rejecting Nothing, ends in "". A successful call
        ' never returns "", because padding always adds output.
        Try
            bytKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strText)

            Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream

            Dim cs As CryptoStream = New CryptoStream(ms, des.CreateEncryptor(bytKey, iv), CryptoStreamMode.Write)

            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' The final block is padded to 8 bytes. Five input bytes become 8 (12 Base64
            ' characters), eight become 16 (24 characters), and empty text still yields one block.
            cs.FlushFinalBlock()
            Encrypt = Convert.ToBase64String(ms.ToArray())
        Catch ex As System.Exception
            Encrypt = ""
        End Try
    End Function

    Public Function Decrypt(ByVal strText As String) As String Implements IEncryptString.Decrypt
        ' Nothing or "" returns at once. Malformed Base64, a wrong key or damaged ciphertext also
        ' return "" through the Catch, so "" does not show which case occurred.
        If String.IsNullOrEmpty(strText) Then
            Return ("")
        End If

        Dim bytKey() As Byte = {}
        Dim inputByteArray(strText.Length) As Byte

        Try
            bytKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider()

            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream
            Dim cs As CryptoStream = New CryptoStream(ms, des.CreateDecryptor(bytKey, iv), CryptoStreamMode.Write)

            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Decrypt = encoding.GetString(ms.ToArray())
        Catch ex As System.Exception
            Decrypt = ""
        End Try
    End Function
End Class

Public Class EncryptStringEx

    ' Placeholder: supply the real 32-byte initialization vector.
    Private m_IV As Byte() = New Byte(31) {}
    ' Placeholder: supply the real 32-byte key.
    Private m_Key As Byte() = New Byte(31) {}

    ''' <summary>
    ''' A fresh instance is built for each encryptor or decryptor. The sizes are assigned before IV
    ''' and Key because changing a size clears an IV or key already set, so both fields must hold
    ''' exactly 32 bytes.
    ''' </summary>
    Private Function GetRijndaelManaged() As RijndaelManaged
        Dim rijndaelManaged = New RijndaelManaged With {
            .KeySize = 256,
            .BlockSize = 256,
            .Mode = CipherMode.CBC,
            .Padding = PaddingMode.PKCS7,
            .IV = m_IV,
            .Key = m_Key
        }

        Return rijndaelManaged
    End Function

    Private Function GetEncryptor() As ICryptoTransform
        Return GetRijndaelManaged().CreateEncryptor()
    End Function

    Private Function GetDecryptor() As ICryptoTransform
        Return GetRijndaelManaged().CreateDecryptor()
    End Function

    ''' <summary>
    ''' Output is the input padded to a multiple of 32 bytes. 20 bytes become 32 (44 Base64
    ''' characters) and 32 become 64 (88). A Nothing array throws.
    ''' </summary>
    Public Function Encrypt(ba As Byte()) As String
        Dim result As String = ""
        Using mStream As MemoryStream = New MemoryStream()

            Using cryptoStream As CryptoStream = New CryptoStream(mStream, GetEncryptor(), CryptoStreamMode.Write)
                cryptoStream.Write(ba, 0, ba.Length)
                cryptoStream.FlushFinalBlock()
                cryptoStream.Close()
                cryptoStream.Dispose()
            End Using

            ' Closing the CryptoStream also closes mStream, but ToArray still returns its bytes
            ' after close.
            Dim bStream As Byte() = mStream.ToArray()
            result = Convert.ToBase64String(bStream)
        End Using

        Return result
    End Function

    Public Function Encrypt(strText As String) As String
        Dim ba As Byte() = System.Text.Encoding.UTF8.GetBytes(strText)
        Return Encrypt(ba)
    End Function


    ''' <summary>
    ''' Nothing is caught here: bad Base64 raises FormatException, and a wrong key or damaged data
    ''' usually raises CryptographicException during FlushFinalBlock.
    ''' </summary>
    Public Function Decrypt(strText As String) As String
        Dim arr As Byte() = Convert.FromBase64String(strText)
        Dim result As String = ""

        Using mStream As MemoryStream = New MemoryStream()

            Using cryptoStream As CryptoStream = New CryptoStream(mStream, GetDecryptor(), CryptoStreamMode.Write)
                cryptoStream.Write(arr, 0, arr.Length)
                cryptoStream.FlushFinalBlock()
                cryptoStream.Close()
                cryptoStream.Dispose()
            End Using

            Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
            result = enc.GetString(mStream.ToArray())
        End Using

        Return result
    End Function

End Class
