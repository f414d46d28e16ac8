''' <summary>
''' Card payment service. InitializeConnection works from ConnectionTicket. Authorize reserves
''' funds, and Capture completes them later, with CloseConnection ending the session. Void and
''' Refund declare no return type, so they return Object. Failure text is read from ErrorMessage.
''' </summary>
Public Interface IQBMerchantServices

    'Read-only property, AppID
    ReadOnly Property AppID() As String

    'Read-only property, ConnectionInitialized
    ReadOnly Property ConnectionInitialized() As Boolean

    'Property ConnectionTicket
    Property ConnectionTicket() As String

    'Property for using PTC fce library rather than Delphi fce library
    Property UsePTC() As Boolean

    'Procedure to obtain a connection ticket for a certain web app ID
    ReadOnly Property GetConnectionTicketURL() As Object


    'Return error message if any, returns an empty string if there is no error message.
    ReadOnly Property ErrorMessage() As String

    'Property ESCVersion
    Property ESCVersion() As String


    'Procedure Dispose implements IDisposable.Dispose
    Sub Dispose()

    'Initializes the QuickBooks connection using the m_szConnTicket information.
    Function InitializeConnection() As Boolean

    'Closes the connection to QuickBooks using the InitializeConnection method.
    Sub CloseConnection()

    'Reverses a previously authorized transaction, preventing it from being captured for payment. 
    Function Void(ByRef objQBMSCreditCard As IQBMSCreditCard)

    'Returns <TxnAmount> value
    Function Refund(ByRef objQBMSCreditCard As IQBMSCreditCard)

    'Authorizes and reserves funds on a <CreditCardTransID> only payment form for later capture.
    Function Authorize(ByRef objQBMSCreditCard As IQBMSCreditCard) As Boolean

    'Completes the purchase of the item(s) for which an authorization has been obtained.
    Function Capture(ByRef objQBMSCreditCard As IQBMSCreditCard) As Boolean

End Interface
