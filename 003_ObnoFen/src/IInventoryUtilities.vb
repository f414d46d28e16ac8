' Takes a select statement, part filter values and ShowInactive, and returns a SQL statement as
' text.
Option Strict Off
Option Explicit On

Public Interface IInventoryUtilities

	Function SearchSQLStatement(ByVal SelectStatement As String, ByVal Type As String, ByVal PartNumber As String, ByVal Manufacturer As String, ByVal Model As String, ByVal Category As String, ByVal SubCategory As String, ByVal Description As String, ByVal ShowInactive As Boolean) As String

End Interface
