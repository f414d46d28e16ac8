Imports Xunit

Public Class IntegrationTests
    ''' <summary>
    ''' A call on the monitored phone line reaches the caller-ID object through the line handlers
    ''' frmCallerIDTAPI joins in its constructor: the call is received once, with the number and the
    ''' name in proper case, and ends.
    ''' </summary>
    <Fact>
    Public Sub ACallOnTheTapiLineIsReceivedAndEndsThroughTheFormsLineHandlers()
        Environment.SetEnvironmentVariable("ETTT37_INCOMING_CALL", "555-123-4567|SMITH JOHN")
        Dim received As New List(Of String), ended As New List(Of String)
        Dim cid As New ObnoFen.CallerID With {.ShowForm = False}
        AddHandler cid.CallReceived, Sub(line, name, number, d, t) received.Add(name & "|" & number)
        AddHandler cid.CallTerminated, Sub(line, name, number, d, t) ended.Add(name & "|" & number)
        Try
            cid.EnableTAPI()
            cid.TAPIDevice = cid.TAPIDeviceList(0)
            Assert.True(cid.Start())
            Dim wait = Stopwatch.StartNew()
            While ended.Count = 0 AndAlso wait.ElapsedMilliseconds < 10000
                Windows.Forms.Application.DoEvents()
            End While
        Finally
            Environment.SetEnvironmentVariable("ETTT37_INCOMING_CALL", Nothing)
        End Try
        Assert.Equal({"Smith John|5551234567"}, received)
        Assert.Equal({"Smith John|5551234567"}, ended)
    End Sub
End Class
