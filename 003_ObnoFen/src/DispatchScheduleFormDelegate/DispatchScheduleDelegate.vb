' Declares dispatch schedule callbacks: schedule and summary printing pass a Recordset ByRef, and
' BeforePrintCrystalDispatches passes Cancel ByRef for the handler to set.
Imports SolveTia

Namespace DispatchScheduleFormDelegate
    Public Delegate Sub PrintDispatchSchedule(ByRef objRS As Recordset)
    Public Delegate Sub PrintDispatchSummary(ByRef objRS As Recordset)
    Public Delegate Sub BeforePrintCrystalDispatches(ByRef Cancel As Boolean)
    Public Delegate Sub PrintCrystalDispatch(ByVal Dispatch As String)
    Public Delegate Sub AfterPrintCrystalDispatches()
    Public Delegate Sub Closed()
End Namespace
