' A pair of string-to-string methods, Encrypt and Decrypt.
Option Strict Off
Option Explicit On
Public Interface IEncryptString
    Function Encrypt(ByVal strText As String) As String
    Function Decrypt(ByVal strText As String) As String
End Interface
