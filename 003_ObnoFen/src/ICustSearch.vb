' Search dialog taking connection and properties objects and returning a Boolean; it exposes
' customer, location and equipment values, and SetSearch takes a search string.
Option Strict Off
Option Explicit On

Public Interface ICustSearch

    Property CustomerNumber() As String

    Property LocationNumber() As String

    Property EquipmentID() As String

    Property DefaultSearch() As Integer

    Function Show(ByRef objConn As SolveTia.DatabaseConnection, ByRef objProperties As ESCProperties) As Boolean

    Sub SetSearch(ByVal Srch As String)

End Interface
