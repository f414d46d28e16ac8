''' <summary>
''' Abstract settings that clsMiddleTierTransaction reads on every call: server and client identity,
''' a primary and a backup address with port, and a separate SaaS address and port that are used
''' instead when SaaSEnabled is True.
''' </summary>
Public MustInherit Class clsMiddleTierSettingsBase
    Public MustOverride Property ServerID() As String
    Public MustOverride Property ClientID() As String
    Public MustOverride Property ClientType() As modMiddleTierServer.MiddleTierClientType
    Public MustOverride Property IPAddress() As String
    Public MustOverride Property Port() As Integer
    Public MustOverride Property BackupIPAddress() As String
    Public MustOverride Property BackupPort() As Integer
    Public MustOverride Property SaaSServerIPAddress() As String
    Public MustOverride Property SaaSServerPort() As Integer
    Public MustOverride Property SaaSEnabled() As Boolean
End Class
