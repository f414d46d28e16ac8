Public Interface ISalesCreditCard

    'Set the name on the card
    Property NameOnCard() As String

    'Exp date
    Property ExpireDate() As Date


    'Authorization
    Property Authorization() As String
    ''' <summary>
    ''' CardNumber can be both set and read.
    ''' </summary>
    Property CardNumber() As String
	''' <summary>
	''' Track2Data and CardSwiped are read-only, so the dialog supplies them, not the caller.
	''' </summary>
	ReadOnly Property Track2Data() As String
	ReadOnly Property CardSwiped() As Boolean

    'Set the connection object
	Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)

    'Set the properties object
	Sub SetProperties(ByRef obj As ESCProperties)

    'Set/get the Cust No
    Property CustNo() As String

    'Run the dialog
    Function ShowDialog() As Boolean

    'Property for security code/CSC
    Property SecurityCode() As String

    'Property for Billing Zip Code/AVS
    Property BillingZip() As String
	
End Interface
