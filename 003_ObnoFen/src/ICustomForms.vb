' Form contract configured with connection, properties and license objects, and a form type drawn
' from a nested enum.
Option Strict Off
Option Explicit On
Public Interface ICustomForms
	
	''' <summary>
	''' No member has an explicit value, so eInvoice is 0 and eForm1099 is 7, and inserting a member
	''' renumbers the ones after it.
	''' </summary>
	Enum CustomFormType
		eInvoice
		ePurchaseOrder
		eStatement
		eBanking
        ePayroll
        eDeposit
        eDispatch
        eForm1099
	End Enum
	
	
	
	

	Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
	
	Sub SetProperties(ByRef obj As ESCProperties)
	
	Sub SetLicense(ByRef objLic As LansaZo)
	
	Property FormType() As CustomFormType
	
	Sub ShowForm()
	Sub Dispose()

End Interface
