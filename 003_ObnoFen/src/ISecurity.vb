''' <summary>
''' CheckPrivilege checks against LogonName. NoShowError defaults to False.
''' </summary>
Public Interface ISecurity

    'Set/get connection object
    Property ConnectionObject() As SolveTia.DatabaseConnection

    'Set/get the logon name for the class
    Property LogonName() As String

    'Return whether the logged on user can perform the given function
    Function CheckPrivilege(ByVal Priv As String, Optional ByVal NoShowError As Boolean = False) As Boolean
End Interface
