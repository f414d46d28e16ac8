''' <summary>
''' Notes, Periods and BeginInvoicing carry values in and out. Cancelled and ShowForm's Boolean
''' report the outcome.
''' </summary>
Public Interface IServAgrInvFill


    'Sets/returns notes field
    Property Notes() As String

    'Sets/returns periods
    Property Periods() As Integer

    'Sets/returns beginning invoice cycle
    Property BeginInvoicing() As String

    'Returns whether the user canceled
    ReadOnly Property Cancelled() As Boolean

    'Shows the form
    Function ShowForm() As Boolean

    'Disposes of the class
    Sub Dispose()

    'Sets the properties object
    Sub SetProperties(ByRef Prop As ESCProperties)
	
	
End Interface
