Imports System.Windows.Forms
Imports Xunit

''' <summary>A sample company of its own for the tests of the outside components as 003 uses them.</summary>
Public Class OutsideComponentsFixture
    Implements IDisposable
    Public Const TestDatabase As String = "obnofen_stubtests_test"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    Public ReadOnly Props As SolveTia.ESCProperties

    Public Sub New()
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim server As New SolveTia.DatabaseConnection
        server.Open(net.ConnectionString("", True))
        server.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        server.Close()
        Sample.Server = net.Server
        Sample.DatabaseName = TestDatabase
        Sample.XMLFilename = IO.Path.Combine(ObnoFen.modUtilsBase.EXEPath(), "ZentaVo.xml")
        If Not Sample.OpenSampleDatabase() Then Throw New Exception(Sample.ErrorDescription)
        Props = New SolveTia.ESCProperties With {.ConnectionObject = Conn}
        Props.Load()
        SolveTia.SQLControllers.SQLControllerBase.Conn = Conn
        SolveTia.ESCBase.ESCBase.Properties = SolveTia.SQLControllers.PropertiesController.Load()
        SolveTia.ESCBase.ESCBase.LocalProperties = New SolveTia.Models.PropertiesLocalUserModel
        SolveTia.ESCBase.ESCBase.LogonName = "ADMIN"
        SolveTia.ESCBase.ESCBase.LogonDate = Today
    End Sub

    Public ReadOnly Property Conn As SolveTia.DatabaseConnection
        Get
            Return Sample.Company.ConnectionObject
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Sample.Company.CloseDatabase()
    End Sub
End Class

''' <summary>
''' The outside components' stand-ins (toolbars, grid, zip, Excel, spell checker, word processor) and
''' the conversion window's logic, each as 003's own classes use them.
''' </summary>
<Collection("Company statics")>
Public Class OutsideComponentsTests
    Implements IClassFixture(Of OutsideComponentsFixture)
    Private ReadOnly m_Co As OutsideComponentsFixture

    Public Sub New(ByVal Fixture As OutsideComponentsFixture)
        m_Co = Fixture
    End Sub

    ''' <summary>The toolbar or menu item that shows Caption, anywhere on the form.</summary>
    Private Shared Function Tool(ByVal Parent As Control, ByVal Caption As String) As ToolStripItem
        Dim Find As Func(Of ToolStripItemCollection, ToolStripItem) =
            Function(items) items.Cast(Of ToolStripItem)().Select(Function(i) If(i.Text = Caption, i, If(TypeOf i Is ToolStripDropDownItem, Find(CType(i, ToolStripDropDownItem).DropDownItems), Nothing))).FirstOrDefault(Function(i) i IsNot Nothing)
        For Each c As Control In Parent.Controls
            Dim found As ToolStripItem = If(TypeOf c Is ToolStrip, Find(CType(c, ToolStrip).Items), Tool(c, Caption))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub InsertToolOfTheNotesToolbarPutsItsFillCodeInTheNotes()
        Dim exp As New ObnoFen.ServAgrInvExp With {.Notes = ""}
        Dim shownTools As New List(Of String)
        WhenShown("frmServAgrInvExp", Sub(f)
                                          Dim insert As ToolStripDropDownItem = CType(Tool(f, "Insert"), ToolStripDropDownItem)
                                          shownTools.AddRange(insert.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
                                          Assert.True(insert.Owner.Visible)
                                          Tool(f, "Location Address").PerformClick()
                                          Click(f, "cmdExit")
                                      End Sub)
        exp.ShowForm()
        Assert.Equal({"Agreement Number", "Location Address", "Period Beginning", "Period Ending"}, shownTools)
        Assert.Equal("[LOCATION]", exp.Notes)
        exp.Dispose()
    End Sub

    <Fact>
    Public Sub CommissionRangeEditedInTheGridMovesTheNextRangeAndIsSaved()
        Dim frm As ObnoFen.frmEmployeeCommissionCode = Shown(New ObnoFen.frmEmployeeCommissionCode)
        frm.SetProperties(m_Co.Props)
        frm.AddNew()
        Ctl(Of TextBox)(frm, "tbName").Text = "Tiered"
        ' The user types 5000 into Range 1's upper bound.
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Field(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "fg")
        fg.Focus()
        fg.Row = 1
        fg.Col = fg.Cols("RangeHigh").Index
        Dim view As DataGridView = fg.Controls.OfType(Of DataGridView)().Single()
        Assert.True(view.BeginEdit(True))
        view.EditingControl.Text = "5000"
        Assert.True(fg.FinishEditing())
        Assert.Equal(5001, CInt(fg(2, "RangeLow")))
        Click(frm, "cmdOK")
        Assert.Equal(DialogResult.OK, frm.DialogResult)

        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT ItemID FROM EmpCommCodes WHERE Name = 'Tiered'", m_Co.Conn)
        Dim id As String = CStr(rs.Fields("ItemID").Value)
        rs.Close()
        Dim again As New ObnoFen.frmEmployeeCommissionCode
        again.SetProperties(m_Co.Props)
        Assert.True(again.Modify(id))
        fg = Field(Of C1.Win.C1FlexGrid.C1FlexGrid)(again, "fg")
        Assert.Equal({0, 5000, 5001, 0}, {CInt(fg(1, "RangeLow")), CInt(fg(1, "RangeHigh")), CInt(fg(2, "RangeLow")), CInt(fg(2, "RangeHigh"))})
        again.Dispose()
    End Sub

    <Fact>
    Public Sub AttachedDocumentIsKeptAsAZipThatUnzipLists()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "service-notes.txt")
        IO.File.WriteAllText(file, "Filter changed, coil cleaned.")
        Dim docs As New ObnoFen.AttachedDocuments With {.ConnectionObject = m_Co.Conn, .PropertiesObject = m_Co.Props, .User = "ADMIN",
            .Source = ObnoFen.AttachedDocuments.AttachedSource.Customer, .CustNo = "0000001"}
        docs.AttachNewDocument("Service notes", "ADMIN", file, ".txt", "")
        docs.Dispose()

        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT Document, Compressed FROM DocAttach WHERE CustNo = '0000001' AND Name = 'Service notes'", m_Co.Conn)
        Assert.True(CBool(rs.Fields("Compressed").Value))
        Dim zip As String = IO.Path.Combine(IO.Path.GetTempPath(), "service-notes.zip")
        IO.File.WriteAllBytes(zip, CType(rs.Fields("Document").Value, Byte()))
        rs.Close()
        Dim unzip As Process = Process.Start(New ProcessStartInfo("unzip", "-l " & zip) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim listing As String = unzip.StandardOutput.ReadToEnd()
        unzip.WaitForExit()
        Assert.Equal(0, unzip.ExitCode)
        Assert.Contains("service-notes.txt", listing)
    End Sub

    <Fact>
    Public Sub ReportPreviewExportsToAnExcelBook()
        Dim rpt As New ObnoFen.ReportRecAging
        rpt.SetProperties(m_Co.Props)
        rpt.LogonName = "ADMIN"
        rpt.LogonDate = Today
        rpt.AgingType = ObnoFen.ReportRecAging.eAgingReportType.eAgingReportNormal
        WhenShown("ReportInterfaceForm", Sub(f) Click(f, "btnPreview"))
        rpt.ShowForm()
        Dim preview As Form = Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Name = "frmC1ReportPreviewNew")

        ' The save dialog is answered with a file of the test's own.
        Dim book As String = IO.Path.Combine(IO.Path.GetTempPath(), "aging-export.xls")
        IO.File.Delete(book)
        WhenShown("", Sub(f)
                          Dim names As ComboBox = f.Controls.OfType(Of ComboBox)().Single(Function(c) c.Text.EndsWith(".XLS"))
                          names.Text = book
                          f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick()
                      End Sub)
        Tool(preview, "Export to Excel").PerformClick()
        preview.Close()

        Using fs As IO.FileStream = IO.File.OpenRead(book)
            Dim sheet As NPOI.SS.UserModel.ISheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
            Dim cells As List(Of String) = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(r) sheet.GetRow(r)).Where(Function(r) r IsNot Nothing).SelectMany(Function(r) r.Cells.Select(Function(c) c.ToString())).ToList()
            Assert.Contains(cells, Function(c) c.Contains("Johnson"))
            Assert.Contains(cells, Function(c) c.Contains("0001001"))
        End Using
    End Sub

    <Fact>
    Public Sub ConversionRunAsTheConvertWindowRunsItReportsSuccess()
        Dim conv As New ObnoFen.ConvertDatabase
        conv.SetConnection(m_Co.Conn)
        conv.SetVersion(New ObnoFen.SetupWizard().Version)
        ' What frmConvert.Initialize and ConvertAsync do: listen to IConvert's events and run Convert.
        Dim events As New List(Of String)
        Dim c As SolveTia.Interfaces.IConvert = conv
        AddHandler c.SetMeterLabelEvent, Sub(label) events.Add(label)
        AddHandler c.ErrorResultsEvent, Sub(results) events.Add("Error: " & results)
        AddHandler c.SuccessEvent, Sub() events.Add("Success")
        Dim worker As New Threading.Thread(Sub() c.Convert())
        worker.Start()
        Assert.True(worker.Join(TimeSpan.FromMinutes(5)))
        Assert.Equal("Success", events.Last())
        Assert.DoesNotContain(events, Function(e) e.StartsWith("Error: "))
    End Sub
    <Fact>
    Public Sub MisspeltWordInTheScheduleNotesIsChangedByTheSpellCheckTool()
        Dim fill As New ObnoFen.ServAgrInvFill With {.Notes = "Filters changed and coil cleand.", .Periods = 4, .BeginInvoicing = New Date(2027, 3, 1).ToShortDateString()}
        fill.SetProperties(m_Co.Props)
        Dim messages As New List(Of String)
        Dim answer As Timer = AnswerMessages(messages)
        WhenShown("frmServAgrInvFill", Sub(f)
                                           ' The spell dialog asks about "cleand"; the user picks "cleaned" and changes it.
                                           WhenShown("", Sub(d)
                                                             Dim suggestions As ListBox = d.Controls.OfType(Of ListBox)().Single()
                                                             suggestions.SelectedItem = "cleaned"
                                                             d.Controls.OfType(Of Button)().Single(Function(b) b.Text = "&Change").PerformClick()
                                                         End Sub)
                                           Tool(f, "Spell Check").PerformClick()
                                           Click(f, "cmdOK")
                                       End Sub)
        Assert.True(fill.ShowForm())
        answer.Stop()
        Assert.Equal({"Spelling: The spelling check is complete."}, messages)
        Assert.Equal("Filters changed and coil cleaned.", fill.Notes)
        Assert.Equal(New Date(2027, 3, 1).ToShortDateString(), fill.BeginInvoicing)
        fill.Dispose()
    End Sub

    <Fact>
    Public Sub DocumentWithABoldWordIsSavedAsRTFAndLoadedBack()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "obnofen-stubtests-report.rtf")
        Dim host As New Form
        Dim wp As New ObnoFen.ctlWordProcessor With {.Dock = DockStyle.Fill}
        host.Controls.Add(wp)
        Shown(host)
        Dim tx As TXTextControl.TextControl = Ctl(Of TXTextControl.TextControl)(wp, "txWrite")
        tx.Text = "Compressor replaced under warranty."
        tx.Selection.Start = 0
        tx.Selection.Length = 10
        Tool(wp, "Bold").PerformClick()
        Assert.True(wp.SaveDocument(file), wp.ErrorDescription)
        Assert.StartsWith("{\rtf1", IO.File.ReadAllText(file))

        Dim again As New ObnoFen.ctlWordProcessor With {.Dock = DockStyle.Fill}
        host.Controls.Add(again)
        Assert.True(again.LoadDocument(file), again.ErrorDescription)
        tx = Ctl(Of TXTextControl.TextControl)(again, "txWrite")
        Assert.Equal("Compressor replaced under warranty.", tx.Text.TrimEnd())
        tx.Selection.Start = 0
        tx.Selection.Length = 10
        Assert.True(tx.Selection.Bold)
        tx.Selection.Start = 12
        tx.Selection.Length = 8
        Assert.False(tx.Selection.Bold)
        host.Dispose()
    End Sub
End Class
