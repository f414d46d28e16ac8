''' <summary>
''' Search dialogs. Most return the selection as a String. The Sub versions pass an Object ByRef
''' instead. Vendor, sort code, invoice history and dispatch searches also return extra values
''' through ByRef String parameters. CompleteDispatchByDate takes a Date, despite the sz prefix on
''' its parameter.
''' </summary>
Public Interface ISearchSupport

    'Sets or returns the connection object to use
    Property ConnectionObject() As SolveTia.DatabaseConnection

    'Sets or returns the properties object to use
	Property PropertiesObject() As ESCProperties
	
    'Shows a search dialog for account lookup
	Function AccountSearchBox(ByVal szSearch As String) As String

    'Shows a customer search box.
	Function CustomerSearchBox(ByVal szSearch As String) As String

    'Shows the employee search box
	Sub EmpSearchBox(ByRef EmpSearch As Object)

    'Master Task search
    Function TaskSearchBox(ByVal bShowTime As Boolean) As String
    ''' <summary>
    ''' Takes the task as an Object ByRef, while TaskSearchBox returns a String.
    ''' </summary>
    Sub MasterTaskSearch(ByRef Task As Object)
	
    'Tools search
    Function ToolSearchBox() As String

    'Equipment attachment by dispatch search
    Function EquipAttDispatchSearchBox(ByVal szEquipCounter As String) As String
	
    'Equipment attachment by invoice search
    Function EquipAttInvoiceSearchBox(ByVal szEquipCounter As String) As String
	
    'Shows a location search box
	Function LocationSearchBox(ByVal szCustNo As String) As String
	
    'Shows complete task by date search
	Function CompleteDispatchByDate(ByVal szDate As Date) As String
	
    'Shows manufacturer search box
	Function ManufacturerSearch() As String
	
    'Shows sort code search box
	Function SortCodeSearch(ByRef szCode As String, ByRef szDescription As String) As String
	
    'Shows vendor search box
	Function VendorSearchBox(ByVal szSearch As String, ByRef szVendor As String, ByRef szCompany As String) As String
	
    'Shows terms search box
	Function TermsSearch() As String

    'Shows part search box
    Sub PartSearch(ByVal searchValue As String, ByVal Filter As String, ByRef BoxReturn As Object)
	
    'Shows history code search box
	Sub HistoryCodeSearchBox(ByRef HistSearch As Object)
	
    'Shows sales dept search box
	Sub SalesDeptSearchBox(ByRef DeptSearch As Object)
	
    'Shows tasking code search box
	Sub TaskingCodeSearchBox(ByRef TaskSearch As Object)
	
    'Shows customer invoice history search box
	Sub CustomerInvoiceHistorySearch(ByVal szCustNo As String, ByVal szLocNo As String, ByRef szInvoice As String, ByRef szInvDate As String)
	
    'Shows warehouse search box
	Function WarehouseSearch() As String
	
    'Shows dispatch box for purchase order lookup
	Function DispatchForPurchaseOrderSearch(ByRef szCustNo As String, ByRef szLocNo As String, ByRef szDispatch As String) As String
	
    'Shows tax code search box
	Function TaxCodeSearch() As String
	
    'Shows dispatch box for dispatch entry lookup (current dispatches only)
	Function DispatchForDispatchEntrySearch(ByVal szCustNo As String) As String
	
    'Shows the sales sort search
	Function SalesSortSearch() As String

    'Shows the stat code search
    Function StatCodeSearch() As String

    'Equipment type search
    Function EquipTypeSearch() As String

    'Inventory category search
    Function InvCatSearch() As String
	
End Interface
