''' <summary>
''' Declares a credit card transaction record holding card details, amounts, address and
''' security-code match results, transaction identifiers, status flags and settlement fields. Every
''' member is a read-write property, so any holder can both set and read each field.
''' IQBMerchantServices passes it ByRef to Authorize, Capture, Void and Refund.
''' </summary>
Public Interface IQBMSCreditCard
    Property ID() As Integer
    Property Amount() As Double
    Property AuthorizationCode() As String
    Property AVSStreet() As String
    Property AVSZip() As String
    Property CardSecurityCodeMatch() As String
    Property CCAddr() As String
    Property CCCCode() As String
    Property CCName() As String
    Property CCNum() As String
    Property CCZip() As String
    Property ClientTransID() As String
    Property CreditCardTransID() As String
    Property CSCode() As String
    Property ExpireMonth() As String
    ''' <summary>
    ''' Expiry is held as two strings, not as a Date as in ISalesCreditCard.
    ''' </summary>
    Property ExpireYear() As String
    Property IsCardPresent() As Boolean
    Property IsECommerce() As Boolean
    Property IsRecurring() As Boolean
    Property LastResponse() As String
    Property SalesTaxAmount() As Double
    Property Track2Data() As String
    Property TransRequestID() As String
    Property ResultCode() As Integer
    Property Authorized() As Boolean
    Property Captured() As Boolean
    Property MerchantAccountNumber() As String
    Property PaymentGroupingCode As String
    Property PaymentStatus As String
	Property ReconBatchID As String				'String - Settlement batch identifier.
	Property TxnAuthorizationStamp As String		'String - Amount recently authorized, less any captured amount; will be same as TxnAmount so far.
	Property TxnAuthorizationTime As String		'String - DateTime of TxnAuthorizationStamp.

End Interface
