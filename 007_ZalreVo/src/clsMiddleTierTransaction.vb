''' <summary>
''' Runs one request-reply exchange per call by building a new clsStatelessMiddleTierClient from the
''' settings object given to the constructor. The settings are read again on each call, so later
''' changes to that object take effect. When SaaSEnabled is True, only the SaaS address and port are
''' set and no backup is assigned. Otherwise the primary and backup pair is used, swapped when
''' BackupServerPriority is True so the backup becomes the client's main address. The client's
''' Boolean result is returned, and its TransactionError is copied into ModMiddleTierServerError,
''' which is cleared at the start of each call. Any exception returns False and leaves its message
''' in that property.
''' </summary>
Public Class clsMiddleTierTransaction
    Private m_szModMiddleTierServerError As String = ""
    Private m_objMiddleTierSettings As clsMiddleTierSettingsBase = Nothing

    Public ReadOnly Property ModMiddleTierServerError() As String
        Get
            Return m_szModMiddleTierServerError
        End Get
    End Property
    Public Sub New(ByRef objMiddleTierSettings As clsMiddleTierSettingsBase)
        m_objMiddleTierSettings = objMiddleTierSettings
    End Sub

    Public Function MiddleTierTransaction(ByVal szXML As String, ByRef szReturnXML As String, _
                                          ByVal szWaitFor As String, _
                                          Optional ByVal BackupServerPriority As Boolean = False) As Boolean
        Dim bRetVal As Boolean = False

        m_szModMiddleTierServerError = ""
        Try
            Dim client As clsStatelessMiddleTierClient = New clsStatelessMiddleTierClient
            client.ServerID = m_objMiddleTierSettings.ServerID
            client.ClientID = m_objMiddleTierSettings.ClientID
            client.ClientType = m_objMiddleTierSettings.ClientType
            If m_objMiddleTierSettings.SaaSEnabled = False Then
                If BackupServerPriority = False Then
                    client.IPAddress = m_objMiddleTierSettings.IPAddress
                    client.Port = m_objMiddleTierSettings.Port
                    client.BackupIPAddress = m_objMiddleTierSettings.BackupIPAddress
                    client.BackupPort = m_objMiddleTierSettings.BackupPort
                Else
                    client.IPAddress = m_objMiddleTierSettings.BackupIPAddress
                    client.Port = m_objMiddleTierSettings.BackupPort
                    client.BackupIPAddress = m_objMiddleTierSettings.IPAddress
                    client.BackupPort = m_objMiddleTierSettings.Port
                End If
            Else
                client.IPAddress = m_objMiddleTierSettings.SaaSServerIPAddress
                client.Port = m_objMiddleTierSettings.SaaSServerPort
            End If

            bRetVal = client.Transaction(szXML, szReturnXML, False, szWaitFor, False)
            m_szModMiddleTierServerError = client.TransactionError
            client.Dispose()
            client = Nothing
        Catch ex As Exception
            m_szModMiddleTierServerError = ex.Message
            bRetVal = False
        End Try
        Return bRetVal
    End Function

End Class
