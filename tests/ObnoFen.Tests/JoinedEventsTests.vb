' Runs three form rules against a newly built sample company, working each form through its own
' controls so that its event handlers fire. The fixture drops and recreates the test database,
' opens it and fills the SolveTia statics once for the whole class. Each test instance then starts
' a 50 ms timer that reads and answers any visible message box into Seen. Its Dispose stops that
' timer and disposes every open form.
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' A sample company of its own for the tests of the joined events, opened the way the main window
''' opens a company (the SolveTia statics set, logged on as ADMIN).
''' </summary>
Public Class JoinedEventsCompanyFixture
    Implements IDisposable
    Public Const TestDatabase As String = "obnofen_integration_test"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    Public ReadOnly Props As SolveTia.ESCProperties

    Public Sub New()
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim server As New SolveTia.DatabaseConnection
        server.Open(net.ConnectionString("", True))
        ' Dropping the database first means each run starts from a newly built sample, not from
        ' data left by an earlier run.
        server.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        server.Close()
        Sample.Server = net.Server
        Sample.DatabaseName = TestDatabase
        Sample.XMLFilename = IO.Path.Combine(ObnoFen.modUtilsBase.EXEPath(), "ZentaVo.xml")
        ' OpenSampleDatabase reports failure by returning False, so the builder's own error text
        ' is raised here and the whole class fails at once.
        If Not Sample.OpenSampleDatabase() Then Throw New Exception(Sample.ErrorDescription)
        Props = New SolveTia.ESCProperties With {.ConnectionObject = Conn}
        Props.Load()
        ' The static connection is set before PropertiesController.Load, which is called without a
        ' connection of its own.
        SolveTia.SQLControllers.SQLControllerBase.Conn = Conn
        SolveTia.ESCBase.ESCBase.Properties = SolveTia.SQLControllers.PropertiesController.Load()
        SolveTia.ESCBase.ESCBase.LocalProperties = New SolveTia.Models.PropertiesLocalUserModel
        SolveTia.ESCBase.ESCBase.LogonName = "ADMIN"
        SolveTia.ESCBase.ESCBase.LogonDate = Today
    End Sub

    ''' <summary>
    ''' Comes from the sample builder's company, so it exists only after OpenSampleDatabase has
    ''' succeeded.
    ''' </summary>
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
''' Rules that rest on events the forms' handlers were joined to (shared/gaps/events.md): each is
''' driven through the form's own controls, as a person's typing and leaving a field raises them.
''' </summary>
Public Class JoinedEventsTests
    Implements IClassFixture(Of JoinedEventsCompanyFixture), IDisposable
    Private ReadOnly F As JoinedEventsCompanyFixture
    ''' <summary>
    ''' Collects the text of each message box answered during the current test, in the order the
    ''' boxes appeared.
    ''' </summary>
    Private ReadOnly Seen As New List(Of String)
    Private ReadOnly Answer As Timer
    ''' <summary>The answer the message boxes get (Yes where the code asks).</summary>
    Private m_Reply As DialogResult = DialogResult.OK

    Public Sub New(ByVal Fixture As JoinedEventsCompanyFixture)
        F = Fixture
        Answer = New Timer With {.Interval = 50}
        ' A Windows Forms timer ticks on the UI thread whenever messages are pumped, including
        ' inside a message box's own modal loop, so it can answer a box that is blocking the test.
        ' The private msgbox_text field is read where the box type has one; otherwise the box
        ' title is kept.
        AddHandler Answer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim text As Reflection.FieldInfo = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                        Seen.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
                                        ' Setting DialogResult on a modally shown form closes it
                                        ' and hands this reply back to the code that asked.
                                        box.DialogResult = m_Reply
                                    Next
                                End Sub
        Answer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Stop()
        Answer.Dispose()
        ' ToList takes a copy because disposing a form removes it from OpenForms while the loop is
        ' running.
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
    End Sub

    ''' <summary>Opens customer 0000003 in its entry form the way the customer command does.</summary>
    Private Function OpenCustomer() As ObnoFen.frmCustomerEntry
        Dim frm As New ObnoFen.frmCustomerEntry
        frm.SetProperties(F.Props)
        frm.CurrentUser = "ADMIN"
        frm.CustomerLoad = "0000003"
        frm.Show()
        ' DoEvents lets the form's Load and Shown handlers run before the test touches its
        ' controls.
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub CustomerClosedAsksToSaveOnlyWhenChanged()
        ' The phone in the company's format, so leaving its field changes nothing.
        ObnoFen.modParamSQL.ParamExecute(F.Conn, "UPDATE [Customer] SET [Phone1] = ? WHERE [CustNo] = ?", "555-555-0103", "0000003")
        Dim frm As ObnoFen.frmCustomerEntry = OpenCustomer()
        ' Nothing was edited, so closing must raise no prompt and Seen stays empty.
        frm.Close()
        Assert.Empty(Seen)

        frm = OpenCustomer()
        Assert.Equal("Garcia", frm.tbLastName.Text)
        frm.tbLastName.Text = "Garcia-Lopez"
        ' Yes answers the save prompt, so the changed last name is written before the form closes
        ' and is disposed.
        m_Reply = DialogResult.Yes
        frm.Close()
        Assert.Equal({"Save the changes to this customer?"}, Seen)
        Assert.True(frm.IsDisposed)
        Assert.Equal("Garcia-Lopez", ObnoFen.modSQLParams.ScalarParams(F.Conn, "", "SELECT [LastName] FROM [Customer] WHERE [CustNo] = ?", "0000003"))
    End Sub

    <Fact>
    Public Sub EmployeeNumberInUseIsRefused()
        Dim frm As New ObnoFen.frmEmployee
        frm.LogonName = "ADMIN"
        frm.DisablePayroll()
        frm.AddNew(F.Conn, F.Props)
        frm.Show()
        Application.DoEvents()
        frm.tbEmpNo.Text = "102"
        ' ValidateChildren raises Validating on the form's controls the way leaving the field
        ' would. The number 102 is refused and replaced, so the box no longer holds it.
        frm.ValidateChildren()
        Assert.Equal({"Employee number 102 is already used."}, Seen)
        Assert.NotEqual("102", frm.tbEmpNo.Text)
        frm.tbEmpNo.Text = "103"
        frm.ValidateChildren()
        ' 103 is accepted, so no second message is added and the value stays in the box.
        Assert.Single(Seen)
        Assert.Equal("103", frm.tbEmpNo.Text)
    End Sub

    <Fact>
    Public Sub AgreementUsageCannotBeNegative()
        Dim frm As New ObnoFen.frmAgreement
        frm.SetProperties(F.Props)
        frm.LogonName = "ADMIN"
        frm.LogonDate = Today
        frm.Show()
        Application.DoEvents()
        ' The handler is private, so it is invoked by reflection to load customer 0000002 into the
        ' form as if it had been picked.
        frm.GetType().GetMethod("tbCustomer_LoadCustomer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {"0000002", "00001"})
        frm.tbUsage.Value = -2
        frm.tbOpenBal.Value = -20
        frm.ValidateChildren()
        ' Both fields are negative, yet exactly one message is expected.
        Assert.Equal({"The amount cannot be negative."}, Seen)
    End Sub

End Class
