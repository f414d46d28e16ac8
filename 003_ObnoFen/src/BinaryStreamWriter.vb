Option Explicit On
Imports System.IO
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BinaryStreamWriter
    Private m_st As FileStream
    Private m_buf As BufferedStream

    Sub New(ByVal Filepath As String)
        Open(Filepath)
    End Sub
    Sub New()

    End Sub

    ''' <summary>
    ''' Call before any write; FileMode.Create truncates an existing file and FileShare.None blocks
    ''' other opens until Close.
    ''' </summary>
    Public Sub Open(ByVal Filepath As String)
        m_st = New FileStream(Filepath, FileMode.Create, FileAccess.Write, FileShare.None)
        m_buf = New BufferedStream(m_st, 16000)
    End Sub

    Public Sub Write(ByRef sz As String)
        Dim i As Integer
        Dim iLen As Integer
        iLen = sz.Length

        ' Have to allocate our own byte structure and
        ' manually code each byte, since Sql Server
        ' apparently cannot write ANSI encoded files.
        '
        Dim data(iLen + 1) As Byte
        For i = 0 To iLen - 1
            Try
                ' Each character becomes one byte of its ANSI code; a character that fails
                ' conversion leaves a zero byte.
                data(i) = CByte(Asc((sz.Substring(i, 1))))
            Catch ex As System.Exception

            End Try
        Next
        ' Only iLen bytes are written, so "ab" gives two bytes and the two spare slots go unused.
        m_buf.Write(data, 0, iLen)
    End Sub

    Public Sub Writeline(ByRef sz As String)
        Dim i As Integer
        Dim iLen As Integer

        iLen = sz.Length

        ' Have to allocate our own byte structure and
        ' manually code each byte, since Sql Server
        ' apparently cannot write ANSI encoded files.
        '
        Dim data(iLen + 1) As Byte
        For i = 0 To iLen - 1
            Try
                data(i) = CByte(Asc((sz.Substring(i, 1))))
            Catch ex As System.Exception

            End Try
        Next
        ' CR LF follow the text, so "ab" writes 61 62 0D 0A, four bytes.
        data(iLen) = 13
        data(iLen + 1) = 10
        m_buf.Write(data, 0, iLen + 2)

    End Sub

    Public Sub Close()
        ' The buffer is flushed first so pending bytes reach the file stream before closing.
        m_buf.Flush()
        m_st.Flush()
        m_buf.Close()
        m_st.Close()
    End Sub

End Class
