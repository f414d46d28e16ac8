Public Interface IQBWizAddQBAcct
	
    'Sets the properties object for the class
	Sub SetProperties(ByRef obj As ESCProperties)
	
	''' <summary>
	''' Cancelled is read-only. The account description goes in only through SetDesc, not through a
	''' property.
	''' </summary>
	ReadOnly Property Cancelled() As Boolean
	Property Account() As String                'Account number
    
    'Sets the description of the account to create
    Sub SetDesc(ByVal Desc As String)
	Property Category() As String               'Category (Ex: Expense, Income, asset...)
	''' <summary>
	''' ShowForm returns a Boolean in addition to the Cancelled flag.
	''' </summary>
	Function ShowForm() As Boolean
	Sub Dispose()
	
End Interface
