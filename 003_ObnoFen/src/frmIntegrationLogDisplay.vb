''' <summary>
''' Lists integration log entries in a grid when the form loads, one row each with date, source name
''' and message, showing error entries in black and others in dark gray. Selecting a row copies its
''' message into a text box. SetConnection must be called before the form is shown, because Load
''' reads the stored connection.
''' </summary>
Friend Class frmIntegrationLogDisplay
    Private m_objConnection As SolveTia.DatabaseConnection = Nothing

    Public Sub SetConnection(ByRef objConnection As SolveTia.DatabaseConnection)
        m_objConnection = objConnection
    End Sub
    Private Sub frmIntegrationLogDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadGrid()
    End Sub
    Private Sub LoadGrid()
        BeginWaitCursor()

        With Me.fg
            .BeginUpdate()
            ' Cutting the count to 1 drops every data row but keeps the first row, so reloading
            ' never duplicates entries.
            .Rows.Count = 1

            Dim objLog As New IntegrationLog
            With objLog
                ' The log reads its entries through the connection passed to SetConnection.
                .SetConnection(m_objConnection)

                Dim objEntry As IntegrationLogEntry

                For Each objEntry In .CurrentEntries
                    Dim myRow As C1.Win.C1FlexGrid.Row
                    myRow = fg.Rows.Add()

                    If objEntry.ErrorCondition Then
                        myRow.StyleNew.ForeColor = Color.Black
                    Else
                        myRow.StyleNew.ForeColor = Color.DarkGray
                    End If

                    myRow("DateTime") = objEntry.DateAdded
                    ' A source value outside these three cases leaves the Source cell unset.
                    Select Case objEntry.Source
                        Case IIntegrationLog.LogSource.SourceConnectionServer
                            myRow("Source") = "Connection Server"
                        Case IIntegrationLog.LogSource.SourceMapPointServer
                            myRow("Source") = "MapPoint Server"
                        Case IIntegrationLog.LogSource.SourceAll
                            myRow("Source") = ""
                    End Select

                    ' Line breaks become spaces so each message fits on one grid line. The detail
                    ' box shows this flattened text too, since it reads from the cell.
                    myRow("Message") = objEntry.Message.Replace(vbCrLf, " ") 'Only carriage returns mess with the display
                Next
            End With
            objLog = Nothing
            .EndUpdate()
        End With

        EndWaitCursor()
    End Sub
    

    Private Sub fg_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fg.AfterRowColChange
        Try
            ' If the current row's Message cell can't be read or converted, the catch clears the
            ' box instead of raising.
            txtMessage.Text = CType(fg.Rows(fg.Row)("Message"), String)
        Catch ex As Exception
            txtMessage.Text = ""
        End Try
    End Sub
End Class
