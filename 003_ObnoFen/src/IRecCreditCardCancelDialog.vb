''' <summary>
''' SetValues selects the cancel type, the amount and the card service.
''' </summary>
Public Interface IRecCreditCardCancelDialog


    'Shows the form modally
	Sub ShowDialog()
	
    'Sets the type of credit card cancel function we will be doing
	Sub SetValues(ByVal TranType As RecCreditCardCancelType, ByVal Amount As Double, ByVal eMerchantType As CreditCardServiceEnum)

    'Enums
	Enum RecCreditCardCancelType
		''' <summary>
		''' eVoid is 0, so an unset RecCreditCardCancelType means a void.
		''' </summary>
		eVoid
		eRefund
	End Enum
	
End Interface
