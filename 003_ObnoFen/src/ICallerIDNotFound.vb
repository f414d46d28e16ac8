' Form contract that takes a name and phone and returns a cancel, match or add result, then
' exposes customer and location numbers.
Option Strict Off
Option Explicit On

Public Interface ICallerIDNotFound
	
    Enum ResultCode
        ''' <summary>
        ''' eCancel is 0, which is also the enum's default value.
        ''' </summary>
        eCancel = 0
        eMatch = 1
        eAdd = 2
    End Enum
	
    Function ShowForm(ByRef Conn As SolveTia.DatabaseConnection, ByVal Name As String, ByVal Phone As String) As ResultCode
	
    ReadOnly Property CustNo() As String
	
    ReadOnly Property LocNo() As String

End Interface
