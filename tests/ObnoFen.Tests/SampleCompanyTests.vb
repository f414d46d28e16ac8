' Builds the sample company once for the class and checks it: opening as ADMIN, the company name,
' a customer with two locations, the evaluation licence, a refused logon, journal-entry balancing
' and the empty-licence case. Unlike the sales fixture, this constructor never throws. It keeps
' the result of OpenSampleDatabase in Created and the import warnings in Warnings, and the first
' test asserts both with the sample's ErrorDescription as its message. The database tests reach
' the company through Company, the object the fixture's Sample opened.
Imports Xunit

''' <summary>
''' The sample company, made by the program's own classes on the test server (DB_PORT) once for
''' the tests of this class.
''' </summary>
Public Class SampleCompanyFixture
    Implements IDisposable
    Public Const TestDatabase As String = "obnofen_sample"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    ''' <summary>
    ''' False when the build failed; it is left for the first test to report rather than failing the
    ''' fixture.
    ''' </summary>
    Public ReadOnly Created As Boolean
    Public ReadOnly Warnings As New List(Of String)

    Public Sub New()
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim conn As New SolveTia.DatabaseConnection
        conn.Open(net.ConnectionString("", True))
        conn.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        conn.Close()
        Sample.Server = net.Server
        Sample.DatabaseName = TestDatabase
        Sample.XMLFilename = IO.Path.Combine(ObnoFen.modUtilsBase.EXEPath(), "ZentaVo.xml")
        ' Subscribed before the build so that every warning raised during the import is captured.
        AddHandler Sample.ImportWarning, Sub(msg) Warnings.Add(msg)
        Created = Sample.OpenSampleDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sample.Company.CloseDatabase()
    End Sub
End Class

Public Class SampleCompanyTests
    Implements IClassFixture(Of SampleCompanyFixture)
    Private ReadOnly m_Fixture As SampleCompanyFixture

    Public Sub New(ByVal Fixture As SampleCompanyFixture)
        m_Fixture = Fixture
    End Sub

    Private ReadOnly Property Company As ObnoFen.WelnoRix
        Get
            Return m_Fixture.Sample.Company
        End Get
    End Property

    <Fact>
    Public Sub SampleCompanyIsCreatedAndOpenedAsAdmin()
        ' The failure message is the sample's ErrorDescription, so a broken build is reported by
        ' this test rather than showing up as odd data in the others.
        Assert.True(m_Fixture.Created, m_Fixture.Sample.ErrorDescription)
        Assert.Empty(m_Fixture.Warnings)
        Assert.True(Company.Opened)
        Assert.Equal("ADMIN", Company.User)

        Dim props As New SolveTia.ESCProperties With {.ConnectionObject = Company.ConnectionObject}
        props.Load()
        Assert.Equal("Sample Heating and Air", props.Value(SolveTia.ESCPropertiesBase.eProperties.propCompanyName))

        Dim rs As New SolveTia.Recordset
        ' Joins the customer to its locations and groups by last name, so one row gives both the
        ' name and its location count.
        rs.Open("SELECT C.[LastName], COUNT(*) AS Locations FROM [Customer] C INNER JOIN [Location] L ON L.[CustNo] = C.[CustNo] WHERE C.[CustNo] = '0000002' GROUP BY C.[LastName]", Company.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.Equal("Acme Dental Office", rs.Fields("LastName").Value)
        Assert.Equal(2, CInt(rs.Fields("Locations").Value))
        rs.Close()

        ' The import wrote a 30-day evaluation licence: an evaluation, not a licensed copy.
        rs.Open("SELECT [Lic] FROM [Setup]", Company.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim lic As New ObnoFen.LansaZo With {.License = rs.Fields("Lic").Value}
        rs.Close()
        Assert.InRange(lic.EvaluationDaysLeft, 29, 30)
        Assert.False(lic.TurnedOnVersion)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        ' A second company object on the same database, so the refused logon leaves the fixture's
        ' opened company untouched.
        Dim other As New ObnoFen.WelnoRix With {.Server = Company.Server, .Database = SampleCompanyFixture.TestDatabase, .WindowsAuthenticate = True, .User = "ADMIN", .Password = "WRONG"}
        Assert.False(other.OpenDatabase())
        Assert.Equal("Invalid logon name or password", other.ErrorDescription)
        Assert.False(other.Opened)
    End Sub

    <Fact>
    Public Sub JournalEntryIsWrittenOnlyWhenItBalances()
        Dim je As New ObnoFen.JournalEntry
        je.SetConnection(Company.ConnectionObject)
        je.HeaderTransDate = #3/15/2024#
        je.AddTransaction()
        ' The period ID is the transaction date's year followed by its two-digit month, and it is
        ' set when the transaction is added.
        Assert.Equal("202403", je.HeaderPeriodID)
        je.HeaderTransDesc = "Deposit of a payment"
        je.AddJournalLine("", je.IDFromAccount("100000"), 100, "", "", "", ObnoFen.IJournalEntry.CostTypeEnum.eTypeNone, "", 0, ObnoFen.IJournalEntry.ClearedEnum.eClearedOpen, "")
        Dim r As Integer = je.AddJournalLine("", je.IDFromAccount("110000"), -90, "", "", "", ObnoFen.IJournalEntry.CostTypeEnum.eTypeNone, "", 0, ObnoFen.IJournalEntry.ClearedEnum.eClearedOpen, "")
        ' The lines sum to 100 - 90 = 10, not zero, so the write is refused with OutOfBalance.
        Assert.False(je.UpdateTransaction())
        Assert.Equal(ObnoFen.IJournalEntry.ErrorConditionsEnum.OutOfBalance, je.ErrorCondition)

        ' Setting the second line, at the row AddJournalLine returned, to -100 brings the sum to
        ' 0.
        je.ValueDouble(ObnoFen.IJournalEntry.JournalFieldsEnum.eAmount, r) = -100
        Assert.True(je.UpdateTransaction(), je.ErrorDescription)
        Dim stored As New ObnoFen.JournalEntry
        stored.SetConnection(Company.ConnectionObject)
        ' Reloading by the new transaction ID through a fresh object shows what reached the
        ' database, not what the first object holds in memory.
        Assert.True(stored.EditTransaction(je.HeaderTransID))
        Assert.Equal(2, stored.LineCount)
        Assert.Equal(0, stored.Balance)
        ' The line at index 1 of the reloaded entry is the 110000 one, the second line added.
        Assert.Equal("110000", stored.AccountFromID(stored.Value(ObnoFen.IJournalEntry.JournalFieldsEnum.eAccountID, 1)))
    End Sub

    <Fact>
    Public Sub WithoutLicenceTheCopyIsAnExpiredEvaluation()
        Dim lic As New ObnoFen.LansaZo With {.License = ""}
        Assert.Equal(0, lic.EvaluationDaysLeft)
        Assert.False(lic.FeatureDeluxe)
        ' A made-up key must be rejected and must leave a reason behind.
        Assert.False(lic.VerifyLicense("0000000-ABCDE-12345"))
        Assert.NotEqual("", lic.VerifyFailReason)
    End Sub
End Class
