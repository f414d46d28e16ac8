' Dispatch-board helper contract. It selects dispatch rows as a Recordset from zone, priority and
' terms ranges for a board style and date, and decides whether a technician's entry joins the
' list. It also maps status times to flags and icons and saves a line's changes with a String
' result.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports SolveTia

Public Interface IDispatchUtilities
	
	
	''' <summary>
	''' Values are explicit, so the numbers stay fixed even if members are reordered.
	''' </summary>
	Enum BOARDSTYLEENUM
		BS_DISPATCH = 0
		BS_WEEK = 1
		BS_MONTH = 2
	End Enum
	
	
	
	
	''' <summary>
	''' No member has an explicit value, so DM_CURRENTPREV is 0, DM_CURRENTONLY 1 and DM_ALL 2.
	''' </summary>
	Enum DATEMODEENUM
		DM_CURRENTPREV
		DM_CURRENTONLY
		DM_ALL
	End Enum
	

	Sub SetConnection(ByRef ConnObj As SolveTia.DatabaseConnection)
	
	
	Sub SetPropertiesObject(ByRef PropObj As ESCProperties)
	
	
	Function SelectDispatches(ByVal FilterMode As String, ByVal ZoneBegin As String, ByVal ZoneEnd As String, ByVal PriorityBegin As String, ByVal PriorityEnd As String, ByVal Terms As String, ByVal BoardStyle As BOARDSTYLEENUM, ByVal CurrentDate As Date) As Recordset
	
	
	
	ReadOnly Property ErrorDescription() As String
		
	
	
	
	Function CanAddDispatchToList(ByVal TechID As String, ByVal CurrentDate As Date, ByVal LogonDate As Date, ByVal DateStart As Date, ByVal BoardStyle As BOARDSTYLEENUM, ByVal DateMode As DATEMODEENUM, ByVal DispSortDate As Date) As Boolean
	
	
	
	Sub AddTech(ByVal TechID As String, ByVal Name As String, ByVal Unassigned As Boolean)
	
	
	Sub Dispose()
	
	
	''' <summary>
	''' Results come back through the five ByRef parameters, while the three time strings are
	''' inputs.
	''' </summary>
	Sub StatusCodeProperties(ByVal DispTime As String, ByVal TimeOn As String, ByVal TimeOff As String, ByRef Billable As Boolean, ByRef eType As ESCDispatchBoard.IStatus.eStatusClass, ByRef eIcon As clsImages.eImage, ByRef eIconLate As clsImages.eImage, ByRef eMobile As clsImages.eImage)
	
	
	
	''' <summary>
	''' Both optional Date parameters default to the same fixed literal, so an implementation cannot
	''' tell an omitted argument from a caller passing that exact date.
	''' </summary>
	Function ConnectSaveChanges(ByVal DoMobileMessages As Boolean, ByVal Dispatcher As String, _
        ByVal UserName As String, ByVal DispatchNo As String, ByVal TechID As String, ByVal LineID As Integer, ByVal StatusName As String, _
        ByVal MobileFlag As Boolean, ByVal NewTech As String, ByVal NewStatusName As String, ByVal NewDuration As Integer, ByVal Notes As String, _
        Optional ByVal NewDateTime As Date = #1/1/1962#, Optional ByVal SetInvoiceNumTo As String = "", Optional ByVal DateTimeOverride As Date = #1/1/1962#) As String
	
	
	
	Property ChangeAll() As Boolean
	
End Interface
