' Property bag for one technician's assignment on a dispatch, mixing Date properties with date and
' time values carried as Strings.
Option Strict Off
Option Explicit On
Imports System.DateTime
Public Interface IDispatchTech
	
	
	Property Counter() As String
	
	
	
	Property Tech() As String
	
	Property TechName() As String
	
	
	Property PromisedDate() As String
	
	Property TruePromisedTime() As String
	
	
	Property TechTime() As Integer
	
	
	
	Property Status() As String
	
	
	''' <summary>
	''' DispatchDate, DateOff and TruePromisedDate are Dates, while PromisedDate and every time
	''' value are Strings, so combining them relies on conversions.
	''' </summary>
	Property DispatchDate() As Date
	
	Property DispatchTime() As String
	
	
	Property Dispatcher() As String
	
	
	Property TimeOn() As String
	
	Property DateOff() As Date
	
	Property TimeOff() As String
	
	
	Property Complete() As String
	
	Property Unassign() As String
	
	Property TruePromisedDate() As Date
	
	
	Property Mobile() As Boolean
	
	
	
	
	Property TimeEntryCreated() As Boolean
	
	
	
	Property HoursPayed() As Double
	
	
End Interface
