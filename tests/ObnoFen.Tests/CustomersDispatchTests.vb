Imports System.Windows.Forms
Imports Xunit
Imports SolveTia.modConversions

''' <summary>Customers (entry, search) and dispatch (entry, status, board, schedule, caller ID) through their forms.</summary>
Public Class CustomersDispatchTests
    Implements IClassFixture(Of CustomersCompanyFixture), IDisposable
    Private ReadOnly F As CustomersCompanyFixture

    Public Sub New(ByVal Fixture As CustomersCompanyFixture)
        F = Fixture
        ' An exception a form's event handler lets through is a failure of the test, not an exit.
        AddHandler Application.ThreadException, AddressOf RecordException
    End Sub

    Private Sub RecordException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Messages.Add(e.Exception.ToString())
    End Sub

    ''' <summary>The watch stops with its test, so a later test's messages are not taken by it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        MessageWatch.Stop()
        MessageWatch.Dispose()
        RemoveHandler Application.ThreadException, AddressOf RecordException
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
    End Sub

#Region " Driving the windows "

    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True)(0), T)
    End Function

    Private Shared Sub SetText(ByVal Parent As Control, ByVal Name As String, ByVal Text As String)
        Find(Of Control)(Parent, Name).Text = Text
    End Sub

    ''' <summary>Pumps messages until Done is true (or the time runs out).</summary>
    Private Shared Sub WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Integer = 10)
        Dim tEnd As Date = Now.AddSeconds(Seconds)
        Do Until Done() OrElse Now > tEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Runs Action on the next window of type-name TypeName once the code under test shows it (a
    ''' modal dialog included); returns a holder that the action's result lands in.
    ''' </summary>
    Private Shared Sub WhenShown(ByVal TypeName As String, ByVal Action As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = TypeName AndAlso x.Visible)
                                 If frm Is Nothing Then Return
                                 tmr.Stop()
                                 tmr.Dispose()
                                 Action(frm)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>The texts of the message boxes the code shows while the test runs; each is closed (Cancel) once read.</summary>
    Private ReadOnly Messages As New List(Of String)
    Private WithEvents MessageWatch As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub MessageWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles MessageWatch.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
            Dim fld = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(If(fld Is Nothing, box.Text, CStr(fld.GetValue(box))))
            box.Close()
        Next
    End Sub

    Private Shared Sub CallOnClick(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    Private Function NewCustomerEntry() As ObnoFen.frmCustomerEntry
        Dim frm As New ObnoFen.frmCustomerEntry
        frm.SetProperties(F.Props)
        frm.CurrentUser = "ADMIN"
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Sub FillLocation(ByVal frm As Form, ByVal Name As String, ByVal Add1 As String)
        SetText(frm, "tbLocName", Name)
        SetText(frm, "tbLocAdd1", Add1)
        SetText(frm, "tbLocCity", "Addison")
        SetText(frm, "tbLocState", "TX")
        SetText(frm, "tbLocZip", "75001")
    End Sub

#End Region

    <Fact>
    Public Sub CustomerWithTwoLocationsIsSavedFoundBySearchAndEdited()
        Dim frm As ObnoFen.frmCustomerEntry = NewCustomerEntry()
        SetText(frm, "tbLastName", "Smith")
        SetText(frm, "tbFirstName", "Anna")
        SetText(frm, "tbAdd1", "12 Elm Street")
        SetText(frm, "tbPhone1", "(555) 555-0199")
        Find(Of TabControl)(frm, "tcCustomer").SelectedTab = Find(Of TabPage)(frm, "tabLocations")
        FillLocation(frm, "Smith home", "12 Elm Street")
        Find(Of Button)(frm, "btnAddLocation").PerformClick()
        FillLocation(frm, "Smith rental", "40 Birch Road")
        ' The fields are left (validated: the phone takes the company's format) before the save.
        frm.ValidateChildren()
        frm.ToolbarCommand("Save")
        Dim szCustNo As String = frm.CustomerNumber
        frm.Close()
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))

        Assert.Equal("0000004", szCustNo)
        Assert.Equal(2, CInt(F.Scalar("SELECT COUNT(*) FROM [Location] WHERE [CustNo] = '" & szCustNo & "'")))
        Assert.Equal("40 Birch Road", F.Scalar("SELECT [Add1] FROM [Location] WHERE [CustNo] = '" & szCustNo & "' AND [LocNo] = '00002'"))

        ' Found again by the customer search: the last name typed, the customer and its first location picked.
        Dim search As New ObnoFen.CustSearch
        WhenShown("frmCustSearch", Sub(dlg)
                                       SetText(dlg, "tbLastName", "Smi")
                                       Dim lst As ObnoFen.VirtualDataList.VirtualDataList = Find(Of ObnoFen.VirtualDataList.VirtualDataList)(dlg, "lstCust")
                                       WaitFor(Function() lst.Value("CustNo") = szCustNo)
                                       CallOnClick(Find(Of Control)(dlg, "picRel"))
                                   End Sub)
        Assert.True(search.Show(F.Conn, F.Props))
        Assert.Equal(szCustNo, search.CustomerNumber)
        Assert.Equal("00001", search.LocationNumber)

        ' Edited: the second location's name changed and saved.
        frm = New ObnoFen.frmCustomerEntry
        frm.SetProperties(F.Props)
        frm.CurrentUser = "ADMIN"
        frm.CustomerLoad = search.CustomerNumber
        frm.LocationLoad = "00002"
        frm.Show()
        Application.DoEvents()
        Assert.Equal("Smith", Find(Of TextBox)(frm, "tbLastName").Text)
        Assert.Equal("Smith rental", Find(Of TextBox)(frm, "tbLocName").Text)
        SetText(frm, "tbLocName", "Smith rental unit")
        frm.ToolbarCommand("Save")
        frm.Close()
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("Smith rental unit", F.Scalar("SELECT [LocName] FROM [Location] WHERE [CustNo] = '" & szCustNo & "' AND [LocNo] = '00002'"))
    End Sub

    <Fact>
    Public Sub CustomerWithoutANameIsRefused()
        Dim frm As ObnoFen.frmCustomerEntry = NewCustomerEntry()
        FillLocation(frm, "Nobody's home", "1 Nowhere Lane")
        frm.ToolbarCommand("Save")
        Assert.Equal({"Last name is required"}, Messages)
        Assert.Equal("", frm.CustomerNumber)
        frm.Dispose()
        Assert.Equal(0, CInt(F.Scalar("SELECT COUNT(*) FROM [Location] WHERE [LocName] = 'Nobody''s home'")))
    End Sub


    ''' <summary>Edits one grid cell the way a user does: the cell's editor opened, the text typed, the edit finished.</summary>
    Private Shared Sub EditCell(ByVal fg As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Row As Integer, ByVal ColName As String, ByVal Text As String)
        Dim view As DataGridView = fg.Controls.OfType(Of DataGridView)().First()
        WaitFor(Function() view.RowCount > Row)
        view.CurrentCell = view(fg.Cols(ColName).Index, Row)
        view.BeginEdit(True)
        fg.Editor.Text = Text
        fg.FinishEditing()
    End Sub

    <Fact>
    Public Sub DispatchIsEnteredItsStatusChangedAndItShowsOnTheSchedule()
        Dim frm As New ObnoFen.frmDispatchEntry
        frm.SetProperties(F.Props)
        frm.LogonName = "ADMIN"
        frm.LogonDate = Today
        frm.CustomerLoad = "0000002"
        frm.LocationLoad = "00002"
        frm.Show()
        Application.DoEvents()
        Dim szDispatch As String = frm.CurrentDispatch
        Assert.Equal("0000103", szDispatch)
        Assert.Equal("Acme Dental - North Clinic", frm.LocName)
        SetText(frm, "txtCalledInBy", "Front desk")
        frm.ToolbarCommand("Save")
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("00002", F.Scalar("SELECT [LocNo] FROM [Dispatch] WHERE [Dispatch] = '" & szDispatch & "'"))
        Assert.Equal("Dispatched", F.Scalar("SELECT [Status] FROM [DispTech] WHERE [Dispatch] = '" & szDispatch & "'"))

        ' The technician arrives: the line's status set to On Site in the schedule grid and saved.
        frm = New ObnoFen.frmDispatchEntry
        frm.SetProperties(F.Props)
        frm.LogonName = "ADMIN"
        frm.LogonDate = Today
        frm.DispatchLoad = szDispatch
        frm.Show()
        Application.DoEvents()
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "fgSchedule")
        Assert.Equal(2, fg.Rows.Count)
        Find(Of TabControl)(frm, "tabDispatchEntry").SelectedTab = Find(Of TabPage)(frm, "tabSchedule")
        EditCell(fg, 1, "Status", "On Site")
        frm.ToolbarCommand("Save")
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("On Site", F.Scalar("SELECT [Status] FROM [DispTech] WHERE [Dispatch] = '" & szDispatch & "'"))
        Assert.NotEqual("", ObjectToString(F.Scalar("SELECT [TimeOn] FROM [DispTech] WHERE [Dispatch] = '" & szDispatch & "'")))

        ' The schedule's list of the customer's calls promised today holds it.
        Dim lst As New ObnoFen.ctlDispatchList
        lst.SetPropertiesObject(F.Props)
        lst.CustNo = "0000002"
        lst.PromiseDateStart = Today
        lst.PromiseDateEnd = Today
        lst.LoadDispatches()
        Assert.Contains(szDispatch, lst.Dispatches().Cast(Of String)())
    End Sub

    <Fact>
    Public Sub TheCustomerWorkSpaceShowsACallersCustomerAndItsCalls()
        Dim host As New Form With {.Size = New Drawing.Size(1000, 700)}
        host.Show()
        Dim ws As New ObnoFen.Qualification
        ws.SetPropertiesObject(F.Props)
        ws.LogonName = "ADMIN"
        ws.LogonDate = Today
        ws.SetParentWindow(host)
        ws.Show()
        Application.DoEvents()
        ws.LoadCustomer("0000002", "00002")
        Application.DoEvents()
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("0000002", ws.CustNo)
        Assert.Equal("00002", ws.LocNo)
        Dim lst As ObnoFen.ctlDispatchList = Find(Of ObnoFen.ctlDispatchList)(ws.Form, "ctlDispatchList")
        Assert.Contains("0000102", lst.Dispatches().Cast(Of String)())
        ws.Close()
        host.Close()
    End Sub

    <Fact>
    Public Sub TheBoardWindowShowsACallAndChangesItsStatus()
        ' A board of the two technicians, set up as the board setup saves it.
        Dim setup As New ObnoFen.DispatchBoardSetup
        setup.SetConnection(F.Conn)
        setup.Name = "MAIN"
        setup.Master = True
        setup.SchedFrom = "08:00 AM"
        setup.SchedTo = "06:00 PM"
        setup.LeftSideTechs.Add(New ObnoFen.DispatchBoardSetup.BoardTech("900", "Carol Office"))
        setup.RightSideTechs.Add(New ObnoFen.DispatchBoardSetup.BoardTech("101", "Bob Smith"))
        setup.RightSideTechs.Add(New ObnoFen.DispatchBoardSetup.BoardTech("102", "Alice Jones"))
        Assert.True(setup.Save(), setup.ErrorMessage)
        Dim loaded As New ObnoFen.DispatchBoardSetup
        loaded.SetConnection(F.Conn)
        Assert.True(loaded.Load("MAIN"), loaded.ErrorMessage)
        Assert.Equal(2, loaded.RightSideTechs.Count)

        ' Opened as a host opens the board (the WinForms board here, where WPF cannot be hosted).
        Dim edb As New ObnoFen.DispatchBoardForm
        edb.SetProperties(F.Props)
        edb.LogonName = "ADMIN"
        edb.LogonDate = #1/16/2024#
        edb.InitializeForm()
        edb.Show()
        Application.DoEvents()
        Dim frm As ObnoFen.frmEDBOriginal = Assert.IsType(Of ObnoFen.frmEDBOriginal)(edb.Form)
        ' The dispatch board view picked (as its tool does): the calls of the day are loaded.
        edb.ToolbarCommand("DISPATCHBOARD")
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))

        Dim board As ObnoFen.DispatchBoards = Find(Of ObnoFen.DispatchBoards)(frm, "objEDB")
        Dim iJob As Integer = -1
        For i As Integer = 0 To board.Jobs.Count - 1
            If board.Jobs.Name(i) = "0000102" Then iJob = i
        Next
        Assert.True(iJob >= 0, "0000102 is not on the board (" & board.Jobs.Count & " calls, " & board.Techs.ListCount & " techs, screen " & CStr(frm.GetType().GetField("m_szSelectedScreen", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)) & ", date " & Find(Of Control)(frm, "CurrentDate").Text & ")")

        ' Picked on the board: shown in the details; its status set to On Site and saved.
        frm.FillFields(iJob)
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("0000102", Find(Of Label)(frm, "DispatchNo").Text)
        Assert.Equal("0000002", Find(Of Label)(frm, "Customer").Text)
        Find(Of ObnoFen.ctlADOFillCombo)(frm, "Status").Value = "On Site"
        frm.ToolbarCommand("SAVE")
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("On Site", F.Scalar("SELECT [Status] FROM [DispTech] WHERE [Dispatch] = '0000102'"))
        frm.Close()
    End Sub

End Class
