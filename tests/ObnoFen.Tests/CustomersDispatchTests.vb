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
                                 ' A dialog the action did not end is closed, so the test goes on to its checks.
                                 If frm.Visible Then frm.Close()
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


    ''' <summary>Calls a control's protected On… method (what the user's action raises).</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal Method As String, Optional ByVal e As EventArgs = Nothing)
        c.GetType().GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {If(e Is Nothing, GetType(EventArgs), e.GetType())}, Nothing).Invoke(c, New Object() {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Clicks a tool of a form's toolbar.</summary>
    Private Shared Sub ClickTool(ByVal tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal Key As String)
        tb.GetType().GetMethod("RaiseToolClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, New Object() {tb.Tools(Key)})
    End Sub

    ''' <summary>Leaves an auto-fill box (its text box validated), as tabbing out does.</summary>
    Private Shared Sub LeaveBox(ByVal c As ObnoFen.ctlAutoFillText)
        Raise(c.Controls.Find("tbText", True)(0), "OnValidating", New System.ComponentModel.CancelEventArgs)
    End Sub

    Private Shared Function Field(Of T)(ByVal frm As Object, ByVal Name As String) As T
        Return CType(frm.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(frm), T)
    End Function

#End Region

    <Fact>
    Public Sub C1_ACustomerWithTwoLocationsIsSavedReloadedAndEdited()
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

        ' Edited: the second location's name changed and saved.
        frm = New ObnoFen.frmCustomerEntry
        frm.SetProperties(F.Props)
        frm.CurrentUser = "ADMIN"
        frm.CustomerLoad = szCustNo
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
    Public Sub C1_ACustomerWithoutANameIsRefused()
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
    Public Sub D1_ADispatchIsEnteredAndItsTechniciansStatusChanged()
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

    End Sub

    <Fact>
    Public Sub C4_TheCustomerWorkSpaceShowsACallersCustomerAndItsCalls()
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
    Public Sub D3_TheBoardWindowShowsACallAndChangesItsStatus()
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


    <Fact>
    Public Sub C2_ACustomerIsFoundByItsPhoneNumber()
        ' Seven digits typed: the company's area code is put in front and the number formatted when the box is left.
        Dim search As New ObnoFen.CustSearch
        WhenShown("frmCustSearch", Sub(dlg)
                                       Find(Of Control)(dlg, "cbSearch").Text = "Phone"
                                       Dim tb As TextBox = Find(Of TextBox)(dlg, "tbSearch")
                                       Raise(tb, "OnEnter")
                                       tb.Text = "5550101"
                                       Raise(tb, "OnLeave")
                                       Dim lst As ObnoFen.VirtualDataList.VirtualDataList = Find(Of ObnoFen.VirtualDataList.VirtualDataList)(dlg, "lstCust")
                                       WaitFor(Function() lst.Value("CustNo") = "0000001")
                                       CallOnClick(Find(Of Control)(dlg, "picRel"))
                                   End Sub)
        Assert.True(search.Show(F.Conn, F.Props))
        Assert.Equal("0000001", search.CustomerNumber)
        Assert.Equal("00001", search.LocationNumber)
    End Sub

    <Fact>
    Public Sub C3_ACustomerIsMergedIntoAnotherAsANewLocation()
        Dim objMerge As New ObnoFen.MergeCustomer With {.CurrentUser = "ADMIN"}
        objMerge.SetProperties(F.Props)
        objMerge.SetSourceCustomerLocation("0000003", "00001")
        WhenShown("frmMergeCustomer", Sub(dlg)
                                          Dim tbTarget As ObnoFen.ctlAutoFillText = Find(Of ObnoFen.ctlAutoFillText)(dlg, "tbTargetCustomer")
                                          tbTarget.Value = "0000002"
                                          LeaveBox(tbTarget)
                                          Find(Of ObnoFen.ctlADOFillCombo)(dlg, "cbTargetLocation").Value = "Add New"
                                          Find(Of Button)(dlg, "btnOK").PerformClick()
                                      End Sub)
        objMerge.ShowDialog()
        Assert.Equal({"Merge is complete!"}, Messages)
        Assert.Equal(0, CInt(F.Scalar("SELECT COUNT(*) FROM [Customer] WHERE [CustNo] = '0000003'")))
        Assert.Equal("Garcia, Maria", F.Scalar("SELECT [LocName] FROM [Location] WHERE [CustNo] = '0000002' AND [LocNo] = '00003'"))
    End Sub

    <Fact>
    Public Sub C5_ANoteAddedToACustomersHistoryIsListed()
        Dim frm As New ObnoFen.frmCustomerEntry
        frm.SetProperties(F.Props)
        frm.CurrentUser = "ADMIN"
        frm.CustomerLoad = "0000002"
        frm.Show()
        Application.DoEvents()
        Find(Of TabControl)(frm, "tcCustomer").SelectedTab = Find(Of TabPage)(frm, "tabHistory")
        WhenShown("frmInput", Sub(dlg)
                                  SetText(dlg, "TextUser", "Filter changed, unit checked")
                                  Find(Of Button)(dlg, "CommandSave").PerformClick()
                              End Sub)
        Dim hist As ObnoFen.ctlHistory = Find(Of ObnoFen.ctlHistory)(frm, "ctlHistory")
        Find(Of ToolStrip)(hist, "tsHistory").Items("tsbAdd").PerformClick()
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal(1, CInt(F.Scalar("SELECT COUNT(*) FROM [HistLed] WHERE [CustNo] = '0000002' AND [Desc] = 'Filter changed, unit checked'")))
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(hist, "fgHistory")
        Assert.Contains("Filter changed, unit checked", Enumerable.Range(1, fg.Rows.Count - 1).Select(Function(r) CStr(fg(r, 4))))
        frm.Close()
    End Sub

    <Fact>
    Public Sub C6_HistoryIsTransferredToAnotherLocation()
        Dim objTransfer As New ObnoFen.HistoryTransfer
        objTransfer.SetConnectionObject(F.Conn)
        objTransfer.SetPropertiesObject(F.Props)
        WhenShown("frmHistoryTransfer", Sub(dlg)
                                            Dim tbFrom As ObnoFen.ctlAutoFillText = Find(Of ObnoFen.ctlAutoFillText)(dlg, "txtFromCustNo")
                                            tbFrom.Value = "0000001"
                                            LeaveBox(tbFrom)
                                            Find(Of ObnoFen.ctlAutoFillText)(dlg, "txtToCustNo").Value = "0000002"
                                            SetText(dlg, "txtToLocNo", "2")
                                            Raise(Find(Of TextBox)(dlg, "txtToLocNo"), "OnValidating", New System.ComponentModel.CancelEventArgs)
                                            Find(Of Button)(dlg, "cmdTransfer").PerformClick()
                                        End Sub)
        objTransfer.ShowDialog()
        Assert.Equal({"History records were transferred from customer 0000001 to 0000002"}, Messages)
        Assert.Equal("00002", F.Scalar("SELECT [LocNo] FROM [History] WHERE [Invoice] = '0001001' AND [CustNo] = '0000002'"))
        Assert.Equal(0, CInt(F.Scalar("SELECT COUNT(*) FROM [HistLed] WHERE [CustNo] = '0000001'")))
    End Sub

    <Fact>
    Public Sub D2_TheScheduleListsTheCustomersCalls()
        Dim objSchedule As New ObnoFen.DispatchScheduleForm With {.LogonName = "ADMIN", .LogonDate = #1/16/2024#, .InitialCustomer = "0000002"}
        objSchedule.SetPropertiesObject(F.Props)
        objSchedule.ShowForm(False, False)
        Application.DoEvents()
        Dim frm As Form = Application.OpenForms.Cast(Of Form)().First(Function(x) x.GetType().Name = "frmDispatchSchedule")
        Find(Of ComboBox)(frm, "cbStatus").Text = "All Dispatches"
        ClickTool(Field(Of Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)(frm, "_tb"), "Display")
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Dim lst As ObnoFen.ctlDispatchList = Find(Of ObnoFen.ctlDispatchList)(frm, "ctlDispatchList")
        Assert.Contains("0000102", lst.Dispatches().Cast(Of String)())
        Assert.DoesNotContain("0000101", lst.Dispatches().Cast(Of String)())
        frm.Close()
    End Sub

    <Fact>
    Public Sub D4_ATechniciansCallIsCompleted()
        ' A call of its own: a copy of the sample's open call 0000102 (tech 102) as 0000199.
        For Each szTable As String In {"Dispatch", "DispTech"}
            F.Conn.Execute("CREATE TEMPORARY TABLE [tmp" & szTable & "] AS SELECT * FROM [" & szTable & "] WHERE [Dispatch] = '0000102'")
            F.Conn.Execute("UPDATE [tmp" & szTable & "] SET [Dispatch] = '0000199'")
            F.Conn.Execute("INSERT INTO [" & szTable & "] SELECT * FROM [tmp" & szTable & "]")
            F.Conn.Execute("DROP TEMPORARY TABLE [tmp" & szTable & "]")
        Next
        Dim objUpdate As New ObnoFen.DispatchUpdate With {.Dispatcher = "ADMIN", .UserName = "ADMIN", .LogonDate = #1/16/2024#}
        objUpdate.SetConnection(F.Conn)
        objUpdate.SetPropertiesObject(F.Props)
        Dim szLine As String = objUpdate.SaveChanges("0000199", "102", 1, "Dispatched", False, "102", "Complete", 60, False, "01/16/2024")
        Assert.True(szLine <> "", objUpdate.ErrorDescription)
        Assert.Equal("Complete", F.Scalar("SELECT [Status] FROM [DispTech] WHERE [Dispatch] = '0000199'"))
        Assert.Equal("Y", F.Scalar("SELECT [Complete] FROM [DispTech] WHERE [Dispatch] = '0000199'"))
    End Sub

    <Fact>
    Public Sub D5_ATechniciansMessageIsShownAndMarkedRead()
        Call New ObnoFen.MobileMessage().IncomingMobileMsg(F.Conn, "101", ObnoFen.MobileMessage.eMsgType.eMsgTypeText, "Running late, 20 minutes")
        Dim objView As New ObnoFen.EDBViewMsg
        objView.SetConnectionObject(F.Conn)
        Dim szShown As String = ""
        WhenShown("frmEDBViewMsg", Sub(dlg)
                                       szShown = Find(Of TextBox)(dlg, "txtMsg").Text
                                       Find(Of Button)(dlg, "cmdOK").PerformClick()
                                   End Sub)
        objView.ShowDialog()
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("Running late, 20 minutes", szShown)
        Assert.Equal(-1, CInt(F.Scalar("SELECT [MsgRead] FROM [MobMsgQue] WHERE [Msg] = 'Running late, 20 minutes'")))
    End Sub


    <Fact>
    Public Sub C7_EquipmentIsAddedToACustomersLocation()
        ' Opened as the main window opens it: the customer picked, then the location chosen.
        Dim frm As New ObnoFen.frmEquipmentEntry
        frm.SetProperties(F.Props)
        frm.SetDefaultCustomer("0000002")
        frm.Show()
        Application.DoEvents()
        Find(Of ObnoFen.ctlADOFillCombo)(frm, "cbLocation").Value = "00002"
        WhenShown("EquipAdd", Sub(dlg)
                                  Find(Of Control)(dlg, "cbMfg").Text = "Carrier"
                                  SetText(dlg, "txtModel", "58STA")
                                  SetText(dlg, "txtSerialNo", "SN-4411")
                                  Find(Of Button)(dlg, "cmdOK").PerformClick()
                              End Sub)
        ClickTool(Field(Of Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)(frm, "_tb"), "Add New")
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal("58STA", F.Scalar("SELECT [Model] FROM [Equip] WHERE [CustNo] = '0000002' AND [LocNo] = '00002' AND [Serial] = 'SN-4411'"))
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "fgEquipment")
        Assert.Equal("SN-4411", CStr(fg(fg.Rows.Count - 1, 5)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub C8_ADocumentAttachedToACustomerIsSavedWithIt()
        Dim szFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "obnofen_customers_contract.txt")
        IO.File.WriteAllText(szFile, "Service contract")
        Dim frm As New ObnoFen.frmCustomerEntry
        frm.SetProperties(F.Props)
        frm.CurrentUser = "ADMIN"
        frm.CustomerLoad = "0000001"
        frm.Show()
        Application.DoEvents()
        WhenShown("frmAddAttachedDocument", Sub(dlg)
                                                SetText(dlg, "txtName", "Service contract")
                                                Find(Of Button)(dlg, "cmdOK").PerformClick()
                                            End Sub)
        ' On the documents tab, the file dropped on the list.
        Dim docs As ObnoFen.ctlAttachedDocuments = Find(Of ObnoFen.ctlAttachedDocuments)(frm, "ctlDocs")
        Find(Of TabControl)(frm, "tcCustomer").SelectedTab = CType(docs.Parent, TabPage)
        Application.DoEvents()
        docs.AddAttachedDoc(szFile, False, "")
        frm.ToolbarCommand("Save")
        frm.Close()
        Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
        Assert.Equal(".txt", F.Scalar("SELECT [Extension] FROM [DocAttach] WHERE [CustNo] = '0000001' AND [Name] = 'Service contract'"))
    End Sub

End Class
