' Maps one row of the Jobs table, with its customer and location names, onto a serializable record
' and writes it back. Load and LoadById run a joined query and pass the open recordset to the
' protected Load, which copies the first row into the fields and remembers the name as
' OriginalJobName. Save validates, then compares that remembered name with JobName to tell a new
' job or a rename from a plain edit before inserting or updating the row. SetProperties must run
' first, since every query takes its connection from m_Prop, and failures are mostly reported
' through ErrorDescription rather than thrown.
Imports ObnoFen.XmlObjectTransfer
Imports SolveTia
Imports CursorTypeEnum = ADODB.CursorTypeEnum
Imports LockTypeEnum = ADODB.LockTypeEnum
Imports ObjectStateEnum = ADODB.ObjectStateEnum

<RequestAttribute("JobRequest"), ResponseAttribute("JobResponse")> _
<Serializable()> _
Public Class JobRecord

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Holds the last failure text; Validate resets it, and Load, Save, SaveById and Delete set it
    ''' when they return False.
    ''' </summary>
    Private m_szErrorDescription As String = ""

    ''' <summary>
    ''' Resets the editable job fields to the same values their initializers give; CustName,
    ''' LocationName, DefaultDeptID and the error text keep their current values.
    ''' </summary>
    Sub Clear()
        m_szJobName = ""
        m_szOriginalJobName = ""
        m_szCustNo = ""
        m_szSupervisor = ""
        m_dtStart = Nothing
        m_dtProjEnd = Nothing
        m_szPost = ""
        m_szJobID = ""
        m_szLocation = ""
        m_eJobStatus = JobStatusEnum.eStatusPending
        m_dtActualEnd = Nothing
        m_szJobNotes = ""
        m_bInactive = False
        m_szJobSalesperson = ""
        m_bCertified = False
        m_eType = eJobType.Normal
    End Sub

    ''' <summary>
    ''' Marked NonSerialized, so a record rebuilt from serialized data has no connection settings
    ''' until SetProperties is called again.
    ''' </summary>
    <NonSerialized()> Private m_Prop As ESCProperties = Nothing

    Sub Dispose()
    End Sub


    <ErrorProperty()>
    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErrorDescription
        End Get
    End Property

    Private m_szJobName As String = ""
    ''' <summary>
    ''' Name the row had when loaded; Save compares it with m_szJobName, and an empty value makes
    ''' Save treat the job as new.
    ''' </summary>
    Private m_szOriginalJobName As String = ""
    Private m_szCustNo As String = ""
    Private m_szCustName As String = ""
    Private m_szSupervisor As String = ""
    ''' <summary>
    ''' Nothing on a DateTime is DateTime.MinValue; Load and Save use that value to stand for a NULL
    ''' date column.
    ''' </summary>
    Private m_dtStart As DateTime = Nothing
    Private m_dtProjEnd As DateTime = Nothing
    Private m_szPost As String = ""
    Private m_szJobID As String = ""
    Private m_szLocation As String = ""
    Private m_szLocationName As String = ""
    Private m_eJobStatus As JobStatusEnum = JobStatusEnum.eStatusPending
    Private m_dtActualEnd As DateTime = Nothing
    Private m_szJobNotes As String = ""
    Private m_bInactive As Boolean = False
    Private m_szJobSalesperson As String = ""
    Private m_szDefaultDeptID As String = ""
    Private m_bCertified As Boolean = False
    Private m_eType As eJobType = eJobType.Normal

    <SelectMethodAttribute()> _
    Public Function Load(ByVal szJob As String) As Boolean
        Dim rs As New Recordset
        Load = False

        With rs
            .Open("SELECT Jobs.*, c.FirstName, c.LastName, l.LocName FROM [Jobs] LEFT JOIN Customer c ON Jobs.CustNo = c.CustNo LEFT JOIN Location l ON Jobs.CustNo = l.CustNo AND Jobs.Location = l.LocNo WHERE [Name] = '" & SQLStr(szJob) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Load = Load(rs)
            If Not Load Then
                m_szErrorDescription = szJob & ": " & m_szErrorDescription
            End If
            .Close()
        End With
        rs = Nothing
        Return Load
    End Function

    <SelectMethodAttribute()> _
    Public Function LoadById(ByVal JobID As String) As Boolean
        Dim rs As New Recordset
        LoadById = False

        With rs
            .Open("SELECT Jobs.*, c.FirstName, c.LastName, l.LocName FROM [Jobs] LEFT JOIN Customer c ON Jobs.CustNo = c.CustNo LEFT JOIN Location l ON Jobs.CustNo = l.CustNo AND Jobs.Location = l.LocNo WHERE [JobID] = '" & SQLStr(JobID) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            LoadById = Load(rs)
            If Not LoadById Then
                m_szErrorDescription = JobID & ": " & m_szErrorDescription

            End If
            .Close()
        End With
        rs = Nothing
        Return LoadById
    End Function

    ''' <summary>
    ''' Reads only the current row; an empty result sets "Could not find job record" and returns
    ''' False. Exceptions from a bad column value are not caught here and reach the caller.
    ''' </summary>
    Protected Function Load(ByRef rs As Recordset) As Boolean
        With rs
            If Not .EOF Then
                m_szJobName = .Fields("Name").Value
                m_szOriginalJobName = m_szJobName
                m_szSupervisor = ObjectToString(.Fields("Supervisor").Value)
                m_szPost = ObjectToString(.Fields("Post").Value)
                m_szJobID = ObjectToString(.Fields("JobID").Value)
                ' Enum.Parse accepts either a member name or its numeric value as text; empty or
                ' unknown text throws.
                m_eJobStatus = CType([Enum].Parse(GetType(JobStatusEnum), ObjectToString(.Fields("JobStatus").Value)), JobStatusEnum)
                m_szJobNotes = ObjectToString(.Fields("JobNotes").Value)
                m_szJobSalesperson = ObjectToString(.Fields("JobSalesperson").Value)
                m_szDefaultDeptID = ObjectToString(.Fields("DefaultDeptID").Value)
                m_szCustNo = ObjectToString(.Fields("CustNo").Value)
                ' A DBNull FirstName means no customer row matched, so CustName is left empty.
                ' Otherwise the name is built as "LastName, FirstName": "Doe" and "Jo" give "Doe,
                ' Jo", while an empty first name gives just "Doe".
                If .Fields("FirstName").Value IsNot DBNull.Value Then
                    m_szCustName = ObjectToString(.Fields("FirstName").Value)
                    If Not String.IsNullOrEmpty(m_szCustName) Then
                        m_szCustName = ", " & m_szCustName
                    End If
                    m_szCustName = ObjectToString(.Fields("LastName").Value) & m_szCustName
                Else
                    m_szCustName = ""
                End If
                If .Fields("LocName").Value IsNot Nothing Then
                    m_szLocation = ObjectToString(.Fields("Location").Value)
                    m_szLocationName = ObjectToString(.Fields("LocName").Value)
                Else
                    m_szLocation = ""
                    m_szLocationName = ""
                End If

                ' The Inactive column stores -1 for true, matching what Save writes; any other
                ' value reads as False.
                m_bInactive = IIf(.Fields("Inactive").Value = -1, True, False)
                ' DBNull dates become Nothing (DateTime.MinValue), which Save turns back into
                ' NULL.
                m_dtStart = IIf(.Fields("Start").Value Is DBNull.Value, Nothing, .Fields("Start").Value)
                m_dtProjEnd = IIf(.Fields("ProjEnd").Value Is DBNull.Value, Nothing, .Fields("ProjEnd").Value)
                m_dtActualEnd = IIf(.Fields("ActualEnd").Value Is DBNull.Value, Nothing, .Fields("ActualEnd").Value)
                m_bCertified = .Fields("CertifiedJob").Value
                m_eType = .Fields("JobType").Value
                Load = True
            Else
                m_szErrorDescription = "Could not find job record"
                Load = False
            End If
        End With
        Return Load
    End Function

    ''' <summary>
    ''' Set by Save: True when it inserted a new row, False when it edited an existing one.
    ''' </summary>
    Public Property Added() As Boolean
        Get
            Return _added
        End Get
        Set(ByVal Value As Boolean)
            _added = Value
        End Set
    End Property

    Private _added As Boolean

    ''' <summary>
    ''' Steps run in a fixed order: validation, the closed-job dispatch check, the name-collision
    ''' check, the rename, then the row write. The rename must come before the write because the
    ''' write finds the row by the new name. For example, with OriginalJobName "A" and JobName "B",
    ''' Save checks that "B" is unused, runs Job_ChangeName 'A','B', then reopens by "B" and edits
    ''' that row. The one Recordset is closed after each query so it can be reopened for the next.
    ''' </summary>
    Public Function Save() As Boolean
        Save = False
        Dim rs As New Recordset

        If Not Validate() Then Return False

        ' Closing is refused while any Dispatch row for this job name has a null Complete column.
        If JobStatus = JobStatusEnum.eStatusClosed Then
            rs.Open("SELECT * FROM Dispatch WHERE Complete is null and JobNumber = '" & SQLStr(JobName) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            If Not rs.EOF Then
                rs.Close()
                m_szErrorDescription = "You can't close a job that has active dispatches"
                Return False
            End If
            rs.Close()
        End If


        ' A new job (empty original name) or a renamed one must not collide with an existing Jobs
        ' name.
        If String.IsNullOrEmpty(m_szOriginalJobName) Or m_szOriginalJobName <> m_szJobName Then
            rs.Open("SELECT * FROM [Jobs] WHERE [Name] = '" & SQLStr(m_szJobName) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            If Not rs.EOF Then
                rs.Close()
                m_szErrorDescription = "The new job name specified already exists"
                Return False
            End If
            rs.Close()
        End If

        ' Only a rename of a previously loaded job runs the stored procedure; a new job has no old
        ' name to change.
        If Not String.IsNullOrEmpty(m_szOriginalJobName) And m_szOriginalJobName <> m_szJobName Then
            Try
                m_Prop.ConnectionObject.Execute("EXECUTE Job_ChangeName '" & SQLStr(m_szOriginalJobName) & "', '" & SQLStr(m_szJobName) & "'")
            Catch ex As Exception
                m_szErrorDescription = ex.Message
                Return False
            End Try
        End If

        Try
            With rs
                ' A static cursor with optimistic locking allows the row to be added or edited; no
                ' match means an insert with a freshly generated GUID as JobID.
                .Open("SELECT * FROM [Jobs] WHERE [Name] = '" & SQLStr(m_szJobName) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                If .EOF Then
                    .AddNew()
                    m_szJobID = Guid.NewGuid().ToString()
                    .Fields("JobID").Value = m_szJobID
                    Added = True
                Else
                    .Edit()
                    Added = False
                End If

                .SetFieldValue("Name", m_szJobName)
                .Fields("CustNo").Value = m_szCustNo
                .Fields("Supervisor").Value = m_szSupervisor
                .Fields("Post").Value = m_szPost
                .Fields("Location").Value = m_szLocation
                .Fields("JobStatus").Value = m_eJobStatus
                .Fields("JobNotes").Value = m_szJobNotes
                .Fields("JobSalesperson").Value = m_szJobSalesperson
                .Fields("DefaultDeptID").Value = m_szDefaultDeptID
                ' Booleans are stored as -1/0 and MinValue dates as NULL, the same encoding Load
                ' reads back; CInt turns True into -1 for CertifiedJob as well.
                .Fields("Inactive").Value = IIf(m_bInactive, -1, 0)
                .Fields("Start").Value = IIf(m_dtStart = Nothing, DBNull.Value, m_dtStart)
                .Fields("ProjEnd").Value = IIf(m_dtProjEnd = Nothing, DBNull.Value, m_dtProjEnd)
                .Fields("ActualEnd").Value = IIf(m_dtActualEnd = Nothing, DBNull.Value, m_dtActualEnd)
                .Fields("CertifiedJob").Value = CInt(m_bCertified)
                .Fields("JobType").Value = CInt(m_eType)

                .Update()
                .Close()
            End With
            Save = True
        Catch ex As Exception
            m_szErrorDescription = ex.Message
        End Try

    End Function

    <UpdateMethodAttribute()> _
    Public Function SaveById(ByVal JobID As String) As Boolean
        If String.IsNullOrEmpty(JobID) OrElse Me.JobID <> JobID Then
            Dim IsNew As Boolean = False 'TRUE, if an existing record was not found

            Dim rs As New Recordset
            Try
                With rs
                    .Open("SELECT * FROM [Jobs] WHERE [Name]='" & SQLStr(JobName) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    IsNew = .EOF
                    .Close()
                End With
            Catch ex As Exception
                If rs.State <> ObjectStateEnum.adStateClosed Then
                    rs.Cancel()
                    rs.Close()
                End If
                ' If the lookup throws, IsNew stays False, so the method returns False.
                IsNew = False
                m_szErrorDescription = ex.Message
            End Try
            If Not IsNew Then
                m_szErrorDescription = "Job " & JobName & " already exists"
                Return False
            End If
        End If

        Return Save()
    End Function

    <DeleteMethodAttribute()> _
    Public Function Delete() As Boolean
        Dim rs As New Recordset()
        rs.Open("SELECT TOP 1 JobID FROM FinLedger WHERE JobID = '" & SQLStr(JobID) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
        If Not rs.EOF Then
            rs.Close()
            m_szErrorDescription = "There are entries in the ledger for this job - the job cannot be deleted"
            Return False
        End If

        rs.Close()

        Dim objMemorizedTransaction As New ObnoFen.MemorizedTransaction()
        objMemorizedTransaction.SetConnectionObject(m_Prop.ConnectionObject)

        ' JobID goes in the fourth filter position; the other filters are left empty.
        If objMemorizedTransaction.TransactionsExist("", "", "", JobID, "") Then
            m_szErrorDescription = "This job has a recurring credit card and cannot be deleted"
            Delete = False
            Return False
        End If

        Dim rs3 As New Recordset
        With rs3
            .Open("SELECT * FROM Jobs WHERE JobID = '" & SQLStr(JobID) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
            .Delete()
            .Close()
        End With

        Return True

    End Function

    <SetPropertiesMethod()> _
    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    ''' <summary>
    ''' Checks run in order, and the first failure sets the message: job name, then customer number,
    ''' then, for warranty jobs only, both warranty reserve settings must be non-empty. For example,
    ''' a Warranty job with a blank reserve account setting fails even when name and customer are
    ''' set.
    ''' </summary>
    Public Function Validate() As Boolean
        m_szErrorDescription = ""
        If String.IsNullOrEmpty(m_szJobName) Then
            m_szErrorDescription = "Job Name is required"
            Return False
        End If

        If String.IsNullOrEmpty(m_szCustNo) Then
            m_szErrorDescription = "Customer Number is required"
            Return False
        End If

        If (m_Prop.Value(ESCPropertiesBase.eProperties.propWarrantyReserveAcct) = "" Or m_Prop.Value(ESCPropertiesBase.eProperties.propWarrantyReserveHolding) = "") And m_eType = eJobType.Warranty Then
            m_szErrorDescription = "You must specify the warranty reserve accounts in System Setup->System Accounts before using warranty reserve."
            Return False
        End If

        Return True
    End Function

    'Application level variables

    Public Property DefaultDeptID() As String
        Get
            Return m_szDefaultDeptID
        End Get
        Set(ByVal Value As String)
            m_szDefaultDeptID = Value
        End Set
    End Property

    Public Property JobName() As String
        Get
            Return m_szJobName
        End Get
        Set(ByVal Value As String)
            m_szJobName = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this changes how Save treats the job: blank makes it a new-job name check, and a
    ''' value different from JobName triggers Job_ChangeName.
    ''' </summary>
    Public Property OriginalJobName() As String
        Get
            Return m_szOriginalJobName
        End Get
        Set(ByVal Value As String)
            m_szOriginalJobName = Value
        End Set
    End Property

    Public Property CustNo() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal Value As String)
            m_szCustNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by Load from the joined Customer row; Save does not write it.
    ''' </summary>
    Public Property CustName() As String
        Get
            Return m_szCustName
        End Get
        Set(ByVal Value As String)
            m_szCustName = Value
        End Set
    End Property

    Public Property Supervisor() As String
        Get
            Return m_szSupervisor
        End Get
        Set(ByVal Value As String)
            m_szSupervisor = Value
        End Set
    End Property

    ''' <summary>
    ''' A value of Nothing (DateTime.MinValue) is saved as NULL; the same holds for ProjEnd and
    ''' ActualEnd.
    ''' </summary>
    Public Property Start() As DateTime
        Get
            Return m_dtStart
        End Get
        Set(ByVal Value As DateTime)
            m_dtStart = Value
        End Set
    End Property

    Public Property ProjEnd() As DateTime
        Get
            Return m_dtProjEnd
        End Get
        Set(ByVal Value As DateTime)
            m_dtProjEnd = Value
        End Set
    End Property

    Public Property Post() As String
        Get
            Return m_szPost
        End Get
        Set(ByVal Value As String)
            m_szPost = Value
        End Set
    End Property

    ''' <summary>
    ''' Save replaces this with a new GUID when it inserts a row; Delete and SaveById rely on it.
    ''' </summary>
    Public Property JobID() As String
        Get
            Return m_szJobID
        End Get
        Set(ByVal Value As String)
            m_szJobID = Value
        End Set
    End Property

    Public Property Location() As String
        Get
            Return m_szLocation
        End Get
        Set(ByVal Value As String)
            m_szLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by Load from the joined Location row; Save writes only Location, not this name.
    ''' </summary>
    Public Property LocationName() As String
        Get
            Return m_szLocationName
        End Get
        Set(ByVal Value As String)
            m_szLocationName = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting eStatusClosed makes Save check for open dispatches before writing.
    ''' </summary>
    Public Property JobStatus() As JobStatusEnum
        Get
            Return m_eJobStatus
        End Get
        Set(ByVal Value As JobStatusEnum)
            m_eJobStatus = Value
        End Set
    End Property

    Public Property ActualEnd() As DateTime
        Get
            Return m_dtActualEnd
        End Get
        Set(ByVal Value As DateTime)
            m_dtActualEnd = Value
        End Set
    End Property

    Public Property JobNotes() As String
        Get
            Return m_szJobNotes
        End Get
        Set(ByVal Value As String)
            m_szJobNotes = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as -1 or 0 in the Inactive column.
    ''' </summary>
    Public Property Inactive() As Boolean
        Get
            Return m_bInactive
        End Get
        Set(ByVal Value As Boolean)
            m_bInactive = Value
        End Set
    End Property

    Public Property JobSalesperson() As String
        Get
            Return m_szJobSalesperson
        End Get
        Set(ByVal Value As String)
            m_szJobSalesperson = Value
        End Set
    End Property

    Public Property CertifiedJob() As Boolean
        Get
            Return m_bCertified
        End Get
        Set(ByVal Value As Boolean)
            m_bCertified = Value
        End Set
    End Property

    ''' <summary>
    ''' Warranty makes Validate require the warranty reserve account settings.
    ''' </summary>
    Public Property JobType() As eJobType
        Get
            Return m_eType
        End Get
        Set(ByVal Value As eJobType)
            m_eType = Value
        End Set
    End Property

End Class
