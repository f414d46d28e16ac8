' Forces a string down to printable single-byte characters with CRLF line breaks. It encodes the
' string to UTF-16, rewrites each character's two bytes in place, decodes it back, then normalises
' the line endings. Any exception returns the input unchanged.
Imports System.Text

Module modUnicode
    Function FixUnicode(ByVal sz As String) As String
        Try
            If String.IsNullOrEmpty(sz) Then Return ""
            Dim rc@
            Dim i As Integer
            Dim p As Integer
            Dim i1 As Integer
            Dim i2 As Integer
            Dim i3 As Integer
            Dim byt() As Byte
            Dim en As New UnicodeEncoding()
            ReDim byt(sz.Length * 2 - 1)
            en.GetBytes(sz, 0, sz.Length, byt, 0)
            'Converts the encoded characters to single byte encoded characters
            For i = 0 To sz.Length - 1
                p = i * 2
                ' A nonzero high byte marks a character above 255. Two particular values become >
                ' and <, and all others become ^.
                If byt(p + 1) > 0 Then
                    i1 = byt(p)
                    i2 = byt(p + 1)
                    If i1 = 224 And i2 = 240 Then
                        byt(p) = 62     '">"
                    ElseIf i1 = 223 And i2 = 240 Then
                        byt(p) = 60     '"<"
                    Else
                        byt(p) = 94     '"^"
                    End If
                    byt(p + 1) = 0
                End If
                ' Control characters other than CR and LF, and codes 127 to 255 such as é, become
                ' spaces, so a tab turns into a space.
                If byt(p) < 32 Or byt(p) > 126 Then
                    If byt(p) <> 13 And byt(p) <> 10 Then
                        byt(p) = 32     'Converts all unsupported characters to " "
                    End If
                End If
            Next
            sz = en.GetString(byt, 0, byt.Length)

            ' The order matters: collapsing CRLF to CR first keeps the last step from doubling it,
            ' so "a LF b CRLF c" ends as "a CRLF b CRLF c".
            sz = sz.Replace(Chr(13) & Chr(10), Chr(13))
            sz = sz.Replace(Chr(10), Chr(13))
            sz = sz.Replace(Chr(13), Chr(13) & Chr(10))
            Return (sz)

        Catch ex As Exception 'Returns original sz string if an error occurs
        End Try
        Return (sz)

    End Function
End Module
