' Each object mirrors one MemorizeTrans row. The scalar columns map to properties and the
' recurrence columns fill a Recur. Header and line values kept in two dictionaries are written to
' and parsed from the XML in the Document column. Load and LoadByName find a row and hand it to
' LoadFromRecordset. Save checks the name, deletes any row with the same ID and inserts a complete
' new row. SetConnectionObject must be called before any database call. MemorizedTransactions
' reads many rows in name order through the same LoadFromRecordset.
Option Strict Off
Option Explicit On

Imports System.Xml

''' <summary>
''' A transaction kept under a name to be entered again, on request or on a schedule (RecurObject):
''' a row of MemorizeTrans. Its header values (Item("name")) and its lines (Item(line, "name"))
''' are stored in the row's Document as &lt;Transaction&gt;&lt;Header/&gt;&lt;Lines&gt;&lt;Line Num=""/&gt;&lt;/Lines&gt;, the
''' form the ledger's memorized-transaction model reads. Subclasses (a journal entry, a credit
''' card charge) say what goes into them.
''' </summary>
Public Class MemorizedTransaction

    ''' <summary>
    ''' Needed by Load, LoadByName, Save and TransactionsExist; set through SetConnectionObject.
    ''' </summary>
    Protected m_objConn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Save clears this first. LoadWhere only sets it when no row matches.
    ''' </summary>
    Protected m_Err As String = ""
    ''' <summary>
    ''' Keys become XML element names in Document, so they must be valid element names. After a
    ''' load, every value is a string.
    ''' </summary>
    Private m_Headers As New Dictionary(Of String, Object)
    ''' <summary>
    ''' The list index is the line number. On load, lines take their index from the order of the
    ''' Line elements, not from the Num attribute.
    ''' </summary>
    Private m_Lines As New List(Of Dictionary(Of String, Object))
    Private m_Recur As New Recur

    Public Property ID As String = ""
    Public Property TransactionName As String = ""
    Public Property Inactive As Boolean
    Public Property Scheduled As Boolean
    Public Property Type As IJournalEntry.TransTypeEnum = IJournalEntry.TransTypeEnum.eGeneral

    Public Sub SetConnectionObject(ByVal Conn As SolveTia.DatabaseConnection)
        m_objConn = Conn
    End Sub

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>When the transaction is entered again.</summary>
    Public Property RecurObject() As Recur
        Get
            Return m_Recur
        End Get
        Set(ByVal Value As Recur)
            m_Recur = Value
        End Set
    End Property

    ''' <summary>Item("name") is a header value; Item(line, "name") a value of a line (the line is added when it is new).</summary>
    Default Public Property Item(ByVal Index As Object, Optional ByVal Name As String = Nothing) As Object
        Get
            ' A missing header, a missing line value or a line past the end returns "", not
            ' Nothing. For example, Item(5, "Amount") with three lines gives "".
            Dim v As Object = Nothing
            If Name Is Nothing Then
                If m_Headers.TryGetValue(CStr(Index), v) Then Return v
            ElseIf CInt(Index) < m_Lines.Count Then
                If m_Lines(CInt(Index)).TryGetValue(Name, v) Then Return v
            End If
            Return ""
        End Get
        Set(ByVal Value As Object)
            If Name Is Nothing Then
                m_Headers(CStr(Index)) = Value
            Else
                Do While m_Lines.Count <= CInt(Index)
                    m_Lines.Add(New Dictionary(Of String, Object))
                Loop
                m_Lines(CInt(Index))(Name) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Counts every line, including empty ones added as padding.
    ''' </summary>
    Public ReadOnly Property ItemCount() As Integer
        Get
            Return m_Lines.Count
        End Get
    End Property

    ''' <summary>
    ''' Loaded headers are text, so only "True" or "-1" count as true: "1", "False" and a missing
    ''' header ("") all give False. A non-string value set in memory goes through CBool.
    ''' </summary>
    Protected Function HeaderBool(ByVal Name As String) As Boolean
        Dim v As Object = Item(Name)
        If TypeOf v Is String Then Return CStr(v) = "True" Or CStr(v) = "-1"
        Return CBool(v)
    End Function

    Protected Function HeaderInt(ByVal Name As String) As Integer
        ' Val reads the leading number, so "12abc" gives 12 and "" gives 0. CInt rounds halves to
        ' even, so 2.5 gives 2.
        Return CInt(Val(CStr(Item(Name))))
    End Function

    ''' <summary>Reads the transaction whose ID is set.</summary>
    Public Function Load() As Boolean
        ' ID must be set first. Returns False and sets ErrorDescription when no row has that ID.
        Return LoadWhere("[TransID] = ?", ID)
    End Function

    Public Sub LoadByName(ByVal Name As Object)
        ' The found flag is dropped, so after a miss only ErrorDescription shows it, and ID is
        ' left unchanged.
        LoadWhere("[Name] = ?", CStr(Name))
    End Sub

    Private Function LoadWhere(ByVal Where As String, ByVal Key As String) As Boolean
        ' Only the fixed WHERE fragment from the two callers is joined into the SQL; the key goes
        ' in as a parameter. If several rows match, the first one returned is loaded.
        Dim rs As SolveTia.Recordset = OpenParams(m_objConn, "SELECT * FROM [MemorizeTrans] WHERE " & Where, Key)
        Dim bFound As Boolean = Not rs.EOF
        If bFound Then
            LoadFromRecordset(rs)
        Else
            m_Err = "The memorized transaction could not be found"
        End If
        rs.Close()
        Return bFound
    End Function

    ''' <summary>The current row of a MemorizeTrans recordset into this object.</summary>
    Public Overridable Sub LoadFromRecordset(ByRef rs As SolveTia.Recordset)
        ID = rs.Fields("TransID").Value
        TransactionName = rs.Fields("Name").Value
        Inactive = CInt(rs.Fields("Inactive").Value) <> 0
        Scheduled = CInt(rs.Fields("Scheduled").Value) <> 0
        Type = CInt(rs.Fields("TransType").Value)
        ' Cleared so a reload does not merge with earlier values. An empty Document leaves both
        ' empty.
        m_Headers.Clear()
        m_Lines.Clear()
        If Len(rs.Fields("Document").Value) > 0 Then
            Dim xml As New XmlDocument
            xml.LoadXml(rs.Fields("Document").Value)
            For Each n As XmlNode In xml.SelectNodes("/Transaction/Header/*")
                ' InnerText turns every stored value back into a string, whatever type it had
                ' before saving.
                m_Headers(n.Name) = n.InnerText
            Next
            For Each l As XmlNode In xml.SelectNodes("/Transaction/Lines/Line")
                Dim d As New Dictionary(Of String, Object)
                For Each n As XmlNode In l.ChildNodes
                    d(n.Name) = n.InnerText
                Next
                m_Lines.Add(d)
            Next
        End If
        ' A new Recur for each load, so no setting carries over from a previous load.
        m_Recur = New Recur
        With m_Recur
            .RecurType = CInt(rs.Fields("RecurType").Value)
            If IsDate(rs.Fields("RecurStartDate").Value) Then .StartDate = rs.Fields("RecurStartDate").Value
            If IsDate(rs.Fields("RecurEndDate").Value) Then .EndDate = rs.Fields("RecurEndDate").Value
            .RecurRange = CInt(rs.Fields("RecurRangeType").Value)
            .MaxOccurances = CInt(rs.Fields("RecurOccurances").Value)
            .Balance = CDbl(rs.Fields("RecurBalance").Value)
            ' DecliningAmount has no column. It comes from the header that Save writes, so this
            ' step must follow the XML parsing above.
            .DecliningAmount = Val(CStr(Item("RecurDecliningAmount")))
            ' Only the columns of the stored recurrence type are read; the other Recur settings
            ' keep their defaults.
            Select Case .RecurType
                Case Recur.enumRecurType.Daily
                    .DailyRecurType = CInt(rs.Fields("RecurSubType").Value)
                    .DailyInterval = CInt(rs.Fields("RecurInterval").Value)
                Case Recur.enumRecurType.Weekly
                    .WeeklyInterval = CInt(rs.Fields("RecurInterval").Value)
                Case Recur.enumRecurType.Monthly
                    .MonthlyRecurType = CInt(rs.Fields("RecurSubType").Value)
                    .MonthlyInterval = CInt(rs.Fields("RecurInterval").Value)
                    ' One RecurInterval column fills both monthly intervals, because Save writes
                    ' only the one that matches the monthly subtype.
                    .MonthlyIntervalRelative = CInt(rs.Fields("RecurInterval").Value)
                    .MonthlyDate = CInt(rs.Fields("RecurDayOfMonth").Value)
                    .OccurrenceOfDayInMonth = rs.Fields("RecurDayInMonth").Value
                    .DayOfWeekMonthly = rs.Fields("RecurDayOfWeek").Value
                Case Recur.enumRecurType.Yearly
                    .AnnualRecurType = CInt(rs.Fields("RecurSubType").Value)
                    .DayOfMonth = CInt(rs.Fields("RecurDayOfMonth").Value)
                    .MonthOfYear = rs.Fields("RecurMonthOfYear").Value
                    ' Likewise, the single RecurMonthOfYear column fills both yearly month
                    ' settings.
                    .MonthOfYearAnnual = rs.Fields("RecurMonthOfYear").Value
                    .OccuranceOfDayInMonthAnnual = rs.Fields("RecurDayInMonth").Value
                    .DayOfWeekAnnual = rs.Fields("RecurDayOfWeek").Value
            End Select
            ' DaysAllowed is indexed 0 to 6, Sunday first. MonthsAllowed below is indexed 1 to 12.
            Dim days As Boolean() = .DaysAllowed
            Dim szDays As String() = {"RecurSun", "RecurMon", "RecurTue", "RecurWed", "RecurThu", "RecurFri", "RecurSat"}
            For d As Integer = 0 To 6
                ' Any nonzero value is true; Save writes -1 for true.
                days(d) = CInt(rs.Fields(szDays(d)).Value) <> 0
            Next
            .DaysAllowed = days
            Dim months As Boolean() = .MonthsAllowed
            For m As Integer = 1 To 12
                ' The column name comes from the short month name of the current culture, such as
                ' RecurJan under English.
                months(m) = CInt(rs.Fields("Recur" & MonthName(m, True)).Value) <> 0
            Next
            .MonthsAllowed = months
        End With
    End Sub

    ''' <summary>Writes the transaction (a new one gets an ID); a name used by another transaction is refused.</summary>
    Public Overridable Sub Save()
        m_Err = ""
        ' A name of only spaces counts as empty.
        If TransactionName.Trim.Length = 0 Then
            m_Err = "The memorized transaction needs a name"
            Exit Sub
        End If
        ' Rows with this object's own ID are excluded, so saving again under the same name is
        ' allowed.
        If CInt(ScalarParams(m_objConn, 0, "SELECT COUNT(*) FROM [MemorizeTrans] WHERE [Name] = ? AND [TransID] <> ?", TransactionName, ID)) > 0 Then
            m_Err = "There is already a transaction named '" & TransactionName & "'"
            Exit Sub
        End If
        ' A new transaction gets a GUID here. From then on, Load can find the row by ID.
        If ID.Length = 0 Then ID = Guid.NewGuid.ToString
        ' Written into the header because it has no column. It must come before Document() below,
        ' or the stored XML would not include it.
        Item("RecurDecliningAmount") = m_Recur.DecliningAmount
        Dim rs As SolveTia.Recordset = OpenParams(m_objConn, "SELECT COUNT(*) FROM [MemorizeTrans] WHERE [TransID] = ?", ID)
        Dim bNew As Boolean = CInt(rs.Fields(0).Value) = 0
        rs.Close()
        ' An update is done as a delete followed by an insert of a full new row, so every column
        ' is rewritten from this object.
        If Not bNew Then ExecuteParams(m_objConn, "DELETE FROM [MemorizeTrans] WHERE [TransID] = ?", ID)
        rs = New SolveTia.Recordset
        ' WHERE 1 = 0 opens an empty, updatable recordset with the table's columns, used only for
        ' AddNew.
        rs.Open("SELECT * FROM [MemorizeTrans] WHERE 1 = 0", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        rs.AddNew()
        rs.Fields("TransID").Value = ID
        rs.Fields("Name").Value = TransactionName
        ' Flags are stored as -1 or 0, which LoadFromRecordset reads back as nonzero means true.
        rs.Fields("Inactive").Value = IIf(Inactive, -1, 0)
        rs.Fields("Scheduled").Value = IIf(Scheduled, -1, 0)
        rs.Fields("TransType").Value = CInt(Type)
        rs.Fields("RecurSourceID").Value = ""
        rs.Fields("Document").Value = Document()
        With m_Recur
            rs.Fields("RecurType").Value = CInt(.RecurType)
            rs.Fields("RecurStartDate").Value = .StartDate
            rs.Fields("RecurEndDate").Value = .EndDate
            ' The next date is worked out at save time from the recurrence settings.
            rs.Fields("RecurNextDate").Value = .GetNextOccurance()
            rs.Fields("RecurRangeType").Value = CInt(.RecurRange)
            rs.Fields("RecurOccurances").Value = .MaxOccurances
            rs.Fields("RecurBalance").Value = .Balance
            ' Only the columns of the current recurrence type are written. Since the row is new,
            ' the others get the table's defaults.
            Select Case .RecurType
                Case Recur.enumRecurType.Daily
                    rs.Fields("RecurSubType").Value = CInt(.DailyRecurType)
                    rs.Fields("RecurInterval").Value = .DailyInterval
                Case Recur.enumRecurType.Weekly
                    rs.Fields("RecurInterval").Value = .WeeklyInterval
                Case Recur.enumRecurType.Monthly
                    rs.Fields("RecurSubType").Value = CInt(.MonthlyRecurType)
                    ' A relative monthly recurrence stores MonthlyIntervalRelative in
                    ' RecurInterval; otherwise MonthlyInterval is stored.
                    rs.Fields("RecurInterval").Value = IIf(.MonthlyRecurType = Recur.enumMonthlyRecurType.RelativeDate, .MonthlyIntervalRelative, .MonthlyInterval)
                    rs.Fields("RecurDayOfMonth").Value = .MonthlyDate
                    rs.Fields("RecurDayInMonth").Value = CStr(.OccurrenceOfDayInMonth)
                    rs.Fields("RecurDayOfWeek").Value = CStr(.DayOfWeekMonthly)
                Case Recur.enumRecurType.Yearly
                    rs.Fields("RecurSubType").Value = CInt(.AnnualRecurType)
                    rs.Fields("RecurDayOfMonth").Value = .DayOfMonth
                    rs.Fields("RecurMonthOfYear").Value = CStr(IIf(.AnnualRecurType = Recur.enumAnnualRecurType.RelativeDate, .MonthOfYearAnnual, .MonthOfYear))
                    rs.Fields("RecurDayInMonth").Value = CStr(.OccuranceOfDayInMonthAnnual)
                    rs.Fields("RecurDayOfWeek").Value = CStr(.DayOfWeekAnnual)
            End Select
            Dim szDays As String() = {"RecurSun", "RecurMon", "RecurTue", "RecurWed", "RecurThu", "RecurFri", "RecurSat"}
            For d As Integer = 0 To 6
                rs.Fields(szDays(d)).Value = IIf(.DaysAllowed(d), -1, 0)
            Next
            For m As Integer = 1 To 12
                rs.Fields("Recur" & MonthName(m, True)).Value = IIf(.MonthsAllowed(m), -1, 0)
            Next
        End With
        rs.Update()
        rs.Close()
    End Sub

    ''' <summary>
    ''' With a Customer header of C1 and one line with Amount 5, this returns
    ''' &lt;Transaction&gt;&lt;Header&gt;&lt;Customer&gt;C1&lt;/Customer&gt;&lt;/Header&gt;&lt;Lines&gt;&lt;Line
    ''' Num="0"&gt;&lt;Amount&gt;5&lt;/Amount&gt;&lt;/Line&gt;&lt;/Lines&gt;&lt;/Transaction&gt;.
    ''' InnerText escapes the values.
    ''' </summary>
    Private Function Document() As String
        Dim xml As New XmlDocument
        Dim root As XmlNode = xml.AppendChild(xml.CreateElement("Transaction"))
        Dim header As XmlNode = root.AppendChild(xml.CreateElement("Header"))
        For Each kv In m_Headers
            header.AppendChild(xml.CreateElement(kv.Key)).InnerText = CStr(kv.Value)
        Next
        Dim lines As XmlNode = root.AppendChild(xml.CreateElement("Lines"))
        For i As Integer = 0 To m_Lines.Count - 1
            Dim line As XmlElement = xml.CreateElement("Line")
            line.SetAttribute("Num", i.ToString)
            lines.AppendChild(line)
            For Each kv In m_Lines(i)
                line.AppendChild(xml.CreateElement(kv.Key)).InnerText = CStr(kv.Value)
            Next
        Next
        Return xml.OuterXml
    End Function

    ''' <summary>Whether a memorized transaction is tied to the customer (and location), agreement, job or invoice given; empty ones are not compared.</summary>
    Public Function TransactionsExist(ByVal Customer As String, Optional ByVal Location As String = "", Optional ByVal Agreement As String = "", Optional ByVal Job As String = "", Optional ByVal Invoice As String = "") As Boolean
        ' Reads every row into a temporary object and stops at the first match. Each given
        ' argument must equal the header of the same name. Empty arguments match anything, so with
        ' all arguments empty the result is True whenever any row exists.
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [MemorizeTrans]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Dim bExists As Boolean = False
        Do While Not rs.EOF And Not bExists
            Dim t As New MemorizedTransaction
            t.LoadFromRecordset(rs)
            ' For example, Customer "C1" with Invoice "100" matches a row with those two headers,
            ' whatever its Location, Agreement or Job.
            bExists = (Customer.Length = 0 Or t("Customer") = Customer) And (Location.Length = 0 Or t("Location") = Location) And _
                      (Agreement.Length = 0 Or t("Agreement") = Agreement) And (Job.Length = 0 Or t("Job") = Job) And (Invoice.Length = 0 Or t("Invoice") = Invoice)
            rs.MoveNext()
        Loop
        rs.Close()
        Return bExists
    End Function

    ''' <summary>
    ''' Clears only the header and line values; the ID, name and recurrence settings remain.
    ''' </summary>
    Public Sub Dispose()
        m_Headers.Clear()
        m_Lines.Clear()
    End Sub

End Class

''' <summary>The memorized transactions, all or those a filter (a WHERE clause) picks.</summary>
Public Class MemorizedTransactions
    Private m_objConn As SolveTia.DatabaseConnection
    Private m_Items As New List(Of MemorizedTransaction)

    Public Sub SetConnectionObject(ByVal Conn As SolveTia.DatabaseConnection)
        m_objConn = Conn
    End Sub

    Public ReadOnly Property Items() As IEnumerable(Of MemorizedTransaction)
        Get
            ' Returns the live list, which the next Load clears and refills.
            Return m_Items
        End Get
    End Property

    Public Sub Load(ByVal Filter As String)
        m_Items.Clear()
        Dim rs As New SolveTia.Recordset
        ' Filter is added to the SQL as written, and an empty Filter selects all rows. Results
        ' come back in name order.
        rs.Open("SELECT * FROM [MemorizeTrans]" & IIf(Filter.Length > 0, " WHERE " & Filter, "") & " ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Do While Not rs.EOF
            Dim t As New MemorizedTransaction
            ' Each item gets the connection so it can later be saved or reloaded on its own.
            t.SetConnectionObject(m_objConn)
            t.LoadFromRecordset(rs)
            m_Items.Add(t)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Public Sub Dispose()
        m_Items.Clear()
    End Sub
End Class
