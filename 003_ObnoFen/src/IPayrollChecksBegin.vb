''' <summary>
''' Connection and properties are typed Object here, not the concrete types that sibling contracts
''' use, so nothing is checked at compile time.
''' </summary>
Public Interface IPayrollChecksBegin

    'Procedure to set connection object
	Sub SetConnection(ByRef Conn As Object)

    'Procedure to set properties object
	Sub SetProperties(ByRef Prop As Object)

    'Procedures to set and get parameters
	ReadOnly Property BankAccount() As String
	''' <summary>
	''' Returns a Boolean. The read-only properties below are the values the dialog yields, and
	''' callers cannot set any of them.
	''' </summary>
	Function ShowDialog() As Boolean

    ReadOnly Property FromDate() As Date
    ReadOnly Property ToDate() As Date
	ReadOnly Property PayPeriod() As PRPayPeriodType
	ReadOnly Property FinPeriod() As String
	ReadOnly Property CheckDate() As Date
    
End Interface
