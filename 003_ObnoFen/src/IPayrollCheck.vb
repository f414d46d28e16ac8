''' <summary>
''' Contract for the payroll check form. The connection, properties and logon members are its
''' inputs, and ShowDialog runs it.
''' </summary>
Public Interface IPayrollCheck

    'Procedure to set connection object
    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    'Procedure to set properties object
    Sub SetProperties(ByRef Prop As ESCProperties)

    'Procedure to set/get logon name
	Property LoginID() As String

	'Procedure to set/get current username
	Property CurrentUser() As String

	'Procedure to set/get logon date
	Property LogonDate() As Date        'Logon effective date

	'Run the form
	Sub ShowDialog()
	
	''' <summary>
	''' Selects Normal or Backload processing. The enum is declared inside this interface, so
	''' callers write IPayrollCheck.PayrollCheckMode.
	''' </summary>
	Property CheckMode() As PayrollCheckMode
    
    ''' <summary>
    ''' Normal is declared first, so it is 0 and is the value of an unset PayrollCheckMode.
    ''' </summary>
    Enum PayrollCheckMode
        Normal
        Backload
    End Enum
	
    
End Interface
