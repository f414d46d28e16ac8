' Checks that payroll codes written through the SolveTia controllers are read back by ObnoFen's
' combo fills and ledger posting, and that a posted check reaches SolveTia's W-2 totals.
' NumberingFixture builds a fresh sample company once for the class, points the static SolveTia
' controller connection at it, and closes the company when the class finishes. The test takes the
' same connection from the fixture. It creates three pay items, checks which fill lists include
' them, posts a balanced payroll check that uses two of them, and reads the yearly figures for
' employee 101.
Imports SolveTia.Models
Imports Xunit

''' <summary>A sample company of its own for the codes both parts store and read.</summary>
Public Class NumberingFixture
    Implements IDisposable
    ''' <summary>
    ''' Dropped and rebuilt each time the fixture is built, so the test never sees rows left by an
    ''' earlier run.
    ''' </summary>
    Public Const TestDatabase As String = "obnofen_consistency_test"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase

    Public Sub New()
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim conn As New SolveTia.DatabaseConnection
        conn.Open(net.ConnectionString("", True))
        conn.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        conn.Close()
        Sample.Server = net.Server
        Sample.DatabaseName = TestDatabase
        Sample.XMLFilename = IO.Path.Combine(ObnoFen.modUtilsBase.EXEPath(), "ZentaVo.xml")
        ' A False return means the sample was not built; its ErrorDescription is thrown so the
        ' fixture fails before any test runs.
        If Not Sample.OpenSampleDatabase() Then Throw New Exception(Sample.ErrorDescription)
        ' The static is process-wide, so the fixture constructed last decides which company the
        ' SolveTia controllers use.
        SolveTia.SQLControllers.SQLControllerBase.Conn = Sample.Company.ConnectionObject
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sample.Company.CloseDatabase()
    End Sub
End Class

Public Class NumberingTests
    Implements IClassFixture(Of NumberingFixture)
    Private ReadOnly m_Conn As SolveTia.DatabaseConnection

    Public Sub New(ByVal Fixture As NumberingFixture)
        m_Conn = Fixture.Sample.Company.ConnectionObject
    End Sub

    ''' <summary>
    ''' Pay items set up through SolveTia are listed by the desktop program by their stored item and pay
    ''' types, and a payroll check the desktop program posts reaches SolveTia's W-2 figures through the
    ''' payroll ledger view by its source and the item's reporting type.
    ''' </summary>
    <Fact>
    Public Sub PayrollCodesSavedByOnePartAreReadByTheOther()
        Dim je As New ObnoFen.JournalEntry
        je.SetConnection(m_Conn)
        Dim account As String = je.IDFromAccount("100000")
        Dim hourly As New PayrollEarningModel With {.PayItemName = "Hourly", .PayItemType = PayrollEarningModel.PRItemType.Wage, .PayType = PayrollEarningModel.PRPayType.Hourly, .PayTypeSub = PayrollEarningModel.PRPayTypeSub.Regular, .AccountID = account, .Active = True}
        Dim flat As New PayrollEarningModel With {.PayItemName = "Car allowance", .PayItemType = PayrollEarningModel.PRItemType.Wage, .PayType = PayrollEarningModel.PRPayType.FlatAmount, .PayTypeSub = PayrollEarningModel.PRPayTypeSub.Regular, .AccountID = account, .Active = True}
        Dim k401 As New PayrollEarningModel With {.PayItemName = "401k", .PayItemType = PayrollEarningModel.PRItemType.Deduction, .ReportingType = PayrollEarningModel.PRReportingType.d401k, .AccountID = account, .Active = True}
        ' The later assertions read PayItemID from these same model objects after Add, so the IDs
        ' they check come from this step.
        For Each item In {hourly, flat, k401}
            SolveTia.SQLControllers.PayrollEarningController.Add(item)
        Next

        ' Time entries take wage items that are not paid as flat amounts; deductions list apart.
        Dim combo As New ObnoFen.ctlADOFillCombo
        combo.SetConnection(m_Conn)
        combo.FillNameValue(ObnoFen.ctlADOFillCombo.FillTypeEnum.WageItemsForEmployeeTS)
        Assert.True(combo.ValueExists(hourly.PayItemID))
        Assert.False(combo.ValueExists(flat.PayItemID))
        combo.FillNameValue(ObnoFen.ctlADOFillCombo.FillTypeEnum.AddDedItem)
        Assert.True(combo.ValueExists(k401.PayItemID))
        Assert.False(combo.ValueExists(hourly.PayItemID))

        je.HeaderTransDate = #3/15/2024#
        je.AddTransaction()
        je.HeaderTransDesc = "Payroll check"
        je.Source = ObnoFen.ILedger.GLSourceEnum.eSourcePayroll
        je.HeaderCheckTieType = ObnoFen.IJournalEntry.CheckTieTypeEnum.eCheckEmployee
        je.HeaderCheckTieEmpNo = "101"
        ' The lines balance: 1000 on the hourly item, -50 on the 401k item and -950 with no pay
        ' item, and 1000 - 50 - 950 = 0.
        je.AddJournalLine("", account, 1000, "", "", "", ObnoFen.IJournalEntry.CostTypeEnum.eTypeLabor, "", 40, ObnoFen.IJournalEntry.ClearedEnum.eClearedOpen, "", PayItemID:=hourly.PayItemID)
        je.AddJournalLine("", account, -50, "", "", "", ObnoFen.IJournalEntry.CostTypeEnum.eTypeNone, "", 0, ObnoFen.IJournalEntry.ClearedEnum.eClearedOpen, "", PayItemID:=k401.PayItemID)
        je.AddJournalLine("", account, -950, "", "", "", ObnoFen.IJournalEntry.CostTypeEnum.eTypeNone, "", 0, ObnoFen.IJournalEntry.ClearedEnum.eClearedOpen, "")
        Assert.True(je.UpdateTransaction(), je.ErrorDescription)

        Dim w2 = SolveTia.SQLControllers.PayrollForm.Load("101", #1/1/2024#, #12/31/2024#)
        ' The deduction was posted as -50, yet both the 401k figure and the total deductions read
        ' back as positive 50.
        Assert.Equal(50D, w2.d401k)
        Assert.Equal(50D, w2.Deductions)
    End Sub
End Class
