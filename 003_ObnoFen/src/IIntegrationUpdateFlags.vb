''' <summary>
''' Contract for per-table update flags keyed by IntegrationUpdateFlags.eTables, with lookups
''' between names and keys in both directions, and Load and Save through ConnectionObject.
''' </summary>
Public Interface IIntegrationUpdateFlags

    Property ConnectionObject() As SolveTia.DatabaseConnection

    Function ErrorDescription() As String

    Function GetNameByKey(ByVal e As IntegrationUpdateFlags.eTables) As String

    Function GetKeyByName(ByVal s As String) As IntegrationUpdateFlags.eTables

    Sub Clear()

    Function Load() As Boolean

    Function Save() As Boolean

    Sub UpdateAll()

End Interface
