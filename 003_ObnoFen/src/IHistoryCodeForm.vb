' Form contract that adds a code or modifies one named by a string, each call given a properties
' object.
Option Strict Off
Option Explicit On

Public Interface IHistoryCodeForm
	Sub AddNew(ByRef Prop As ESCProperties)


    Sub Modify(ByRef prop As ESCProperties, ByVal szCode As String)


End Interface
