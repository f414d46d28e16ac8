' Wraps a TcpClient with string-based connect, send and receive helpers. ConnectToServer takes
' either a dotted IPv4 literal or a host name, tries the resulting addresses in turn, and keeps
' the network stream in m_Stream. GetData and Send use that stored stream, so they need a
' successful connect first. WaitForDataArrival keeps appending GetData output until the text ends
' with a terminator or a deadline passes. Close releases the stream, then the socket.
Imports System.Net.Sockets
Imports System.Text
Public Class TCPClientExt
    Inherits TcpClient
    Implements ITCPClientExt

    ''' <summary>
    ''' Set only by a successful ConnectToServer and stays Nothing until then.
    ''' </summary>
    Private m_Stream As NetworkStream

    '---------------------------------------------
    ' gets hostname IP if necessary
    ' then connects to ip:port
    '---------------------------------------------
    Public Function ConnectToServer(ByVal Address As String, ByVal Port As Integer) As Boolean Implements ITCPClientExt.ConnectToServer
        Dim vAddr As System.Net.IPAddress
        Dim ep As System.Net.IPEndPoint

        If IsIPAddress(Address) = True Then
            Try
                vAddr = System.Net.IPAddress.Parse(Address)
                ep = New System.Net.IPEndPoint(vAddr, Port)
                MyBase.Connect(ep)
                m_Stream = MyBase.GetStream
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            Try
                ' A failed lookup falls to the outer Catch and returns False. An empty address
                ' list skips the loop and also returns False.
                Dim hostInfo As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(Address)
                Dim Adr As System.Net.IPAddress
                For Each Adr In hostInfo.AddressList
                    ep = New System.Net.IPEndPoint(Adr, Port)
                    ' Addresses are tried in the order DNS returns them. The first one that
                    ' connects wins, and a failure moves on to the next.
                    Try
                        MyBase.Connect(ep)
                        m_Stream = MyBase.GetStream
                        Return True
                    Catch ex As Exception
                        'try again
                    End Try
                Next
                Return False
            Catch ex As Exception
                Return False
            End Try

        End If
    End Function

    '----------------------------
    ' checks if host provided is IP address or name
    Private Function IsIPAddress(ByVal Address As String) As Boolean
        Dim ips() As String = Address.Split(CChar("."))

        If ips.Length = 4 Then
            If IsNumeric(ips(0)) And IsNumeric(ips(1)) And IsNumeric(ips(2)) And IsNumeric(ips(3)) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function


    '---------------------------------------------
    ' waits up to waitSeconds for data to arrive
    ' assume endstring indicates end
    '---------------------------------------------
    Public Function WaitForDataArrival(ByVal waitSeconds As Integer, ByVal EndString As String, ByRef ReturnBuffer As String) As Boolean Implements ITCPClientExt.WaitForDataArrival
        ' The clock starts once, so waitSeconds limits the whole call, but it is checked only
        ' while no data is pending. DateDiff counts whole seconds and the test is strictly
        ' greater, so the wait can run a little past waitSeconds.
        Dim tmp As System.DateTime = Now
        Dim P As New Text.StringBuilder("")

        Try
            Do
                Do While GetStream.DataAvailable = False
                    System.Threading.Thread.Sleep(10)
                    'if no response keep waiting
                    If DateDiff(DateInterval.Second, tmp, Now) > waitSeconds Then
                        ReturnBuffer = ""
                        Return False
                    End If
                Loop

                ' The loop stops once the accumulated text ends with EndString. For "OK" & vbCrLf
                ' (length 4) with EndString vbCrLf, Mid starts at 4-1=3 and yields vbCrLf. An
                ' empty EndString ends the loop after the first read.
                P.Append(GetData)
            Loop Until Mid(P.ToString, P.Length - (EndString.Length - 1)) = EndString

            ReturnBuffer = P.ToString
            Return True
        Catch ex As Exception
            ReturnBuffer = ""
            Return False
        End Try

    End Function

    Public Function GetData() As String Implements ITCPClientExt.GetData
        Dim myReadBuffer(32000) As Byte
        Dim myCompleteMessage As String = String.Empty
        Dim numberOfBytesRead As Integer

        ' The array bound of 32000 gives 32001 bytes, and Read asks for at most 32000. Read blocks
        ' until data arrives, and returns 0 when the peer closes, which gives an empty string.
        ' ASCII decoding turns bytes above 127 into "?".
        numberOfBytesRead = m_Stream.Read(myReadBuffer, 0, myReadBuffer.Length - 1)

        ' add line byte stream
        myCompleteMessage = Text.Encoding.ASCII.GetString(myReadBuffer, 0, numberOfBytesRead)

        Return myCompleteMessage

    End Function

    Public Overloads Sub Close() Implements ITCPClientExt.Close
        ' The inner Try lets the socket close even when m_Stream is Nothing or its Close throws.
        ' All errors are swallowed, so Close never throws.
        Try
            Try
                m_Stream.Close()
            Catch ex As Exception
            End Try
            MyBase.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Send(ByVal SendData As String) Implements ITCPClientExt.Send
        Dim OutStream As Byte()
        ' Encodes with the system default code page, not ASCII, and writes everything in one call.
        OutStream = Text.Encoding.Default.GetBytes(SendData)
        m_Stream.Write(OutStream, 0, OutStream.Length)

    End Sub

End Class
