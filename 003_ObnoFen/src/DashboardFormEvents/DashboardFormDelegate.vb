' Declares a one-string callback signature used to request a drill-down.
Namespace DashboardFormEvents
Public Delegate Sub DrillDown(ByVal szDrillDown As String)
End Namespace
