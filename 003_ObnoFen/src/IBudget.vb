' Loads and saves budgets for a fiscal ID and department ID and reports failure text through
' ErrorDescription. The nested structures hold each account's amounts per period.
Option Strict Off
Option Explicit On
Imports System.DateTime
Public Interface IBudget
	
	
	Structure BudgetAmountStructure
		Dim szPeriodID As String
		Dim dAmount As Double
	End Structure
	
	
	Structure BudgetStructure
		Dim szAccountID As String
		Dim szAccountName As String
		Dim szGroup As String
		''' <summary>
		''' The array is Nothing until sized, and because it is a reference, copying the structure
		''' shares the same amounts array.
		''' </summary>
		Dim aBudgetAmounts() As BudgetAmountStructure
	End Structure
	
	
	Property FiscalID() As String
	
	
	
	
	
	
	
	
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	
	
	Function LoadBudget() As Boolean
	
	
	
	Function SaveBudget() As Boolean
	
	
	
	Sub Dispose()
	
	
	
	
	
	Property DeptID() As String
	
	ReadOnly Property Count() As Integer
		
	ReadOnly Property ErrorDescription() As String
		
	
	
	Property CurrentUser() As String

End Interface
