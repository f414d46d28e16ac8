''' <summary>
''' Holds, in memory, the ordered task lines, parts and tools for one agreement and master task,
''' identified by customer, location, agreement and master task keys set by Init, and keeps them in
''' step with the AgrTask, AgrParts and AgrTools tables. Lines come either from Load, which reads
''' back a saved list, or from AddTasks, which copies a task from the Task table and walks its
''' TaskSub tree depth first, merging each task's tools and parts into the shared lists. Each task
''' line carries a nesting level, and SubTotalTasks recomputes every line's subtotal after each
''' insert, level change or delete. Three change flags, one per list, decide which tables Save
''' rewrites, and SetConnection supplies the connection that every query and write uses.
''' </summary>
Public Class AgrTask
    Implements IAgrTask

    ''' <summary>
    ''' One task line. Level is held as two-digit text such as "03", TaskTime as text that is summed
    ''' through Val, and SubTotal is only set by SubTotalTasks, never read back from the database.
    ''' </summary>
    Private Structure AgrTasks
        Dim Task As String
        Dim Level As String
        Dim Skill As String
        Dim TaskTime As String
        Dim LongDesc As String
        Dim SubTotal As Short
    End Structure

    ''' <summary>
    ''' One part entry; a part code appears once per list because AddPart folds repeat codes into
    ''' the existing quantity.
    ''' </summary>
    Private Structure AgrParts
        Dim Part As String
        Dim quan As Double
    End Structure

    ''' <summary>
    ''' Together these four keys select the rows this object owns in AgrTask, AgrParts and AgrTools;
    ''' Init sets them and every load, save and remove filters on all four.
    ''' </summary>
    Private szCustNo As String
    Private szLocNo As String
    Private szAgrmtNo As String
    Private szMasterTask As String
    ''' <summary>
    ''' Each of the three lists keeps one blank spare slot at its upper bound, so live entries are
    ''' indexes 0 to UBound minus 1 and the count properties simply return UBound; an empty list is
    ''' a single blank element.
    ''' </summary>
    Private aTask() As AgrTasks
    Private aPart() As AgrParts
    Private szTool() As String
    ''' <summary>
    ''' Set by edits and by Clear, reset by the constructor, Init, Load and Save; Save rewrites a
    ''' table only when its flag is True.
    ''' </summary>
    Private bChangedTask As Boolean
    Private bChangedPart As Boolean
    Private bChangedTool As Boolean

    Private m_Conn As SolveTia.DatabaseConnection

    ''' <summary>
    ''' Clear sets all change flags, so they are reset here to make a new object save nothing until
    ''' something is edited.
    ''' </summary>
    Public Sub New()
        Clear()
        bChangedTask = False
        bChangedPart = False
        bChangedTool = False
    End Sub

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IAgrTask.SetConnection
        m_Conn = Conn
    End Sub

    '--------------------------------------------------------------------------------------------------------
    Public Sub Clear() Implements IAgrTask.Clear
        ' Each list drops back to just its spare slot. The flags go True because an emptied list
        ' must still be written, so a Save after Clear deletes the stored rows for the current
        ' keys without inserting any.
        ReDim aTask(0)
        ReDim aPart(0)
        ReDim szTool(0)
        bChangedTask = True
        bChangedPart = True
        bChangedTool = True
    End Sub

    Public Sub ClearParts() Implements IAgrTask.ClearParts
        ReDim aPart(0)
        bChangedPart = True
    End Sub

    Public Sub ClearTools() Implements IAgrTask.ClearTools
        ReDim szTool(0)
        bChangedTool = True
    End Sub


    ''' <summary>
    ''' Binds the object to a new set of keys with empty lists; the flags end False so a Save
    ''' straight after Init leaves the database untouched, and Load must be called to read what is
    ''' stored.
    ''' </summary>
    Public Sub Init(ByVal CustNo As String, ByVal LocNo As String, ByVal AgrmtNo As String, ByVal Task As String) Implements IAgrTask.Init
        Clear()
        szCustNo = CustNo
        szLocNo = LocNo
        szAgrmtNo = AgrmtNo
        szMasterTask = Task
        bChangedTask = False
        bChangedPart = False
        bChangedTool = False
    End Sub

    '--------------------------------------------------------------------------------------------------------
    Public ReadOnly Property TaskCount() As Short Implements IAgrTask.TaskCount
        Get
            ' UBound equals the entry count because of the spare slot: after two AddTask calls the
            ' array runs 0 to 2 and this returns 2.
            Return UBound(aTask)
        End Get
    End Property

    Public ReadOnly Property PartCount() As Short Implements IAgrTask.PartCount
        Get
            Return UBound(aPart)
        End Get
    End Property

    Public ReadOnly Property ToolCount() As Short Implements IAgrTask.ToolCount
        Get
            Return UBound(szTool)
        End Get
    End Property

    '--------------------------------------------------------------------------------------------------------
    Public ReadOnly Property Task(ByVal ListIndex As Short) As String
        Get
            Return aTask(ListIndex).Task
        End Get
    End Property

    ''' <summary>
    ''' Level is exposed as a number but kept as text; Val turns "03" back into 3, and setting it
    ''' reshapes the tree, so subtotals are recomputed at once.
    ''' </summary>
    Public Property Level(ByVal ListIndex As Short) As Short Implements IAgrTask.Level
        Get
            Return Val(aTask(ListIndex).Level)
        End Get
        Set(ByVal Value As Short)
            ' Format gives two digits, so 3 becomes "03"; a value past 99 keeps all its digits.
            aTask(ListIndex).Level = Format(Value, "00")
            SubTotalTasks()
            bChangedTask = True
        End Set
    End Property

    Public Property Skill(ByVal ListIndex As Short) As String Implements IAgrTask.Skill
        Get
            Return aTask(ListIndex).Skill
        End Get
        Set(ByVal Value As String)
            aTask(ListIndex).Skill = Value
            bChangedTask = True
        End Set
    End Property

    Public Property TaskTime(ByVal ListIndex As Short) As String Implements IAgrTask.TaskTime
        Get
            Return aTask(ListIndex).TaskTime
        End Get
        Set(ByVal Value As String)
            aTask(ListIndex).TaskTime = Value
            bChangedTask = True
        End Set
    End Property

    Public Property LongDesc(ByVal ListIndex As Short) As String Implements IAgrTask.LongDesc
        Get
            Return aTask(ListIndex).LongDesc
        End Get
        Set(ByVal Value As String)
            aTask(ListIndex).LongDesc = Value
            bChangedTask = True
        End Set
    End Property

    Public ReadOnly Property SubTotal(ByVal ListIndex As Short) As Short Implements IAgrTask.SubTotal
        Get
            Return aTask(ListIndex).SubTotal
        End Get
    End Property

    '--------------------------------------------------------------------------------------------------------
    Public ReadOnly Property Part(ByVal ListIndex As Short) As String Implements IAgrTask.Part
        Get
            Return aPart(ListIndex).Part
        End Get
    End Property

    ''' <summary>
    ''' The description is looked up on each read rather than cached; a part code with no Inven row
    ''' yields an empty string.
    ''' </summary>
    Public ReadOnly Property PartDesc(ByVal ListIndex As Short) As String Implements IAgrTask.PartDesc
        Get
            Dim rsLocal As New SolveTia.Recordset
            Dim s As String

            rsLocal.Open("SELECT [Desc] FROM Inven WHERE Part = '" & SQLStr(aPart(ListIndex).Part) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If rsLocal.EOF = False Then
                s = rsLocal.Fields("Desc").Value
            Else
                s = ""
            End If
            rsLocal.Close()
            Return s
        End Get
    End Property

    Public Property Quantity(ByVal ListIndex As Short) As Double Implements IAgrTask.Quantity
        Get
            Return aPart(ListIndex).quan
        End Get
        Set(ByVal Value As Double)
            aPart(ListIndex).quan = Value
            bChangedPart = True
        End Set
    End Property

    '--------------------------------------------------------------------------------------------------------
    Public ReadOnly Property Tool(ByVal ListIndex As Short) As String Implements IAgrTask.Tool
        Get
            Return szTool(ListIndex)
        End Get
    End Property

    ''' <summary>
    ''' Same live lookup against the Tools table; an unknown tool code gives an empty string.
    ''' </summary>
    Public ReadOnly Property ToolDesc(ByVal ListIndex As Short) As String Implements IAgrTask.ToolDesc
        Get
            Dim rsLocal As New SolveTia.Recordset
            Dim s As String

            rsLocal.Open("SELECT [Desc] FROM Tools WHERE Tool = '" & SQLStr(szTool(ListIndex)) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If rsLocal.EOF = False Then
                s = rsLocal.Fields("Desc").Value
            Else
                s = ""
            End If
            rsLocal.Close()
            Return s
        End Get
    End Property

    '--------------------------------------------------------------------------------------------------------
    Public ReadOnly Property MasterTask() As String Implements IAgrTask.MasterTask
        Get
            Return szMasterTask
        End Get
    End Property

    Public ReadOnly Property TotalTaskTime() As String Implements IAgrTask.TotalTaskTime
        Get
            Dim Total As Short
            ' Adds every line's time regardless of level, so parent and child times both count;
            ' times "15" and "30" give 45, returned as text. Non-numeric text adds 0 through Val,
            ' and a sum past the Short limit of 32767 raises an overflow.
            For i As Short = 0 To TaskCount - 1
                Total += (Val(aTask(i).TaskTime))
            Next
            Return Total
        End Get
    End Property

    '--------------------------------------------------------------------------------------------------------
    Public Sub AddTask(ByVal Position As Short, ByVal Task As String, ByVal Level As Short, ByVal Skill As String, ByVal TaskTime As String, ByVal LongDesc As String) Implements IAgrTask.AddTask
        ' Inserts a line at Position, which must lie between 0 and the current count. The array
        ' grows by one, then entries from the old spare slot down to Position move up one place,
        ' leaving Position free and a new blank spare at the end; appending at Position equal to
        ' the old count skips the shift.
        ReDim Preserve aTask(TaskCount + 1)
        If Position < TaskCount - 1 Then
            For i As Short = TaskCount - 1 To Position Step -1
                aTask(i + 1) = aTask(i)
            Next
        End If
        With aTask(Position)
            .Task = Task
            .Level = Format(Level, "00")
            .Skill = Skill
            .TaskTime = TaskTime
            .LongDesc = LongDesc
        End With
        bChangedTask = True
        ' Every insert recomputes all subtotals, since a new line can become a child of the line
        ' above it.
        SubTotalTasks()
    End Sub

    ''' <summary>
    ''' Keeps tools unique: the scan also covers the spare slot, and a new tool is written into the
    ''' spare slot before the array grows to make a fresh one.
    ''' </summary>
    Public Sub AddTool(ByVal Tool As String) Implements IAgrTask.AddTool
        For i As Short = 0 To ToolCount
            If szTool(i) = Tool Then Exit Sub
        Next
        szTool(ToolCount) = Tool
        ReDim Preserve szTool(ToolCount + 1)
        bChangedTool = True
    End Sub

    ''' <summary>
    ''' A repeat part code adds its quantity to the existing entry, so two tasks each needing 2 of a
    ''' part leave one entry of 4; that path returns before bChangedPart is set, and only a new code
    ''' sets it.
    ''' </summary>
    Public Sub AddPart(ByVal Part As String, ByVal quan As Double) Implements IAgrTask.AddPart
        For i As Short = 0 To PartCount
            If aPart(i).Part = Part Then
                aPart(i).quan += quan
                Exit Sub
            End If
        Next
        aPart(PartCount).Part = Part
        aPart(PartCount).quan = quan
        ReDim Preserve aPart(PartCount + 1)
        bChangedPart = True
    End Sub

    ''' <summary>
    ''' Copies a task and everything under it into the list: the task itself at Position and Level,
    ''' its tools and parts merged into the shared lists, then its sub-tasks from Position + 1 at
    ''' Level + 1.
    ''' </summary>
    Public Sub AddTasks(ByVal Task As String, ByVal Position As Short, ByVal Level As Short) Implements IAgrTask.AddTasks
        Dim rsPart As New SolveTia.Recordset
        Dim rsTask As New SolveTia.Recordset
        Dim rsTool As New SolveTia.Recordset

        With rsTask
            .Open("SELECT Task, Time, Skill, LongDesc FROM Task WHERE Task = '" & SQLStr(Task) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If .EOF = False Then AddTask(Position, Task, Level, .Fields("Skill").Value, .Fields("Time").Value, .Fields("LongDesc").Value)
            .Close()
        End With

        With rsTool
            .Open("SELECT Tool FROM TaskTool WHERE Task = '" & SQLStr(Task) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While .EOF = False
                AddTool(.Fields("Tool").Value)
                .MoveNext()
            Loop
            .Close()
        End With

        With rsPart
            .Open("SELECT Part, Quantity FROM TaskPart WHERE Task = '" & SQLStr(Task) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While .EOF = False
                AddPart(.Fields("Part").Value, .Fields("Quantity").Value)
                .MoveNext()
            Loop
            .Close()
        End With

        LoadSubTasks(Task, Level + 1, Position + 1)        'recurse sub-tasks
    End Sub

    ''' <summary>
    ''' Inserts the sub-tasks of Task depth first, each child directly followed by its own
    ''' descendants. For a root at 0 whose children are A, which has child B, and then C: A lands at
    ''' 1 at level 2, B at 2 at level 3, the nested call returns 3, and C lands at 3 at level 2.
    ''' </summary>
    Private Function LoadSubTasks(ByVal Task As String, ByVal Level As Short, ByVal Position As Short) As Short
        Dim rsSub As New SolveTia.Recordset
        Dim rsTool As New SolveTia.Recordset
        Dim rsPart As New SolveTia.Recordset
        Dim strTask As String

        ' Levels past 5 are never loaded, which bounds the recursion even if TaskSub rows lead
        ' back to an earlier task.
        If Level > 5 Then Exit Function

        With rsSub
            ' The LEFT JOIN brings each sub-task's Skill, Time and LongDesc from Task in the same
            ' query, so each row becomes a line without a second lookup.
            .Open("SELECT * FROM TaskSub LEFT JOIN Task ON TaskSub.SubTask = Task.Task WHERE TaskSub.Task = '" & SQLStr(Task) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, -1)
            Do While .EOF = False
                strTask = .Fields("SubTask").Value
                AddTask(Position, .Fields("SubTask").Value, Level, .Fields("Skill").Value, .Fields("Time").Value, .Fields("LongDesc").Value)
                ' Position moves past the new line so the nested call below places this sub-task's
                ' children directly under it.
                Position += 1
                With rsTool
                    .Open("SELECT Tool FROM TaskTool WHERE Task = '" & SQLStr(strTask) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    Do While .EOF = False
                        AddTool(.Fields("Tool").Value)
                        .MoveNext()
                    Loop
                    .Close()
                End With

                With rsPart
                    .Open("SELECT Part, Quantity FROM TaskPart WHERE Task = '" & SQLStr(strTask) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    Do While .EOF = False
                        AddPart(.Fields("Part").Value, .Fields("Quantity").Value)
                        .MoveNext()
                    Loop
                    .Close()
                End With

                ' When Level + 1 is within the cap of 5, the nested call returns the position just
                ' past the sub-task's descendants, or the same position if it has none, so the
                ' next sibling lands below the whole sub-tree.
                Position = LoadSubTasks(strTask, Level + 1, Position)        'recurse sub-tasks
                .MoveNext()
                ' Stops reading siblings once the position passes 99, bounding the list for a wide
                ' or looping TaskSub tree; the check runs after the current sub-task's own
                ' sub-tree is loaded, so that sub-tree can push past the limit.
                If Position > 99 Then Exit Do      'prevent insane loops
            Loop
            .Close()
        End With

        ' Hands the advanced position back so the caller continues after every line inserted here.
        Return Position
    End Function

    Private Sub SubTotalTasks()
        Dim ThisSubTotal As Short = 0
        Dim Total As Short = 0
        Dim i As Short
        For i = 0 To TaskCount - 1      'blank out existing subtotals
            aTask(i).SubTotal = 0
        Next

        For Level As Short = 1 To 10
            ' Stops one short of the last line because each test reads the line after i; the last
            ' line can never have children.
            For i = 0 To TaskCount - 2
                If Val(aTask(i).Level) = Level And Val(aTask(i + 1).Level) > Level Then
                    Dim Index As Short = i + 1
                    ThisSubTotal = Val(aTask(i).TaskTime)
                    While Val(aTask(Index).Level) > Level
                        ThisSubTotal += Val(aTask(Index).TaskTime)
                        Index += 1
                        ' Stops at the last live line so the scan never reaches the spare slot.
                        If Index > TaskCount - 1 Then Exit While
                    End While
                    aTask(i).SubTotal = ThisSubTotal
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Removes the line at ListIndex and then its whole sub-tree, deleting again while the line
    ''' shifted into ListIndex is deeper. Deleting a level-1 line followed by level 2, level 3 and
    ''' level 1 lines removes three lines and leaves the second level-1 line.
    ''' </summary>
    Public Sub DeleteTask(ByVal ListIndex As Short) Implements IAgrTask.DeleteTask
        Dim i As Short
        Dim Level As Short = Val(aTask(ListIndex).Level)

        ' The copy reaches into the spare slot, so the last live position receives the blank spare
        ' before the array shrinks by one.
        For i = ListIndex To TaskCount - 1
            aTask(i) = aTask(i + 1)
        Next
        ReDim Preserve aTask(TaskCount - 1)

        ' ListIndex equal to TaskCount means the end of the list was reached; each nested delete
        ' removes a child and, through its own loop, that child's descendants.
        While ListIndex <> TaskCount And Val(aTask(ListIndex).Level) > Level
            DeleteTask(ListIndex)
        End While
        SubTotalTasks()
    End Sub

    '--------------------------------------------------------------------------------------------------------
    Public Sub Save() Implements IAgrTask.Save
        Dim rsT As New SolveTia.Recordset
        Dim rst2 As New SolveTia.Recordset
        Dim rsp As New SolveTia.Recordset
        Dim i As Short

        ' Each changed list is saved by deleting every stored row for the four keys and inserting
        ' the in-memory entries afresh; a list whose flag is False is left as stored.
        If bChangedTask = True Then
            m_Conn.Execute("DELETE FROM AgrTask WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'")
            With rsT
                ' Opening the just-emptied selection with a static, optimistic cursor gives an
                ' updatable recordset to add rows to.
                .Open("SELECT * FROM AgrTask WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                For i = 0 To TaskCount - 1
                    .AddNew()
                    .Fields("CustNo").Value = szCustNo
                    .Fields("LocNo").Value = szLocNo
                    .Fields("AgrmtNo").Value = szAgrmtNo
                    .Fields("MasterTask").Value = szMasterTask
                    ' Counter records list order as three-digit text starting at "001", which Load
                    ' sorts on to rebuild the same sequence.
                    .Fields("Counter").Value = Format(i + 1, "000")
                    ' Text columns are cut to their defined width so an over-long value fits the
                    ' column; LongDesc and the numeric SubTotal are written whole.
                    .Fields("Task").Value = Mid(aTask(i).Task, 1, .Fields("Task").DefinedSize)
                    .Fields("Level").Value = Mid(aTask(i).Level, 1, .Fields("Level").DefinedSize)
                    .Fields("Skill").Value = Mid(aTask(i).Skill, 1, .Fields("Skill").DefinedSize)
                    .Fields("Time").Value = Mid(aTask(i).TaskTime, 1, .Fields("Time").DefinedSize)
                    .Fields("LongDesc").Value = aTask(i).LongDesc
                    .Fields("SubTotal").Value = aTask(i).SubTotal
                    .Update()
                Next
                .Close()
            End With
        End If

        '---------------------------------------------------------------------------------------
        If bChangedPart = True Then
            m_Conn.Execute("DELETE FROM AgrParts WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'")
            With rsp
                .Open("SELECT * FROM AgrParts WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                For i = 0 To PartCount - 1
                    .AddNew()
                    .Fields("CustNo").Value = szCustNo
                    .Fields("LocNo").Value = szLocNo
                    .Fields("AgrmtNo").Value = szAgrmtNo
                    .Fields("MasterTask").Value = szMasterTask
                    .Fields("Part").Value = aPart(i).Part
                    .Fields("Quantity").Value = aPart(i).quan
                    .Update()
                Next
                .Close()
            End With
        End If

        '---------------------------------------------------------------------------------------
        If bChangedTool = True Then
            m_Conn.Execute("DELETE FROM AgrTools WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'")
            With rst2
                .Open("SELECT * FROM AgrTools WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                For i = 0 To ToolCount - 1
                    .AddNew()
                    .Fields("CustNo").Value = szCustNo
                    .Fields("LocNo").Value = szLocNo
                    .Fields("AgrmtNo").Value = szAgrmtNo
                    .Fields("MasterTask").Value = szMasterTask
                    .Fields("Tool").Value = szTool(i)
                    .Update()
                Next
                .Close()
            End With
        End If

        ' Flags are reset only after all three tables are written, so an error part way leaves
        ' them set.
        bChangedTask = False
        bChangedPart = False
        bChangedTool = False
    End Sub

    '--------------------------------------------------------------------------------------------------------
    Public Sub Remove() Implements IAgrTask.Remove
        ' Deletes every stored row for the current keys from all three tables; the in-memory lists
        ' and change flags are untouched, so a later Save with flags set writes them back.
        m_Conn.Execute("DELETE FROM AgrTask WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'")
        m_Conn.Execute("DELETE FROM AgrParts WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'")
        m_Conn.Execute("DELETE FROM AgrTools WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "'")
    End Sub

    '--------------------------------------------------------------------------------------------------------
    Public Sub Load() Implements IAgrTask.Load
        Dim rsT As New SolveTia.Recordset
        Dim rsTool As New SolveTia.Recordset
        Dim rsPart As New SolveTia.Recordset
        Dim i As Short

        ' Clear empties the lists so the add calls below fill fresh arrays; it also sets the
        ' change flags, which are reset at the end.
        Clear()

        With rsT
            .Open("SELECT * FROM AgrTask WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "' ORDER BY [Counter]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            i = 0
            Do While .EOF = False
                ' Passing i, which equals the current count at each step, makes every AddTask an
                ' append with no shifting.
                AddTask(i, .Fields("Task").Value, Val(.Fields("Level").Value), .Fields("Skill").Value, .Fields("Time").Value, .Fields("LongDesc").Value)
                i += 1
                .MoveNext()
            Loop
            .Close()
        End With

        With rsPart
            .Open("SELECT * FROM AgrParts WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "' ORDER BY Part", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While .EOF = False
                ' Going through AddPart and AddTool merges any repeated stored part codes and
                ' drops repeated tools.
                AddPart(.Fields("Part").Value, .Fields("Quantity").Value)
                .MoveNext()
            Loop
            .Close()
        End With

        With rsTool
            .Open("SELECT * FROM AgrTools WHERE CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "' and AgrmtNo = '" & SQLStr(szAgrmtNo) & "' and MasterTask = '" & SQLStr(szMasterTask) & "' ORDER BY Tool", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While .EOF = False
                AddTool(.Fields("Tool").Value)
                .MoveNext()
            Loop
            .Close()
        End With

        ' What was just read matches the database, so nothing is marked changed before subtotals
        ' are recomputed.
        bChangedTask = False
        bChangedPart = False
        bChangedTool = False
        SubTotalTasks()
    End Sub

End Class
