' Holds one task record with its sub-tasks, parts and tools, read from and written to the Task,
' TaskSub, TaskPart and TaskTool tables through a DatabaseConnection. Callers get an instance from
' Modify, which loads an existing task by key and returns Nothing if that fails. Add does no
' database work; it only marks the object as new so that Save inserts rather than edits. Save
' writes the header row, then deletes and rebuilds each child table's rows for the task, and
' finally raises the Task update flag. Errors are reported as a False return, with the text left
' in ErrorDescription.
Imports SolveTia

Public Class Task
  ''' <summary>
  ''' Chooses AddNew over Edit in Save; a successful Load sets it back to False.
  ''' </summary>
  Private m_bAdding As Boolean
  Private m_objConnection As DatabaseConnection = Nothing
  Private m_szErrorDescription As String
  Private m_szTask As String = ""
  Private m_szDesc As String = ""
  Private m_szTime As String = ""
  Private m_szSkill As String = ""
  Private m_szLongDesc As String = ""
  Private m_bTaskEnter As Boolean = True
  Private m_bActive As Boolean = True

  Private m_listSubTasks As New List(Of SubTask)
  Private m_listParts As New List(Of Part)
  Private m_listTools As New List(Of Tool)

  ''' <summary>
  ''' SubTask and TaskID both hold the sub-task's key, and only TaskID is saved. Task holds display
  ''' text taken from the ServiceRequestCode lookup. Task, Skill and Time have no declared type, so
  ''' they are Object.
  ''' </summary>
  Public Class SubTask
    Public SubTask As String = ""
    Public TaskID As String = ""
    Public Task = ""
    Public Skill = ""
    Public Time = ""

    Public Sub New()
    End Sub
  End Class

  ''' <summary>
  ''' Only Part and Quantity are written by Save; ItemID and Description are filled in for display
  ''' when loading.
  ''' </summary>
  Public Class Part
    Public Part As String = ""
    Public ItemID As String = ""
    Public Description As String = ""
    Public Quantity As Double = 0

    Public Sub New()
    End Sub
  End Class

  ''' <summary>
  ''' ToolID is the key written to TaskTool; Tool holds the description from the Tools table.
  ''' </summary>
  Public Class Tool
    Public ToolID As String = ""
    Public Tool As String = ""

    Public Sub New()
    End Sub
  End Class


  Public Sub New()
    m_bAdding = False
    m_szErrorDescription = ""
    m_objConnection = Nothing
  End Sub

  ''' <summary>
  ''' Returns Nothing when Load fails, for example on an empty key or when no Task row matches.
  ''' </summary>
  Public Shared Function Modify(ByVal objConn As DatabaseConnection, ByVal szTask As String) As Task
    Dim objTask As Task = Nothing

    objTask = New Task
    objTask.m_bAdding = False
    objTask.SetConnectionObject(objConn)
    objTask.m_szTask = szTask
    If objTask.Load() Then
      Modify = objTask
    Else
      Modify = Nothing
    End If
  End Function

  ''' <summary>
  ''' The key must be set through the Task property before Save, which refuses an empty key.
  ''' </summary>
  Public Shared Function Add(ByVal objConn As DatabaseConnection, ByVal TypeIsTask As Boolean) As Task
    Dim objTask As Task = Nothing

    objTask = New Task
    objTask.m_bAdding = True
    objTask.SetConnectionObject(objConn)
    objTask.m_bTaskEnter = TypeIsTask
    Add = objTask

  End Function

  Public Sub SetConnectionObject(ByVal objConn As DatabaseConnection)
    m_objConnection = objConn
  End Sub

  Public Property Task() As String
    Get
      Task = m_szTask
    End Get
    Set(ByVal szTask As String)
      ' Every string setter trims its input, and passing Nothing raises a NullReferenceException
      ' from Trim.
      m_szTask = szTask.Trim
    End Set
  End Property

  Public Property Active() As Boolean
    Get
      Active = m_bActive
    End Get
    Set(ByVal value As Boolean)
      m_bActive = value
    End Set
  End Property

  Public Property Description() As String
    Get
      Description = m_szDesc
    End Get
    Set(ByVal szDesc As String)
      m_szDesc = szDesc.Trim
    End Set
  End Property

  Public Property Time() As String
    Get
      Time = m_szTime
    End Get
    Set(ByVal szTime As String)
      m_szTime = szTime.Trim
    End Set
  End Property

  Public Property Skill() As String
    Get
      Skill = m_szSkill
    End Get
    Set(ByVal szSkill As String)
      m_szSkill = szSkill.Trim
    End Set
  End Property

  Public Property LongDescription() As String
    Get
      LongDescription = m_szLongDesc
    End Get
    Set(ByVal szLongDesc As String)
      m_szLongDesc = szLongDesc.Trim
    End Set
  End Property

  Public Property TaskEnter() As Boolean
    Get
      TaskEnter = m_bTaskEnter
    End Get
    Set(ByVal value As Boolean)
      m_bTaskEnter = value
    End Set
  End Property

  Public ReadOnly Property ErrorDescription() As String
    Get
      ErrorDescription = m_szErrorDescription
    End Get
  End Property

  ''' <summary>
  ''' The list is returned by reference, so items the caller adds or removes are exactly what Save
  ''' will write.
  ''' </summary>
  Public ReadOnly Property SubTasksList() As List(Of SubTask)
    Get
      SubTasksList = m_listSubTasks
    End Get
  End Property

  Public ReadOnly Property PartsList() As List(Of Part)
    Get
      PartsList = m_listParts
    End Get
  End Property

  Public ReadOnly Property ToolsList() As List(Of Tool)
    Get
      ToolsList = m_listTools
    End Get
  End Property

  ''' <summary>
  ''' Leaves m_bActive, m_bAdding and the error text as they were.
  ''' </summary>
  Public Sub Clear()
    m_szTask = ""
    m_szDesc = ""
    m_szTime = ""
    m_szSkill = ""
    m_szLongDesc = ""
    m_bTaskEnter = True
    m_listSubTasks.Clear()
    m_listParts.Clear()
    m_listTools.Clear()
  End Sub

  Public Function Load() As Boolean
    Dim rs As Recordset = Nothing
    Dim rs2 As Recordset = Nothing
    Dim rsTool As Recordset = Nothing
    Dim oPart As Part
    Dim oSubTask As SubTask
    Dim oTool As Tool
    Dim objFillCombo As ctlADOFillCombo = Nothing
    Dim szTask As String

    If String.IsNullOrEmpty(m_szTask) Then
      m_szErrorDescription = "Task not specified"
      Load = False
      Exit Function

    End If

    ' The key is copied first because Clear blanks m_szTask.
    szTask = m_szTask

    Clear()

    Try
      rs = New Recordset
      rs.Open("SELECT * FROM Task WHERE Task = '" & SQLStr(szTask) & "'", m_objConnection,
        ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

      If Not rs.EOF Then
        ' Column values are converted implicitly; any conversion failure goes to the Catch, and
        ' Load returns False with that message.
        m_szTask = rs.Fields("Task").Value
        m_szDesc = rs.Fields("Desc").Value
        m_szTime = rs.Fields("Time").Value
        m_szSkill = rs.Fields("Skill").Value
        m_szLongDesc = rs.Fields("LongDesc").Value
        m_bTaskEnter = rs.Fields("TaskEnter").Value
        ' The database stores the inverse flag, so an inactive task loads as Active = False.
        m_bActive = Not rs.Fields("TaskInactive").Value
        rs.Close()
        m_bAdding = False

      Else
        rs.Close()
        m_szErrorDescription = "Task not found"
        Load = False
        Exit Function

      End If

      rs = Nothing
      rs2 = New Recordset
      ' The left join keeps sub-tasks that have no matching Task row. Skill, Time and Desc come
      ' from the sub-task's own Task row.
      rs2.Open("SELECT SubTask, Skill, Time, [Desc] FROM TaskSub LEFT JOIN Task ON TaskSub.SubTask = Task.Task WHERE TaskSub.Task = '" & SQLStr(m_szTask) & "' ORDER BY SubTask;", m_objConnection,
        ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

      objFillCombo = New ctlADOFillCombo
      objFillCombo.SetConnection(m_objConnection)
      ' The lookup is filled once and then reused for every row: setting Value selects the code,
      ' and Text then gives its display name.
      objFillCombo.FillNameValue(ctlADOFillCombo.FillTypeEnum.ServiceRequestCode, "", "", False)

      While Not rs2.EOF
        oSubTask = New SubTask
        With oSubTask
          .SubTask = rs2.Fields("SubTask").Value
          .TaskID = .SubTask
          .Skill = rs2.Fields("Skill").Value
          .Time = rs2.Fields("Time").Value
          objFillCombo.Value = .TaskID
          .Task = objFillCombo.Text
        End With
        m_listSubTasks.Add(oSubTask)
        rs2.MoveNext()
      End While
      rs2.Close()
      rs2 = Nothing

      rs = Nothing


      Dim objJrnlName As New JournalRelationalNameValue  ' need to map the Part values of this Task to the ItemID values of Inven
      objJrnlName.SetConnection(m_objConnection, "Task")
      rs = New Recordset
      ' Desc comes from the matching Inven row through the left join.
      rs.Open("SELECT TaskPart.Part, Quantity, [Desc] FROM TaskPart LEFT JOIN Inven ON TaskPart.Part = Inven.Part WHERE Task = '" & SQLStr(m_szTask) & "'", m_objConnection,
        ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
      While Not rs.EOF
        oPart = New Part
        With oPart
          .Part = rs.Fields("Part").Value
          .Description = rs.Fields("Desc").Value
          .Quantity = rs.Fields("Quantity").Value
          .ItemID = objJrnlName.IDFromPart(.Part)
        End With
        m_listParts.Add(oPart)
        rs.MoveNext()
      End While
      rs.Close()
      rs = Nothing
      rs2 = Nothing
      objJrnlName.Dispose()
      objJrnlName = Nothing

      ' Tools are read in tool order, with each description taken from the Tools table.
      rsTool = New Recordset()
      'additional load
      rsTool.Open("SELECT TaskTool.Tool, [Desc] FROM TaskTool LEFT JOIN Tools ON TaskTool.Tool = Tools.Tool WHERE Task = '" & SQLStr(m_szTask) & "' ORDER BY TaskTool.Tool", m_objConnection,
        ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
      While Not rsTool.EOF
        oTool = New Tool
        With oTool
          .ToolID = rsTool.Fields("Tool").Value
          .Tool = rsTool.Fields("Desc").Value
        End With
        m_listTools.Add(oTool)
        rsTool.MoveNext()
      End While
      rsTool.Close()
      rsTool = Nothing
      rs2 = Nothing

    Catch ex As Exception
      ' Clear has already run, so whatever was read before the failure stays in the fields and
      ' lists.
      m_szErrorDescription = ex.Message
      Load = False
      Exit Function
    End Try

    Load = True

  End Function

  Public Function Save() As Boolean
    Dim rs As Recordset
    Dim rs2 As Recordset
    Dim rsTool As Recordset


    ' An empty key is rejected before any database work, so nothing is written.
    If String.IsNullOrEmpty(m_szTask) Then
      m_szErrorDescription = "No task specified"
      Save = False
      Exit Function

    End If

    Try
      rs = New Recordset
      ' A static, optimistic cursor lets the same recordset either edit the matching row or append
      ' a new one.
      rs.Open("SELECT * FROM Task WHERE Task = '" & SQLStr(m_szTask) & "'",
        m_objConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
      If Not m_bAdding Then
        rs.Edit()
      Else
        rs.AddNew()
      End If
      rs.Fields("Task").Value = m_szTask
      rs.Fields("Desc").Value = m_szDesc
      rs.Fields("Time").Value = m_szTime
      rs.Fields("Skill").Value = m_szSkill
      rs.Fields("LongDesc").Value = m_szLongDesc
      rs.Fields("TaskEnter").Value = m_bTaskEnter
      ' VB's CInt of a Boolean gives -1 for True and 0 for False. Active = True is stored as 0,
      ' and Active = False as -1.
      rs.Fields("TaskInactive").Value = CInt(Not m_bActive)
      rs.Update()
      rs.Close()
      rs = Nothing

      'need to clear out any existing sub tasks before entry
      m_objConnection.Execute("DELETE FROM TaskSub WHERE Task = '" & SQLStr(m_szTask) & "'")

      ' Because the old rows were deleted first, this opens empty, and the table ends up matching
      ' the list; entries with an empty TaskID are skipped.
      rs = New Recordset
      rs.Open("SELECT * FROM TaskSub WHERE Task = '" & SQLStr(m_szTask) & "'",
        m_objConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
      For Each sta As SubTask In m_listSubTasks
        If Not String.IsNullOrEmpty(sta.TaskID) Then
          rs.AddNew()
          rs.Fields("Task").Value = m_szTask
          rs.Fields("SubTask").Value = sta.TaskID
          rs.Update()
        End If
      Next
      rs.Close()
      rs = Nothing

      'need to clear out any existing parts before entry
      m_objConnection.Execute("DELETE FROM TaskPart WHERE Task = '" & SQLStr(m_szTask) & "';")

      rs2 = New Recordset
      rs2.Open("SELECT * FROM TaskPart WHERE Task = '" & SQLStr(m_szTask) & "'",
        m_objConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

      ' Each part is inserted on its own: a failed row, such as a duplicate part, is cancelled and
      ' dropped while the rest continue.
      For Each objPart As Part In m_listParts
        If Not String.IsNullOrEmpty(objPart.Part) Then
          Try
            rs2.AddNew()
            rs2.Fields("Task").Value = m_szTask
            rs2.Fields("Part").Value = objPart.Part
            rs2.Fields("Quantity").Value = objPart.Quantity
            rs2.Update()
          Catch ex As Exception
            'ignore the error and continue.
            rs2.CancelUpdate()
          End Try
        End If
      Next
      rs2.Close()
      rs2 = Nothing
      rs = Nothing


      'clears any existing record in preporation to save
      m_objConnection.Execute("DELETE FROM TaskTool WHERE Task = '" & SQLStr(m_szTask) & "';")

      rsTool = New Recordset
      rsTool.Open("SELECT * FROM TaskTool WHERE Task = '" & SQLStr(m_szTask) & "'",
        m_objConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

      ' Tools follow the same delete-then-insert pattern, and a failed row is cancelled without
      ' stopping the others.
      For Each toolry As Tool In m_listTools
        If Not String.IsNullOrEmpty(toolry.ToolID) Then
          Try
            rsTool.AddNew()
            rsTool.Fields("Task").Value = m_szTask
            rsTool.Fields("Tool").Value = toolry.ToolID
            rsTool.Update()
          Catch ex As Exception
            'ignore the error and continue.
            rsTool.CancelUpdate()
          End Try
        End If
      Next

      rsTool.Close()
      rsTool = Nothing
      rs = Nothing

      ' Reached only when every write above succeeded, so the flag is raised only after the task
      ' and its child rows are saved.
      SetUpdateFlag(m_objConnection, IntegrationUpdateFlags.eTables.Task)

    Catch ex As Exception
      m_szErrorDescription = ex.Message
      ' A database duplicate-key message becomes a readable one, for example when Add is used with
      ' a key that already exists.
      If m_szErrorDescription.ToUpper.Contains("DUPLICATE KEY") Then
        m_szErrorDescription = "The record specified already exists."
      End If
      Save = False
      Exit Function
    End Try
    Save = True
  End Function

  ''' <summary>
  ''' Only adds to the in-memory list; nothing reaches the database until Save.
  ''' </summary>
  Public Function AddPart(ByVal Part As String, ByVal ItemID As String,
                          ByVal Description As String, ByVal Quantity As Double) As Boolean
    Dim oPart As Part

    Try
      oPart = New Part
      With oPart
        .Part = Part
        .ItemID = ItemID
        .Description = Description
        .Quantity = Quantity
      End With
      m_listParts.Add(oPart)
    Catch ex As Exception
      m_szErrorDescription = ex.Message
      AddPart = False
      Exit Function
    End Try
    AddPart = True
  End Function

  ''' <summary>
  ''' TaskID is the value Save writes; the other arguments are kept only for display.
  ''' </summary>
  Public Function AddSubTask(ByVal SubTask As String, ByVal TaskID As String, ByVal Task As String,
    ByVal Skill As String, ByVal Time As String) As Boolean

    Dim oSubTask As SubTask
    Try
      oSubTask = New SubTask
      With oSubTask
        .SubTask = SubTask
        .TaskID = TaskID
        .Task = Task
        .Skill = Skill
        .Time = Time
      End With
      m_listSubTasks.Add(oSubTask)
    Catch ex As Exception
      m_szErrorDescription = ex.Message
      AddSubTask = False
      Exit Function
    End Try

    AddSubTask = True
  End Function

  ''' <summary>
  ''' The description comes first and the key second, the reverse of the Tool class field order.
  ''' </summary>
  Public Function AddTool(ByVal Tool As String, ByVal ToolID As String) As Boolean
    Dim oTool As Tool
    Try
      oTool = New Tool
      With oTool
        .Tool = Tool
        .ToolID = ToolID
      End With
      m_listTools.Add(oTool)
    Catch ex As Exception
      m_szErrorDescription = ex.Message
      AddTool = False
      Exit Function
    End Try
    AddTool = True
  End Function
End Class
