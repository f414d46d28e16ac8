Option Explicit On
Imports System.IO

''' <summary>
''' Reads a file line by line, one byte per character (the counterpart of BinaryStreamWriter).
''' Lines end with CR LF or LF; Length and Position count bytes, for progress meters.
''' </summary>
Public Class BinaryStreamReader
    Private m_st As FileStream
    Private m_buf As BufferedStream

    Sub New(ByVal Filepath As String)
        m_st = New FileStream(Filepath, FileMode.Open, FileAccess.Read, FileShare.Read)
        m_buf = New BufferedStream(m_st, 16000)
    End Sub

    ''' <summary>
    ''' The next line without its line end, or Nothing at the end of the file.
    ''' </summary>
    Public Function Readline() As String
        Dim sb As New System.Text.StringBuilder
        Dim b As Integer = m_buf.ReadByte()
        If b = -1 Then Return Nothing
        Do Until b = -1 OrElse b = 10
            If b <> 13 Then sb.Append(Chr(b))
            b = m_buf.ReadByte()
        Loop
        Return sb.ToString()
    End Function

    Public Function Length() As Long
        Return m_st.Length
    End Function

    Public Function Position() As Long
        Return m_buf.Position
    End Function

    Public Sub Close()
        m_buf.Close()
        m_st.Close()
    End Sub
End Class
