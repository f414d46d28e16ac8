''' <summary>
''' Holds an agreement's header fields and its attached task lists, estimate, invoice lines, usage
''' tracking and recurring items as in-memory objects, with IList properties marked for XML
''' serialization. The base Load, Save and Delete do no storage work: Load only calls Clear, and
''' each returns True. They are Overridable. Clear restores the defaults, such as Active true, a
''' one-period contract, a Monday week start and a Monthly schedule. AgreementTasksBase keeps an
''' ordered, indented task outline and derives per-task subtotals and a total time from it.
''' </summary>
Public Class AgreementBase
    Implements IDisposable

    ''' <summary>
    ''' Numeric codes for how often the agreement is scheduled; the values are explicit and not in
    ''' frequency order (Daily is 9, after Other), so stored codes must be compared by value, not by
    ''' ordering.
    ''' </summary>
    Public Enum AgreementScheduleTypeEnum
        Annual = 1
        SemiAnnual = 2
        Monthly = 3
        Weekly = 4
        BiWeekly = 5
        SemiMonthly = 6
        Quarterly = 7
        Other = 8
        Daily = 9
    End Enum

    ''' <summary>
    ''' Members take the default values 0 for Sunday through 6 for Saturday, the same numbering as
    ''' System.DayOfWeek.
    ''' </summary>
    Public Enum WeekBeginningEnum
        Sunday
        Monday
        Tuesday
        Wednesday
        Thursday
        Friday
        Saturday
    End Enum

    Private m_Customer As String = ""
    Private m_Location As String = ""
    Private m_AgreementNumber As String = ""
    Private m_OriginalAgreementNumber As String = ""
    Private m_AgreementType As String = ""
    Private m_Department As String = ""
    Private m_Salesman As String = ""
    Private m_Technician As String = ""
    Private m_ContractAmount As Double = 0
    Private m_Job As String = ""
    Private m_OriginalContract As Date = Date.MinValue
    Private m_Renewal As Date = Date.MinValue
    Private m_Expiration As Date = Date.MinValue
    Private m_ContractPeriod As Integer = 1
    Private m_LastInvoiced As Date = Date.MinValue
    Private m_LastPaid As Date = Date.MinValue
    Private m_LastServiced As Date = Date.MinValue
    Private m_Notes As String = ""
    ''' <summary>
    ''' Stored inverted: the Active property reads and writes its negation, so the False default
    ''' means a new agreement is active.
    ''' </summary>
    Private m_Inactive As Boolean = False
    Private m_MemorizedTransactionID As String = ""
    Private m_ReserveBalance As Decimal = 0

    ''' <summary>
    ''' The child objects are created with the agreement and are only Nothing if a property setter
    ''' replaces them so. Clear empties most of them in place rather than replacing them, so
    ''' references a caller already holds stay attached.
    ''' </summary>
    Private m_Tasks As New List(Of AgreementTasksBase)
    Private m_SchedRecur As New AgreementRecurItems
    Private m_Schedule As New AgreementSchedule
    Private m_Estimate As New AgreementEstimate
    Private m_Invoice As New AgreementInvoice
    Private m_Usage As New AgreementUsage

    ''' <summary>
    ''' Bit flags that a Save override can test with And to choose which parts to write. Each member
    ''' is a distinct power of two, from 1 (Schedule) to 32 (RecalcUsage). All is &amp;HFF, i.e.
    ''' 255, whose low eight bits include all six. For example, Schedule Or Invoice is 5, and 5 And
    ''' Estimate is 0.
    ''' </summary>
    Public Enum SaveFlags
        All = &HFF
        Schedule = 2 ^ 0
        Estimate = 2 ^ 1
        Invoice = 2 ^ 2
        Tasks = 2 ^ 3
        UpdateReserve = 2 ^ 4
        RecalcUsage = 2 ^ 5
    End Enum

    ''' <summary>
    ''' The base version only resets the object through Clear and reports success; it reads nothing
    ''' for the given keys.
    ''' </summary>
    Public Overridable Function Load(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As Boolean
        Clear()
        Return True
    End Function

    ''' <summary>
    ''' The base version writes nothing and always returns True; ProcessInTransaction and eSaveFlags
    ''' (default All) go unused here.
    ''' </summary>
    Public Overridable Function Save(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String, Optional ByVal ProcessInTransaction As Boolean = True, Optional ByVal eSaveFlags As SaveFlags = SaveFlags.All) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The base version deletes nothing and always returns True.
    ''' </summary>
    Public Overridable Function Delete(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Puts every header field back to the value its declaration starts with and empties the child
    ''' lists in place. Setting Active to True clears the inactive flag.
    ''' </summary>
    Public Sub Clear()
        Customer = ""
        Location = ""
        AgreementNumber = ""
        OriginalAgreementNumber = ""
        AgreementType = ""
        Department = ""
        Salesman = ""
        Technician = ""
        ContractAmount = 0
        Job = ""
        OriginalContract = Date.MinValue
        Renewal = Date.MinValue
        Expiration = Date.MinValue
        ContractPeriod = 1
        LastInvoiced = Date.MinValue
        LastPaid = Date.MinValue
        LastServiced = Date.MinValue
        Notes = ""
        Active = True
        MemorizedTransactionID = ""
        ReserveBalance = 0
        m_Tasks.Clear()
        m_Schedule.Clear()
        ' These two are set after m_Schedule.Clear so they end as Monday and Monthly whatever that
        ' Clear leaves behind.
        m_Schedule.WeekBeginning = WeekBeginningEnum.Monday
        m_Schedule.ScheduleType = AgreementScheduleTypeEnum.Monthly
        m_Estimate.EstimatedCost = 0
        m_Estimate.Markup = 0
        m_Estimate.Items.Clear()
        m_Invoice.InvoiceBeginDate = Date.MinValue
        m_Invoice.Items.Clear()

        m_Usage.UsageItems.Clear()
    End Sub

    ''' <summary>
    ''' The XmlArray attributes tell XmlSerializer to write the list as one array element whose
    ''' items are AgreementTasksBase, since an IList by itself names no item type.
    ''' </summary>
    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(AgreementTasksBase))>
    Public Overridable Property Tasks As System.Collections.IList
        Get
            Return m_Tasks
        End Get
        Set(value As System.Collections.IList)
            m_Tasks = value
        End Set
    End Property

    Public Overridable Property SchedRecur As AgreementRecurItemsBase
        Get
            Return m_SchedRecur
        End Get
        Set(value As AgreementRecurItemsBase)
            m_SchedRecur = value
        End Set
    End Property

    Public Property Schedule As AgreementSchedule
        Get
            Return m_Schedule
        End Get
        Set(value As AgreementSchedule)
            m_Schedule = value
        End Set
    End Property

    Public Property Estimate As AgreementEstimate
        Get
            Return m_Estimate
        End Get
        Set(value As AgreementEstimate)
            m_Estimate = value
        End Set
    End Property

    Public Property Invoice As AgreementInvoice
        Get
            Return m_Invoice
        End Get
        Set(value As AgreementInvoice)
            m_Invoice = value
        End Set
    End Property

    Public Property Usage As AgreementUsage
        Get
            Return m_Usage
        End Get
        Set(value As AgreementUsage)
            m_Usage = value
        End Set
    End Property

    Public Property Customer() As String
        Get
            Return m_Customer
        End Get
        Set(ByVal Value As String)
            m_Customer = Value
        End Set
    End Property

    Public Property Location() As String
        Get
            Return m_Location
        End Get
        Set(ByVal Value As String)
            m_Location = Value
        End Set
    End Property

    Public Property AgreementNumber() As String
        Get
            Return m_AgreementNumber
        End Get
        Set(ByVal Value As String)
            m_AgreementNumber = Value
        End Set
    End Property

    Public Property OriginalAgreementNumber() As String
        Get
            Return m_OriginalAgreementNumber
        End Get
        Set(ByVal Value As String)
            m_OriginalAgreementNumber = Value
        End Set
    End Property

    Public Property AgreementType() As String
        Get
            Return m_AgreementType
        End Get
        Set(ByVal Value As String)
            m_AgreementType = Value
        End Set
    End Property

    Public Property Department() As String
        Get
            Return m_Department
        End Get
        Set(ByVal Value As String)
            m_Department = Value
        End Set
    End Property

    Public Property Salesman() As String
        Get
            Return m_Salesman
        End Get
        Set(ByVal Value As String)
            m_Salesman = Value
        End Set
    End Property

    Public Property Technician() As String
        Get
            Return m_Technician
        End Get
        Set(ByVal Value As String)
            m_Technician = Value
        End Set
    End Property

    Public Property ContractAmount() As Double
        Get
            Return m_ContractAmount
        End Get
        Set(ByVal Value As Double)
            m_ContractAmount = Value
        End Set
    End Property

    Public Property Job() As String
        Get
            Return m_Job
        End Get
        Set(ByVal Value As String)
            m_Job = Value
        End Set
    End Property

    Public Property OriginalContract() As Date
        Get
            Return m_OriginalContract
        End Get
        Set(ByVal Value As Date)
            m_OriginalContract = Value
        End Set
    End Property

    Public Property Renewal() As Date
        Get
            Return m_Renewal
        End Get
        Set(ByVal Value As Date)
            m_Renewal = Value
        End Set
    End Property

    Public Property Expiration() As Date
        Get
            Return m_Expiration
        End Get
        Set(ByVal Value As Date)
            m_Expiration = Value
        End Set
    End Property

    Public Property ContractPeriod() As Integer
        Get
            Return m_ContractPeriod
        End Get
        Set(ByVal Value As Integer)
            m_ContractPeriod = Value
        End Set
    End Property

    Public Property LastInvoiced() As Date
        Get
            Return m_LastInvoiced
        End Get
        Set(ByVal Value As Date)
            m_LastInvoiced = Value
        End Set
    End Property

    Public Property LastPaid() As Date
        Get
            Return m_LastPaid
        End Get
        Set(ByVal Value As Date)
            m_LastPaid = Value
        End Set
    End Property

    Public Property LastServiced() As Date
        Get
            Return m_LastServiced
        End Get
        Set(ByVal Value As Date)
            m_LastServiced = Value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal Value As String)
            m_Notes = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the renewal date when one is set, otherwise the original contract date.
    ''' Date.MinValue means unset, so a renewal always wins once assigned, and after Clear this
    ''' returns Date.MinValue.
    ''' </summary>
    Public ReadOnly Property BeginDate() As Date
        Get
            If m_Renewal = Date.MinValue Then
                Return m_OriginalContract
            Else
                Return m_Renewal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Exposes the negation of m_Inactive, so setting Active to False stores True in the field.
    ''' </summary>
    Public Property Active() As Boolean
        Get
            Return Not m_Inactive
        End Get
        Set(ByVal Value As Boolean)
            m_Inactive = Not Value
        End Set
    End Property

    Public Property MemorizedTransactionID() As String
        Get
            Return m_MemorizedTransactionID
        End Get
        Set(ByVal Value As String)
            m_MemorizedTransactionID = Value
        End Set
    End Property

    Public Property ReserveBalance() As Decimal
        Get
            Return m_ReserveBalance
        End Get
        Set(ByVal Value As Decimal)
            m_ReserveBalance = Value
        End Set
    End Property

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by the first Dispose call so later calls skip the disposing branch, which is empty here
    ''' and releases nothing.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls
    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub
    ''' <summary>
    ''' Calls the overridable Dispose with disposing True, then tells the garbage collector not to
    ''' run a finalizer for this object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class


''' <summary>
''' One master task with its outline of TaskItem rows plus parts and tools. Load and Save are
''' Overridable and in this base only clear or report success. ErrorDescription holds error text
''' that Clear resets.
''' </summary>
Public Class AgreementTasksBase
    Private m_MasterTask As String = ""
    Private m_Tasks As New List(Of TaskItem)
    Private m_Parts As New List(Of PartItem)
    Private m_Tools As New List(Of ToolItem)

    Private m_Err As String = ""

    Public Overridable Function Load(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String, ByVal MasterTask As String) As Boolean
        Clear()
        Return True
    End Function

    Public Overridable Function Save(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As Boolean
        Return True
    End Function

    Public Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
        Set(ByVal Value As String)
            m_Err = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty Overridable hook; this base adds nothing.
    ''' </summary>
    Public Overridable Sub AddTasks(ByVal Task As String, ByVal Position As Integer, ByVal Level As Integer)

    End Sub

    ''' <summary>
    ''' Sums TaskTime over every row, child rows included. Each value is at most 999 because of the
    ''' TaskItem setter, and an empty list gives 0.
    ''' </summary>
    Public ReadOnly Property TotalTaskTime() As Integer
        Get
            Dim tmpTime As Integer = 0
            Dim task As TaskItem

            For Each task In m_Tasks
                tmpTime = tmpTime + task.TaskTime
            Next

            Return tmpTime
        End Get
    End Property

    ''' <summary>
    ''' For each task directly followed by deeper-level tasks, stores its own TaskTime plus that of
    ''' every following row until one at the same or a smaller Level. Example with levels 1,2,3,2,1
    ''' and times 10,5,3,4,6: the first row gets 22 (10+5+3+4) and the second gets 8 (5+3). Rows
    ''' with no deeper row right after them keep 0.
    ''' </summary>
    Public Sub SubTotalTasks()

        Dim pos As Short
        Dim subTotal As Short = 0
        Dim curLevel As Short = 0
        Dim j As Short

        ' Reset first so rows without children end at 0 instead of keeping a value from an earlier
        ' call.
        For Each task In m_Tasks
            task.Subtotal = 0
        Next

        ' Only levels 1 through 10 are scanned, so a task at level 0 or above 10 never gets its
        ' own subtotal, though its time still counts inside a parent's.
        For curLevel = 1 To 10
            ' Stops at the second-to-last row because each test looks at the next row; lists with
            ' fewer than two rows are left at zero.
            For pos = 0 To m_Tasks.Count - 2
                If m_Tasks(pos).Level = curLevel And m_Tasks(pos + 1).Level > curLevel Then
                    j = pos + 1
                    subTotal = m_Tasks(pos).TaskTime
                    While m_Tasks(j).Level > curLevel
                        subTotal = subTotal + m_Tasks(j).TaskTime
                        j = j + 1
                        ' Ends the scan at the end of the list so the outline's last rows can
                        ' belong to a parent without reading past Count - 1.
                        If j > m_Tasks.Count - 1 Then Exit While
                    End While

                    m_Tasks(pos).Subtotal = subTotal
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Empties the three lists in place and blanks the error text and master task.
    ''' </summary>
    Public Sub Clear()
        m_Err = ""
        m_MasterTask = ""
        m_Tasks.Clear()
        m_Parts.Clear()
        m_Tools.Clear()
    End Sub

    Public Property MasterTask() As String
        Get
            Return m_MasterTask
        End Get
        Set(ByVal Value As String)
            m_MasterTask = Value
        End Set
    End Property

    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(TaskItem))>
    Public Property Tasks() As System.Collections.IList
        Get
            Return m_Tasks
        End Get
        Set(ByVal Value As System.Collections.IList)
            m_Tasks = Value
        End Set
    End Property

    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(PartItem))>
    Public Property Parts() As System.Collections.IList
        Get
            Return m_Parts
        End Get
        Set(ByVal Value As System.Collections.IList)
            m_Parts = Value
        End Set
    End Property

    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(ToolItem))>
    Public Property Tools() As System.Collections.IList
        Get
            Return m_Tools
        End Get
        Set(ByVal Value As System.Collections.IList)
            m_Tools = Value
        End Set
    End Property

    Public Class ToolItem
        Private m_Tool As String = ""
        Private m_Description As String = ""
        Public Property Tool() As String
            Get
                Return m_Tool
            End Get
            Set(ByVal Value As String)
                m_Tool = Value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal Value As String)
                m_Description = Value
            End Set
        End Property
    End Class

    Public Class PartItem
        Private m_Part As String = ""
        Private m_Quan As Double = 0
        Private m_Description As String = ""
        Public Property Part() As String
            Get
                Return m_Part
            End Get
            Set(ByVal Value As String)
                m_Part = Value
            End Set
        End Property
        Public Property Quan() As Double
            Get
                Return m_Quan
            End Get
            Set(ByVal Value As Double)
                m_Quan = Value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal Value As String)
                m_Description = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One outline row. A larger Level nests it under the nearest earlier row with a smaller Level,
    ''' and SubTotalTasks fills Subtotal.
    ''' </summary>
    Public Class TaskItem
        Private m_Task As String = ""
        Private m_Level As Integer = 0
        Private m_Skill As String = ""
        Private m_TaskTime As Integer = 0
        Private m_LongDesc As String = ""
        Private m_SubTotal As Integer = 0

        Public Property Task() As String
            Get
                Return m_Task
            End Get
            Set(ByVal Value As String)
                m_Task = Value
            End Set
        End Property
        Public Property Level() As Integer
            Get
                Return m_Level
            End Get
            Set(ByVal Value As Integer)
                m_Level = Value
            End Set
        End Property
        Public Property Skill() As String
            Get
                Return m_Skill
            End Get
            Set(ByVal Value As String)
                m_Skill = Value
            End Set
        End Property
        Public Property TaskTime() As Integer
            Get
                Return m_TaskTime
            End Get
            Set(ByVal Value As Integer)
                ' Caps stored times at 999, so 1500 is kept as 999. There is no lower bound, so
                ' negative times are stored unchanged.
                If Value > 999 Then
                    m_TaskTime = 999
                Else
                    m_TaskTime = Value
                End If
            End Set
        End Property
        Public Property LongDesc() As String
            Get
                Return m_LongDesc
            End Get
            Set(ByVal Value As String)
                m_LongDesc = Value
            End Set
        End Property
        Public Property Subtotal() As Integer
            Get
                Return m_SubTotal
            End Get
            Set(ByVal Value As Integer)
                m_SubTotal = Value
            End Set
        End Property
    End Class

