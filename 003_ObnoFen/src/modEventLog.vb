''' <summary>
''' Echoes a message to debug output, then writes it to a Windows event log under the application
''' name, first registering that name as a source in the named log if it does not exist. Returns
''' True on success, or False with a debug line when any step throws.
''' </summary>
Public Module modEventLog
    Public Function WriteToEventLog(ByVal Entry As String, ByVal AppName As String, ByVal EventType As System.Diagnostics.EventLogEntryType, ByVal LogName As String) As Boolean
        Debug.WriteLine(Entry)
        Try
            Dim objEventLog As New EventLog
            'Register the App as an Event Source
            If Not EventLog.SourceExists(AppName) Then
                EventLog.CreateEventSource(AppName, LogName)
            End If
            objEventLog.Source = AppName

            'WriteEntry is overloaded; this is one
            'of the simpler versions
            objEventLog.WriteEntry(Entry, EventType)
            objEventLog.Dispose()
            objEventLog = Nothing
            WriteToEventLog = True
        Catch exc As Exception
            Debug.WriteLine("Unable to write message to event log.  Message:" & Entry & " Error:" & exc.Message)
            WriteToEventLog = False
        End Try
    End Function

End Module
