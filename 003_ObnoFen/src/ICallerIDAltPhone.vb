' One Show method taking customer and location numbers plus properties and connection objects by
' reference.
Option Strict Off
Option Explicit On

Public Interface ICallerIDAltPhone
    Sub Show(ByVal CustNo As String, ByVal LocNo As String, ByRef PropertiesObj As ESCProperties, ByRef Connection As SolveTia.DatabaseConnection)

End Interface
