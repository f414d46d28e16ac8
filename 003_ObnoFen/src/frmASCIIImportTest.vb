' Runs a step-through test of an ASCII import for one interface file and shows each resulting
' record as name/value rows in the grid fg. The caller passes the ESCProperties through
' SetProperties and sets InterfaceFilename before showing the form, because Load hands both to the
' ASCIIImport object and starts the test there. Next advances the import one record and redraws
' the grid, and closing the form calls FinishTest. Progress events from the import are passed to
' the form's thread before the progress bar is touched.
Imports SolveTia
Public Class frmASCIIImportTest
    Dim m_objProperties As ESCProperties = Nothing
    Private WithEvents m_objAsciiImport As New ASCIIImport
    Dim m_bRunning As Boolean = False
    Public Property InterfaceFilename As String

    Public Sub SetProperties(ByRef PropObj As ESCProperties)
        m_objProperties = PropObj
    End Sub

    Private Sub frmASCIIImportTest_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '***************************************************************
        'Purpose:   Release the class
        '***************************************************************
        Me.m_objAsciiImport.FinishTest()
    End Sub

    Private Sub clsASCIIImportTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '***************************************************************
        'Purpose:   Initialize the class; set the interface id
        '***************************************************************
        With m_objAsciiImport
            .SetProperties(m_objProperties)
            ' A failed test shows the import's ErrorDescription and closes the form with Cancel,
            ' so the grid is never loaded and m_bRunning stays False.
            If Not .Test(InterfaceFilename) Then
                ShowMessageBox(.ErrorDescription, MsgBoxStyle.Exclamation, "Error testing")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
        End With
        m_bRunning = True
        LoadScreen()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If Not m_objAsciiImport.ReadNextTest Then
            ' When no record remains, the grid keeps showing the last record loaded.
            ShowMessageBox("No more records", MsgBoxStyle.OkOnly, "Test Complete")
            Exit Sub
        End If
        LoadScreen()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub LoadScreen()
        '***************************************************************
        'Purpose:   Load the contents of the result recordset
        '***************************************************************
        Dim colR As C1.Win.C1FlexGrid.Row
        Dim nIndex As Integer

        ' Setting Count to 1 keeps only the first row and drops the previous record's rows. Each
        ' field then adds one row, with its name in column 0 and its value in column 1, so a
        ' three-field record fills rows 1 to 3.
        fg.Rows.Count = 1
        For nIndex = 0 To m_objAsciiImport.ResultRecordset.Fields.Count - 1
            colR = fg.Rows.Add
            colR.Item(0) = m_objAsciiImport.ResultRecordset.Fields(nIndex).Name
            colR.Item(1) = m_objAsciiImport.ResultRecordset.Fields(nIndex).Value
        Next
    End Sub

    Private Sub m_objAsciiImport_Progress(ByVal iTotal As Long, ByVal iCurrent As Long) Handles m_objAsciiImport.Progress
        PBFeedback(iTotal, iCurrent)
    End Sub
    Private Sub PBFeedback(ByVal iTotal As Long, ByVal iCurrent As Long)
        Dim Evt As New PBFeedbackUIHandler(AddressOf PBFeedbackInvoked)
        Dim args() As Object = {iTotal, iCurrent}
        ' BeginInvoke queues PBFeedbackInvoked on the thread that owns the form and returns
        ' without waiting, so the import is not blocked while the bar updates.
        Me.BeginInvoke(Evt, args)
    End Sub
    Private Delegate Sub PBFeedbackUIHandler(ByVal iTotal As Long, ByVal iCurrent As Long)
    Private Sub PBFeedbackInvoked(ByVal iTotal As Long, ByVal iCurrent As Long)
        ProgressBar1.Maximum = iTotal
        ProgressBar1.Value = iCurrent
    End Sub
End Class