End Class

#Region "Estimates, Invoices, Usage"
Public Class AgreementEstimate
    ' This class contains a single estimate for an agreement
    Private m_Markup As Double = 0
    Private m_EstimatedCost As Double = 0
    ''' <summary>
    ''' Line items of the estimate, exposed as Items. AgreementBase.Clear empties this list and sets
    ''' EstimatedCost and Markup to 0.
    ''' </summary>
    Private m_Records As New List(Of SalesLedRecord)

    Public Property Markup() As Double
        Get
            Return m_Markup
        End Get
        Set(ByVal Value As Double)
            m_Markup = Value
        End Set
    End Property

    Public Property EstimatedCost() As Double
        Get
            Return m_EstimatedCost
        End Get
        Set(ByVal Value As Double)
            m_EstimatedCost = Value
        End Set
    End Property

    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(SalesLedRecord))>
    Public Property Items As System.Collections.IList
        Get
            Return m_Records
        End Get
        Set(value As System.Collections.IList)
            m_Records = value
        End Set
    End Property

End Class

Public Class AgreementInvoice
    Private m_InvoiceBeginDate As Date = Date.MinValue
    Private m_Records As New List(Of SalesLedRecord)

    ''' <summary>
    ''' Invoice line that adds a Month number and a Task name to the SalesLedRecord fields it
    ''' inherits.
    ''' </summary>
    Public Class AgreementInvoiceItem
        Inherits SalesLedRecord
        Private m_Month As Integer = 0
        Private m_Task As String = ""

        Public Property Month() As Integer
            Get
                Return m_Month
            End Get
            Set(ByVal Value As Integer)
                m_Month = Value
            End Set
        End Property

        Public Property Task() As String
            Get
                Return m_Task
            End Get
            Set(ByVal Value As String)
                m_Task = Value
            End Set
        End Property

    End Class

    Public Property InvoiceBeginDate() As Date
        Get
            Return m_InvoiceBeginDate
        End Get
        Set(ByVal Value As Date)
            m_InvoiceBeginDate = Value
        End Set
    End Property

    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(SalesLedRecord))>
    Public Property Items As System.Collections.IList
        Get
            Return m_Records
        End Get
        Set(value As System.Collections.IList)
            m_Records = value
        End Set
    End Property

