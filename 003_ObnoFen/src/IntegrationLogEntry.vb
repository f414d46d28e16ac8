''' <summary>
''' IntegrationLogEntries is an ArrayList narrowed to hold IntegrationLogEntry records, and
''' IntegrationLogEntry pairs a log source and timestamp with a message and an error flag.
''' </summary>
Public Class IntegrationLogEntries
        Inherits ArrayList
        Public Overloads Function Add(ByVal value As IntegrationLogEntry) As Integer
            Return MyBase.Add(value)
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As IntegrationLogEntry
            Get
                ' The cast throws InvalidCastException if a non-entry was stored, which is
                ' possible because the inherited Add(Object) overload is still reachable.
                Return CType(MyBase.Item(index), IntegrationLogEntry)
            End Get
            Set(ByVal value As IntegrationLogEntry)
                MyBase.Item(index) = value
            End Set
        End Property

    End Class


    Public Class IntegrationLogEntry
        Public DateAdded As Date = DateTime.MinValue
        Public ErrorCondition As Boolean = False
        Public Message As String = ""
        Public Source As IIntegrationLog.LogSource

        ''' <summary>
        ''' The error flag defaults to True here, so an entry is an error unless the caller passes
        ''' False, even though the field initializer says False.
        ''' </summary>
        Public Sub New(ByVal eSource As IIntegrationLog.LogSource, _
                       ByVal dtDateAdded As DateTime, ByVal szMessage As String, Optional ByVal bErrorCondition As Boolean = True)
            Source = eSource
            DateAdded = dtDateAdded
            Message = szMessage
            ErrorCondition = bErrorCondition
        End Sub
    End Class
