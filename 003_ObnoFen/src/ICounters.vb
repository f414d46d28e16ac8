' Contract for named counters whose numbers are created, read, set and advanced as strings, with a
' length argument on creation and on read.
Option Strict Off
Option Explicit On

Public Interface ICounters
	
	
	
	
	
	
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	
	
	
	
	
	
	
	
	
	
	
	''' <summary>
	''' Takes a table name and a field name besides the counter name.
	''' </summary>
	Function GetNextNumber(ByVal CounterName As String, ByVal tbl As String, ByVal field As String) As String
	Sub AddNewCounter(ByVal CounterKey As String, ByVal CounterLength As Integer)
	Function GetCurrentNumber(ByVal CounterKey As String, ByVal CounterLength As Integer) As String
	Sub SetCurrentNumber(ByVal CounterKey As String, ByVal Value As String)

End Interface
