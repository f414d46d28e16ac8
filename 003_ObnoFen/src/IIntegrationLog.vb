''' <summary>
''' Contract for an integration log that is bound to a database connection through SetConnection and
''' tagged with a settable LogSource. Log accepts either free text or an ErrorCode, with
''' ErrorCondition defaulting to True, and ErrorMessage turns a code into text. Entries can be read
''' with CurrentEntries, written out with SaveLogToFile, or cleared with Purge, and RecentErrors and
''' Verbose are exposed as properties.
''' </summary>
Public Interface IIntegrationLog

    Enum ErrorCode
        eInvalidRequestReceived = 1
        eNoLatitudeLongitudeResults = 2
    End Enum

    Enum LogSource
        SourceAll = 0
        SourceConnectionServer = 100
        SourceMapPointServer = 200
        SourceGeneralMessage = 300
    End Enum

    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    Property Source As LogSource

    Function Log(ByVal Message As String, Optional ByVal ErrorCondition As Boolean = True) As Boolean

    Function Log(ByVal Code As IIntegrationLog.ErrorCode, Optional ByVal ErrorCondition As Boolean = True) As Boolean

    ReadOnly Property ErrorDescription() As String

    Sub Purge()

    Function CurrentEntries() As IntegrationLogEntries

    Sub SaveLogToFile(ByVal szFilename As String)

    Property Verbose() As Boolean

    ReadOnly Property RecentErrors() As Boolean

    Function ErrorMessage(ByVal Code As IIntegrationLog.ErrorCode) As String

End Interface
