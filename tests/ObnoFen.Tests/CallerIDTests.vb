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

    ''' <summary>The TeleTools line control of the monitor's TAPI form (the stand-in's etLine behind the wrapper).</summary>
    Private Function Line() As Object
        Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' Both are WithEvents members, which VB makes properties.
        Dim tapi As Object = GetType(ObnoFen.CallerID).GetProperty("m_objTAPI", Flags).GetValue(Monitor)
        Dim ax As Object = tapi.GetType().GetProperty("etLine1", Flags).GetValue(tapi)
        Dim t As Type = ax.GetType()
        Do Until t.GetField("ocx", Flags) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField("ocx", Flags).GetValue(ax)
    End Function

    <Fact>
    Public Sub AnIncomingCallOnTheTAPILineIsReceivedWithItsNumber()
        Monitor = New ObnoFen.CallerID With {.ShowForm = False}
        Try
            Monitor.EnableTAPI()
            Assert.Contains("Stand-in TAPI line 1", Monitor.TAPIDeviceList)
            Monitor.TAPIDevice = "Stand-in TAPI line 1"
            Assert.True(Monitor.Start())
            Assert.True(Monitor.TAPIRunning)

            ' The call rings on the open line (answered, then hung up).
            Line().FeedIncomingCall("(555) 555-0102", "ACME DENTAL", True)
            Assert.Equal({"Stand-in TAPI line 1|Acme Dental|5555550102"}, Received)
            Assert.Equal({"5555550102"}, Ended)
        Finally
            Monitor.Dispose()
        End Try
    End Sub

End Class
