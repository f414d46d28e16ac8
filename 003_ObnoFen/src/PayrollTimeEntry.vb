''' <summary>
''' Holds one payroll time entry as a serializable data object with no logic of its own beyond
''' Clear. PayrollTimeEntryController fills it from a PRTimeEntry row in Load, writes it back in
''' Save after Validate, and removes the row in Delete. Each of those functions reports failure by
''' setting ErrorDescription and returning False. The ID fields map to table columns. The name
''' fields do not, so a caller must fill them separately.
''' </summary>
<Serializable()> _
Public Class PayrollTimeEntry

    ''' <summary>
    ''' An empty string means the entry has not been saved yet: Delete refuses an entry whose ID is
    ''' empty, and Save assigns a new GUID when it is.
    ''' </summary>
    Private m_ID As String = ""
    Private m_TimesheetID As String = ""
    Private m_EmpNo As String = ""
    ''' <summary>
    ''' EmpName, PayItemName, JobName, JobClassName, DeptName, ItemName and WorkmansCompName have no
    ''' column in Load or Save, so they hold only what a caller sets and are not restored by a
    ''' reload.
    ''' </summary>
    Private m_EmpName As String = ""
    ''' <summary>
    ''' Date.MinValue is the same value as the #12:00:00 AM# literal that Validate treats as no
    ''' date, so a new or cleared entry fails validation until a date is set.
    ''' </summary>
    Private m_EntryDate As Date = Date.MinValue
    ''' <summary>
    ''' Validate accepts only values above zero, so the default 0 and any negative number are
    ''' rejected.
    ''' </summary>
    Private m_Hours As Double = 0
    Private m_PayItemID As String = ""
    Private m_PayItemName As String = ""
    Private m_OverrideRate As Double = 0
    Private m_Dispatch As String = ""
    Private m_JobID As String = ""
    Private m_JobName As String = ""
    Private m_JobClassID As String = ""
    Private m_JobClassName As String = ""
    Private m_DeptID As String = ""
    Private m_DeptName As String = ""
    Private m_ItemID As String = ""
    Private m_ItemName As String = ""
    Private m_Desc As String = ""
    Private m_Billable As Boolean = False
    ''' <summary>
    ''' Validate rejects an entry while this is True, and Save runs Validate first, so the Invoiced
    ''' value that Save stores is always False.
    ''' </summary>
    Private m_Invoiced As Boolean = False
    Private m_TimesheetOrder As Integer = 0
    ''' <summary>
    ''' Delete refuses a processed entry unless the caller passes AllowDeleteProcessed.
    ''' </summary>
    Private m_Processed As Boolean = False
    Private m_LedgerTransID As String = ""
    Private m_LedgerEntryID As String = ""
    Private m_WorkmansCompID As String = ""
    Private m_WorkmansCompName As String = ""
    ''' <summary>
    ''' The controller sets this to the reason for a failed Load, Save, Validate or Delete, and
    ''' nothing clears it after a later success, so read it only after a False return.
    ''' </summary>
    Private m_Err As String = ""

    ''' <summary>
    ''' Leaves every field at its declared default, which Validate rejects until a date, an employee
    ''' and positive hours are set.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property Billable() As Boolean
        Get
            Return m_Billable
        End Get
        Set(ByVal Value As Boolean)
            m_Billable = Value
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

    Public Property Description() As String
        Get
            Return m_Desc
        End Get
        Set(ByVal Value As String)
            m_Desc = Value
        End Set
    End Property

    Public Property Dispatch() As String
        Get
            Return m_Dispatch
        End Get
        Set(ByVal Value As String)
            m_Dispatch = Value
        End Set
    End Property

    Public Property EmpNo() As String
        Get
            Return m_EmpNo
        End Get
        Set(ByVal Value As String)
            m_EmpNo = Value
        End Set
    End Property

    Public Property EntryDate() As Date
        Get
            Return m_EntryDate
        End Get
        Set(ByVal Value As Date)
            m_EntryDate = Value
        End Set
    End Property

    Public Property Hours() As Double
        Get
            Return m_Hours
        End Get
        Set(ByVal Value As Double)
            m_Hours = Value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return m_ID
        End Get
        Set(ByVal Value As String)
            m_ID = Value
        End Set
    End Property

    Public Property Invoiced() As Boolean
        Get
            Return m_Invoiced
        End Get
        Set(ByVal Value As Boolean)
            m_Invoiced = Value
        End Set
    End Property

    Public Property ItemID() As String
        Get
            Return m_ItemID
        End Get
        Set(ByVal Value As String)
            m_ItemID = Value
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

    Public Property JobID() As String
        Get
            Return m_JobID
        End Get
        Set(ByVal Value As String)
            m_JobID = Value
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

    Public Property TimesheetID() As String
        Get
            Return m_TimesheetID
        End Get
        Set(ByVal Value As String)
            m_TimesheetID = Value
        End Set
    End Property

    Public Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
        Set(ByVal Value As String)
            m_Err = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets the column-backed values to their defaults but leaves the name fields, both workers'
    ''' comp fields and ErrorDescription untouched, so a reused object can carry a stale name or
    ''' message.
    ''' </summary>
    Public Sub Clear()
        m_ID = ""
        m_TimesheetID = ""
        m_EmpNo = ""
        ' Nothing assigned to a Date gives Date.MinValue, the same value the field starts with.
        m_EntryDate = Nothing
        m_Hours = 0
        m_PayItemID = ""
        m_OverrideRate = 0
        m_Dispatch = ""
        m_JobID = ""
        m_JobClassID = ""
        m_DeptID = ""
        m_ItemID = ""
        m_Desc = ""
        ' Integer 0 converts to False for the Boolean flags here.
        m_Billable = 0
        m_Invoiced = 0
        m_TimesheetOrder = 0
        m_Processed = 0
        m_LedgerTransID = ""
        m_LedgerEntryID = ""
    End Sub

    Public Property EmpName() As String
        Get
            Return m_EmpName
        End Get
        Set(ByVal Value As String)
            m_EmpName = Value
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

    Public Property JobName() As String
        Get
            Return m_JobName
        End Get
        Set(ByVal Value As String)
            m_JobName = Value
        End Set
    End Property

    Public Property JobClassName() As String
        Get
            Return m_JobClassName
        End Get
        Set(ByVal Value As String)
            m_JobClassName = Value
        End Set
    End Property

    Public Property DeptName() As String
        Get
            Return m_DeptName
        End Get
        Set(ByVal Value As String)
            m_DeptName = Value
        End Set
    End Property

    Public Property ItemName() As String
        Get
            Return m_ItemName
        End Get
        Set(ByVal Value As String)
            m_ItemName = Value
        End Set
    End Property

    ''' <summary>
    ''' Round-tripped through the TimesheetOrder column; nothing in Load, Save or Validate assigns
    ''' or checks its value.
    ''' </summary>
    Public Property TimesheetOrder() As Integer
        Get
            Return m_TimesheetOrder
        End Get
        Set(ByVal Value As Integer)
            m_TimesheetOrder = Value
        End Set
    End Property

    Public Property LedgerTransID() As String
        Get
            Return m_LedgerTransID
        End Get
        Set(ByVal value As String)
            m_LedgerTransID = value
        End Set
    End Property

    Public Property Processed() As Boolean
        Get
            Return m_Processed
        End Get
        Set(ByVal Value As Boolean)
            m_Processed = Value
        End Set
    End Property

    Public Property WorkmansCompID() As String
        Get
            Return m_WorkmansCompID
        End Get
        Set(ByVal Value As String)
            m_WorkmansCompID = Value
        End Set
    End Property

    Public Property WorkmansCompName() As String
        Get
            Return m_WorkmansCompName
        End Get
        Set(ByVal Value As String)
            m_WorkmansCompName = Value
        End Set
    End Property

    Public Property OverrideRate() As Double
        Get
            Return m_OverrideRate
        End Get
        Set(ByVal value As Double)
            m_OverrideRate = value
        End Set
    End Property

    Public Property LedgerEntryID() As String
        Get
            Return m_LedgerEntryID
        End Get
        Set(ByVal value As String)
            m_LedgerEntryID = value
        End Set
    End Property

End Class
