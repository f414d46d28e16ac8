Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The sample company opened in the main window, as the start opens it; the sales, agreement,
''' receivables, purchasing and inventory jobs are run from its commands.
''' </summary>
Public Class JobsCompanyFixture
    Implements IDisposable
    Public Const TestDatabase As String = "obnofen_jobs_test"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    Public ReadOnly MDI As New ObnoFen.frmMDI
    ''' <summary>Exceptions of the windows' handlers (the program has no handler of its own for them).</summary>
    Public ReadOnly Faults As New List(Of String)
    ''' <summary>The message boxes shown (each answered Yes/OK) since the last command.</summary>
    Public ReadOnly Seen As New List(Of String)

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
        Conn.Execute("UPDATE [Inven] SET [Type] = 'I', [PartType] = 'Stock', [SalesType] = 'Material' WHERE [Part] IN ('FLTR-1625', 'CAP-355', 'TSTAT-P')")
        AddHandler Application.ThreadException, Sub(o, e) Faults.Add(e.Exception.ToString())
        SalesUI.Messages(Seen)
        MDI.SetCompany(Sample.Company)
        MDI.Show()
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Conn As SolveTia.DatabaseConnection
        Get
            Return Sample.Company.ConnectionObject
        End Get
    End Property

    Public Function Scalar(ByVal SQL As String, ByVal ParamArray Values() As Object) As Object
        Dim rs As SolveTia.Recordset = ObnoFen.modParamSQL.ParamOpen(Conn, ADODB.LockTypeEnum.adLockReadOnly, SQL, Values)
        Scalar = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
    End Function

    ''' <summary>Runs a command of the main window, answering its message boxes; returns what they said.</summary>
    Public Function Run(ByVal ID As String) As List(Of String)
        Faults.Clear()
        Seen.Clear()
        Assert.True(MDI.RunCommand(ID))
        Application.DoEvents()
        Assert.Equal("", String.Join(vbLf, Faults))
        ' The dashboard's panels say they can't reach the vendor's service.
        Return Seen.Where(Function(m) Not m.StartsWith("Dashboard panel error")).ToList()
    End Function

    ''' <summary>The window of the job, once a command has shown it.</summary>
    Public Function Window(Of T As Form)() As T
        Dim hosted = MDI.MdiChildren.SelectMany(Function(h) h.Controls.Cast(Of Control)()).SelectMany(Function(a) a.Controls.OfType(Of T)())
        Return Application.OpenForms.OfType(Of T)().Concat(hosted).Last()
    End Function

    ''' <summary>Picks the customer of that last name in the customer search once a command shows it.</summary>
    Public Shared Sub WhenCustomerSearched(ByVal LastName As String, ByVal CustNo As String)
        WhenShown("frmCustSearch", Sub(dlg)
                                       dlg.Controls.Find("tbLastName", True)(0).Text = LastName
                                       Dim lst As ObnoFen.VirtualDataList.VirtualDataList = dlg.Controls.Find("lstCust", True)(0)
                                       Dim tEnd As Date = Now.AddSeconds(10)
                                       Do Until lst.Value("CustNo") = CustNo OrElse Now > tEnd
                                           Application.DoEvents()
                                           Threading.Thread.Sleep(20)
                                       Loop
                                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg.Controls.Find("picRel", True)(0), New Object() {EventArgs.Empty})
                                   End Sub)
    End Sub

    ''' <summary>Calls a handler that the form's class T declares.</summary>
    Public Shared Function Handler(Of T)(ByVal Target As Object, ByVal Method As String, ByVal ParamArray Args() As Object) As Object
        Return GetType(T).GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(Target, Args)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        MDI.Close()
    End Sub
End Class

<Collection("Company statics")>
Public Class JobsTests
    Implements IClassFixture(Of JobsCompanyFixture)
    Private ReadOnly m_Co As JobsCompanyFixture

    Public Sub New(ByVal Fixture As JobsCompanyFixture)
        m_Co = Fixture
    End Sub

    ''' <summary>
    ''' G1, G2, G3: the sample invoice paid by check in Receive Payments, the check deposited, then
    ''' cancelled, which opens the invoice again.
    ''' </summary>
    <Fact>
    Public Sub PaymentReceivedDepositedAndCancelled()
        m_Co.Run("G1")
        Dim pay As ObnoFen.frmReceivablesPayments = m_Co.Window(Of ObnoFen.frmReceivablesPaymentsInh)()
        JobsCompanyFixture.Handler(Of ObnoFen.frmReceivablesPayments)(pay, "tbCustomer_LoadCustomer", "0000001", "")
        Field(Of ObnoFen.ctlADOFillCombo)(pay, "cbPayMethod").Value = "CHECK"
        Field(Of TextBox)(pay, "txtCheck").Text = "2002"
        Field(Of ObnoFen.ctlFloatingText)(pay, "txtAmount").Value = 191.21
        JobsCompanyFixture.Handler(Of ObnoFen.frmReceivablesPayments)(pay, "txtAmount_Validated", pay, EventArgs.Empty)
        Assert.True(pay.ToolbarCommand("Save"))
        Assert.Equal(191.21, CDbl(m_Co.Scalar("SELECT [Paid] FROM [Receivab] WHERE [Invoice] = '0001001'")), 2)
        pay.Close()

        WhenShown("frmReceivablesDeposit", Sub(f)
                                                Field(Of CheckBox)(f, "chkPrint").Checked = False
                                                Field(Of TextBox)(f, "txtDeposit").Text = "D100"
                                                Field(Of Button)(f, "btnDeposit").PerformClick()
                                            End Sub)
        Assert.Empty(m_Co.Run("G2"))
        Assert.Equal("D100", m_Co.Scalar("SELECT [DepNo] FROM [RecLed] WHERE [Invoice] = '0001001' AND [CkNo] = '2002'"))

        JobsCompanyFixture.WhenCustomerSearched("Johnson", "0000001")
        WhenShown("frmReceivableCancel", Sub(f)
                                             Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Field(Of Object)(f, "gridCheck")
                                             grid.Row = 1
                                             Field(Of Button)(f, "cmdCancelCheck").PerformClick()
                                             Field(Of Button)(f, "cmdExit").PerformClick()
                                         End Sub)
        Assert.Equal({"Warning: Cancel Check 2002 on " & Today.ToShortDateString & vbCrLf & "Are you Sure?"}, m_Co.Run("G3"))
        Assert.Equal(0.0, CDbl(m_Co.Scalar("SELECT [Paid] FROM [Receivab] WHERE [Invoice] = '0001001'")), 2)
    End Sub
End Class
