' Contract for inventory pricing helpers that work over ConnectionObject and PropertiesObject. The
' flat-rate, rounding, markup and assembly-cost routines return results either as values or
' through ByRef arguments. TranslateItem returns a part string, and TranslateItemReturnRecordset
' returns a recordset.
Option Strict Off
Option Explicit On

Public Interface IInven

	Property ConnectionObject() As SolveTia.DatabaseConnection
	Property PropertiesObject() As ESCProperties

	Sub Dispose()
	Sub StoreInvenSearchWords(ByRef tblInven As SolveTia.Recordset)

	''' <summary>
	''' TripChg, LabAmt, Matl, TaxAmt and TaxObj are passed ByRef, so any changes made inside the
	''' call reach the caller.
	''' </summary>
	Function CalcFlatRatePrice(Price As Double, LabHrs As Double, ByRef TripChg As Double, ByRef LabAmt As Double, ByRef Matl As Double, tp As Short, ByRef TaxAmt As Double, ByRef TaxObj As TaxCodeBase) As Double

	Sub CalcRoundFlatRate(ByRef FRP As Double, ByRef Lab As Double)
	Sub CalcAssemblyCost(ByRef Parts() As String, ByRef Quan() As Double, ByRef AverageC As Double, ByRef BPrice As Double)
	Sub ClearUnusedClarkParts()

	Function TranslateItemReturnRecordset(Part As String) As SolveTia.Recordset
	Function TranslateItem(Part As String) As String

	Function CalcMarkup(MarkupCode As String, PriceCode As String, Cost As Double, ratio As Double) As Double

End Interface
