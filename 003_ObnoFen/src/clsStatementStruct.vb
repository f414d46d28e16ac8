''' <summary>
''' Holds one line of an account statement as plain properties with no logic. Invoice, dates,
''' department, transaction, PO and job are kept as text, and charge, credit and balance as Double.
''' </summary>
Public Class clsStatementStruct
    ''' <summary>
    ''' Invoice starts as an empty string, while the other text fields start as Nothing until they
    ''' are assigned.
    ''' </summary>
    Private m_szInvoice As String = ""
    Public Property Invoice() As String
        Get
            Return m_szInvoice
        End Get
        Set(ByVal Value As String)
            m_szInvoice = Value
        End Set
    End Property
    ''' <summary>
    ''' Dates are kept as text, so no parsing, formatting or validation happens in this class.
    ''' </summary>
    Private m_szInvDate As String
    Public Property InvDate() As String
        Get
            Return m_szInvDate
        End Get
        Set(ByVal Value As String)
            m_szInvDate = Value
        End Set
    End Property
    Private m_szTranDate As String
    Public Property TranDate() As String
        Get
            Return m_szTranDate
        End Get
        Set(ByVal Value As String)
            m_szTranDate = Value
        End Set
    End Property
    Private m_szDept As String
    Public Property Dept() As String
        Get
            Return m_szDept
        End Get
        Set(ByVal Value As String)
            m_szDept = Value
        End Set
    End Property
    Private m_szTran As String
    Public Property Tran() As String
        Get
            Return m_szTran
        End Get
        Set(ByVal Value As String)
            m_szTran = Value
        End Set
    End Property
    Private m_szPO As String
    Public Property PO() As String
        Get
            Return m_szPO
        End Get
        Set(ByVal Value As String)
            m_szPO = Value
        End Set
    End Property
    Private m_szJob As String
    Public Property Job() As String
        Get
            Return m_szJob
        End Get
        Set(ByVal Value As String)
            m_szJob = Value
        End Set
    End Property
    ''' <summary>
    ''' Chg and Cred are separate amounts, and neither property checks sign or range.
    ''' </summary>
    Private m_dblChg As Double
    Public Property Chg() As Double
        Get
            Return m_dblChg
        End Get
        Set(ByVal Value As Double)
            m_dblChg = Value
        End Set
    End Property
    Private m_dblCred As Double
    Public Property Cred() As Double
        Get
            Return m_dblCred
        End Get
        Set(ByVal Value As Double)
            m_dblCred = Value
        End Set
    End Property
    ''' <summary>
    ''' Balance is stored exactly as given and is not computed here from Chg and Cred, so it can
    ''' disagree with them.
    ''' </summary>
    Private m_dblBalance As Double
    Public Property Balance() As Double
        Get
            Return m_dblBalance
        End Get
        Set(ByVal Value As Double)
            m_dblBalance = Value
        End Set
    End Property

End Class
