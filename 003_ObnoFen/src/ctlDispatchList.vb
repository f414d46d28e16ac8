' Lists service dispatches in the grid fg from a SQL query assembled from the filter properties,
' and shows the selected dispatch's notes and technician schedule in txtDispatchNotes and
' fgSchedule. SetPropertiesObject must be called first, because LoadState, BuildSQL's date
' filters, ReturnRecordset and SelectDispatch all read the connection or company name from that
' object. A caller sets the filter and ordering properties and then calls LoadDispatches; the
' properties are only read when BuildSQL runs. BuildSQL feeds ReturnRecordset, and LoadDispatches
' copies that recordset into fg, adding group node rows for some orderings. Moving the current row
' in fg refreshes the detail panes through HighlightDispatch, and double-clicking either grid
' raises DispatchSelected.
Imports System.Text
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Public Class ctlDispatchList

    ''' <summary>
    ''' The ordering picks the join shape and ORDER BY in BuildSQL and the grouping in
    ''' LoadDispatches. Dispatch is a flat list, PromDate and Tech put rows under collapsible node
    ''' rows, and DispatchDesc sorts newest promise first with no node rows, because its break value
    ''' stays empty.
    ''' </summary>
    Public Enum DispatchListOrderBy
        Dispatch
        Tech
        PromDate
        DispatchDesc
    End Enum

    ''' <summary>
    ''' szCounter is empty when the event comes from fg, and holds the schedule row's Counter when
    ''' it comes from fgSchedule.
    ''' </summary>
    Public Event DispatchSelected(ByVal szDispatch As String, ByVal szCounter As String)


    ''' <summary>
    ''' Stays Nothing until SetPropertiesObject is called; it supplies the database connection and
    ''' the company name used for grid persistence.
    ''' </summary>
    Private m_objProperties As RENBEDORProperties = Nothing

    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)
        m_objProperties = objProperties
    End Sub

    ''' <summary>
    ''' For this and the other string filters, an empty value adds no WHERE constraint in BuildSQL.
    ''' </summary>
    Private m_szCustNo As String = ""
    Public Property CustNo() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal szCustNo As String)
            m_szCustNo = szCustNo
        End Set
    End Property

    Private m_szLocNo As String = ""
    Public Property LocNo() As String
        Get
            Return m_szLocNo
        End Get
        Set(ByVal szLocNo As String)
            m_szLocNo = szLocNo
        End Set
    End Property

    Private m_szPriority As String = ""
    Public Property Priority() As String
        Get
            Return m_szPriority
        End Get
        Set(ByVal szPriority As String)
            m_szPriority = szPriority
        End Set
    End Property

    Private m_szZone As String = ""
    Public Property Zone() As String
        Get
            Return m_szZone
        End Get
        Set(ByVal szZone As String)
            m_szZone = szZone
        End Set
    End Property

    Private m_szTechID As String = ""
    Public Property TechID() As String
        Get
            Return m_szTechID
        End Get
        Set(ByVal szTechID As String)
            m_szTechID = szTechID
        End Set
    End Property

    Private m_szType As String = ""
    ''' <summary>
    ''' Matched against the Dispatch.Terms column, which is also the key joined to
    ''' DispatchType.Name.
    ''' </summary>
    Public Property Type() As String
        Get
            Return m_szType
        End Get
        Set(ByVal szValue As String)
            m_szType = szValue
        End Set
    End Property

    Private m_szStatus As String = ""
    ''' <summary>
    ''' Besides the named cases handled in BuildSQL, any other text is compared literally with
    ''' DispTech.Status.
    ''' </summary>
    Public Property Status() As String
        Get
            Return m_szStatus
        End Get
        Set(ByVal szStatus As String)
            m_szStatus = szStatus
        End Set
    End Property

    Private m_eOrderBy As DispatchListOrderBy = DispatchListOrderBy.Dispatch
    Public Property OrderBy() As DispatchListOrderBy
        Get
            Return m_eOrderBy
        End Get
        Set(ByVal eOrderBy As DispatchListOrderBy)
            m_eOrderBy = eOrderBy
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue, and BuildSQL treats a date still equal to
    ''' that default as "no bound", so each date range end is optional on its own.
    ''' </summary>
    Private m_dtPromiseDateStart As Date = Nothing
    Public Property PromiseDateStart() As Date
        Get
            Return m_dtPromiseDateStart
        End Get
        Set(ByVal dtPromiseDate As Date)
            m_dtPromiseDateStart = dtPromiseDate
        End Set
    End Property

    Private m_dtPromiseDateEnd As Date = Nothing
    Public Property PromiseDateEnd() As Date
        Get
            Return m_dtPromiseDateEnd
        End Get
        Set(ByVal dtPromiseDate As Date)
            m_dtPromiseDateEnd = dtPromiseDate
        End Set
    End Property

    Private m_dtDispatchDateStart As Date = Nothing
    Public Property DispatchDateStart() As Date
        Get
            Return m_dtDispatchDateStart
        End Get
        Set(ByVal dtPromiseDate As Date)
            m_dtDispatchDateStart = dtPromiseDate
        End Set
    End Property

    Private m_dtDispatchDateEnd As Date = Nothing
    Public Property DispatchDateEnd() As Date
        Get
            Return m_dtDispatchDateEnd
        End Get
        Set(ByVal dtPromiseDate As Date)
            m_dtDispatchDateEnd = dtPromiseDate
        End Set
    End Property

    Private m_dtCompleteDateStart As Date = Nothing
    Public Property CompleteDateStart() As Date
        Get
            Return m_dtCompleteDateStart
        End Get
        Set(ByVal dtPromiseDate As Date)
            m_dtCompleteDateStart = dtPromiseDate
        End Set
    End Property

    Private m_dtCompleteDateEnd As Date = Nothing
    Public Property CompleteDateEnd() As Date
        Get
            Return m_dtCompleteDateEnd
        End Get
        Set(ByVal dtPromiseDate As Date)
            m_dtCompleteDateEnd = dtPromiseDate
        End Set
    End Property

    Private m_szNotes As String = ""
    ''' <summary>
    ''' Used as a substring match anywhere in Dispatch.Notes.
    ''' </summary>
    Public Property NotesFilter() As String
        Get
            Return m_szNotes
        End Get
        Set(ByVal szValue As String)
            m_szNotes = szValue
        End Set
    End Property

    Private m_szPO As String = ""
    Public Property PO() As String
        Get
            Return m_szPO
        End Get
        Set(ByVal szValue As String)
            m_szPO = szValue
        End Set
    End Property

    ''' <summary>
    ''' Keeps fg's layout; LoadState sets its company and grid name before Load.
    ''' </summary>
    Private m_objFlexGridPersist As clsFlexGridPersist = New clsFlexGridPersist()


    ''' <summary>
    ''' These fgSchedule columns are filled by SelectDispatch for lookups such as the Counter read
    ''' on double-click, but stay hidden; fg's Promised and Tech columns are shown later by
    ''' LoadDispatches only for the ordering that uses them.
    ''' </summary>
    Private Sub ctlDispatchList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fgSchedule.Cols("Counter").Visible = False
        fgSchedule.Cols("TechID").Visible = False
        fgSchedule.Cols("HoursPayed").Visible = False
        fgSchedule.Cols("TimeCreated").Visible = False

        fgSchedule.Cols("Complete").Visible = False
        fgSchedule.Cols("Mobile").Visible = False
        fgSchedule.Cols("Unassign").Visible = False
        fgSchedule.Cols("TPromDate").Visible = False
        
        fg.Cols("Promised").Visible = False
        fg.Cols("Tech").Visible = False
    End Sub

    ''' <summary>
    ''' Requires m_objProperties to be set, or the company name lookup fails; the company name goes
    ''' through FixFilename before being used.
    ''' </summary>
    Public Sub LoadState()
        With m_objFlexGridPersist
            .CompanyName = m_objProperties.FixFilename(m_objProperties.Value( _
                RENBEDORPropertiesBase.eProperties.propCompanyName))
            .GridName = "DispatchList"
            .Load(fg, True)
        End With
    End Sub

    ''' <summary>
    ''' Uses the CompanyName and GridName set in LoadState, so LoadState should run before
    ''' SaveState.
    ''' </summary>
    Public Sub SaveState()
        With m_objFlexGridPersist
            .Save(fg)
        End With
    End Sub

    ''' <summary>
    ''' Builds the query in three parts: the SELECT list, a FROM clause that depends on the
    ''' ordering, and then each non-empty filter appended in turn. bAddedConstraint makes the first
    ''' filter start with WHERE and every later one with AND. For example, CustNo "100" and Status
    ''' "Active Dispatches" yield "... WHERE [Dispatch].[CustNo] = '100' AND [Dispatch].[Complete]
    ''' IS NULL ORDER BY ...", given that SQLStr leaves "100" as is.
    ''' </summary>
    Private Function BuildSQL(Optional ByVal FieldList As String = "") As String

        Dim szSQL As New StringBuilder

        Dim bAddedConstraint As Boolean = False

        ' The default list holds exactly the fields LoadDispatches reads. DISTINCT drops duplicate
        ' joined rows, and Notes is cast to 60 characters, so the grid shows at most that much of
        ' a note. A caller-supplied FieldList replaces the whole list.
        If (FieldList.Length = 0) Then
            szSQL.Append("SELECT DISTINCT [DispTech].[Dispatch], [DispTech].[Serviceman], [DispTech].[TPromDate], " & _
                         "[DispTech].[TPromTime], [Location].[LocName], [Dispatch].[CustNo], [Dispatch].[LocNo], " & _
                            "[Dispatch].[Complete], [Dispatch].[RecDate], " & _
                         "[Dispatch].[RecTime], [Dispatch].JobNumber, CAST(Dispatch.Notes AS VARCHAR(60)) AS Notes, " & _
                         "[Employee].[EmpName],[Employee].[FirstName], [Employee].[LastName], " & _
                         "[Invoice], [PONum] " & _
                         "FROM ")
        Else
            szSQL.Append("SELECT ")
            szSQL.Append(FieldList)
            szSQL.Append(" FROM ")
        End If


        ' Dispatch, DispatchDesc and PromDate start from Dispatch with LEFT JOINs, so dispatches
        ' with no DispTech row still appear with null tech fields. Tech starts with an INNER JOIN,
        ' which lists only dispatches that have at least one tech assignment. DispatchType is
        ' joined for the billable test in the UnInvoiced status.
        Select Case m_eOrderBy

            Case DispatchListOrderBy.Dispatch, DispatchListOrderBy.DispatchDesc
                szSQL.Append("([Dispatch] LEFT JOIN [DispTech] ON [Dispatch].[Dispatch] = [DispTech].[Dispatch]) " & _
                             "LEFT JOIN [Location] ON [Dispatch].[CustNo] = [Location].[CustNo] and [Dispatch].[LocNo] = [Location].[LocNo] " & _
                             "LEFT JOIN [Employee] ON [DispTech].[Serviceman] = [Employee].[EmpNo] " & _
                             "LEFT JOIN DispatchType ON Dispatch.Terms = DispatchType.Name")


            Case DispatchListOrderBy.PromDate
                szSQL.Append("([Dispatch] LEFT JOIN [DispTech] ON [Dispatch].[Dispatch] = [DispTech].[Dispatch]) " & _
                             "LEFT JOIN [Location] ON [Dispatch].[CustNo] = [Location].[CustNo] and [Dispatch].[LocNo] = [Location].[LocNo] " & _
                             "LEFT JOIN [Employee] ON [DispTech].[Serviceman] = [Employee].[EmpNo] " & _
                             "LEFT JOIN DispatchType ON Dispatch.Terms = DispatchType.Name")


            Case DispatchListOrderBy.Tech
                szSQL.Append("([DispTech] INNER JOIN [Dispatch] ON [Dispatch].[Dispatch] = [DispTech].[Dispatch]) " & _
                             "LEFT JOIN [Location] ON [Dispatch].[CustNo] = [Location].[CustNo] and [Dispatch].[LocNo] = [Location].[LocNo] " & _
                             "LEFT JOIN [Employee] ON [DispTech].[Serviceman] = [Employee].[EmpNo] " & _
                             "LEFT JOIN DispatchType ON Dispatch.Terms = DispatchType.Name")

        End Select

        ' Every filter block below follows the same WHERE/AND pattern and marks bAddedConstraint
        ' so later blocks continue the clause.
        If (Not String.IsNullOrEmpty(m_szCustNo)) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[CustNo] = '")
            szSQL.Append(SQLStr(m_szCustNo))
            szSQL.Append("'")
        End If

        If (Not String.IsNullOrEmpty(m_szLocNo)) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[LocNo] = '")
            szSQL.Append(SQLStr(m_szLocNo))
            szSQL.Append("'")
        End If

        If (Not String.IsNullOrEmpty(m_szPriority)) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[Priority] = '")
            szSQL.Append(SQLStr(m_szPriority))
            szSQL.Append("'")
        End If

        If (Not String.IsNullOrEmpty(m_szZone)) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[Zone] = '")
            szSQL.Append(SQLStr(m_szZone))
            szSQL.Append("'")
        End If

        If (Not String.IsNullOrEmpty(m_szType)) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[Terms] = '")
            szSQL.Append(SQLStr(m_szType))
            szSQL.Append("'")
        End If

        ' Filters on DispTech, so under the LEFT JOIN orderings it also drops dispatches that have
        ' no assignment for this tech.
        If (Not String.IsNullOrEmpty(m_szTechID)) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[DispTech].[ServiceMan] = '")
            szSQL.Append(SQLStr(m_szTechID))
            szSQL.Append("'")
        End If

        ' Only the date part reaches SQL through ToShortDateString and ConvertADODate; both range
        ' ends are inclusive, with >= for start and <= for end.
        If (m_dtPromiseDateStart <> Nothing) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[DispTech].[TPromDate] >= ")
            szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, (m_dtPromiseDateStart.ToShortDateString)))
        End If

        If (m_dtPromiseDateEnd <> Nothing) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[DispTech].[TPromDate] <= ")
            szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, (m_dtPromiseDateEnd.ToShortDateString)))
        End If

        If (m_dtDispatchDateStart <> Nothing) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[DispTech].[DispDate] >= ")
            szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, (m_dtDispatchDateStart.ToShortDateString)))
        End If

        If (m_dtDispatchDateEnd <> Nothing) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[DispTech].[DispDate] <= ")
            szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, (m_dtDispatchDateEnd.ToShortDateString)))
        End If

        ' Dispatch.Complete is compared as a date here; the status cases below use IS NULL on the
        ' same column to tell open dispatches from completed ones.
        If (m_dtCompleteDateStart <> Nothing) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[Complete] >= ")
            szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, (m_dtCompleteDateStart.ToShortDateString)))
        End If

        If (m_dtCompleteDateEnd <> Nothing) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[Complete] <= ")
            szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, (m_dtCompleteDateEnd.ToShortDateString)))
        End If

        ' Wrapped in % on both sides, so any note containing the text matches.
        If (m_szNotes.Length > 0) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[Notes] LIKE '%" & SQLStr(m_szNotes) & "%'")
        End If

        If (m_szPO.Length > 0) Then

            If (Not bAddedConstraint) Then
                szSQL.Append(" WHERE ")
            Else
                szSQL.Append(" AND ")
            End If

            bAddedConstraint = True

            szSQL.Append("[Dispatch].[PONum] = '" & SQLStr(m_szPO) & "'")
        End If

        ' "All Dispatches" and an empty status add nothing. Invoiced and POReceived flags are
        ' compared with -1 for true and 0 for false. UnInvoiced also keeps dispatches whose Terms
        ' match no DispatchType row, because the LEFT JOIN gives a null Billable for them.
        Select Case m_szStatus

            Case "All Dispatches", ""
            Case "Active Dispatches"
                If (Not bAddedConstraint) Then
                    szSQL.Append(" WHERE ")
                Else
                    szSQL.Append(" AND ")
                End If

                bAddedConstraint = True

                szSQL.Append("[Dispatch].[Complete] IS NULL")

            Case "Completed Dispatches"
                If (Not bAddedConstraint) Then
                    szSQL.Append(" WHERE ")
                Else
                    szSQL.Append(" AND ")
                End If

                bAddedConstraint = True

                szSQL.Append("[Dispatch].[Complete] IS NOT NULL")

            Case "Invoiced Dispatches"
                If (Not bAddedConstraint) Then
                    szSQL.Append(" WHERE ")
                Else
                    szSQL.Append(" AND ")
                End If

                bAddedConstraint = True

                szSQL.Append("[Dispatch].[Invoiced] = -1")

            Case "UnInvoiced Dispatches"
                If (Not bAddedConstraint) Then
                    szSQL.Append(" WHERE ")
                Else
                    szSQL.Append(" AND ")
                End If

                bAddedConstraint = True

                ' Complete only
                szSQL.Append("[Dispatch].[Complete] IS NOT NULL AND [Dispatch].[Invoiced] = 0 AND (DispatchType.Billable IS NULL OR DispatchType.Billable = -1)")

            Case "PO Received on Active Dispatch"
                If (Not bAddedConstraint) Then
                    szSQL.Append(" WHERE ")
                Else
                    szSQL.Append(" AND ")
                End If

                bAddedConstraint = True

                szSQL.Append("[DispTech].[POReceived] = -1 AND [DispTech].[Complete] <> 'Y'")

            Case Else
                If (Not bAddedConstraint) Then
                    szSQL.Append(" WHERE ")
                Else
                    szSQL.Append(" AND ")
                End If

                bAddedConstraint = True

                szSQL.Append("[DispTech].[Status] = '")
                szSQL.Append(SQLStr(m_szStatus))
                szSQL.Append("'")

        End Select

        ' The sort must keep each group's rows next to each other, because LoadDispatches starts a
        ' new node row whenever the break value differs from the previous row's. Tech sorts by
        ' EmpName first for that reason, and PromDate by TPromDate first.
        Select Case m_eOrderBy

            Case DispatchListOrderBy.Dispatch
                szSQL.Append(" ORDER BY [DispTech].[Dispatch], [DispTech].[Serviceman], [DispTech].[TPromDate], [DispTech].[TPromTime]")

            Case DispatchListOrderBy.DispatchDesc
                szSQL.Append(" ORDER BY [DispTech].[TPromDate] DESC, [DispTech].[TPromTime] DESC, [DispTech].[Dispatch], [DispTech].[Serviceman]")

            Case DispatchListOrderBy.PromDate
                szSQL.Append(" ORDER BY [DispTech].[TPromDate], [DispTech].[TPromTime], [DispTech].[Dispatch], [DispTech].[Serviceman]")

            Case DispatchListOrderBy.Tech
                szSQL.Append(" ORDER BY [Employee].[EmpName], [DispTech].[TPromDate], [DispTech].[TPromTime], [DispTech].[Dispatch]")

        End Select

        Return szSQL.ToString

    End Function

    ''' <summary>
    ''' Returns each dispatch number in fg once, in grid order. Row 0 is the header, and node rows
    ''' have no Dispatch value, so the empty check skips them. Under Tech ordering a dispatch can
    ''' sit under several techs, and the Contains check keeps only its first appearance.
    ''' </summary>
    Public Function Dispatches() As StringCollection

        Dim szListOfDispatches As New StringCollection()

        For Each objRow As Row In fg.Rows

            If (objRow.Index = 0) Then
                Continue For
            End If

            Dim szDispatch As String = CStr(objRow("Dispatch"))

            If String.IsNullOrEmpty(szDispatch) Then
                Continue For
            End If

            If (Not szListOfDispatches.Contains(szDispatch)) Then
                szListOfDispatches.Add(szDispatch)
            End If

        Next

        Return szListOfDispatches

    End Function

    ''' <summary>
    ''' Opens a forward-only, read-only recordset that the caller must close. On failure the error
    ''' is rethrown with the SQL text appended, which shows the exact query that failed.
    ''' </summary>
    Public Function ReturnRecordset(Optional ByVal FieldList As String = "") As SolveTia.Recordset

        Dim objRS As New SolveTia.Recordset()

        Dim szSQL As String = BuildSQL(FieldList)

        Try
            objRS.Open(szSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Catch ex As Exception
            Throw New Exception(ex.Message & vbNewLine & szSQL)
        End Try


        Return objRS

    End Function

    ''' <summary>
    ''' Rebuilds fg from the current filters, sets the grouping columns for the ordering, collapses
    ''' the groups and shows details for the first row. Errors are reported in a message box instead
    ''' of being thrown to the caller.
    ''' </summary>
    Public Sub LoadDispatches()

        Try

            BeginWaitCursor()

            fg.BeginUpdate()
            ' Keeps only the header row.
            fg.Rows.Count = 1


            Dim objRS As SolveTia.Recordset = ReturnRecordset()
            Dim szLastBreak As String = ""

            Dim dispatches As New StringCollection()

            With objRS

                While (Not .EOF)

                    ' The DispTech join returns one row per tech assignment. Outside Tech ordering
                    ' only the first row for each dispatch, in sort order, is kept; under Tech
                    ' ordering every assignment row is kept so the dispatch appears under each of
                    ' its techs.
                    Dim bAlreadyIncluded As Boolean = False

                    If (m_eOrderBy = DispatchListOrderBy.Tech) Then
                        bAlreadyIncluded = False
                    Else
                        bAlreadyIncluded = dispatches.Contains(dbStr(.Fields("Dispatch")))
                    End If


                    If (Not bAlreadyIncluded) Then

                        If (Not (m_eOrderBy = DispatchListOrderBy.Tech)) Then
                            dispatches.Add(dbStr(.Fields("Dispatch")))
                        End If

                        Dim szThisBreak As String = ""

                        Dim dtPromisedDate As Date = Nothing
                        Dim szTech As String = ""

                        ' The break value decides when a new group starts. Dispatch ordering sets
                        ' one but never uses it, because the node test below excludes that
                        ' ordering.
                        Select Case m_eOrderBy

                            Case DispatchListOrderBy.Dispatch

                                szThisBreak = dbStr(.Fields("Dispatch"))

                            Case DispatchListOrderBy.PromDate

                                szThisBreak = dbStr(.Fields("TPromDate"))
                                ' A null promise date becomes Date.MinValue for both the node row
                                ' and the child row.
                                dtPromisedDate = If(.Fields("TPromDate").Value Is DBNull.Value, Nothing, .Fields("TPromDate").Value)

                            Case DispatchListOrderBy.Tech

                                szThisBreak = dbStr(.Fields("EmpName")) & " " & dbStr(.Fields("Serviceman"))
                                szTech = szThisBreak

                        End Select

                        Dim row1 As Row = Nothing

                        ' Adds a node row each time the break value changes. For example, PromDate
                        ' rows dated 5/1, 5/1 and 5/2 give a 5/1 node with two rows beneath it,
                        ' then a 5/2 node with one row.
                        If ((m_eOrderBy <> DispatchListOrderBy.Dispatch) And szThisBreak <> szLastBreak) Then
                            row1 = fg.Rows.Add
                            row1.IsNode = True

                            Select Case m_eOrderBy

                                Case DispatchListOrderBy.PromDate
                                    row1("Promised") = dtPromisedDate

                                Case DispatchListOrderBy.Tech
                                    row1("Tech") = szTech

                            End Select

                            szLastBreak = szThisBreak
                        End If


                        Dim row2 As Row = fg.Rows.Add

                        row2("Dispatch") = .Fields("Dispatch").Value
                        row2("CustNo") = .Fields("CustNo").Value
                        row2("LocNo") = .Fields("LocNo").Value
                        row2("Location") = .Fields("LocName").Value
                        ' Child rows carry the same Promised or Tech value as their group, so the
                        ' tree column also has text on data rows.
                        row2("Promised") = dtPromisedDate
                        row2("Tech") = szTech
                        row2("Notes") = .Fields("Notes").Value
                        row2("Job") = .Fields("JobNumber").Value
                        row2("Invoice") = .Fields("Invoice").Value
                        row2("PO") = .Fields("PONum").Value

                        If .Fields("Complete") IsNot DBNull.Value Then
                            row2("Complete") = .Fields("Complete").Value
                        End If

                        ' RecDate and RecTime are joined and parsed together; if parsing fails,
                        ' Received is left blank and the row is still kept.
                        Try
                            row2("Received") = DateTime.Parse(.Fields("RecDate").Value & " " & .Fields("RecTime").Value)
                        Catch ex As Exception
                            ' Don't do anything
                        End Try

                    End If

                    .MoveNext()

                End While

                .Close()

            End With

            ' Moves the selection to the first row below the header, which may be a node row under
            ' grouped orderings.
            If (fg.Rows.Count > 1) Then
                fg.Row = 1
            End If

            ' The tree column is the visible grouping column, so node rows show the promise date
            ' or tech; -1 turns the tree off for the flat list.
            Select Case m_eOrderBy

                Case DispatchListOrderBy.Dispatch

                    fg.Cols("Promised").Visible = False
                    fg.Cols("Tech").Visible = False
                    fg.Tree.Column = -1

                Case DispatchListOrderBy.PromDate

                    fg.Cols("Promised").Visible = True
                    fg.Cols("Tech").Visible = False
                    fg.Tree.Column = fg.Cols("Promised").Index


                Case DispatchListOrderBy.Tech

                    fg.Cols("Promised").Visible = False
                    fg.Cols("Tech").Visible = True
                    fg.Tree.Column = fg.Cols("Tech").Index


            End Select

            ' Groups start collapsed, leaving only the node rows visible.
            For Each objRow As Row In fg.Rows

                If (objRow.IsNode) Then
                    objRow.Node.Collapsed = True
                End If

            Next


            ' Fills the detail panes for the selected row; a node row clears them instead.
            If (fg.Rows.Count > 1) Then
                HighlightDispatch()
            End If

            fg.EndUpdate()

            EndWaitCursor()

        Catch ex As Exception
            EndWaitCursor()
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error loading Dispatch List")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the listed filters and the ordering to their no-constraint defaults, then empties
    ''' both grids and the notes text and returns to the first tab.
    ''' </summary>
    Public Sub Clear()
        m_szCustNo = ""
        m_szLocNo = ""
        m_szPriority = ""
        m_szZone = ""
        m_szTechID = ""
        m_szType = ""
        m_szStatus = ""
        m_eOrderBy = DispatchListOrderBy.Dispatch
        m_dtPromiseDateEnd = Nothing
        m_dtPromiseDateStart = Nothing
        m_dtDispatchDateStart = Nothing
        m_dtDispatchDateEnd = Nothing
        m_dtCompleteDateStart = Nothing
        m_dtCompleteDateEnd = Nothing

        fg.Rows.Count = 1

        TabControl1.SelectedIndex = 0

        fgSchedule.Rows.Count = 1

        txtDispatchNotes.Text = ""
    End Sub

    ''' <summary>
    ''' Ignores the header row and node rows, which have no dispatch number; for a data row it
    ''' raises the event with an empty counter.
    ''' </summary>
    Private Sub fg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg.DoubleClick

        If (fg.Row < 1) Then
            Return
        End If


        Dim szDispatch As String = CStr(fg.Rows(fg.Row).Item("Dispatch"))

        If String.IsNullOrEmpty(szDispatch) Then
            Return
        End If

        RaiseEvent DispatchSelected(szDispatch, "")

    End Sub

    Private Sub fg_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg.RowColChange

        HighlightDispatch()

    End Sub

    ''' <summary>
    ''' Called on every row change and after each load. A row without a dispatch clears the panes.
    ''' Any exception, such as from an invalid current row, is swallowed, so the panes keep whatever
    ''' they held before.
    ''' </summary>
    Private Sub HighlightDispatch()

        Try

            Dim szDispatch As String = CStr(fg.Rows(fg.Row).Item("Dispatch"))

            If String.IsNullOrEmpty(szDispatch) Then
                ClearDispatch()
                Return
            End If

            SelectDispatch(szDispatch)

        Catch ex As Exception
            ' Don't do anything
        End Try

    End Sub

    Private Sub ClearDispatch()

        txtDispatchNotes.Text = ""
        fgSchedule.Rows.Count = 1

    End Sub

    ''' <summary>
    ''' Loads the full dispatch record from the database on each selection and lists one fgSchedule
    ''' row per tech entry. Techs is indexed from zero, so the loop reads Item(i - 1).
    ''' </summary>
    Private Sub SelectDispatch(ByVal szDispatch As String)

        ClearDispatch()

        Dim objDispatch As DispatchRecord = New DispatchRecord()

        With objDispatch
            .SetConnection(m_objProperties.ConnectionObject)
            .SetProperties(m_objProperties)
            .Load(szDispatch)


            'Display dispatch notes on the Notes tab.
            txtDispatchNotes.Text = .Notes

            'Display dispatch times on the Techs tab.
            With .Techs

                For i As Integer = 1 To .Count

                    With .Item(i - 1)

                        Dim row1 As Row = fgSchedule.Rows.Add

                        row1("Counter") = .Counter
                        row1("TechID") = .Tech
                        row1("Technician") = .Tech & " " & .TechName
                        row1("DatePromised") = .TruePromisedDate
                        row1("TimePromised") = .TruePromisedTime
                        ' TechTime is in minutes and is shown as hours, so 90 gives "1.50".
                        row1("EstimatedHours") = Format(.TechTime / 60, "##0.00")
                        row1("Status") = .Status
                        ' Dates in or before 1930 count as unset and leave the cell blank; the
                        ' same test applies to DateOff and TPromDate below.
                        If .DispatchDate.Year > 1930 Then row1("DispatchDate") = StringFormatVB.FormatDate(CStr(.DispatchDate))
                        row1("DispatchTime") = .DispatchTime
                        row1("Dispatcher") = .Dispatcher
                        row1("TimeOn") = .TimeOn
                        If .DateOff.Year > 1930 Then row1("DateOff") = StringFormatVB.FormatDate(CStr(.DateOff))
                        row1("TimeOff") = .TimeOff
                        row1("Complete") = .Complete
                        row1("Unassign") = .Unassign
                        If .TruePromisedDate.Year > 1930 Then row1("TPromDate") = StringFormatVB.FormatDate(CStr(.TruePromisedDate))
                        row1("Mobile") = .Mobile
                        row1("TimeCreated") = CStr(.TimeEntryCreated)
                        row1("HoursPayed") = .HoursPayed

                    End With

                Next

            End With


            ' Disposes the record once its values have been copied into the grid and text box.
            .Dispose()

        End With

        objDispatch = Nothing

    End Sub

    ''' <summary>
    ''' Both grids need a current data row. The counter comes from the hidden Counter column that
    ''' SelectDispatch filled, so the event names one tech entry of the dispatch.
    ''' </summary>
    Private Sub fgSchedule_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgSchedule.DoubleClick

        If (fg.Row < 1) Then
            Return
        ElseIf (fgSchedule.Row < 1) Then
            Return
        End If


        Dim szDispatch As String = CStr(fg.Rows(fg.Row).Item("Dispatch"))
        Dim szCounter As String = CStr(fgSchedule.Rows(fgSchedule.Row).Item("Counter"))

        If String.IsNullOrEmpty(szDispatch) Or String.IsNullOrEmpty(szCounter) Then
            Return
        End If

        RaiseEvent DispatchSelected(szDispatch, szCounter)


    End Sub

End Class
