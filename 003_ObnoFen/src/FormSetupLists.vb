' Stores the settings that callers pass in through setters and properties, then opens a modal
' list-setup dialog in Show. Each call to Show builds a new frmSetupLists and copies the stored
' values onto it: logon names, license, QB and PT objects, the QBOpen flag and the company. It
' then formats the dialog with the given connection, properties and list type, and waits for the
' dialog to close. Values are copied only when Show runs, so setters must be called before it, and
' later changes reach only the next dialog.
Imports SolveTia.Interfaces

''' <summary>
''' AutoDual exposes a dual COM interface built from the public members, so changing their order or
''' signatures changes what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormSetupLists
    ''' <summary>
    ''' Holds a dialog only while Show is running and is Nothing at all other times.
    ''' </summary>
    Private WithEvents m_frmSetup As frmSetupLists
    Private m_objBase As Object
    Private m_Lic As ILansaZo = Nothing
    Private m_objCompany As WelnoRix = Nothing
    Private m_LogonName As String = ""
    Private m_szServiceLogin As String = ""
    Private m_objQB As Object = Nothing
    Private m_objPT As Object = Nothing
    Private m_bQBOpen As Boolean = False

    ''' <summary>
    ''' 9 to 11 are reserved (caserved1-3). Keep values fixed, since they are part of the COM-visible interface.
    ''' </summary>
    Public Enum ListTypeEnum
        StatusCodes = 0
        SortCodes = 1
        ZipCodes = 2
        PriceBooks = 3
        LaborRates = 4
        JobClass = 5
        Terms = 6
        Categories = 7
        ServiceRequests = 8
        caserved1 = 9
        caserved2 = 10
        caserved3 = 11
        NonTechDispatchColumn = 12
        Employee = 13
        ChartOfAccounts = 14
        Tools = 15
        HistoryCodes = 16
        TaxCodes = 17
        Users = 18
        WorkmansCompCodes = 19
        Departments = 20
        Warehouse = 21
        PayMethods = 22
        BillingCodes = 23
        SalesSortCodes = 24
        CollectionActionCodes = 25
        FormInvMarkupCodes = 26
        DispatchBoards = 27
        MasterTasks = 28
        DispatchType = 29
        Priorities = 30
        CreditRating = 31
        ShippingMethod = 32
        EmployeeCommissionCode = 33
        ReasonQuoteRejected = 34
    End Enum

    Public Sub SetCompany(ByRef obj As WelnoRix)
        m_objCompany = obj
    End Sub

    Public Sub SetLicense(ByRef Lic As ILansaZo)
        m_Lic = Lic
    End Sub
    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal Value As String)
            m_LogonName = Value
        End Set
    End Property

    Public Property ServiceLogin() As String
        Get
            Return m_szServiceLogin
        End Get
        Set(ByVal Value As String)
            m_szServiceLogin = Value
        End Set
    End Property

    Public Property BaseObject() As Object
        Get
            Return m_objBase

        End Get
        Set(ByVal Value As Object)
            m_objBase = Value
        End Set
    End Property


    Public Sub Show(ByRef Conn As SolveTia.DatabaseConnection, ByRef PropertiesObj As RENBEDORProperties, ByVal ListType As ListTypeEnum)
        m_frmSetup = New frmSetupLists
        m_frmSetup.LogonName = m_LogonName
        m_frmSetup.SetLicense(m_Lic)
        m_frmSetup.ServiceLogin = m_szServiceLogin
        m_frmSetup.SetQBObject(m_objQB)
        m_frmSetup.SetPTObject(m_objPT)
        m_frmSetup.QBOpen = m_bQBOpen
        m_frmSetup.Format(Conn, PropertiesObj, ListType)
        m_frmSetup.SetCompany(m_objCompany)
        ' All settings are copied before the dialog appears, because ShowDialog blocks until the
        ' user closes it.
        m_frmSetup.ShowDialog()
        ' Disposing the dialog and clearing the field keeps no closed form alive between calls to
        ' Show.
        m_frmSetup.Dispose()
        m_frmSetup = Nothing
    End Sub

    Public Sub SetQBObject(ByVal objQB As Object)
        m_objQB = objQB
    End Sub

    Public Sub SetPTObject(ByVal objPT As Object)
        m_objPT = objPT
    End Sub

    Public Property QBOpen() As Boolean
        Get
            Return m_bQBOpen
        End Get
        Set(ByVal Value As Boolean)
            m_bQBOpen = Value
        End Set
    End Property
End Class
