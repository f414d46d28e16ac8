' Contract for lookups that translate between IDs and names or descriptions for terms, jobs, job
' classes, WorkComp codes, departments, parts, accounts, warehouses and employees. SetConnection
' supplies the connection together with a Source string, and ErrorDescription holds failure text.
Option Strict Off
Option Explicit On
Public Interface IJournalRelationalNameValue

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection, Source As String)

	ReadOnly Property ErrorDescription() As String

	Sub Dispose()

	Function IDFromTerms(Terms As String) As String

	Function IDFromJob(JobName As String) As String
	Function JobFromID(JobID As String) As String

	Function IDFromJobClass(JobClass As String) As String
	Function JobClassFromID(ID As String) As String

	Function WorkCompFromID(ID As String) As String
	Function IDFromWorkComp(Code As String) As String

	Function WorkCompDescFromID(ID As String) As String

	Function DeptFromID(ID As String) As String
	Function IDFromDept(Dept As String) As String
	Function DeptDescFromID(ID As String) As String

	Function PartFromID(ID As String) As String
	Function IDFromPart(Part As String) As String
	Function PartDescFromID(ID As String) As String

	Function AccountFromID(ID As String) As String
	Function IDFromAccount(Account As String) As String
	''' <summary>
	''' Returns ILedger.AccountCategoryEnum, where eAccountCatError is -1.
	''' </summary>
	Function AccountCatFromID(AccountID As String) As ILedger.AccountCategoryEnum

	'returns the description from the account table based on the ID passed
	Function AccountDescFromID(AccountID As String) As String

	Function ValidateSubAccount(ID As String) As Boolean
	Function ValidateInactiveAccount(ID As String) As Boolean
	Function AccrualVendor(AccountID As String) As String

	Function PartTypeFromPartID(ID As String) As String

	Function TypeFromPartID(ID As String) As String

	Function SalesTypeFromPartID(ID As String) As String

	Function DescFromWarehouse(Warehouse As String) As String

	''' <summary>
	''' Takes both a part and a vendor, so the same alternate value can resolve differently for each
	''' vendor.
	''' </summary>
	Function PartFromAlternate(Part As String, Vendor As String) As String

	Function DeptIDFromJobID(JobID As String) As String

	Function EmployeeFromNumber(Number As String) As String

	''' <summary>
	''' Returns modJobEnum.JobStatusEnum rather than text.
	''' </summary>
	Function StatusFromJobID(JobID As String) As modJobEnum.JobStatusEnum

	Sub Close()

End Interface
