' Checks that the dispatch board shows the sample company's jobs under their technicians, and that
' it raises its load and transfer events for simulated mouse input. FillBoard reads technicians,
' status codes and DispTech lines from the fixture's connection and adds them to the board's
' collections. The test hosts a board in a form, fills it, then drives the assigned-jobs panel
' with mouse calls made by reflection. The two event handlers write each raised event into Loaded
' and Transfers, and the assertions compare those lists.
Imports System.Windows.Forms
Imports Xunit
Imports SolveTia.modConversions

''' <summary>
''' The dispatch board control (DispatchBoards) filled the way the board windows fill it: technicians,
''' statuses and priorities, then a job per DispTech line of the sample company.
''' </summary>
Public Class DispatchBoardTests
    Implements IClassFixture(Of CustomersCompanyFixture)
    ''' <summary>
    ''' The shared company fixture; its Conn is the connection every query in FillBoard runs on.
    ''' </summary>
    Private ReadOnly F As CustomersCompanyFixture

    Public Sub New(ByVal Fixture As CustomersCompanyFixture)
        F = Fixture
    End Sub

    ''' <summary>
    ''' WithEvents means that assigning a new DispatchBoards hooks the two Handles subs below to it.
    ''' </summary>
    Private WithEvents Board As ObnoFen.DispatchBoards
    Private ReadOnly Loaded As New List(Of String)
    Private ReadOnly Transfers As New List(Of String)

    ''' <summary>
    ''' Records each load request as "JobId/LineId", the same form the click assertion builds from
    ''' Board.Jobs and LineID.
    ''' </summary>
    Private Sub Board_LoadDispatch(ByVal JobId As Integer, ByVal LineId As Integer) Handles Board.LoadDispatch
        Loaded.Add(JobId & "/" & LineId)
    End Sub

    ''' <summary>
    ''' Records each drop as the job's name, "&gt;" and the technician, finding the name by array
    ''' position; dragging job 0000102 onto technician 101 gives "0000102&gt;101".
    ''' </summary>
    Private Sub Board_TransferToTech(ByVal ArrayRef As Integer, ByVal TechID As String) Handles Board.TransferToTech
        Transfers.Add(Board.Jobs.Name(ArrayRef) & ">" & TechID)
    End Sub

    ''' <summary>The host's part: technicians from Employee, statuses from StatCode, a job per open DispTech line.</summary>
    Private Sub FillBoard(ByVal ForDate As Date)
        Board.Techs.Clear()
        ' One recordset serves all three queries; each loop ends with Close so that the next Open
        ' can reuse it.
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT EmpNo, EmpName FROM Employee WHERE EmpNo IN ('101', '102') ORDER BY EmpNo", F.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            ' EmpNo is passed as both the first and the last argument.
            Board.Techs.Add(ObjectToString(rs.Fields("EmpNo").Value), ObjectToString(rs.Fields("EmpName").Value), "", False, ObjectToString(rs.Fields("EmpNo").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        Board.Status.Clear()
        rs.Open("SELECT Code FROM StatCode ORDER BY [Order]", F.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim idx As Integer = 0
        Do While Not rs.EOF
            ' Statuses are numbered 0, 1, 2... in StatCode [Order], and each is tagged with its
            ' Code so that SelectByTag can find it by the code stored on a DispTech line.
            Board.Status.AddStatus(idx, rs.Fields("Code").Value, ObnoFen.ESCDispatchBoard.IStatus.eStatusClass.eActive, True, ObnoFen.clsImages.eImage.eImageNone, ObnoFen.clsImages.eImage.eImageNone, ObnoFen.clsImages.eImage.eImageNone, rs.Fields("Code").Value)
            idx += 1
            rs.MoveNext()
        Loop
        rs.Close()
        Board.Priority.AddWin32(0, "", 0, &HE0FFFF, "")
        Board.Jobs.ClearVB()
        rs.Open("SELECT DispTech.Dispatch, DispTech.Counter, DispTech.ServiceMan, DispTech.Status, Location.LocName, Location.Add1, Location.City FROM (DispTech INNER JOIN Dispatch ON DispTech.Dispatch = Dispatch.Dispatch) INNER JOIN Location ON Dispatch.CustNo = Location.CustNo AND Dispatch.LocNo = Location.LocNo ORDER BY DispTech.Dispatch", F.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim i As Integer = 0
        Do While Not rs.EOF
            ' Selecting by the line's status code before Add makes Board.Status.ID the id of that
            ' code, and Add receives it for this job.
            Board.Status.SelectByTag(ObjectToString(rs.Fields("Status").Value))
            Board.Jobs.Add(i, ObjectToString(rs.Fields("Dispatch").Value), CInt(Val(rs.Fields("Counter").Value)), ObjectToString(rs.Fields("LocName").Value), ObjectToString(rs.Fields("Add1").Value), "", ObjectToString(rs.Fields("City").Value), "", "",
                           ForDate.AddHours(9 + i), 60, ObjectToString(rs.Fields("ServiceMan").Value), Board.Status.ID, 0, False, ObjectToString(rs.Fields("LocName").Value), ObjectToString(rs.Fields("Dispatch").Value), False, "", 0, 0)
            i += 1
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' Ten DoEvents passes let the messages queued by showing and refreshing the board, such as
    ''' painting, run before anything is checked.
    ''' </summary>
    Private Shared Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
        Next
    End Sub

    Private Sub Mouse(ByVal Name As String, ByVal pnl As Control, ByVal Button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        ' Calls the protected Control method (OnMouseDown, OnMouseMove or OnMouseUp) by
        ' reflection, so the panel reacts as it would to real input at client point (x, y), with
        ' one click and no wheel delta.
        GetType(Control).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pnl, New Object() {New MouseEventArgs(Button, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub TheDispatchesAreOnTheBoardUnderTheirTechniciansAndAreMovedByDragging()
        Dim host As New Form With {.Size = New Drawing.Size(900, 500)}
        Board = New ObnoFen.DispatchBoards With {.Dock = DockStyle.Fill}
        host.Controls.Add(Board)
        host.Show()
        ' The date is set before Initialize and the fill; SetInitialized and RefreshBoards come
        ' only after all jobs are added.
        Board.CurrentDate = Today
        Board.Initialize()
        Board.SetBoardStyle(ObnoFen.DispatchBoards.eSchType.eTypeDispath)
        FillBoard(Today)
        Board.SetInitialized()
        Board.RefreshBoards()
        Pump()
        Assert.True(Board.Jobs.Count >= 2)
        Dim iJob As Integer = -1
        ' Finds the array position of job 0000102; the mouse assertions refer to the job by this
        ' index.
        For i As Integer = 0 To Board.Jobs.Count - 1
            If Board.Jobs.Name(i) = "0000102" Then iJob = i
        Next
        Assert.True(iJob >= 0)

        ' Technician 101 has the first column and 102 the second; each column starts with the day's
        ' header block, then the calls (rows of 27 pixels).
        Dim pnl As Control = Board.Controls.Find("pAssigned", True)(0)
        ' A press and a release at the same point with no move between them is a click. It must
        ' raise LoadDispatch for the job under that point, and the expected value shows that job
        ' is 0000102.
        Mouse("OnMouseDown", pnl, MouseButtons.Left, 130 + 20, 27 + 10)
        Mouse("OnMouseUp", pnl, MouseButtons.Left, 130 + 20, 27 + 10)
        Assert.Equal({Board.Jobs(iJob) & "/" & Board.Jobs.LineID(iJob)}, Loaded)

        ' Dragged onto the first technician's column.
        Mouse("OnMouseDown", pnl, MouseButtons.Left, 130 + 20, 27 + 10)
        ' The move between press and release makes this a drag. Releasing at x = 20, in technician
        ' 101's column, must raise TransferToTech exactly once, and the earlier click must have
        ' raised none.
        Mouse("OnMouseMove", pnl, MouseButtons.Left, 60, 27 + 10)
        Mouse("OnMouseUp", pnl, MouseButtons.Left, 20, 27 + 10)
        Assert.Equal({"0000102>101"}, Transfers)

        ' The same jobs on the ghant view: today's rows first.
        Board.SetBoardStyle(ObnoFen.DispatchBoards.eSchType.eTypeGhant)
        Board.RefreshBoards()
        Board.ScrollToCurrentDate()
        Pump()
        ' Closing the host form tears the board down with it.
        host.Close()
    End Sub

End Class
