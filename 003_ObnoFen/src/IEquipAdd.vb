' Equipment-entry form contract taking an EquipmentItem, customer and location numbers, a login
' name and agreement numbers. It reports Cancelled and LabelsDefined flags alongside ShowForm's
' Boolean.
Option Strict Off
Option Explicit On

Public Interface IEquipAdd
	
    Sub SetProperties(ByRef objProperties As ESCProperties)
	

	Property EquipmentObject() As EquipmentItem
	
	Property LoginName() As String
	
	
	
	Property CustNo() As String
	
	
	Property LocNo() As String
	
	ReadOnly Property Cancelled() As Boolean
	
	ReadOnly Property LabelsDefined() As Boolean


    Sub AddAgreement(ByVal AgrNo As String)
	
	Sub Initialize()
	
    Function ShowForm() As Boolean


    Sub Dispose()

End Interface
