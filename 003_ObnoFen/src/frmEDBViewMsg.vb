' Lists inbound messages from the last seven days in a grid and marks each one handled and read as
' it is listed. The connection must be set before the form loads, because Load fills the grid from
' it. Selecting a row copies that row's message into the text box.
Imports SolveTia

Friend Class frmEDBViewMsg

    Private m_objConn As DatabaseConnection = Nothing

    Public Sub SetConnectionObject(ByVal objConn As DatabaseConnection)
        m_objConn = objConn
    End Sub

    Private Sub frmEDBViewMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadGrid()
    End Sub

    Private Sub LoadGrid()
        Dim rstTemp As New Recordset
        ' Selects rows dated after the short date of seven days ago with Direction and MsgType
        ' both 0, ordered by Handled descending, then newest first.
        rstTemp.Open("SELECT * FROM [MobMsgQue] WHERE [Date] > '" & Now.AddDays(-7).ToShortDateString & "' and [Direction] = 0 and [MsgType] = 0 ORDER BY [Handled] DESC, [Date] DESC, [Time] DESC", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Do While Not rstTemp.EOF
            Dim strTemp As String = rstTemp.Fields("TechId").Value
            Dim rstTech As New Recordset
            ' When a matching employee exists, the name is put in front of the tech id; otherwise
            ' the bare id is shown.
            rstTech.Open("SELECT EmpName FROM Employee WHERE EmpNo = '" & strTemp.Replace("'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rstTech.EOF Then strTemp = rstTech.Fields("EmpName").Value & " " & strTemp
            rstTech.Close()

            Dim strMsg As String = rstTemp.Fields("Msg").Value

            Dim gdrCurrentRow = fgMessages.AddItem("")
            gdrCurrentRow("New") = Not CBool(rstTemp.Fields("Handled").Value)
            gdrCurrentRow("Date") = rstTemp.Fields("Date").Value
            gdrCurrentRow("Time") = StringFormatVB.FormatTime12(rstTemp.Fields("Time").Value)
            gdrCurrentRow("Msg") = strMsg
            gdrCurrentRow("Tech") = strTemp

            ' The New column is filled before this update, so the grid still flags messages that
            ' were unhandled when the form opened.
            rstTemp.Edit()
            rstTemp.Fields("Handled").Value = -1
            rstTemp.Fields("MsgRead").Value = -1
            rstTemp.Update()

            rstTemp.MoveNext()

        Loop
        rstTemp.Close()

        ' The check expects row 0 to be the header, so a count above one means a message was
        ' added.
        If fgMessages.Rows.Count > 1 Then
            txtMsg.Text = fgMessages.Rows.Item(fgMessages.Row)("Msg")
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub fgMessages_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgMessages.AfterRowColChange
        txtMsg.Text = fgMessages.Rows(e.NewRange.TopRow).Item("Msg")
    End Sub
End Class
