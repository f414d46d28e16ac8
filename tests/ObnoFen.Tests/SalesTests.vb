' Opens a separate sample company database for the sales tests and points the program's shared
' statics at it. It then drives a form's own handlers and private fields by reflection, while a
' timer records and answers any message box. SalesCompanyFixture drops and rebuilds the database
' once per test class, and its Conn, Scalar and Dispose all go through the company that
' OpenSampleDatabase left in Sample. SalesUI's Field finds controls, and Invoke and EditCell call
' handlers. Messages must be running before any action that may show a box, or the modal box would
' wait with nobody to answer it.
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' A sample company of its own for the sales, agreement and receivables tests, opened the way the
''' main window opens a company.
''' </summary>
Public Class SalesCompanyFixture
    Implements IDisposable
    ''' <summary>
    ''' Dropped and rebuilt at each fixture start, so anything a test left in it on an earlier run
    ''' is gone before the sample is created again.
    ''' </summary>
    Public Const TestDatabase As String = "obnofen_sales_test"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    Public ReadOnly Props As SolveTia.ESCProperties

    Public Sub New()
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim server As New SolveTia.DatabaseConnection
        server.Open(net.ConnectionString("", True))
        ' The server-level connection is only needed for this drop and is closed before the sample
        ' company is built.
        server.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        server.Close()
        Sample.Server = net.Server
        Sample.DatabaseName = TestDatabase
        Sample.XMLFilename = IO.Path.Combine(ObnoFen.modUtilsBase.EXEPath(), "ZentaVo.xml")
        ' A failure here stops the fixture with the sample's own error text, so every test of the
        ' class fails with that reason instead of running against a half-built company.
        If Not Sample.OpenSampleDatabase() Then Throw New Exception(Sample.ErrorDescription)
        ' The sample's TX code taxes materials at both rates, as its invoice 0001001 was taxed.
        Conn.Execute("UPDATE [TaxCodes] SET [Material1] = -1, [Material2] = -1 WHERE [Code] = 'TX'")
        ' Props is loaded from the company's connection; the card test hands this same object to
        ' both the charge and the form.
        Props = New SolveTia.ESCProperties With {.ConnectionObject = Conn}
        Props.Load()
        ' The program keeps its connection, properties and logon in shared members. These lines
        ' make the code under test see this company as if the main window had opened it, and they
        ' also make this class share state with any other test that touches those statics.
        SolveTia.SQLControllers.SQLControllerBase.Conn = Conn
        SolveTia.ESCBase.ESCBase.Properties = SolveTia.SQLControllers.PropertiesController.Load()
        SolveTia.ESCBase.ESCBase.LocalProperties = New SolveTia.Models.PropertiesLocalUserModel
        SolveTia.ESCBase.ESCBase.LogonName = "ADMIN"
        SolveTia.ESCBase.ESCBase.LogonDate = Today
    End Sub

    ''' <summary>
    ''' Valid only after OpenSampleDatabase has succeeded in the constructor, since it reads the
    ''' company that call set up.
    ''' </summary>
    Public ReadOnly Property Conn As SolveTia.DatabaseConnection
        Get
            Return Sample.Company.ConnectionObject
        End Get
    End Property

    ''' <summary>
    ''' Runs SQL with Values as its parameters on a read-only recordset and returns the first column
    ''' of the first row, or Nothing when there is no row; a COUNT(*) query always yields one row,
    ''' so its result is never Nothing.
    ''' </summary>
    Public Function Scalar(ByVal SQL As String, ByVal ParamArray Values() As Object) As Object
        Dim rs As SolveTia.Recordset = ObnoFen.modParamSQL.ParamOpen(Conn, ADODB.LockTypeEnum.adLockReadOnly, SQL, Values)
        Scalar = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
    End Function

    ''' <summary>
    ''' Only closes the company; the database stays on the server until the next fixture drops it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Sample.Company.CloseDatabase()
    End Sub
End Class

''' <summary>Works a form's own handlers and records the message boxes it shows.</summary>
Public Module SalesUI
    ''' <summary>
    ''' Calls an instance method by name whatever its access level, such as a form's private event
    ''' handler; if no method has that name, GetMethod returns Nothing and the call throws, and an
    ''' overloaded name throws AmbiguousMatchException.
    ''' </summary>
    Public Function Invoke(ByVal Target As Object, ByVal Method As String, ByVal ParamArray Args() As Object) As Object
        Return Target.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Target, Args)
    End Function

    ''' <summary>
    ''' Reads an instance field of any access level, walking from the runtime type up through its
    ''' base types so controls declared on a base form are found too; throws MissingFieldException
    ''' when no type in the chain has Name or _Name.
    ''' </summary>
    Public Function Field(Of T)(ByVal Target As Object, ByVal Name As String) As T
        Dim tp As Type = Target.GetType()
        Do While tp IsNot Nothing
            ' a WithEvents field is kept as _Name behind a property
            Dim f As FieldInfo = If(tp.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public), tp.GetField("_" & Name, BindingFlags.Instance Or BindingFlags.NonPublic))
            If f IsNot Nothing Then Return CType(f.GetValue(Target), T)
            tp = tp.BaseType
        Loop
        Throw New MissingFieldException(Name)
    End Function

    ''' <summary>Types Value into a cell of the form's grid and ends the edit as the grid does.</summary>
    Public Sub EditCell(ByVal Form As Object, ByVal GridName As String, ByVal Row As Integer, ByVal Col As String, ByVal Value As Object)
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Field(Of C1.Win.C1FlexGrid.C1FlexGrid)(Form, GridName)
        fg(Row, Col) = Value
        ' The event args are built through a non-public constructor with the row and the column's
        ' position, e.g. a column at index 3 gives (Row, 3), and passed to the form's
        ' GridName_AfterEdit handler as the grid would pass them after an edit.
        Dim args As Object = Activator.CreateInstance(GetType(C1.Win.C1FlexGrid.RowColEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {Row, fg.Cols(Col).Index}, Nothing)
        Invoke(Form, GridName & "_AfterEdit", fg, args)
    End Sub

    ''' <summary>Answers every message box from now on (Yes/OK) and keeps "title: text"; Dispose ends it.</summary>
    Public Function Messages(ByVal Seen As List(Of String)) As IDisposable
        ' A Windows Forms timer ticks on the UI thread only while messages are pumped, which a
        ' modal box's own loop or Application.DoEvents does, so each box is answered from inside
        ' the call that showed it.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     ' Unhandled-exception dialogs are recorded with the text of
                                     ' all their controls and then closed, so an exception in a
                                     ' handler shows up in Seen instead of stalling the test.
                                     If f.Visible AndAlso TypeOf f Is ThreadExceptionDialog Then
                                         Seen.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                         f.Close()
                                     ElseIf f.Visible AndAlso f.GetType().Name.Contains("MessageBox") Then
                                         ' The box's text is read from a non-public msgbox_text
                                         ' field when its type has one; otherwise only the title
                                         ' is kept.
                                         Dim txt As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                         Seen.Add(f.Text & ": " & If(txt Is Nothing, "", CStr(txt.GetValue(f))))
                                         ' Yes is chosen whenever the box offers a Yes button,
                                         ' else OK, so a Yes/No question goes the confirming way.
                                         f.DialogResult = If(f.Controls.OfType(Of Button)().Any(Function(b) b.DialogResult = DialogResult.Yes), DialogResult.Yes, DialogResult.OK)
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        ' The caller's Using disposes the timer, which stops the answering; the boxes recorded so
        ' far stay in Seen.
        Return tmr
    End Function
