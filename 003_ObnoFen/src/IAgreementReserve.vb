' Contract for a reserve document that is opened directly or by customer, location and agreement,
' then edited, saved, balanced or removed. Boolean-returning operations leave the failure detail
' in ErrorCode and ErrorDescription.
Option Strict Off
Option Explicit On

Public Interface IAgreementReserve
	
	
	
	''' <summary>
	''' Codes step by hundreds, and eNone is 0, the default value of any field of this enum type.
	''' </summary>
	Enum EnumReserveErrors
		eNone = 0
		eCouldNotOpen = 100
		eNoReserveRecord = 200
		eGeneralError = 300
		eAgreementInactive = 400
	End Enum
	
	
	Function Edit() As Boolean
	
	
	
	Function Create(ByVal DefaultName As String) As String
	
	
	Function UpdateBalance() As Boolean
	
	
	
	Property MemTransID() As String
	
	Function UpdateDocument(ByVal JobID As String, ByVal JobClassID As String, ByVal DeptID As String) As Boolean
	
	Sub Remove()
	
	Sub SetProperties(ByRef Prop As ESCProperties)
	
	
	
	
	Property CurrentUser() As String
	
	Sub Clear()
	
	Function Save() As Boolean
	
	Function OpenDocument() As Boolean
	
	Function OpenDocumentByAgreement(ByVal CustNo As String, ByVal LocNo As String, ByVal Agreement As String) As Boolean
	
	Sub Dispose()
	
	Sub SetInactive()
	
	
	ReadOnly Property ErrorCode() As EnumReserveErrors
		
	ReadOnly Property ErrorDescription() As String
		
End Interface
