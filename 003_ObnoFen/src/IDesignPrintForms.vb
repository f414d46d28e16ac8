' Printing contract that queues journal entries with their form objects into a batch and prints
' the batch to a named device. It can also print one entry, or a list of payroll items, directly,
' with ErrorDescription for failures.
Option Strict Off
Option Explicit On
Imports System.DateTime
Public Interface IDesignPrintForms
    ''' <summary>
    ''' ByRef event parameters let a handler replace the journal reference that the raiser passed
    ''' in.
    ''' </summary>
    Event CheckPrinted(ByRef Journal As IJournalEntry)
    Event BodyOverflow(ByRef Journal As IJournalEntry)

    Sub CheckPrintBatchInit()

    Sub CheckPrintBatchAdd(ByRef Journal As IJournalEntry, ByRef FormObject As clsDesignInvoice)

    Function CheckPrintBatchPrint(ByVal Device As String) As Boolean

    Function CheckPrintSingle(ByRef Journal As IJournalEntry, ByRef FormObject As clsDesignInvoice, ByVal Device As String) As Boolean

    Function PayrollFormBatchPrint(ByVal BatchItems As List(Of SolveTia.Models.PayrollForm.BatchPrintItem), ByVal Device As String) As Boolean


    Sub SetConnectionObject(ByVal ConnObj As SolveTia.DatabaseConnection)

    Sub SetPropertiesObject(ByVal PropObj As ESCProperties)

    Function ErrorDescription() As String

    Sub Dispose()

End Interface
