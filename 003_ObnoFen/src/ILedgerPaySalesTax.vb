' Sales-tax payment dialog contract; SetConnection here takes an untyped Object.
Option Strict Off
Option Explicit On


Public Interface ILedgerPaySalesTax

    Property CurrentUser() As String
	Sub SetConnection(ByRef Conn As Object)
	Sub SetProperties(ByRef PropObj As ESCProperties)
	Sub ShowDialog()
	Property LogonDate() As Date

End Interface