End Class


''' <summary>
''' Usage tracking for an agreement. It has one AgreementUsageItem per label, each with its maximum,
''' overage cost, year-to-date usage, opening balance and a list of per-period amounts.
''' UsagePeriodType is a plain Integer with no enum here.
''' </summary>
Public Class AgreementUsage
    Private m_UsagePeriodType As Integer = 0
    Private m_Items As New List(Of AgreementUsageItem)

    Public Class AgreementUsageItem
        Private m_UsageLabel As String = ""
        Private m_MaxUsage As Double = 0
        Private m_OverageCost As Double = 0
        Private m_UsageYTD As Double = 0
        Private m_OpeningBalance As Double = 0
        Private m_Items As New List(Of UsagePeriod)

        Public Property OpeningBalance() As Double
            Get
                Return m_OpeningBalance
            End Get
            Set(ByVal Value As Double)
                m_OpeningBalance = Value
            End Set
        End Property

        Public Property UsageLabel() As String
            Get
                Return m_UsageLabel
            End Get
            Set(ByVal Value As String)
                m_UsageLabel = Value
            End Set
        End Property

        Public Property MaxUsage() As Double
            Get
                Return m_MaxUsage
            End Get
            Set(ByVal Value As Double)
                m_MaxUsage = Value
            End Set
        End Property

        Public Property OverageCost() As Double
            Get
                Return m_OverageCost
            End Get
            Set(ByVal Value As Double)
                m_OverageCost = Value
            End Set
        End Property

        Public Property UsageYTD() As Double
            Get
                Return m_UsageYTD
            End Get
            Set(ByVal Value As Double)
                m_UsageYTD = Value
            End Set
        End Property

        <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(UsagePeriod))>
        Public Property PeriodItems As System.Collections.IList
            Get
                Return m_Items
            End Get
            Set(value As System.Collections.IList)
                m_Items = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Amount recorded for one period, which is identified only by the text in Period.
    ''' </summary>
    Public Class UsagePeriod
        Private m_Period As String = ""
        Private m_Amount As Double = 0

        Public Property Period() As String
            Get
                Return m_Period
            End Get
            Set(ByVal Value As String)
                m_Period = Value
            End Set
        End Property

        Public Property Amount() As Double
            Get
                Return m_Amount
            End Get
            Set(ByVal Value As Double)
                m_Amount = Value
            End Set
        End Property

    End Class

    Public Property UsagePeriodType() As Integer
        Get
            Return m_UsagePeriodType
        End Get
        Set(ByVal Value As Integer)
            m_UsagePeriodType = Value
        End Set
    End Property

    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(AgreementUsageItem))>
    Public Property UsageItems As System.Collections.IList
        Get
            Return m_Items
        End Get
        Set(value As System.Collections.IList)
            m_Items = value
        End Set
    End Property

End Class
#End Region

''' <summary>
''' Recurring items plus a TransactionID string. AgreementBase exposes an instance through
''' SchedRecur, and its Clear leaves that instance untouched.
''' </summary>
Public Class AgreementRecurItemsBase
    Private m_Items As New List(Of AgreementRecurBase)
    Private m_TransID As String = ""

    Public Property TransactionID() As String
        Get
            Return m_TransID
        End Get
        Set(ByVal Value As String)
            m_TransID = Value
        End Set
    End Property

    <Xml.Serialization.XmlArray(), Xml.Serialization.XmlArrayItem(GetType(AgreementRecurBase))>
    Public Property Items As System.Collections.IList
        Get
            Return m_Items
        End Get
        Set(value As System.Collections.IList)
            m_Items = value
        End Set
    End Property
End Class
