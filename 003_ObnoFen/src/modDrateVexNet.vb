''' <summary>
''' Diagnostics of the program: SendDebug writes a line to the debug output and to Debug.log in
''' the program's data folder.
''' </summary>
Public Module modDrateVexNet
    Public Sub SendDebug(ByVal Message As String)
        Debug.WriteLine(Message)
        Try
            IO.File.AppendAllText(IO.Path.Combine(ApplicationDataPath(), "Debug.log"), Now.ToString("s") & " " & Message & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub
End Module
