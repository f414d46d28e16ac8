Option Strict Off
Option Explicit On

Imports Dart.PowerTCP.Mail
''' <summary>
''' A POP mail client; Messages exposes PopMessage objects directly.
''' </summary>
Public Interface IPOP
	''' <summary>
	''' Clear = 0 is the zero value, so LoginMethod reads as Clear until Apop is set.
	''' </summary>
	Enum eLoginMethod
		Apop = 1
		Clear = 0
	End Enum

	'returns pop error message if error occured in most recently made
	'pop request.
	ReadOnly Property ErrorMessage() As String
	'gets all emails currently at the pop server, returns true if successful, false otherwise.
	Function GetEmails() As Boolean
	'gets or sets whether an email should be deleted from the server
	'after it has been retrieved.
	Property AutoDelete() As Boolean

	Property AutoLogout() As Boolean

	'gets or sets whether email client should attempt to connect
	'at default ssl port.  Ssl port may not be pop server's defined port.
	Property UseSSL() As Boolean

	'gets or sets whether email client should attempt to use
	'the Start TLS command, which implements transport layer security
	'on the current connection.
	Property UseStartTLS() As Boolean

	'gets or sets the port through which the email client
	'should connect to the pop server.
	Property Port() As Integer


	'gets or sets the acceptable pop server for this email client
	'Default port number is 110.
	Property Server() As String


	'gets or sets the user to the given username
	Property User() As String

	'gets or sets the user corresponding to that name to the given password
	'necessary for login.
	Property Password() As String

	'gets or sets the login technique to be employed
	'when communicating with the pop server.
	Property LoginMethod() As eLoginMethod

	'gets all messages on the server as an array of PopMessages
	ReadOnly Property Messages() As PopMessage()

	'returns true if the application is connected to the pop server
	'and false in all other cases
	ReadOnly Property Connected() As Boolean

	''' <summary>
	''' Dispose is on the contract, so callers can release the client through IPOP alone.
	''' </summary>
	Sub Dispose()

	Sub Logout()

End Interface