End Module

''' <summary>
''' xUnit never runs the tests of one collection in parallel, which keeps them from overwriting each
''' other's shared company statics.
''' </summary>
<Collection("Company statics")>
Public Class SalesTests
    Implements IClassFixture(Of SalesCompanyFixture)
    Private ReadOnly m_Co As SalesCompanyFixture

    Public Sub New(ByVal Fixture As SalesCompanyFixture)
        m_Co = Fixture
    End Sub

    <Fact>
    Public Sub CardChargeIsDeclinedByTheGatewayAndShownWithItsMessage()
        Dim charge As New ObnoFen.MemorizedCreditCardCharge
        charge.SetConnectionObject(m_Co.Conn)
        charge.SetProperties(m_Co.Props)
        charge.TransactionName = "Monthly maintenance"
        charge.Customer = "0000002"
        charge.Location = "00001"
        charge.NameOnCard = "Acme Dental Office"
        charge.CardNumber = "4111111111111111"
        charge.ExpireDate = Today.AddYears(2)
        charge.Amount = 49.95
        charge.PayMethod = "VISA"
        Dim frm As New ObnoFen.frmMemorizedChargeTransactionRun
        frm.SetPropertiesObject(m_Co.Props)
        frm.LogonName = "ADMIN"
        frm.MemorizedTransaction = charge
        frm.Show()
        Dim seen As New List(Of String)
        Using Messages(seen)
            ' The click runs under Messages so the decline box is answered and recorded; DoEvents
            ' lets any queued tick or message finish before the asserts run.
            Field(Of Button)(frm, "btnCharge").PerformClick()
            Application.DoEvents()
        End Using
        ' The charge goes through CreditCardCharge to the merchant service, which declines it; the
        ' form says so and records no payment.
        Assert.Equal(New String() {"Credit Card Declined: The credit card was not charged." & vbCrLf & "This credit card has been declined."}, seen.ToArray)
        Assert.Equal("Declined: This credit card has been declined.", Field(Of Label)(frm, "lblResult").Text)
        Assert.Equal(0, CInt(m_Co.Scalar("SELECT COUNT(*) FROM [RecLed] WHERE [CustNo] = '0000002' AND [PayMethod] = 'VISA'")))
        frm.Close()
    End Sub
End Class
