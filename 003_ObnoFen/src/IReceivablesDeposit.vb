Public Interface IReceivablesDeposit


    'Procedure/fields to set/get properties
    Sub SetProperties(ByRef Prop As ESCProperties)

    'Procedure/fields to set/get properties
	Property LogonName() As String
	''' <summary>
	''' LogonDate is a Date here, while IReceivableCancel takes the logon date as text.
	''' </summary>
	Property LogonDate() As Date
	
	'Run the form
	Sub ShowDialog()

    End Interface
