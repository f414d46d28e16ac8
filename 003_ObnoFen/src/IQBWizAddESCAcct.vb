Public Interface IQBWizAddESCAcct


    'Show dialog
    Function ShowForm() As Boolean

    'Dispose of the form
    Sub Dispose()


    ''' <summary>
    ''' AccountNo and AccountType can be set. Cancelled and AccountDesc are read-only results, and
    ''' the name goes in through SetName.
    ''' </summary>
    Property AccountNo() As String
    Property AccountType() As String
    ReadOnly Property Cancelled() As Boolean
    ReadOnly Property AccountDesc() As String
    
    'Set the name of the account to create
    Sub SetName(ByVal szName As String)


	
End Interface
