' Import form contract with logon name and directory properties, fed connection and properties
' objects by reference.
Option Strict Off
Option Explicit On
Public Interface IImportCallahanRoachFRP
    Property LogonName() As String
    Property Directory() As String
    Sub ShowForm()
    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
    Sub SetProperties(ByRef Prop As ESCProperties)
End Interface
