''' <summary>
''' Asks for the account manager's password for an e-mail address.
''' </summary>
Public Interface IAccountManagerPassword
    WriteOnly Property EmailAddress() As String
    WriteOnly Property PropertiesObj() As ESCProperties
End Interface
