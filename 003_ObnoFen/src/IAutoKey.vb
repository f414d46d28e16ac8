' Contract for a lookup helper bound to a control through the write-only SetObject. It is filled
' with name/value pairs one at a time, from an SQL string, or from a table's fields.
Option Strict Off
Option Explicit On

Public Interface IAutoKey
	
	
	
	
	
	
	''' <summary>
	''' Neither member has an explicit value, so ComboBoxMode is 0 and TextBoxMode is 1.
	''' </summary>
	Enum AutoKeyMode
		ComboBoxMode
		TextBoxMode
	End Enum
	
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	
	Sub Change()
	
	
	WriteOnly Property SetObject() As Object
	
	
	Sub KeyHandle(ByVal KeyCode As Integer, ByVal Shift As Integer)
	
	Function Verify() As Boolean
	
	Sub ClearNameValue()
	
	Sub AddNameValue(ByVal Name As String, ByVal Value As String, ByVal Inactive As Boolean)
	
	Sub FillNameValue(ByVal SQLString As String)
	
	Sub SetTextNameValue(ByVal Table As String, ByVal NameField As String, ByVal ValueField As String)
	
	Property Value() As String
	
	Sub Dispose()
	ReadOnly Property SelectedObject() As Object

	
End Interface
