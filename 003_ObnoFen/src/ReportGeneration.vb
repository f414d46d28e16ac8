' Selects customer locations that match a set of filter criteria and writes one row per match into
' the SortLead table, with a text key that fixes the report order. Callers set the filter
' properties and call SetProperties for the connection, then call SortData. SortData calls
' CreateQueries to open CustQuery, which is filtered in SQL on customer and location fields. It
' then runs each CustQuery row through CheckSA, CheckEquip, CheckHistory and CheckSortCodes, which
' share a ByRef selection flag. Each check opens its own class-level recordset on first use and
' narrows it with Filter to the current customer or location. CloseRecordsets closes them all at
' the end, so the next run queries again with the current criteria.
Option Strict Off
Option Explicit On

Imports ObnoFen.modADOLib

Public Class ReportGeneration

    ''' <summary>
    ''' Percentage is the share of CustQuery rows already processed. SortData passes m_Cancelled as
    ''' Cancel, so a handler that sets it to True stops the run after the current customer group.
    ''' </summary>
    Public Event Progress(ByVal Percentage As Double, ByRef Cancel As Boolean)
    ''' <summary>
    ''' Reset to False at the start of each SortData call. It is set only through the ByRef Cancel
    ''' argument of Progress.
    ''' </summary>
    Private m_Cancelled As Boolean = False
  ''' <summary>
  ''' Raised after each SortLead row is written, carrying the running total that RecordCount also
  ''' returns.
  ''' </summary>
  Public Event RecordSelected(ByVal RecordCount As Integer)
  ''' <summary>
  ''' Location makes the equipment, history, agreement and sort-code checks match on customer and
  ''' location. Customer matches on customer number alone and writes LocNo "00001" into SortLead.
  ''' </summary>
  Enum SelectionMethod
    Location
    Customer
  End Enum
  ''' <summary>
  ''' Active and Inactive become "= 0" and "= -1" tests on the inactive flag columns; All adds no
  ''' condition.
  ''' </summary>
  Enum ActiveState
    Active
    Inactive
    All
  End Enum
  ''' <summary>
  ''' Chooses which CustQuery fields SortData joins to form the key column of SortLead.
  ''' </summary>
  Enum OrderByEnum
    Name
    Number
    ZipCode
    Zone
  End Enum
  ''' <summary>
  ''' A single sort-code criterion. Codes with the same Group must all pass for the group to pass,
  ''' and any one passing group selects the row. Exclude makes a code pass when the customer does
  ''' not have it.
  ''' </summary>
  Class ReportGenerationSortCode
    Public Group As Integer
    Public Exclude As Boolean
    Public Code As String = ""
    Public Desc As String = ""
  End Class
    Private m_Orderby As OrderByEnum = OrderByEnum.Name
    Private m_Err As String = ""
  ''' <summary>
  ''' The driving recordset for SortData. Every Check method reads CustNo and LocNo from its current
  ''' row, so those checks only make sense while SortData is positioned on a row.
  ''' </summary>
  Dim CustQuery As New SolveTia.Recordset
  ''' <summary>
  ''' The four lookup recordsets are opened on first use within a SortData run and stay open until
  ''' CloseRecordsets. Their SQL criteria are fixed when they are opened, and only their Filter
  ''' changes from row to row.
  ''' </summary>
  Dim tblHistory As New SolveTia.Recordset
  Dim tblEquip As New SolveTia.Recordset
  Dim tblServAgr As New SolveTia.Recordset
  Dim tblCustSort As New SolveTia.Recordset
  ''' <summary>
  ''' Reset to zero by SortData before the loop and increased once per row successfully added to
  ''' SortLead.
  ''' </summary>
  Dim m_RecordCount As Integer = 0

  ''' <summary>
  ''' Holds the message from the last SortData call that returned False, either "Could not find any
  ''' records" or "Canceled". A successful run does not clear it.
  ''' </summary>
  Public Function ErrorDescription() As String
    Return m_Err
  End Function

  Public ReadOnly Property RecordCount() As Integer
    Get
      Return m_RecordCount
    End Get
  End Property

  Public Property OrderBy() As OrderByEnum
    Get
      Return m_Orderby
    End Get
    Set(ByVal value As OrderByEnum)
      m_Orderby = value
    End Set
  End Property
    Private m_CustomerActive As ActiveState = ActiveState.All
    Public Property CustomerActive() As ActiveState
        Get
            Return m_CustomerActive
        End Get
        Set(ByVal value As ActiveState)
            m_CustomerActive = value
        End Set
    End Property

  ''' <summary>
  ''' Date criteria use Nothing (Date.MinValue) to mean "not set". The code tests them with
  ''' "&lt;&gt; Nothing" throughout.
  ''' </summary>
  Private m_DateAddedBegin As Date = Nothing
  Public Property DateAddedBegin() As Date
    Get
      Return m_DateAddedBegin
    End Get
    Set(ByVal value As Date)
      m_DateAddedBegin = value
    End Set
  End Property
  Private m_DateAddedEnd As Date = Nothing
  Public Property DateAddedEnd() As Date
    Get
      Return m_DateAddedEnd
    End Get
    Set(ByVal value As Date)
      m_DateAddedEnd = value
    End Set
  End Property


  Private m_Location As String = ""
  Public Property Location() As String
    Get
      Return m_Location
    End Get
    Set(ByVal value As String)
      m_Location = value
    End Set
  End Property
  Private m_ZoneBegin As String = ""
  Public Property ZoneBegin() As String
    Get
      Return m_ZoneBegin
    End Get
    Set(ByVal value As String)
      m_ZoneBegin = value
    End Set
  End Property
  Private m_ZoneEnd As String = ""
  Public Property ZoneEnd() As String
    Get
      Return m_ZoneEnd
    End Get
    Set(ByVal value As String)
      m_ZoneEnd = value
    End Set
  End Property

  Private m_ZipBegin As String = ""
  Public Property ZipBegin() As String
    Get
      Return m_ZipBegin
    End Get
    Set(ByVal value As String)
      m_ZipBegin = value
    End Set
  End Property
  Private m_ZipEnd As String = ""
  Public Property ZipEnd() As String
    Get
      Return m_ZipEnd
    End Get
    Set(ByVal value As String)
      m_ZipEnd = value
    End Set
  End Property

  Private m_CustBegin As String = ""
  Public Property CustBegin() As String
    Get
      Return m_CustBegin
    End Get
    Set(ByVal value As String)
      m_CustBegin = value
    End Set
  End Property
  Private m_CustEnd As String = ""
  Public Property CustEnd() As String
    Get
      Return m_CustEnd
    End Get
    Set(ByVal value As String)
      m_CustEnd = value
    End Set
  End Property

  Private m_ExcludeCust As Boolean = False
  Public Property ExcludeCust() As Boolean
    Get
      Return m_ExcludeCust
    End Get
    Set(ByVal value As Boolean)
      m_ExcludeCust = value
    End Set
  End Property
  Private m_ExcludeLoc As Boolean = False
  Public Property ExcludeLoc() As Boolean
    Get
      Return m_ExcludeLoc
    End Get
    Set(ByVal value As Boolean)
      m_ExcludeLoc = value
    End Set
  End Property
  Private m_ExcludeZone As Boolean = False
  Public Property ExcludeZone() As Boolean
    Get
      Return m_ExcludeZone
    End Get
    Set(ByVal value As Boolean)
      m_ExcludeZone = value
    End Set
  End Property
  Private m_ExcludeZip As Boolean = False
  Public Property ExcludeZip() As Boolean
    Get
      Return m_ExcludeZip
    End Get
    Set(ByVal value As Boolean)
      m_ExcludeZip = value
    End Set
  End Property
  Private m_ExcludeDateAdded As Boolean = False
  Public Property ExcludeDateAdded() As Boolean
    Get
      Return m_ExcludeDateAdded
    End Get
    Set(ByVal value As Boolean)
      m_ExcludeDateAdded = value
    End Set
  End Property

  ''' <summary>
  ''' Supplies ConnectionObject for every query and for the SortLead delete. SetProperties must be
  ''' called before SortData.
  ''' </summary>
  Dim m_Prop As ESCProperties
  Public Sub SetProperties(ByRef value As ESCProperties)
    m_Prop = value
  End Sub
  ''' <summary>
  ''' When True, CheckSA rejects rows that do have matching service agreements instead of rows that
  ''' lack them.
  ''' </summary>
  Private m_AgrExclud As Boolean = False
  Public Property AgrExclude() As Boolean
    Get
      Return m_AgrExclud
    End Get
    Set(ByVal value As Boolean)
      m_AgrExclud = value
    End Set
  End Property
  Private m_SAActive As ActiveState = ActiveState.All
  Public Property SAActive() As ActiveState
    Get
      Return m_SAActive
    End Get
    Set(ByVal value As ActiveState)
      m_SAActive = value
    End Set
  End Property
  Private m_TaskDateBegin As Date = Nothing
  Public Property TaskDateBegin() As Date
    Get
      Return m_TaskDateBegin
    End Get
    Set(ByVal value As Date)
      m_TaskDateBegin = value
    End Set
  End Property
  Private m_TaskDateEnd As Date = Nothing
  Public Property TaskDateEnd() As Date
    Get
      Return m_TaskDateEnd
    End Get
    Set(ByVal value As Date)
      m_TaskDateEnd = value
    End Set
  End Property

  Private m_Task As String = ""
  Public Property Task() As String
    Get
      Return m_Task
    End Get
    Set(ByVal value As String)
      m_Task = value
    End Set
  End Property
  Private m_SAExpBegin As Date = Nothing
  Public Property SAExpBegin() As Date
    Get
      Return m_SAExpBegin
    End Get
    Set(ByVal value As Date)
      m_SAExpBegin = value
    End Set
  End Property
  Private m_SAExpEnd As Date = Nothing
  Public Property SAExpEnd() As Date
    Get
      Return m_SAExpEnd
    End Get
    Set(ByVal value As Date)
      m_SAExpEnd = value
    End Set
  End Property

  Private m_SAType As String = ""
  Public Property SAType() As String
    Get
      Return m_SAType
    End Get
    Set(ByVal value As String)
      m_SAType = value
    End Set
  End Property
  Private m_EquipExclude As Boolean = False
  Public Property EquipExclude() As Boolean
    Get
      Return m_EquipExclude
    End Get
    Set(ByVal value As Boolean)
      m_EquipExclude = value
    End Set
  End Property
  Private m_EqType As String = ""
  Public Property EqType() As String
    Get
      Return m_EqType
    End Get
    Set(ByVal value As String)
      m_EqType = value
    End Set
  End Property
  Private m_IDBegin As String = ""
  Public Property IDBegin() As String
    Get
      Return m_IDBegin
    End Get
    Set(ByVal value As String)
      m_IDBegin = value
    End Set
  End Property
  Private m_IDEnd As String = ""
  Public Property IDEnd() As String
    Get
      Return m_IDEnd
    End Get
    Set(ByVal value As String)
      m_IDEnd = value
    End Set
  End Property
  Private m_SerialBegin As String = ""
  Public Property SerialBegin() As String
    Get
      Return m_SerialBegin
    End Get
    Set(ByVal value As String)
      m_SerialBegin = value
    End Set
  End Property
  Private m_SerialEnd As String = ""
  Public Property SerialEnd() As String
    Get
      Return m_SerialEnd
    End Get
    Set(ByVal value As String)
      m_SerialEnd = value
    End Set
  End Property
  Private m_Make As String = ""
  Public Property Make() As String
    Get
      Return m_Make
    End Get
    Set(ByVal value As String)
      m_Make = value
    End Set
  End Property
  Private m_Model As String = ""
  Public Property Model() As String
    Get
      Return m_Model
    End Get
    Set(ByVal value As String)
      m_Model = value
    End Set
  End Property
  Private m_EquipInstallBegin As Date = Nothing
  Public Property EquipInstallBegin() As Date
    Get
      Return m_EquipInstallBegin
    End Get
    Set(ByVal value As Date)
      m_EquipInstallBegin = value
    End Set
  End Property
  Private m_EquipInstallEnd As Date = Nothing
  Public Property EquipInstallEnd() As Date
    Get
      Return m_EquipInstallEnd
    End Get
    Set(ByVal value As Date)
      m_EquipInstallEnd = value
    End Set
  End Property
  Private m_EquipExpBegin As Date = Nothing
  Public Property EquipExpBegin() As Date
    Get
      Return m_EquipExpBegin
    End Get
    Set(ByVal value As Date)
      m_EquipExpBegin = value
    End Set
  End Property
  Private m_EquipExpEnd As Date = Nothing
  Public Property EquipExpEnd() As Date
    Get
      Return m_EquipExpEnd
    End Get
    Set(ByVal value As Date)
      m_EquipExpEnd = value
    End Set
  End Property

  Private m_ServicedBegin As Date = Nothing
  Public Property ServicedBegin() As Date
    Get
      Return m_ServicedBegin
    End Get
    Set(ByVal value As Date)
      m_ServicedBegin = value
    End Set
  End Property
  Private m_ServicedEnd As Date = Nothing
  Public Property ServicedEnd() As Date
    Get
      Return m_ServicedEnd
    End Get
    Set(ByVal value As Date)
      m_ServicedEnd = value
    End Set
  End Property
  Private m_Reference As String = ""
  Public Property Reference() As String
    Get
      Return m_Reference
    End Get
    Set(ByVal value As String)
      m_Reference = value
    End Set
  End Property
  Private m_Employee As String = ""
  Public Property Employee() As String
    Get
      Return m_Employee
    End Get
    Set(ByVal value As String)
      m_Employee = value
    End Set
  End Property
  Private m_Dept As String = ""
  Public Property Dept() As String
    Get
      Return m_Dept
    End Get
    Set(ByVal value As String)
      m_Dept = value
    End Set
  End Property
  Private m_ProcCode As String = ""
  Public Property ProcCode() As String
    Get
      Return m_ProcCode
    End Get
    Set(ByVal value As String)
      m_ProcCode = value
    End Set
  End Property
  ''' <summary>
  ''' With no assignment this holds Location, the enum's first value.
  ''' </summary>
  Private m_Method As SelectionMethod
  Public Property Method() As SelectionMethod
    Get
      Return m_Method
    End Get
    Set(ByVal value As SelectionMethod)
      m_Method = value
    End Set
  End Property

  Private m_HistoryExclude As Boolean = False
  Public Property HistoryExclude() As Boolean
    Get
      Return m_HistoryExclude
    End Get
    Set(ByVal value As Boolean)
      m_HistoryExclude = value
    End Set
  End Property

  ''' <summary>
  ''' Under Option Strict Off, the IList passed to the setter is converted at run time to List(Of
  ''' ReportGenerationSortCode), so the value assigned must be that list type.
  ''' </summary>
  Private m_SortCodeList As New List(Of ReportGenerationSortCode)
  Public Property SortCodeList() As IList
    Get
      Return m_SortCodeList
    End Get
    Set(ByVal value As IList)
      m_SortCodeList = value
    End Set
  End Property

    ''' <summary>
    ''' Returns True when every CustQuery row has been processed without cancellation. It returns
    ''' False, with m_Err set, when CustQuery is empty or the run was cancelled. Rows added before a
    ''' cancel stay in SortLead.
    ''' </summary>
    Public Function SortData() As Boolean


        ' Processes the records, filling the SortLead table
    m_Cancelled = False
    ' Must come first, because the EOF test below and every Check method read the CustQuery this
    ' call opens.
    CreateQueries()

    ' SortLead is emptied before anything else, so it is left empty even when no customers match.
    m_Prop.ConnectionObject.Execute("DELETE FROM SortLead;")
    Dim tbl As New SolveTia.Recordset
    ' A static cursor with optimistic locking lets AddNew and Update append rows.
    tbl.Open("SELECT * FROM SortLead", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
    Dim exitloop As Boolean = False

    ' Closes whatever is open so that a later SortData starts clean.
    If CustQuery.EOF Then
      m_Err = "Could not find any records"
            CloseRecordsets()
            tbl.Close()

      Return False
    End If

    ' The keyset cursor from CreateQueries gives a real count here. The count is at least 1
    ' because the EOF test passed, so the percentage division is safe.
    Dim CustCount As Integer = CustQuery.RecordCount
    Dim Count As Integer = 0
    Dim RecCount As Integer = 0

    m_RecordCount = 0
    Do Until exitloop
      Dim CustNum As String = ""
      Dim exitloop2 As Boolean = False
      ' Computed before the group is processed. For example, 40 rows done out of 200 gives 20.
      Dim Percent As Double = CDbl(Count) / CDbl(CustCount) * 100
      RecCount += 1
      ' RecCount grows once per customer group, not once per row, so Progress fires on the 5th,
      ' 10th, 15th and later groups.
      If RecCount = 5 Then
                RaiseEvent Progress(Percent, m_Cancelled)
        RecCount = 0
      End If

      ' The inner loop walks consecutive rows with this customer number. It relies on CustQuery
      ' being ordered by CustNo.
      CustNum = CustQuery.Fields("CustNo").Value
      exitloop2 = False
      Do Until exitloop2
        ' On reaching a new customer, the loop exits without consuming that row, so the next outer
        ' pass starts its group there.
        If CustQuery.Fields("CustNo").Value <> CustNum Then Exit Do
        ' Rec starts True, and every check can only clear it. Once it is False, the remaining
        ' checks are skipped.
        Dim Rec As Boolean = True
        If Rec Then CheckSA(Rec)
        If Rec Then CheckEquip(Rec)
        If Rec Then CheckHistory(Rec)
        If Rec Then CheckSortCodes(Rec)
        If Rec Then
          'build key
          Dim strKey As String = ""
          ' Examples of the prefix: Name gives "SmithJohn"; Number gives CustNo followed by LocNo;
          ' ZipCode and Zone put zip or zone in front of the name.
          Select Case OrderBy
            Case OrderByEnum.Name
              strKey = CustQuery.Fields("LastName").Value & CustQuery.Fields("FirstName").Value
            Case OrderByEnum.Number
              strKey = CustQuery.Fields("CustNo").Value & CustQuery.Fields("LocNo").Value
            Case OrderByEnum.ZipCode
              strKey = CustQuery.Fields("Zip").Value & CustQuery.Fields("LastName").Value & CustQuery.Fields("FirstName").Value
            Case OrderByEnum.Zone
              strKey = CustQuery.Fields("Zone").Value & CustQuery.Fields("LastName").Value & CustQuery.Fields("FirstName").Value
          End Select
          ' Padding to 65 characters puts the CustNo suffix at a fixed position, so equal prefixes
          ' still sort by customer number. A prefix longer than 65 characters is left unpadded.
          strKey = strKey.PadRight(65, " "c)
                    strKey &= CustQuery.Fields("CustNo").Value
                    With tbl
                        Try
                            .AddNew()
                            .Fields("CustNo").Value = CustQuery.Fields("CustNo").Value

                            ' In Customer mode every written row gets LocNo "00001" rather than
                            ' the location it came from.
                            If Method = SelectionMethod.Customer Then
                                .Fields("LocNo").Value = "00001"
                            Else
                                .Fields("LocNo").Value = CustQuery.Fields("LocNo").Value
                            End If
                            .Fields("key").Value = strKey
                            .Update()
                            m_RecordCount += 1
                            RaiseEvent RecordSelected(m_RecordCount)
                        Catch ex As Exception
                            ' A failed insert is cancelled so the recordset leaves edit mode and
                            ' the next AddNew can run. The row is skipped silently and is not
                            ' counted.
                            If .EditMode <> ADODB.EditModeEnum.adEditNone Then .CancelUpdate()
                        End Try

                    End With


        End If
        ' Count advances for every row, selected or not, which feeds the progress percentage.
        CustQuery.MoveNext()
        Count += 1
        ' True only at the end of CustQuery, which also ends the outer loop.
        exitloop2 = CustQuery.EOF
      Loop

      ' Cancellation is checked only between customer groups, never in the middle of one.
      If m_Cancelled Then exitloop = True
            If exitloop2 Then exitloop = True
    Loop

        tbl.Close()

        ' Closing the shared recordsets makes the next run reopen them with whatever criteria are
        ' current then.
        CloseRecordsets()
    If m_Cancelled Then
      m_Err = "Canceled"
      Return False
    End If
    Return True
  End Function

  Private Sub CloseRecordsets()
    If tblEquip.State <> 0 Then tblEquip.Close()
    If tblHistory.State <> 0 Then tblHistory.Close()
    If tblCustSort.State <> 0 Then tblCustSort.Close()
    If tblServAgr.State <> 0 Then tblServAgr.Close()
    If CustQuery.State <> 0 Then CustQuery.Close()
  End Sub

  ''' <summary>
  ''' Collects WHERE conditions in qryParts and joins them with " and " through CompileQuery. It
  ''' then opens CustQuery over Customer joined to Location.
  ''' </summary>
  Private Sub CreateQueries()
        Dim qryParts As New List(Of String)
        Dim query As String = ""
        Dim intTest As Integer = 0
        Dim bgn, ending, op As String
    op = "and"
    'exclude 0000000
    query = "Customer.CustNo <> '0000000'"
    ' This condition is always added, so the WHERE clause built below is never empty.
    StoreQuery(qryParts, query)
    ' Each bound is tested on its own: a numeric bound compares CustNo and a non-numeric one
    ' compares FullName. A missing bound takes a default matched to the other bound. For example,
    ' CustEnd "500" with no CustBegin gives (Customer.CustNo >= '0000001' and Customer.CustNo <=
    ' '500'), and these compare as strings.
    If CustBegin <> "" Or CustEnd <> "" Then
      If CustBegin = "" Then
        If Integer.TryParse(CustEnd, 0) = True Then
          bgn = "0000001"
        Else
          bgn = "0"
        End If
      Else
        bgn = CustBegin
      End If
      If CustEnd = "" Then
        If Integer.TryParse(CustBegin, 0) = True Then
          ending = "9999999"
        Else
          ending = "zzzzz"
        End If
      Else
        ending = CustEnd
      End If
      ' excl returns "not " when ExcludeCust is set, which negates the whole parenthesized range.
      query = excl(ExcludeCust) & "("
      If Integer.TryParse(bgn, 0) = True Then
        query &= "Customer.CustNo >= '" & SQLStr(bgn) & "'"
      Else
        query &= "FullName >= '" & SQLStr(bgn) & "'"
      End If

            query &= " and "

      If Integer.TryParse(ending, 0) = True Then
        query &= "Customer.CustNo <= '" & SQLStr(ending) & "')"
      Else
        ' Padding the upper name bound with z's includes every name that starts with it. "Smith"
        ' becomes "Smithzzzz…", so "Smithson" still falls inside the range.
        query &= "FullName <= '" & SQLStr(ending) & "zzzzzzzzzzzzzzzz')"
      End If
      StoreQuery(qryParts, query)
    End If

    ' A missing zone bound defaults to '000' or 'zzz', and ExcludeZone negates the range.
    If ZoneBegin <> "" Or ZoneEnd <> "" Then

            query = excl(ExcludeZone) & "("

      If ZoneBegin <> "" Then
        query &= "[Zone] >= '" & SQLStr(ZoneBegin) & "' and "

      Else
        query &= "[Zone] >= '000' and "

      End If
      If ZoneEnd <> "" Then
        query &= "[Zone] <= '" & SQLStr(ZoneEnd) & "')"

      Else
        query &= "[Zone] <= 'zzz')"

      End If
      StoreQuery(qryParts, query)
    End If
    ' Zip bounds default to '00000' and 'zzzzz' in the same way.
    If ZipBegin <> "" Or ZipEnd <> "" Then

      query = excl(ExcludeZip) & "("

      If ZipBegin <> "" Then
        query &= "Location.Zip >= '" & SQLStr(ZipBegin) & "' and "

      Else
        query &= "Location.Zip >= '00000' and "

      End If
      If ZipEnd <> "" Then
        query &= "Location.Zip <= '" & SQLStr(ZipEnd) & "')"

      Else
        query &= "Location.Zip <= 'zzzzz')"

      End If
      StoreQuery(qryParts, query)
    End If
    If Location <> "" Then
      ' A value Val reads as nonzero is an exact LocNo match, so "3" gives LocNo = '3'. Anything
      ' else is a prefix match on LocName, so "Main" gives LIKE 'Main%'. "0" also takes the LIKE
      ' branch.
      If Val(Location) <> 0 Then
        query = excl(ExcludeLoc) & "LocNo = '" & SQLStr(Location) & "'"
      Else
        query = excl(ExcludeLoc) & "LocName LIKE '" & SQLStr(Location) & "%'"
      End If
      StoreQuery(qryParts, query)
    End If
    If DateAddedBegin <> Nothing Or DateAddedEnd <> Nothing Then
      ' Dates are written in the current culture's short format. The end bound has " 11:59 PM"
      ' appended so the whole end day counts. With no end date, the upper limit is before
      ' 2100-01-01.
      query = excl(ExcludeDateAdded) & "("
      If DateAddedBegin <> Nothing Then
        query &= "[DateAdded] >= '" & DateAddedBegin.ToShortDateString & "' and "
      End If
      If DateAddedEnd <> Nothing Then
        query &= "[DateAdded] <= '" & DateAddedEnd.ToShortDateString & " 11:59 PM')"
      Else
        query &= "[DateAdded] < '" & Format(CDate("2100-01-01"), "short date") & "')"
      End If
      StoreQuery(qryParts, query)
    End If
    ' No exclude flag applies here. Active gives LocationInactive = 0 and Inactive gives -1.
    If CustomerActive <> ActiveState.All Then
      If CustomerActive = ActiveState.Active Then
        query = "LocationInactive = 0"
      Else
        query = "LocationInactive = -1"
      End If
      StoreQuery(qryParts, query)
    End If
    ' CompileQuery also empties qryParts.
    query = CompileQuery(qryParts)
    If query <> "" Then
            query = " WHERE " & query
    End If

        'select the customers
        query = "SELECT Customer.CustNo, LastName, FirstName, LocNo, Location.Zip, [Zone] FROM Customer INNER JOIN Location ON Customer.CustNo=Location.CustNo" & query & " ORDER BY Customer.CustNo, Location.LocNo;"
    ' One row per location, ordered by CustNo and then LocNo, which is the grouping SortData
    ' depends on. The keyset cursor lets SortData read RecordCount.
    CustQuery.Open(query, m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
  End Sub

  ''' <summary>
  ''' Used as a prefix that negates a condition when its exclude flag is True.
  ''' </summary>
  Public Function excl(ByVal tp As Boolean) As String
    If tp = True Then
      Return "not "
    Else
      Return ""
    End If
  End Function

  Private Sub StoreQuery(ByRef qry As List(Of String), ByVal newquery As String)

    qry.Add(newquery)

  End Sub
  ''' <summary>
  ''' Joins the parts with " and ", so ["A", "B"] becomes "A and B", and returns "" for an empty
  ''' list. The list is cleared afterwards.
  ''' </summary>
  Private Function CompileQuery(ByRef qry As List(Of String)) As String
        Dim retval As String = ""
    For Each sel As String In qry
      If retval.Length > 0 Then retval &= " and "
      retval &= sel
    Next
    qry.Clear()
    Return retval
  End Function
  ''' <summary>
  ''' Leaves Sel unchanged when no codes are set. Otherwise Sel stays True only if at least one
  ''' group passes. For example, with group 1 = {A} and group 2 = {B, excluded C}, a customer that
  ''' has B but not C passes.
  ''' </summary>
  Public Sub CheckSortCodes(ByRef Sel As Boolean)
    Try
      'If the list is empty then the select is true
      If m_SortCodeList.Count = 0 Then Return

      'group the codes into multiple groups
      Dim groups As New List(Of Integer)
      ' Distinct group numbers are collected in the order they first appear.
      For Each code In m_SortCodeList
        If Not groups.Contains(code.Group) Then groups.Add(code.Group)
      Next

      'check each group
      Dim GroupsReturn As Boolean = False
      For Each gr In groups
        GroupsReturn = CheckGroup(gr)
        If GroupsReturn = True Then Exit For
      Next
      If GroupsReturn = False Then Sel = False
    Catch ex As Exception
      ' An exception rejects the current row and shows a message. SortData then goes on to the
      ' next row.
      Sel = False
      ShowMessageBox("The following error occurred while checking sort codes: " & ex.Message, MsgBoxStyle.Critical, "Error")
    End Try

  End Sub

  ''' <summary>
  ''' True when every code in the group passes. All codes are evaluated; there is no early exit.
  ''' </summary>
  Private Function CheckGroup(ByRef CurrentGroup As Integer) As Boolean


    Dim exitloop As Boolean = True
    For Each code In m_SortCodeList
      If CurrentGroup = code.Group Then
        Dim SubreturnValue As Boolean = CheckCode(code)
        If SubreturnValue = False Then exitloop = False
      End If

    Next
    Return exitloop

  End Function

  ''' <summary>
  ''' CustSort is opened once, unfiltered, and each call narrows it with Filter to the current
  ''' customer (and location in Location mode) plus this code. EOF after filtering means the
  ''' customer lacks the code, and Exclude inverts that result.
  ''' </summary>
  Private Function CheckCode(ByRef obj As ReportGenerationSortCode) As Boolean
    Dim Sel As Boolean = False
    With tblCustSort
      If tblCustSort.State = 0 Then .Open("SELECT * FROM CustSort ORDER BY CustNo, LocNo", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
      If Method = SelectionMethod.Location Then
        .Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "' and LocNo = '" & CustQuery.Fields("LocNo").Value & "' and Sort = '" & SQLStr(obj.Code) & "'"
      Else
        .Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "' and Sort = '" & SQLStr(obj.Code) & "'"
      End If
      If Not .EOF Then
        Sel = True
      End If
    End With
    If obj.Exclude = True Then
      If Sel = True Then
        Sel = False
      Else
        Sel = True
      End If
    End If
    Return Sel
  End Function

  ''' <summary>
  ''' Returns with Sel unchanged when no agreement criteria are set. AgrExclude False and SAActive
  ''' All both count as unset.
  ''' </summary>
  Public Sub CheckSA(ByRef Sel As Boolean)

        Dim crit As String = ""

        If SAType = "" And SAExpBegin = Nothing And SAExpEnd = Nothing And Task = "" And TaskDateBegin = Nothing And _
       TaskDateEnd = Nothing And AgrExclude = False And SAActive = ActiveState.All Then

      Exit Sub
    End If
        Dim lookup As Boolean
    'get the master SA table
    If tblServAgr.State = 0 Then
      crit = ""
      If SAExpBegin <> Nothing Or SAExpEnd <> Nothing Then
        Dim bg As Date
        Dim ed As Date
        ' A missing expiry bound is widened to 1/1/1900 or 1/1/2100.
        If SAExpBegin = Nothing Then
          bg = #1/1/1900#
        Else
          bg = SAExpBegin
        End If
        If SAExpEnd = Nothing Then
          ed = #1/1/2100#
        Else
          ed = SAExpEnd
        End If
        If crit <> "" Then crit &= " and "
                crit &= "(ServAgr.ExpireDate >= '" & bg.ToShortDateString & "' and ServAgr.ExpireDate <= '" & ed.ToShortDateString & "')"
      End If
      If SAType <> "" Then
        If crit <> "" Then crit &= " and "
                crit &= "(ServAgr.AgrmtType = '" & SQLStr(SAType) & "')"
      End If
      If Task <> "" Then
        If crit <> "" Then crit &= " and "
                crit &= "(AgrRecur.Task = '" & SQLStr(Task) & "')"
      End If
      If SAActive = ActiveState.Active Then
        If crit <> "" Then crit &= " and "
        crit &= "(SAInactive = 0)"
      ElseIf SAActive = ActiveState.Inactive Then
        If crit <> "" Then crit &= " and "
        crit &= "(SAInactive = -1)"
      End If
      If Len(crit) > 0 Then
                crit = " WHERE " & crit
            End If
        With tblServAgr
            ' The left joins keep agreements that have no recurrence or task row, unless a Task
            ' criterion filters them out.
            .Open("SELECT ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtType, Task.[Desc], AgrRecur.* FROM (ServAgr LEFT JOIN AgrRecur ON ServAgr.RecurSchedID = AgrRecur.TransID) LEFT JOIN Task ON AgrRecur.Task = Task.Task" & _
                    crit & " ORDER BY ServAgr.CustNo, ServAgr.LocNo", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        End With
    End If
    'check this customer

    lookup = False

        'We have to take into consideration the service agreements for this customer/location
    If Method = SelectionMethod.Location Then
      ' lookup becomes True when this customer or location has no matching agreement.
      tblServAgr.Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "' and LocNo = '" & CustQuery.Fields("LocNo").Value & "'"
    Else
      tblServAgr.Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "'"
    End If
    lookup = tblServAgr.EOF
    'need to check SA dates
    If lookup = False And (TaskDateBegin <> Nothing Or TaskDateEnd <> Nothing) Then
      Dim done As Boolean = False
      Do While Not (tblServAgr.EOF Or done = True)

        ' An agreement with no recurrence start date cannot satisfy the date range.
        If tblServAgr.Fields("RecurBeginDate").Value Is System.DBNull.Value Then
                    'if no recurdate then don't include
                Else
                    Dim BeginDt As Date
                    Dim EndDt As Date

                    If TaskDateBegin = Nothing Then
                        BeginDt = #1/1/1900#
                    Else
                        BeginDt = TaskDateBegin
                    End If

                    If TaskDateEnd = Nothing Then
                        EndDt = #1/1/2100#
                    Else
                        EndDt = TaskDateEnd
                    End If
                    Dim adoRecur As New AgreementRecur
                    With adoRecur

                        .ReadFields(tblServAgr)
                        ' The walk starts at the recurrence start. Each step moves StartDate to
                        ' the current occurrence before GetNextOccurance computes the next one.
                        .NextDate = .RecurBeginDate


                        Do
                            If .NextDate > EndDt Then Exit Do
                            If .NextDate >= BeginDt And .NextDate <= EndDt Then
                                done = True
                                Exit Do
                            Else
                                .StartDate = .NextDate
                                .NextDate = .GetNextOccurance()

                            End If
                        Loop
                    End With
                End If
        ' Under the filter, MoveNext stays within this customer's agreements. The outer loop ends
        ' as soon as done is set.
        tblServAgr.MoveNext()
      Loop
      ' If no agreement has an occurrence in range, the row is treated as having no agreement.
      If done = False Then lookup = True
    End If
    'used to exclude or include SA's
    If Not AgrExclude Then
      If lookup = True Then Sel = False
    Else 'if its an exclude criteria
      If lookup = False Then Sel = False
    End If


  End Sub

  ''' <summary>
  ''' Does nothing when no equipment criteria are set. Otherwise it opens Equip once, with every
  ''' criterion in SQL, and tests whether any matching equipment belongs to the current customer or
  ''' location.
  ''' </summary>
  Public Sub CheckEquip(ByRef Sel As Boolean)

    If EquipInstallBegin = Nothing And EquipInstallEnd = Nothing And EquipExpBegin = Nothing And EquipExpEnd = Nothing And Make = "" And Model = "" And SerialBegin = "" And SerialEnd = "" And IDBegin = "" And IDEnd = "" And EqType = "" And EquipExclude = False Then Exit Sub

        If tblEquip.State = 0 Then
            Dim crit As String = ""
            ' Missing date bounds widen to 1/1/1900 and 1/1/2100, for both installation and
            ' warranty.
            If EquipInstallBegin <> Nothing Or EquipInstallEnd <> Nothing Then
                Dim bg As Date
                Dim ed As Date
                If EquipInstallBegin = Nothing Then
                    bg = #1/1/1900#
                Else
                    bg = EquipInstallBegin
                End If
                If EquipInstallEnd = Nothing Then
                    ed = #1/1/2100#
                Else
                    ed = EquipInstallEnd
                End If
                crit &= "(Equip.Install >= '" & bg.ToShortDateString & "' and Equip.Install <= '" & ed.ToShortDateString & "')"
            End If
            If EquipExpBegin <> Nothing Or EquipExpEnd <> Nothing Then
                If crit <> "" Then crit &= " and "
                Dim bg As Date
                Dim ed As Date
                If EquipExpBegin = Nothing Then
                    bg = #1/1/1900#
                Else
                    bg = EquipExpBegin
                End If
                If EquipExpEnd = Nothing Then
                    ed = #1/1/2100#
                Else
                    ed = EquipExpEnd
                End If
                crit &= "(Equip.Warranty >= '" & bg.ToShortDateString & "' and Equip.Warranty <= '" & ed.ToShortDateString & "')"
            End If
            ' Missing serial and ID bounds default to sixteen zeros or sixteen z's.
            If SerialBegin <> "" Or SerialEnd <> "" Then
                Dim bg As String = ""
                Dim ed As String = ""
                If crit <> "" Then crit &= " and "
                If SerialBegin = "" Then
                    bg = "0000000000000000"
                Else
                    bg = SerialBegin
                End If
                If SerialEnd = "" Then
                    ed = "zzzzzzzzzzzzzzzz"
                Else
                    ed = SerialEnd
                End If
                crit &= "(Equip.[Serial] >= '" & SQLStr(bg) & "' and Equip.[Serial] <= '" & SQLStr(ed) & "')"
            End If
            If IDBegin <> "" Or IDEnd <> "" Then
                Dim bg As String = ""
                Dim ed As String = ""
                If crit <> "" Then crit &= " and "
                If IDBegin = "" Then
                    bg = "0000000000000000"
                Else
                    bg = IDBegin
                End If
                If IDEnd = "" Then
                    ed = "zzzzzzzzzzzzzzzz"
                Else
                    ed = IDEnd
                End If
                crit &= "(Equip.[ID] >= '" & SQLStr(bg) & "' and Equip.[ID] <= '" & SQLStr(ed) & "')"
            End If
            If Make <> "" Then
                If crit <> "" Then crit &= " and "
                crit &= "(Equip.Mfg = '" & SQLStr(Make) & "')"
            End If
            If Model <> "" Then
                If crit <> "" Then crit &= " and "
                crit &= "(Equip.[Model] = '" & SQLStr(Model) & "')"
            End If
            If EqType <> "" Then
                If crit <> "" Then crit &= " and "
                crit &= "(Equip.EqType = '" & SQLStr(EqType) & "')"
            End If
            If Len(crit) > 0 Then
                crit = " WHERE " & crit
            End If
            With tblEquip
                ' Only CustNo and LocNo are selected, because only the existence of a matching row
                ' matters.
                .Open("SELECT CustNo, LocNo FROM Equip" & crit & " ORDER BY CustNo, LocNo, [Counter]", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            End With
        End If

        'We have to take into consideration the equipment for this customer/location
    If Method = SelectionMethod.Location Then
      tblEquip.Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "' and LocNo = '" & CustQuery.Fields("LocNo").Value & "'"
    Else
      tblEquip.Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "'"
    End If
    'used to exclude or include equipment
    If Not EquipExclude Then
      If tblEquip.EOF = True Then Sel = False
    Else 'if its an exclude criteria
      If tblEquip.EOF = False Then Sel = False
    End If

  End Sub

  ''' <summary>
  ''' Same pattern as CheckEquip, applied to service history. It does nothing when no history
  ''' criteria are set.
  ''' </summary>
  Public Sub CheckHistory(ByRef Sel As Boolean)
    If ServicedBegin = Nothing And ServicedEnd = Nothing And String.IsNullOrEmpty(ProcCode) And String.IsNullOrEmpty(Reference) And String.IsNullOrEmpty(Employee) And String.IsNullOrEmpty(Dept) And HistoryExclude = False Then
      Exit Sub
    End If

        'populate the tblHistory recordset
        If tblHistory.State = 0 Then
            Dim crit As String = ""
            'figure out condition
            If ServicedBegin <> Nothing Or ServicedEnd <> Nothing Then
                Dim bg As Date
                Dim ed As Date
                If ServicedBegin = Nothing Then
                    bg = #1/1/1900#
                Else
                    bg = ServicedBegin
                End If
                If ServicedEnd = Nothing Then
                    ed = #1/1/2100#
                Else
                    ed = ServicedEnd
                End If
                crit &= "(History.[Date] >= '" & bg.ToShortDateString & "' and History.[Date] <= '" & ed.ToShortDateString & "')"
            End If
            If ProcCode <> "" Then
                If crit <> "" Then crit &= " and "
                crit &= "(HistLed.Code = '" & SQLStr(ProcCode) & "')"
            End If
            If Not String.IsNullOrEmpty(Reference) Then
                If crit <> "" Then crit &= " and "
                crit &= "(HistLed.Reference = '" & SQLStr(Reference) & "')"
            End If
            If Not String.IsNullOrEmpty(Employee) Then
                If crit <> "" Then crit &= " and "
                crit &= "(History.EmpNo = '" & SQLStr(Employee) & "')"
            End If
            If Not String.IsNullOrEmpty(Dept) Then
                If crit <> "" Then crit &= " and "
                crit &= "(History.Dept = '" & SQLStr(Dept) & "')"
            End If
            If Len(crit) > 0 Then
                crit = " WHERE " & crit
            End If
            With tblHistory
                ' HistLed is joined to History on customer, location, invoice and date, so the
                ' ledger criteria (code, reference) and the header criteria (date, employee,
                ' department) apply to the same visit.
                .Open("SELECT HistLed.CustNo, HistLed.LocNo FROM HistLed INNER JOIN History ON HistLed.CustNo = History.CustNo and HistLed.LocNo = History.LocNo and HistLed.Invoice = History.Invoice and HistLed.Date = History.Date" & crit & " ORDER BY HistLed.CustNo, HistLed.LocNo", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

            End With
        End If


    'We have to take into consideration the HistLed for this customer/location
        If m_Method = SelectionMethod.Location Then
      ' After filtering, EOF means this customer or location has no matching history.
      tblHistory.Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "' and LocNo = '" & CustQuery.Fields("LocNo").Value & "'"
        Else
      tblHistory.Filter = "CustNo = '" & CustQuery.Fields("CustNo").Value & "'"
    End If

        ' Include mode rejects rows without history, and exclude mode rejects rows that have some.
        If HistoryExclude = False Then
            If tblHistory.EOF = True Then Sel = False
        Else 'if its an exclude criteria
            If tblHistory.EOF = False Then Sel = False
        End If
    End Sub

End Class
