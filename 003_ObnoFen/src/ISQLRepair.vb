Public Interface ISQLRepair


    'Server name/location
    Property Server() As String

    'User name
    Property User() As String

    'Password
    Property Password() As String

    'Database name
    Property Database() As String

    'Error description, if any
    ReadOnly Property ErrorDescription() As String

    'Show the dialog
    Function Show() As Boolean
	
	''' <summary>
	''' WindowsAuthenticate and Protocol are connection settings alongside Server, User, Password
	''' and Database.
	''' </summary>
	Property WindowsAuthenticate() As Boolean
	Property Protocol() As String
	
End Interface
