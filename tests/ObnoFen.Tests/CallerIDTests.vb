Imports System.Windows.Forms
Imports Xunit

''' <summary>The caller-ID job: a call on the TAPI line (the TeleTools line stand-in) reaches CallerID.</summary>
Public Class CallerIDTests

    ''' <summary>Pumps messages until Done is true (or the time runs out).</summary>
    Private Shared Sub WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Integer = 10)
        Dim tEnd As Date = Now.AddSeconds(Seconds)
        Do Until Done() OrElse Now > tEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private ReadOnly Received As New List(Of String)
    Private ReadOnly Ended As New List(Of String)
    Private WithEvents Monitor As ObnoFen.CallerID

    Private Sub Monitor_CallReceived(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String) Handles Monitor.CallReceived
        Received.Add(szLine & "|" & szName & "|" & szPhoneNumber)
    End Sub

    Private Sub Monitor_CallTerminated(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String) Handles Monitor.CallTerminated
        Ended.Add(szPhoneNumber)
    End Sub

    <Fact>
    Public Sub AnIncomingCallOnTheTAPILineIsReceivedWithItsNumber()
        ' The call the line stand-in feeds once its device opens and the message loop runs.
        Environment.SetEnvironmentVariable("ETTT37_INCOMING_CALL", "(555) 555-0102|ACME DENTAL")
        Try
            Monitor = New ObnoFen.CallerID With {.ShowForm = False}
            Monitor.EnableTAPI()
            Assert.Contains("Stand-in TAPI line 1", Monitor.TAPIDeviceList)
            Monitor.TAPIDevice = "Stand-in TAPI line 1"
            Assert.True(Monitor.Start())
            Assert.True(Monitor.TAPIRunning)

            WaitFor(Function() Ended.Count > 0)
            Assert.Equal({"Stand-in TAPI line 1|Acme Dental|5555550102"}, Received)
            Assert.Equal({"5555550102"}, Ended)
        Finally
            Environment.SetEnvironmentVariable("ETTT37_INCOMING_CALL", Nothing)
            If Monitor IsNot Nothing Then Monitor.Dispose()
        End Try
    End Sub

End Class
