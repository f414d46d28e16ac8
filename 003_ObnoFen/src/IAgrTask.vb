' Contract for an object holding three index-addressed lists: task lines, parts and tools. Init
' keys it by customer, location, agreement and task, and Load, Save and Remove act on the whole
' set through the connection given to SetConnection. Option Strict Off allows late binding and
' implicit narrowing conversions.
Option Strict Off
Option Explicit On

Public Interface IAgrTask

    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
    
	
	Sub Clear()
	
	Sub ClearParts()
	
	Sub ClearTools()
	
	Sub Init(ByVal CustNo As String, ByVal LocNo As String, ByVal AgrmtNo As String, ByVal Task As String)
	
	
	''' <summary>
	''' The counts are Short, so no list can report more than 32767 entries, and every ListIndex
	''' parameter is Short to match.
	''' </summary>
	ReadOnly Property TaskCount() As Short
		
	ReadOnly Property PartCount() As Short
		
	ReadOnly Property ToolCount() As Short
		

	Property Level(ByVal ListIndex As Short) As Short
	
	
	Property Skill(ByVal ListIndex As Short) As String
	
	
	Property TaskTime(ByVal ListIndex As Short) As String
	
	
	Property LongDesc(ByVal ListIndex As Short) As String
	
	
	ReadOnly Property SubTotal(ByVal ListIndex As Short) As Short
		
	
	ReadOnly Property Part(ByVal ListIndex As Short) As String
		
	ReadOnly Property PartDesc(ByVal ListIndex As Short) As String
		
	
	Property Quantity(ByVal ListIndex As Short) As Double
		
	ReadOnly Property Tool(ByVal ListIndex As Short) As String
		
	ReadOnly Property ToolDesc(ByVal ListIndex As Short) As String
		

	ReadOnly Property MasterTask() As String
		
	ReadOnly Property TotalTaskTime() As String
		

	''' <summary>
	''' Position and Level are Short like the list indexes, and TaskTime travels as a String here
	''' and in TotalTaskTime rather than as a number.
	''' </summary>
	Sub AddTask(ByVal Position As Short, ByVal Task As String, ByVal Level As Short, ByVal Skill As String, ByVal TaskTime As String, ByVal LongDesc As String)
	
	
	Sub AddTool(ByVal Tool As String)
	
	
	Sub AddPart(ByVal Part As String, ByVal quan As Double)
	
	
	Sub AddTasks(ByVal Task As String, ByVal Position As Short, ByVal Level As Short)
	
	
	
	Sub DeleteTask(ByVal ListIndex As Short)
	
	
	Sub Save()
	
	Sub Remove()
	
	Sub Load()

End Interface
