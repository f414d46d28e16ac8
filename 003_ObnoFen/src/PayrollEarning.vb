''' <summary>
''' Holds one paycheck line item: its quantity, rate and computed amount, how it is paid and
''' classified, and the accounts, job and department it belongs to. Most members simply store
''' values. The exception is Amount, whose setter clamps the value so that Current plus Amount does
''' not pass Limit and whose getter rounds to cents. PayrollCalculateCheck sets Amount and
''' SalaryPercentage on these objects during each run.
''' </summary>
<Serializable()> Public Class PayrollEarning
    Private m_Quan As Double = 0
    Private m_Rate As Double = 0
    Private m_Amount As Double = 0
    Private m_PayItemID As String = "", m_PayItemName As String = ""
    Private m_JobID As String = ""
    Private m_JobClassID As String = ""
    Private m_DeptID As String = ""
    Private m_AccountID As String
    Private m_CompanyAccountID As String = ""
    Private m_Limit As Double = 0
    Private m_Current As Double = 0
    Private m_VendorID As String = ""
    Private m_WorkCompID As String = ""
    Private m_WorkCompRate As Double = 0
    ''' <summary>
    ''' Defaults to a full share, and PayrollCalculateCheck resets it to 1 before computing salary.
    ''' </summary>
    Private m_SalaryPercentage As Double = 1
    Private m_ExcludeWrite As Boolean = False
    ''' <summary>
    ''' Created empty so the list is never Nothing unless the setter is given Nothing.
    ''' </summary>
    Private m_TimeEntryList As New List(Of String)
    Private m_LedgerEntryID As String = ""
    Private m_PayItemType As modPayrollEnum.PRItemType = modPayrollEnum.PRItemType.Wage
    Private m_PayType As modPayrollEnum.PRPayType = modPayrollEnum.PRPayType.Hourly
    Private m_PayTypeSub As modPayrollEnum.PRPayTypeSub = modPayrollEnum.PRPayTypeSub.Regular
    Private m_PayAddDedType As modPayrollEnum.PRAdditionDeductionType = modPayrollEnum.PRAdditionDeductionType.FlatAmount
    ''' <summary>
    ''' Initialized from the raw value 0 rather than a named member of the enumeration.
    ''' </summary>
    Private m_ReportingType As SolveTia.Models.PayrollEarningModel.PRReportingType = 0

    Public Property TimeEntryIDList As IList
        Get
            Return m_TimeEntryList
        End Get
        Set(ByVal value As IList)
            ' The value must actually be a List(Of String): CType throws InvalidCastException for
            ' any other IList, while Nothing is accepted.
            m_TimeEntryList = CType(value, Global.System.Collections.Generic.List(Of String))
        End Set
    End Property
    Public Property LedgerEntryID As String
        Get
            Return m_LedgerEntryID
        End Get
        Set(ByVal value As String)
            m_LedgerEntryID = value
        End Set
    End Property
    ''' <summary>
    ''' A Limit of 0 means no cap. A positive Limit caps the running total Current + Amount from
    ''' above and a negative Limit caps it from below, replacing Amount with what remains. Example:
    ''' Limit 500, Current 450, Amount 100 gives 50, and Limit -500, Current -450, Amount -100 gives
    ''' -50. If Current is already past the limit, the result has the opposite sign, as with Limit
    ''' 500, Current 520, giving -20.
    ''' </summary>
    Private Sub EnforceLimit()
        'it is OK to go negative if they set a negative limit - needed for complex fee schedules
        If m_Limit > 0 Then
            If m_Current + m_Amount >= m_Limit Then
                m_Amount = m_Limit - m_Current
            End If
        ElseIf m_Limit < 0 Then
            If m_Current + m_Amount <= m_Limit Then
                m_Amount = m_Limit - m_Current
            End If
        End If
    End Sub
    Public Property SalaryPercentage() As Double
        Get
            Return m_SalaryPercentage
        End Get
        Set(ByVal Value As Double)
            m_SalaryPercentage = Value
        End Set
    End Property
    Public Property VendorID() As String
        Get
            Return m_VendorID
        End Get
        Set(ByVal Value As String)
            m_VendorID = Value
        End Set
    End Property
    Public Property WorkCompID() As String
        Get
            Return m_WorkCompID
        End Get
        Set(ByVal Value As String)
            m_WorkCompID = Value
        End Set
    End Property
    Public Property WorkCompRate() As Double
        Get
            Return m_WorkCompRate
        End Get
        Set(ByVal Value As Double)
            m_WorkCompRate = Value
        End Set
    End Property
    Public Property Quantity() As Double
        Get
            Return m_Quan
        End Get
        Set(ByVal Value As Double)
            m_Quan = Value
        End Set
    End Property
    Public Property Rate() As Double
        Get
            Return m_Rate
        End Get
        Set(ByVal Value As Double)
            m_Rate = Value
        End Set
    End Property
    Public Property Amount() As Double
        Get
            ' Rounds on every read while the stored value keeps full precision, so amounts
            ' assigned unrounded, such as percent-of-gross items, are reported in cents.
            Return Math.Round(m_Amount, 2)
        End Get
        Set(ByVal Value As Double)
            m_Amount = Value
            ' The limit is enforced on every assignment using the Limit and Current already set.
            ' Changing Limit or Current afterwards does not recheck the stored amount.
            EnforceLimit()
        End Set
    End Property
    Public Property PayItemID() As String
        Get
            Return m_PayItemID
        End Get
        Set(ByVal Value As String)
            m_PayItemID = Value
        End Set
    End Property
    Public Property PayItemName() As String
        Get
            Return m_PayItemName
        End Get
        Set(ByVal Value As String)
            m_PayItemName = Value
        End Set
    End Property
    Public Property JobID() As String
        Get
            Return m_JobID
        End Get
        Set(ByVal Value As String)
            m_JobID = Value
        End Set
    End Property
    Public Property JobClassID() As String
        Get
            Return m_JobClassID
        End Get
        Set(ByVal Value As String)
            m_JobClassID = Value
        End Set
    End Property
    Public Property DeptID() As String
        Get
            Return m_DeptID
        End Get
        Set(ByVal Value As String)
            m_DeptID = Value
        End Set
    End Property
    Public Property AccountID() As String
        Get
            Return m_AccountID
        End Get
        Set(ByVal Value As String)
            m_AccountID = Value
        End Set
    End Property
    Public Property CompanyAccountID() As String
        Get
            Return m_CompanyAccountID
        End Get
        Set(ByVal Value As String)
            m_CompanyAccountID = Value
        End Set
    End Property
    Public Property PayItemType() As modPayrollEnum.PRItemType
        Get
            Return m_PayItemType
        End Get
        Set(ByVal Value As modPayrollEnum.PRItemType)
            m_PayItemType = Value
        End Set
    End Property
    Public Property PayType() As modPayrollEnum.PRPayType
        Get
            Return m_PayType
        End Get
        Set(ByVal Value As modPayrollEnum.PRPayType)
            m_PayType = Value
        End Set
    End Property
    Public Property ReportingType() As SolveTia.Models.PayrollEarningModel.PRReportingType
        Get
            Return m_ReportingType
        End Get
        Set(ByVal Value As SolveTia.Models.PayrollEarningModel.PRReportingType)
            m_ReportingType = Value
        End Set
    End Property
    Public Property PayTypeSub() As modPayrollEnum.PRPayTypeSub
        Get
            Return m_PayTypeSub
        End Get
        Set(ByVal Value As modPayrollEnum.PRPayTypeSub)
            m_PayTypeSub = Value
        End Set
    End Property
    Public Property PayAddDedType() As modPayrollEnum.PRAdditionDeductionType
        Get
            Return m_PayAddDedType
        End Get
        Set(ByVal Value As modPayrollEnum.PRAdditionDeductionType)
            m_PayAddDedType = Value
        End Set
    End Property
    Public Property Limit() As Double
        Get
            Return m_Limit
        End Get
        Set(ByVal Value As Double)
            m_Limit = Value
        End Set
    End Property
    ''' <summary>
    ''' Running total already accumulated toward Limit, and within this class only EnforceLimit
    ''' reads it.
    ''' </summary>
    Public Property Current() As Double
        Get
            Return m_Current
        End Get
        Set(ByVal Value As Double)
            m_Current = Value
        End Set
    End Property
    Public Property ExcludeWrite() As Boolean
        Get
            Return m_ExcludeWrite
        End Get
        Set(ByVal Value As Boolean)
            m_ExcludeWrite = Value
        End Set
    End Property
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Hours is stored as Quantity. Amount starts at 0, and no limit check runs until Amount is
    ''' first assigned through the property.
    ''' </summary>
    Public Sub New(ByVal Hours As Double, ByVal Rate As Double, ByVal PayItemID As String, ByVal PayItemName As String, ByVal JobID As String, ByVal JobClassID As String, ByVal DeptID As String, ByVal AccountID As String, ByVal PayItemType As modPayrollEnum.PRItemType, _
            ByVal PayType As modPayrollEnum.PRPayType, _
            ByVal PayTypeSub As modPayrollEnum.PRPayTypeSub, _
            ByVal PayAddDedType As modPayrollEnum.PRAdditionDeductionType, _
            ByVal Limit As Double, _
            ByVal Current As Double, _
            ByVal CompanyAccountID As String, _
            ByVal VendorID As String, _
            ByVal WorkCompID As String, _
            ByVal WorkCompRate As Double, ByVal ReportingType As SolveTia.Models.PayrollEarningModel.PRReportingType, Optional ByVal ExcludeWrite As Boolean = False)
        m_Quan = Hours
        m_Rate = Rate
        m_Amount = 0
        m_PayItemID = PayItemID
        m_PayItemName = PayItemName
        m_JobID = JobID
        m_JobClassID = JobClassID
        m_DeptID = DeptID
        m_AccountID = AccountID
        m_PayItemType = PayItemType
        m_PayType = PayType
        m_PayTypeSub = PayTypeSub
        m_PayAddDedType = PayAddDedType
        m_Limit = Limit
        m_Current = Current
        m_CompanyAccountID = CompanyAccountID
        m_VendorID = VendorID
        m_WorkCompID = WorkCompID
        m_WorkCompRate = WorkCompRate
        m_ReportingType = ReportingType
        m_ExcludeWrite = ExcludeWrite
    End Sub
End Class
