' Part-category editor contract with a Boolean ShowDialog and a connection setter, while AddNew
' and Modify each take their own connection.
Option Strict Off
Option Explicit On


Public Interface IPartCategory

    Function ShowDialog() As Boolean

    Sub SetConnectionObject(objConn As SolveTia.DatabaseConnection)

    'Insert new category record
    Sub AddNew(objConn As SolveTia.DatabaseConnection)

    Sub Modify(objConn As SolveTia.DatabaseConnection, szCategory As String)

End Interface
