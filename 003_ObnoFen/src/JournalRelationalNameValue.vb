' Translates between the codes or names users type and the internal IDs stored in journal records
' (terms, jobs, job classes, departments, accounts, work comp codes, warehouses, parts and
' employees). Small reference tables are loaded once into cached DataViews by the private
' Open...List functions, and each public lookup narrows the shared view with RowFilter and reads
' the first row. When a non-empty key misses, the lookup discards that cache, reloads it once and
' retries, so rows added since the load are still found. Inventory, vendor-part and employee
' lookups query the database on every call instead. SetConnection must run before any lookup, and
' Close (also reached through Dispose) drops every cache so the next lookup reloads it.
Imports SolveTia

Public Class JournalRelationalNameValue
    Implements IJournalRelationalNameValue, IDisposable

    ''' <summary>
    ''' Lazy caches, one per reference table. Each stays Nothing until its Open...List function
    ''' first succeeds, and Close or a cache miss resets it to Nothing so the next lookup queries
    ''' the table again.
    ''' </summary>
    Dim m_dvCOA As DataView
    Dim m_dvDept As DataView
    Dim m_dvJob As DataView
    Dim m_dvJobClass As DataView
    Dim m_dvTerms As DataView
    Dim m_dvWorkComp As DataView
    Dim m_dvWarehouse As DataView
    ''' <summary>
    ''' Holds the message from the latest failure, either a caught query exception or a validation
    ''' rejection. No successful call clears it, so it only describes a failure when read right
    ''' after a method returns False or an empty result.
    ''' </summary>
    Dim m_szErrDesc As String
    ''' <summary>
    ''' Set to the construction time in New.
    ''' </summary>
    Dim m_dCreated As Date
    Dim m_szSource As String
    ''' <summary>
    ''' Every query in the class runs on this connection, so SetConnection must be called before any
    ''' lookup or Open...List function.
    ''' </summary>
    Dim m_Conn As DatabaseConnection
    ''' <summary>
    ''' Only stores the references and opens nothing. Lists cached from an earlier connection stay
    ''' in place until Close is called.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As DatabaseConnection, ByVal Source As String) Implements IJournalRelationalNameValue.SetConnection
        m_Conn = Conn
        m_szSource = Source
    End Sub
    Public ReadOnly Property ErrorDescription() As String Implements IJournalRelationalNameValue.ErrorDescription
        Get
            Return m_szErrDesc
        End Get
    End Property
    ''' <summary>Intiatializes the list of jobs if necessary.</summary>
    ''' <returns>If true, the list was initialized successfully or was already assigned, and the object variable
    ''' can be accessed.  If false, an error occurred, and the variable should not be accessed.</returns>
    ''' <remarks>Once the Dataview object is successfully created, it is not destroyed until the Close method is called
    ''' by the containing form.</remarks>
    Private Function OpenJobList() As Boolean
        Try
            ' The table is queried only when the field is Nothing, so repeated lookups share one
            ' in-memory view. DefaultDeptID is loaded for DeptIDFromJobID, but StatusFromJobID
            ' queries JobStatus directly instead of using this view.
            If m_dvJob Is Nothing Then
                Dim rs As New Recordset
                With rs
                    .Open("SELECT [Name], JobID, DefaultDeptID, JobStatus FROM Jobs ORDER BY [Name]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    ' The view is taken before the recordset is closed, and every lookup then
                    ' reads this view, never the recordset.
                    m_dvJob = .Dataview
                    .Close()
                End With
            End If

            Return True
        Catch ex As Exception
            ' The message is kept for ErrorDescription, and the field is reset to Nothing so the
            ' next call retries the query instead of reusing a half-built view.
            m_szErrDesc = ex.Message
            m_dvJob = Nothing
            Return False
        End Try
    End Function
    ''' <summary>Intiatializes the list of job classes if necessary.</summary>
    ''' <returns>If true, the list was initialized successfully or was already assigned, and the object variable
    ''' can be accessed.  If false, an error occurred, and the variable should not be accessed.</returns>
    ''' <remarks>Once the Dataview object is successfully created, it is not destroyed until the Close method is called
    ''' by the containing form.</remarks>
    Private Function OpenJobClassList() As Boolean
        Try
            ' Same lazy load as OpenJobList. IDFromJobClass and JobClassFromID both filter this
            ' one view.
            If m_dvJobClass Is Nothing Then

                Dim rs As New Recordset
                With rs
                    .Open("SELECT [Name], JobClassID FROM JobClass ORDER BY [Name]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    m_dvJobClass = .Dataview
                    .Close()
                End With
            End If

            Return True
        Catch ex As Exception
            ' Keeps the message and resets the field so the next call retries.
            m_szErrDesc = ex.Message
            m_dvJobClass = Nothing
            Return False
        End Try
    End Function
    ''' <summary>Intiatializes the list of work comp codes if necessary.</summary>
    ''' <returns>If true, the list was initialized successfully or was already assigned, and the object variable
    ''' can be accessed.  If false, an error occurred, and the variable should not be accessed.</returns>
    ''' <remarks>Once the Dataview object is successfully created, it is not destroyed until the Close method is called
    ''' by the containing form.</remarks>
    Private Function OpenWorkCompList() As Boolean
        Try
            ' Holds Code, Desc and ID. IDFromWorkComp, WorkCompDescFromID and WorkCompFromID all
            ' read from it.
            If m_dvWorkComp Is Nothing Then
                Dim rs As New Recordset
                With rs
                    .Open("SELECT [Code], [Desc], [ID] FROM PRWorkComp ORDER BY [Code]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    m_dvWorkComp = .Dataview
                    .Close()
                End With
            End If

            Return True
        Catch ex As Exception
            ' Keeps the message and resets the field so the next call retries.
            m_szErrDesc = ex.Message
            m_dvWorkComp = Nothing
            Return False
        End Try
    End Function
    ''' <summary>Intiatializes the list of Terms if necessary.</summary>
    ''' <returns>If true, the list was initialized successfully or was already assigned, and the object variable
    ''' can be accessed.  If false, an error occurred, and the variable should not be accessed.</returns>
    ''' <remarks>Once the Dataview object is successfully created, it is not destroyed until the Close method is called
    ''' by the containing form.</remarks>
    Private Function OpenTermsList() As Boolean
        Try
            ' Holds Term and TermID, sorted by Term, for IDFromTerms.
            If m_dvTerms Is Nothing Then
                Dim rs As New Recordset
                With rs
                    .Open("SELECT Term, TermID FROM Terms ORDER BY Term", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    m_dvTerms = .Dataview
                    .Close()
                End With
            End If

            Return True
        Catch ex As Exception
            ' Keeps the message and resets the field so the next call retries.
            m_szErrDesc = ex.Message
            m_dvTerms = Nothing
            Return False
        End Try
    End Function
    ''' <summary>Intiatializes the list of depts if necessary.</summary>
    ''' <returns>If true, the list was initialized successfully or was already assigned, and the object variable
    ''' can be accessed.  If false, an error occurred, and the variable should not be accessed.</returns>
    ''' <remarks>Once the Dataview object is successfully created, it is not destroyed until the Close method is called
    ''' by the containing form.</remarks>
    Private Function OpenDeptList() As Boolean
        Try
            ' Holds Dept, DeptID and Desc. DeptFromID, IDFromDept and DeptDescFromID share it, so
            ' a reload by any one of them refreshes the data for all three.
            If m_dvDept Is Nothing Then
                Dim rs As New Recordset
                With rs
                    .Open("SELECT Dept, DeptID, [Desc] FROM SlDept ORDER BY Dept", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    m_dvDept = .Dataview
                    .Close()
                End With
            End If

            Return True
        Catch ex As Exception
            ' Returning False tells every caller not to touch m_dvDept, and the message is left
            ' for ErrorDescription.
            m_szErrDesc = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>Intiatializes the chart of accounts if necessary.</summary>
    ''' <returns>If true, the list was initialized successfully or was already assigned, and the object variable
    ''' can be accessed.  If false, an error occurred, and the variable should not be accessed.</returns>
    ''' <remarks>Once the Dataview object is successfully created, it is not destroyed until the Close method is called
    ''' by the containing form.</remarks>
    Private Function OpenAccountList() As Boolean
        Try
            ' One cached chart of accounts serves the account lookups and both Validate functions,
            ' each setting its own filter on it.
            If m_dvCOA Is Nothing Then
                Dim rs As New Recordset
                With rs
                    ' Each extra column feeds one caller: Type feeds ValidateSubAccount, Inactive
                    ' feeds ValidateInactiveAccount, AccrualVendor feeds AccrualVendor, and the ID
                    ' column, renamed AccountCategory, is cast to the category enum by
                    ' AccountCatFromID.
                    .Open("SELECT Account, AccountID, [Desc], [Type], Inactive, AccrualVendor, [ID] AS AccountCategory FROM COA ORDER BY Account", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    m_dvCOA = .Dataview
                    .Close()
                End With
            End If

            Return True
        Catch ex As Exception
            ' Returning False tells every caller not to touch m_dvCOA, and the message is left for
            ' ErrorDescription.
            m_szErrDesc = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>Intiatializes the list of warehouses if necessary.</summary>
    ''' <returns>If true, the list was initialized successfully or was already assigned, and the object variable
    ''' can be accessed.  If false, an error occurred, and the variable should not be accessed.</returns>
    ''' <remarks>Once the Dataview object is successfully created, it is not destroyed until the Close method is called
    ''' by the containing form.</remarks>
    Private Function OpenWarehouseList() As Boolean
        Try
            ' Holds WH and Desc for DescFromWarehouse.
            If m_dvWarehouse Is Nothing Then
                Dim rs As New Recordset
                With rs
                    .Open("SELECT WH, [Desc] FROM Warehous ORDER BY WH", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    m_dvWarehouse = .Dataview
                    .Close()
                End With
            End If

            Return True
        Catch ex As Exception
            ' Keeps the message and resets the field so the next call retries.
            m_szErrDesc = ex.Message
            m_dvWarehouse = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Delegates to Close, so a Using block or an explicit Dispose releases every cached view.
    ''' </summary>
    Public Sub Dispose() Implements IJournalRelationalNameValue.Dispose, IDisposable.Dispose
        Close()
    End Sub
    ''' <summary>
    ''' Returns the TermID for a term name, or "" when the name is not found or the list cannot
    ''' load. The cache-then-reload pattern here is repeated by most lookups below.
    ''' </summary>
    Public Function IDFromTerms(ByVal Terms As String) As String Implements IJournalRelationalNameValue.IDFromTerms
        If OpenTermsList() Then
            ' RowFilter stays on the shared view after the call returns, so each lookup sets its
            ' own filter before reading rather than relying on one left by an earlier call.
            m_dvTerms.RowFilter = "Term = '" & SQLStr(Terms) & "'"
            If m_dvTerms.Count > 0 Then
                Return CStr(m_dvTerms(0)("TermID"))
            ElseIf Not String.IsNullOrEmpty(Terms) Then
                m_dvTerms.Dispose()
                m_dvTerms = Nothing
                If OpenTermsList() Then
                    m_dvTerms.RowFilter = "Term = '" & SQLStr(Terms) & "'"
                    If m_dvTerms.Count > 0 Then
                        Return CStr(m_dvTerms(0)("TermID"))
                    End If
                End If
            End If
        Else
            ' The list failed to load, so ErrorDescription holds the reason.
            Return ""
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Maps a job name to its JobID. If several jobs share a name, the first row of the name-sorted
    ''' view is returned.
    ''' </summary>
    Public Function IDFromJob(ByVal JobName As String) As String Implements IJournalRelationalNameValue.IDFromJob
        If OpenJobList() Then
            m_dvJob.RowFilter = "[Name] = '" & SQLStr(JobName) & "'"
            If m_dvJob.Count > 0 Then
                Return CStr(m_dvJob(0)("JobID"))
            ElseIf Not String.IsNullOrEmpty(JobName) Then
                m_dvJob.Dispose()
                m_dvJob = Nothing
                If OpenJobList() Then
                    m_dvJob.RowFilter = "[Name] = '" & SQLStr(JobName) & "'"
                    If m_dvJob.Count > 0 Then
                        Return CStr(m_dvJob(0)("JobID"))
                    End If
                End If
            End If
        Else
            Return ""
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Queries Jobs on every call instead of using m_dvJob, so the status reflects the database now
    ''' rather than the time the list was cached.
    ''' </summary>
    Public Function StatusFromJobID(ByVal JobID As String) As modJobEnum.JobStatusEnum Implements IJournalRelationalNameValue.StatusFromJobID
        Dim rs As New Recordset
        ' Result when JobID matches no row. Exceptions from Open are not caught here and reach the
        ' caller.
        StatusFromJobID = modJobEnum.JobStatusEnum.eStatusPending
        With rs
            ' A forward-only cursor is enough because only the first row is read.
            .Open("SELECT JobStatus FROM Jobs WHERE JobID = '" & SQLStr(JobID) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                StatusFromJobID = CType(.Fields("JobStatus").Value, modJobEnum.JobStatusEnum)
            End If
            .Close()
        End With

    End Function
    ''' <summary>
    ''' Reverse of IDFromJob over the same cached view. A reload triggered here also refreshes the
    ''' data IDFromJob sees.
    ''' </summary>
    Public Function JobFromID(ByVal JobID As String) As String Implements IJournalRelationalNameValue.JobFromID
        If OpenJobList() Then
            m_dvJob.RowFilter = "JobID = '" & JobID & "'"
            If m_dvJob.Count > 0 Then
                Return CStr(m_dvJob(0)("Name"))
            ElseIf Not String.IsNullOrEmpty(JobID) Then
                m_dvJob.Dispose()
                m_dvJob = Nothing
                If OpenJobList() Then
                    m_dvJob.RowFilter = "JobID = '" & JobID & "'"
                    If m_dvJob.Count > 0 Then
                        Return CStr(m_dvJob(0)("Name"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Maps a job class name to its JobClassID using the same cache-then-reload steps as
    ''' IDFromTerms.
    ''' </summary>
    Public Function IDFromJobClass(ByVal JobClass As String) As String Implements IJournalRelationalNameValue.IDFromJobClass
        If OpenJobClassList() Then
            m_dvJobClass.RowFilter = "[Name] = '" & SQLStr(JobClass) & "'"
            If m_dvJobClass.Count > 0 Then
                Return CStr(m_dvJobClass(0)("JobClassID"))
            ElseIf Not String.IsNullOrEmpty(JobClass) Then
                m_dvJobClass.Dispose()
                m_dvJobClass = Nothing
                If OpenJobClassList() Then
                    m_dvJobClass.RowFilter = "[Name] = '" & SQLStr(JobClass) & "'"
                    If m_dvJobClass.Count > 0 Then
                        Return CStr(m_dvJobClass(0)("JobClassID"))
                    End If
                End If
            End If
        Else
            Return ""
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Maps a JobClassID back to its name. It returns "" both on a miss and when the list fails to
    ''' load.
    ''' </summary>
    Public Function JobClassFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.JobClassFromID
        If OpenJobClassList() Then
            m_dvJobClass.RowFilter = "JobClassID = '" & ID & "'"
            If m_dvJobClass.Count > 0 Then
                Return CStr(m_dvJobClass(0)("Name"))
            ElseIf Not String.IsNullOrEmpty(ID) Then
                m_dvJobClass.Dispose()
                m_dvJobClass = Nothing
                If OpenJobClassList() Then
                    m_dvJobClass.RowFilter = "JobClassID = '" & ID & "'"
                    If m_dvJobClass.Count > 0 Then
                        Return CStr(m_dvJobClass(0)("Name"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns the department code for a DeptID, reloading m_dvDept once on a miss with a non-empty
    ''' ID.
    ''' </summary>
    Public Function DeptFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.DeptFromID
        If OpenDeptList() Then
            m_dvDept.RowFilter = "DeptID = '" & ID & "'"
            If m_dvDept.Count > 0 Then
                Return CStr(m_dvDept(0)("Dept"))
            ElseIf Not String.IsNullOrEmpty(ID) Then
                m_dvDept.Dispose()
                m_dvDept = Nothing
                If OpenDeptList() Then
                    m_dvDept.RowFilter = "DeptID = '" & ID & "'"
                    If m_dvDept.Count > 0 Then
                        Return CStr(m_dvDept(0)("Dept"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns the DeptID for a department code. The reload on a miss refreshes the view shared
    ''' with DeptFromID and DeptDescFromID.
    ''' </summary>
    Public Function IDFromDept(ByVal Dept As String) As String Implements IJournalRelationalNameValue.IDFromDept
        If OpenDeptList() Then
            m_dvDept.RowFilter = "Dept = '" & SQLStr(Dept) & "'"
            If m_dvDept.Count > 0 Then
                Return CStr(m_dvDept(0)("DeptID"))
            ElseIf Not String.IsNullOrEmpty(Dept) Then
                m_dvDept.Dispose()
                m_dvDept = Nothing
                If OpenDeptList() Then
                    m_dvDept.RowFilter = "Dept = '" & SQLStr(Dept) & "'"
                    If m_dvDept.Count > 0 Then
                        Return CStr(m_dvDept(0)("DeptID"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns the Desc column for a DeptID, or "" when none is found.
    ''' </summary>
    Public Function DeptDescFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.DeptDescFromID
        If OpenDeptList() Then
            m_dvDept.RowFilter = "DeptID = '" & ID & "'"
            If m_dvDept.Count > 0 Then
                Return CStr(m_dvDept(0)("Desc"))
            ElseIf Not String.IsNullOrEmpty(ID) Then
                m_dvDept.Dispose()
                m_dvDept = Nothing
                If OpenDeptList() Then
                    m_dvDept.RowFilter = "DeptID = '" & ID & "'"
                    If m_dvDept.Count > 0 Then
                        Return CStr(m_dvDept(0)("Desc"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Inventory is not cached. Each call runs its own query and builds a throwaway view, and an
    ''' empty ID returns "" without touching the database.
    ''' </summary>
    Public Function PartFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.PartFromID
        Dim rs As Recordset
        Dim dv As DataView
        If Len(ID) > 0 Then
            rs = New Recordset
            ' When several Inven rows share the ItemID, sorting by Part makes the first row, the
            ' one returned, deterministic.
            rs.Open("SELECT [Part] FROM Inven WHERE ItemID = '" & SQLStr(ID) & "' ORDER BY [Part]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
            dv = rs.Dataview
            rs.Close()

            If dv.Count > 0 Then
                Return CStr(dv(0)("Part"))
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Reverse of PartFromID, also with a fresh query per call. An empty part returns "" before any
    ''' query runs.
    ''' </summary>
    Public Function IDFromPart(ByVal Part As String) As String Implements IJournalRelationalNameValue.IDFromPart
        Dim rs As Recordset
        Dim dv As DataView
        If Len(Part) > 0 Then
            rs = New Recordset
            rs.Open("SELECT [ItemID] FROM Inven WHERE Part = '" & SQLStr(Part) & "' ORDER BY [Part]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
            dv = rs.Dataview
            rs.Close()

            If dv.Count > 0 Then
                Return CStr(dv(0)("ItemID"))
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Same per-call query as PartFromID, returning the Desc column instead.
    ''' </summary>
    Public Function PartDescFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.PartDescFromID
        Dim rs As Recordset
        Dim dv As DataView
        If Len(ID) > 0 Then
            rs = New Recordset
            rs.Open("SELECT [Desc] FROM Inven WHERE ItemID = '" & SQLStr(ID) & "' ORDER BY [Part]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
            dv = rs.Dataview
            rs.Close()

            If dv.Count > 0 Then
                Return CStr(dv(0)("Desc"))
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns the account number for an AccountID using the cached chart and one reload on a miss.
    ''' </summary>
    Public Function AccountFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.AccountFromID
        If OpenAccountList() Then
            m_dvCOA.RowFilter = "AccountID = '" & SQLStr(ID) & "'"
            If m_dvCOA.Count > 0 Then
                Return CStr(m_dvCOA(0)("Account"))
            ElseIf Not String.IsNullOrEmpty(ID) Then
                m_dvCOA.Dispose()
                m_dvCOA = Nothing
                If OpenAccountList() Then
                    m_dvCOA.RowFilter = "AccountID = '" & SQLStr(ID) & "'"
                    If m_dvCOA.Count > 0 Then
                        Return CStr(m_dvCOA(0)("Account"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns the AccountID for an account number. It follows the same cache-then-reload steps
    ''' over m_dvCOA as AccountFromID.
    ''' </summary>
    Public Function IDFromAccount(ByVal Account As String) As String Implements IJournalRelationalNameValue.IDFromAccount
        If OpenAccountList() Then
            m_dvCOA.RowFilter = "Account = '" & SQLStr(Account) & "'"
            If m_dvCOA.Count > 0 Then
                Return CStr(m_dvCOA(0)("AccountID"))
            ElseIf Not String.IsNullOrEmpty(Account) Then
                m_dvCOA.Dispose()
                m_dvCOA = Nothing
                If OpenAccountList() Then
                    m_dvCOA.RowFilter = "Account = '" & SQLStr(Account) & "'"
                    If m_dvCOA.Count > 0 Then
                        Return CStr(m_dvCOA(0)("AccountID"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns eAccountCatError rather than an empty value when the account is not found or the
    ''' chart cannot load, so callers can tell failure apart from a real category.
    ''' </summary>
    Public Function AccountCatFromID(ByVal AccountID As String) As ILedger.AccountCategoryEnum Implements IJournalRelationalNameValue.AccountCatFromID
        If OpenAccountList() Then
            m_dvCOA.RowFilter = "AccountID = '" & AccountID & "'"
            If m_dvCOA.Count > 0 Then
                Return CType(m_dvCOA(0)("AccountCategory"), ILedger.AccountCategoryEnum)
            ElseIf Not String.IsNullOrEmpty(AccountID) Then
                m_dvCOA.Dispose()
                m_dvCOA = Nothing
                If OpenAccountList() Then
                    m_dvCOA.RowFilter = "AccountID = '" & AccountID & "'"
                    If m_dvCOA.Count > 0 Then
                        Return CType(m_dvCOA(0)("AccountCategory"), ILedger.AccountCategoryEnum)
                    End If
                End If
            End If
        End If

        Return ILedger.AccountCategoryEnum.eAccountCatError
    End Function
    ''' <summary>
    ''' Returns the account description, or "" when the account is missing.
    ''' </summary>
    Public Function AccountDescFromID(ByVal AccountID As String) As String Implements IJournalRelationalNameValue.AccountDescFromID
        If OpenAccountList() Then
            m_dvCOA.RowFilter = "AccountID = '" & AccountID & "'"
            If m_dvCOA.Count > 0 Then
                Return CStr(m_dvCOA(0)("Desc"))
            ElseIf Not String.IsNullOrEmpty(AccountID) Then
                m_dvCOA.Dispose()
                m_dvCOA = Nothing
                If OpenAccountList() Then
                    m_dvCOA.RowFilter = "AccountID = '" & AccountID & "'"
                    If m_dvCOA.Count > 0 Then
                        Return CStr(m_dvCOA(0)("Desc"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Unlike the lookups, this check never reloads the chart on a miss. Only Type "S" is accepted;
    ''' any other Type is rejected with a message naming the account number.
    ''' </summary>
    Public Function ValidateSubAccount(ByVal ID As String) As Boolean Implements IJournalRelationalNameValue.ValidateSubAccount
        If OpenAccountList() Then
            m_dvCOA.RowFilter = "AccountID = '" & ID & "'"
            If m_dvCOA.Count > 0 Then
                If m_dvCOA(0)("Type") = "S" Then
                    Return True
                Else
                    m_szErrDesc = "The specified account is a totalling account and cannot contain balances: " & m_dvCOA(0)("Account")
                    Return False
                End If
            Else
                m_szErrDesc = "The specified account could not be found in the chart of accounts."
                Return False
            End If
        Else
            ' The chart failed to load, so ErrorDescription holds the load error rather than a
            ' validation message.
            Return False
        End If
    End Function
    ''' <summary>
    ''' Inactive = 0 counts as active. Any other value rejects the account with a message naming it,
    ''' and a missing account gets the not-found message.
    ''' </summary>
    Public Function ValidateInactiveAccount(ByVal ID As String) As Boolean Implements IJournalRelationalNameValue.ValidateInactiveAccount
        If OpenAccountList() Then
            m_dvCOA.RowFilter = "AccountID = '" & ID & "'"
            If m_dvCOA.Count > 0 Then
                If m_dvCOA(0)("Inactive") = 0 Then
                    Return True
                Else
                    m_szErrDesc = "The specified account is inactive: " & m_dvCOA(0)("Account")
                    Return False
                End If
            Else
                m_szErrDesc = "The specified account could not be found in the chart of accounts."
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the AccrualVendor column for the account, or "" when it is missing or the chart
    ''' fails to load. There is no reload on a miss.
    ''' </summary>
    Public Function AccrualVendor(ByVal AccountID As String) As String Implements IJournalRelationalNameValue.AccrualVendor
        If OpenAccountList() Then
            m_dvCOA.RowFilter = "AccountID = '" & AccountID & "'"
            If m_dvCOA.Count > 0 Then
                Return CStr(m_dvCOA(0)("AccrualVendor"))
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' There is no length check here, so the query runs even for an empty ID. It returns "" when no
    ''' Inven row matches.
    ''' </summary>
    Public Function PartTypeFromPartID(ByVal ID As String) As String Implements IJournalRelationalNameValue.PartTypeFromPartID
        Dim rs As Recordset
        Dim dv As DataView
        rs = New Recordset
        rs.Open("SELECT [PartType] FROM Inven WHERE ItemID = '" & SQLStr(ID) & "' ORDER BY [Part]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
        dv = rs.Dataview
        rs.Close()

        If dv.Count > 0 Then
            Return CStr(dv(0)("PartType"))
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same per-call Inven query, returning the SalesType column.
    ''' </summary>
    Public Function SalesTypeFromPartID(ByVal ID As String) As String Implements IJournalRelationalNameValue.SalesTypeFromPartID
        Dim rs As Recordset
        Dim dv As DataView
        rs = New Recordset
        rs.Open("SELECT [SalesType] FROM Inven WHERE ItemID = '" & SQLStr(ID) & "' ORDER BY [Part]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
        dv = rs.Dataview
        rs.Close()

        If dv.Count > 0 Then
            Return CStr(dv(0)("SalesType"))
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same per-call Inven query, returning the Type column.
    ''' </summary>
    Public Function TypeFromPartID(ByVal ID As String) As String Implements IJournalRelationalNameValue.TypeFromPartID
        Dim rs As Recordset
        Dim dv As DataView
        rs = New Recordset
        rs.Open("SELECT [Type] FROM Inven WHERE ItemID = '" & SQLStr(ID) & "' ORDER BY [Part]", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
        dv = rs.Dataview
        rs.Close()

        If dv.Count > 0 Then
            Return CStr(dv(0)("Type"))
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Returns a warehouse's Desc from the cached list, reloading it once when a non-empty code is
    ''' not found.
    ''' </summary>
    Public Function DescFromWarehouse(ByVal Warehouse As String) As String Implements IJournalRelationalNameValue.DescFromWarehouse
        If OpenWarehouseList() Then
            m_dvWarehouse.RowFilter = "WH = '" & SQLStr(Warehouse) & "'"
            If m_dvWarehouse.Count > 0 Then
                Return CStr(m_dvWarehouse(0)("Desc"))
            ElseIf Not String.IsNullOrEmpty(Warehouse) Then
                m_dvWarehouse.Dispose()
                m_dvWarehouse = Nothing
                If OpenWarehouseList() Then
                    m_dvWarehouse.RowFilter = "WH = '" & SQLStr(Warehouse) & "'"
                    If m_dvWarehouse.Count > 0 Then
                        Return CStr(m_dvWarehouse(0)("Desc"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Resolves a vendor's or model part number to the internal Part. The first match wins:
    ''' VenParts is tried before Inven.Model, and the result is "" when both fail.
    ''' </summary>
    Public Function PartFromAlternate(ByVal Part As String, ByVal Vendor As String) As String Implements IJournalRelationalNameValue.PartFromAlternate
        Dim rs As New Recordset
        PartFromAlternate = ""
        ' An empty part returns "" before any query runs.
        If Len(Part) = 0 Then Exit Function

        ' With a vendor, only that vendor's alternate part numbers match. Without one, the first
        ' matching VenParts row from any vendor is used.
        If Vendor.Length > 0 Then
            With rs
                .Open("SELECT Part FROM VenParts WHERE Vendor = '" & SQLStr(Vendor) & "' and VenPart = '" & SQLStr(Part) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    PartFromAlternate = CStr(.Fields("Part").Value)
                End If
                .Close()
            End With
        Else
            With rs
                .Open("SELECT Part FROM VenParts WHERE VenPart = '" & SQLStr(Part) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    PartFromAlternate = CStr(.Fields("Part").Value)
                End If
                .Close()
            End With
        End If

        ' Inven.Model is consulted only when VenParts gave nothing. For example, if "X100" is in
        ' neither vendor list but is the Model of an Inven row, that row's Part is returned.
        If PartFromAlternate.Length = 0 Then
            With rs
                ' The same Recordset object is reopened here after the earlier Close.
                .Open("SELECT Part FROM Inven WHERE Model = '" & SQLStr(Part) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    PartFromAlternate = CStr(.Fields("Part").Value)
                End If
                .Close()
            End With
        End If
    End Function
    ''' <summary>
    ''' Every cache starts as Nothing, so the first lookup on each table triggers its load.
    ''' </summary>
    Sub New()
        m_dvCOA = Nothing
        m_dvDept = Nothing
        m_dvJob = Nothing
        m_dvJobClass = Nothing
        m_dvTerms = Nothing
        m_dvWorkComp = Nothing
        m_dvWarehouse = Nothing
        m_szErrDesc = ""
        m_szSource = ""
        m_dCreated = Now()
    End Sub
    ''' <summary>
    ''' Releases every cached view and resets each field to Nothing. The object stays usable,
    ''' because the next lookup reloads its list lazily through the stored connection.
    ''' </summary>
    Public Sub Close() Implements IJournalRelationalNameValue.Close
        If Not m_dvCOA Is Nothing Then
            m_dvCOA.Dispose()
            m_dvCOA = Nothing
        End If

        ' Each remaining view is disposed inside its own Try, with the field cleared in Finally. A
        ' failing Dispose therefore neither stops the others from being released nor leaves a
        ' disposed view cached.
        Try
            If Not m_dvTerms Is Nothing Then m_dvTerms.Dispose()
        Catch ex As Exception
        Finally
            m_dvTerms = Nothing
        End Try

        Try
            If Not m_dvDept Is Nothing Then m_dvDept.Dispose()
        Catch ex As Exception
        Finally
            m_dvDept = Nothing
        End Try

        Try
            If Not m_dvJob Is Nothing Then m_dvJob.Dispose()
        Catch ex As Exception
        Finally
            m_dvJob = Nothing
        End Try

        Try
            If Not m_dvJobClass Is Nothing Then m_dvJobClass.Dispose()
        Catch ex As Exception
        Finally
            m_dvJobClass = Nothing
        End Try

        Try
            If Not m_dvWorkComp Is Nothing Then m_dvWorkComp.Dispose()
        Catch ex As Exception
        Finally
            m_dvWorkComp = Nothing
        End Try

        Try
            If Not m_dvWarehouse Is Nothing Then m_dvWarehouse.Dispose()
        Catch ex As Exception
        Finally
            m_dvWarehouse = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Returns the ID for a work comp code, reloading m_dvWorkComp once on a miss with a non-empty
    ''' code.
    ''' </summary>
    Public Function IDFromWorkComp(ByVal Code As String) As String Implements IJournalRelationalNameValue.IDFromWorkComp
        If OpenWorkCompList() Then
            m_dvWorkComp.RowFilter = "[Code] = '" & SQLStr(Code) & "'"
            If m_dvWorkComp.Count > 0 Then
                Return CStr(m_dvWorkComp(0)("ID"))
            ElseIf Not String.IsNullOrEmpty(Code) Then
                m_dvWorkComp.Dispose()
                m_dvWorkComp = Nothing
                If OpenWorkCompList() Then
                    m_dvWorkComp.RowFilter = "[Code] = '" & SQLStr(Code) & "'"
                    If m_dvWorkComp.Count > 0 Then
                        Return CStr(m_dvWorkComp(0)("ID"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns a work comp description for an ID, following the same cache-then-reload steps.
    ''' </summary>
    Public Function WorkCompDescFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.WorkCompDescFromID
        If OpenWorkCompList() Then
            m_dvWorkComp.RowFilter = "ID = '" & ID & "'"
            If m_dvWorkComp.Count > 0 Then
                Return CStr(m_dvWorkComp(0)("Desc"))
            ElseIf Not String.IsNullOrEmpty(ID) Then
                m_dvWorkComp.Dispose()
                m_dvWorkComp = Nothing
                If OpenWorkCompList() Then
                    m_dvWorkComp.RowFilter = "ID = '" & ID & "'"
                    If m_dvWorkComp.Count > 0 Then
                        Return CStr(m_dvWorkComp(0)("Desc"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Returns the work comp code for an ID. It shares the view and the reload behaviour with
    ''' IDFromWorkComp.
    ''' </summary>
    Public Function WorkCompFromID(ByVal ID As String) As String Implements IJournalRelationalNameValue.WorkCompFromID
        If OpenWorkCompList() Then
            m_dvWorkComp.RowFilter = "ID = '" & ID & "'"
            If m_dvWorkComp.Count > 0 Then
                Return CStr(m_dvWorkComp(0)("Code"))
            ElseIf Not String.IsNullOrEmpty(ID) Then
                m_dvWorkComp.Dispose()
                m_dvWorkComp = Nothing
                If OpenWorkCompList() Then
                    m_dvWorkComp.RowFilter = "ID = '" & ID & "'"
                    If m_dvWorkComp.Count > 0 Then
                        Return CStr(m_dvWorkComp(0)("Code"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    Public Function DeptIDFromJobID(ByVal JobID As String) As String Implements IJournalRelationalNameValue.DeptIDFromJobID
        ' Empty input returns at once, so the later ElseIf test always passes in this method and a
        ' miss always reloads the job list.
        If String.IsNullOrEmpty(JobID) Then Return ""
        If OpenJobList() Then
            m_dvJob.RowFilter = "JobID = '" & SQLStr(JobID) & "'"
            If m_dvJob.Count > 0 Then
                Return CStr(m_dvJob(0)("DefaultDeptID"))
            ElseIf Not String.IsNullOrEmpty(JobID) Then
                m_dvJob.Dispose()
                m_dvJob = Nothing
                If OpenJobList() Then
                    m_dvJob.RowFilter = "JobID = '" & SQLStr(JobID) & "'"
                    If m_dvJob.Count > 0 Then
                        Return CStr(m_dvJob(0)("DefaultDeptID"))
                    End If
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Finds an employee's DeptID by joining the Employee.Dept code to SlDept. It is declared
    ''' without Implements, so it can only be reached through the class type, not the interface. It
    ''' returns "" for an empty number or no match.
    ''' </summary>
    Public Function DeptIDFromEmployee(ByVal Employee As String) As String
        Dim DeptID As String = ""
        If String.IsNullOrEmpty(Employee) Then Return ""
        Dim rs As New Recordset
        With rs
            .Open("SELECT SlDept.DeptID FROM Employee INNER JOIN SlDept ON Employee.Dept = SlDept.Dept WHERE EmpNo = '" & SQLStr(Employee) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                DeptID = CStr(.Fields("DeptID").Value)
            End If
            .Close()
        End With
        Return DeptID
    End Function
    ''' <summary>
    ''' Returns the employee name for an employee number, or "" when the number is empty or matches
    ''' no row.
    ''' </summary>
    Public Function EmployeeFromNumber(ByVal Number As String) As String Implements IJournalRelationalNameValue.EmployeeFromNumber
        Dim Name As String = ""
        If Number.Length > 0 Then
            Dim rs As New Recordset
            With rs
                .Open("SELECT EmpName FROM Employee WHERE EmpNo = '" & SQLStr(Number) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    Name = CStr(.Fields("EmpName").Value)
                End If
                .Close()
            End With
        End If
        Return Name
    End Function
End Class
