''' <summary>
''' The program's main module under its old name: the debug log that background jobs write to when
''' they cannot show a message.
''' </summary>
Public Module modDrateVexNet

    ''' <summary>Appends a dated line to the program's debug log; a failure to write is ignored.</summary>
    Public Sub SendDebug(ByVal szLog As String)
        Try
            IO.File.AppendAllText(IO.Path.Combine(ApplicationDataPath(), "Debug.log"), Now.ToShortDateString & " " & Now.ToLongTimeString & " " & szLog & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

End Module
