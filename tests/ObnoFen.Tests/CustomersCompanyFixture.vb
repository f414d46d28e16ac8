Imports System.Windows.Forms
Imports Xunit
Imports SolveTia.modConversions

''' <summary>
''' A sample company of its own for the customer and dispatch tests, opened the way the main window
''' opens a company (the SolveTia statics set, logged on as ADMIN).
''' </summary>
Public Class CustomersCompanyFixture
    Implements IDisposable
    ''' <summary>Named after this test run as well: the same tests may run from several checkouts at once.</summary>
    Public Shared ReadOnly TestDatabase As String = "obnofen_customers_test_" & Process.GetCurrentProcess().Id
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

    ''' <summary>One value read with a query.</summary>
    Public Function Scalar(ByVal Sql As String) As Object
        Dim rs As New SolveTia.Recordset
        rs.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Scalar = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Sample.Company.CloseDatabase()
        Dim server As New SolveTia.DatabaseConnection
        server.Open(New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}.ConnectionString("", True))
        server.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        server.Close()
    End Sub
End Class
