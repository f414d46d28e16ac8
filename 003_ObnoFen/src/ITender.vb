''' <summary>
''' One tender object holds card, check and deposit fields together, so only the fields for the
''' chosen pay method are meaningful. Amount is a Double.
''' </summary>
Public Interface ITender


    'Sets the logon date
	Sub SetLogonDate(ByVal dDate As Date)
	
    'Track 2 data, if from swipe
    Property Track2Data() As String

    'Authorization number
    Property Auth() As String

    'Credit card exp date
    Property ExpDate() As Date

    'Credit card number
    Property CardNumber() As String

    'Name on card
    Property NameCard() As String

    'Type of credit card (Ex: VISA, AX, MC)
    Property CardType() As String

    'Deposit number (for receivables)
    Property DepositNum() As String

    'Account number
    Property Account() As String

    'Check number
    Property Check() As String

    'Check date
    Property CheckDate() As Date

    'Pay type (Sale, Deposit, Write Off, etc) (Internal only)
    Property PayType() As String

    'User friendly name of the pay method
    Property PayMethod() As String

    'Tender amount
    Property Amount() As Double

    '3-4 digit number usually printed on back of the card, usually
    'used in card not present transactions
    Property SecurityCode() As String
    ''' <summary>
    ''' BillingZip, TransID and Source are strings and are reset by Clear along with the rest.
    ''' </summary>
    Property BillingZip() As String
    Property TransID() As String
	Property Source() As String
	
    'Date of the deposit
	Property DepositDate() As Date

    'Clears all the values of the object
    Sub Clear()
	
End Interface
