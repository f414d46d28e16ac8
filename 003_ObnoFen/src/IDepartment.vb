' Department form contract that adds an entry or modifies one found by ID or by name. Each call
' receives connection and properties objects, and the contract exposes the selected department as
' a string.
Option Strict Off
Option Explicit On
Imports System.DateTime
Public Interface IDepartment
    Sub AddNew(ByRef Conn As SolveTia.DatabaseConnection, ByRef PropertiesObj As ESCProperties)
    Sub Modify(ByRef Conn As SolveTia.DatabaseConnection, ByRef PropertiesObj As ESCProperties, ByVal szID As String)
    Sub ModifyByName(ByRef Conn As SolveTia.DatabaseConnection, ByRef PropertiesObj As ESCProperties, ByVal szDept As String)
    ReadOnly Property SelectedDepartment As String
End Interface
