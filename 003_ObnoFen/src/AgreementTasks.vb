' Loads and saves one master task of an agreement as three lists: task lines from AgrTask, parts
' from AgrParts and tools from AgrTools, all keyed by customer, location, agreement and master
' task. Load appends rows to Tasks, Parts and Tools, reading the task lines in Counter order. Save
' deletes every stored row of the master task in the three tables and then inserts the lists as
' they stand, numbering the task lines by list position. SetProperties has to be called first,
' because both Load and Save take their connection from the properties object. Either method
' catches any exception, puts its message in ErrorDescription and returns False.
Imports ADODB

''' <summary>
''' One master task of an agreement: its task lines (AgrTask), the parts (AgrParts) and the tools
''' (AgrTools) it needs.
''' </summary>
Public Class AgreementTasks
    Inherits AgreementTasksBase

    Private m_objProperties As ESCProperties

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    ''' <summary>
    ''' Each text field is joined with "" so a database null becomes an empty string. Numbers go
    ''' through Val or ObjectToDouble and then CInt, which rounds half to even: a stored Time of
    ''' "2.5" becomes 2, and "3.5" becomes 4.
    ''' </summary>
    Public Overrides Function Load(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String, ByVal MasterTask As String) As Boolean
        MyBase.Load(Customer, Location, Agreement, MasterTask)
        ' The key is kept here because Save takes no master task argument and writes under this
        ' value.
        Me.MasterTask = MasterTask
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        Try
            ' The Counter order returns the lines in the order Save numbered them ("001", "002",
            ' ...). The zero padding makes text order match list order.
            Dim rs As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT * FROM [AgrTask] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ? AND [MasterTask] = ? ORDER BY [Counter]", Customer, Location, Agreement, MasterTask)
            Do While Not rs.EOF
                Tasks.Add(New TaskItem With {.Task = rs.Fields("Task").Value & "", .LongDesc = rs.Fields("LongDesc").Value & "", .Skill = rs.Fields("Skill").Value & "",
                    .TaskTime = CInt(Val(rs.Fields("Time").Value & "")), .Level = CInt(Val(rs.Fields("Level").Value & "")), .Subtotal = CInt(ObjectToDouble(rs.Fields("SubTotal").Value))})
                rs.MoveNext()
            Loop
            rs.Close()
            rs = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT * FROM [AgrParts] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ? AND [MasterTask] = ?", Customer, Location, Agreement, MasterTask)
            Do While Not rs.EOF
                Parts.Add(New PartItem With {.Part = rs.Fields("Part").Value & "", .Quan = ObjectToDouble(rs.Fields("Quantity").Value)})
                rs.MoveNext()
            Loop
            rs.Close()
            rs = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT * FROM [AgrTools] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ? AND [MasterTask] = ?", Customer, Location, Agreement, MasterTask)
            Do While Not rs.EOF
                Tools.Add(New ToolItem With {.Tool = rs.Fields("Tool").Value & ""})
                rs.MoveNext()
            Loop
            rs.Close()
            Return True
        Catch ex As Exception
            ' Items read before the failure stay in the lists.
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the stored lines, parts and tools of this master task with those held here.
    ''' </summary>
    Public Overrides Function Save(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As Boolean
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        Try
            ' All three tables are cleared first, so the lists replace the stored rows and removed
            ' items disappear.
            For Each szTable As String In New String() {"AgrTask", "AgrParts", "AgrTools"}
                ParamExecute(conn, "DELETE FROM [" & szTable & "] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ? AND [MasterTask] = ?", Customer, Location, Agreement, MasterTask)
            Next
            For i As Integer = 0 To Tasks.Count - 1
                Dim ti As TaskItem = Tasks(i)
                ' Counter is the 1-based list position padded to three digits: the first line is
                ' "001" and the twelfth is "012".
                ParamExecute(conn, "INSERT INTO [AgrTask] ([CustNo], [LocNo], [AgrmtNo], [MasterTask], [Counter], [Task], [LongDesc], [Time], [Skill], [Level], [SubTotal]) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                             Customer, Location, Agreement, MasterTask, Format(i + 1, "000"), ti.Task, ti.LongDesc, ti.TaskTime.ToString, ti.Skill, ti.Level.ToString, ti.Subtotal)
            Next
            For Each pi As PartItem In Parts
                ParamExecute(conn, "INSERT INTO [AgrParts] ([CustNo], [LocNo], [AgrmtNo], [MasterTask], [Part], [Quantity]) VALUES (?, ?, ?, ?, ?, ?)", Customer, Location, Agreement, MasterTask, pi.Part, pi.Quan)
            Next
            For Each ti As ToolItem In Tools
                ParamExecute(conn, "INSERT INTO [AgrTools] ([CustNo], [LocNo], [AgrmtNo], [MasterTask], [Tool]) VALUES (?, ?, ?, ?, ?)", Customer, Location, Agreement, MasterTask, ti.Tool)
            Next
            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function
End Class
