' Holds the tool names needed for one master task under a customer, location and service
' agreement. The base class wraps a private List(Of String) as a non-generic IList; its Load
' reports success and its SetConnection does nothing. AgreementTools stores the connection given
' to SetConnection, which must come before Load. Its Load clears the list, reads AgrTools joined
' to Tools and adds, for each row, the tool's description, or its code when the description is
' empty.
Imports ObnoFen.modConversions
Imports System.Runtime.InteropServices.Marshal
Imports SolveTia
<Serializable()> _
Public Class AgreementToolsBase
    Implements System.Collections.IList


    ''' <summary>
    ''' Private, so the derived class fills it only through the IList members such as Add and Clear.
    ''' </summary>
    Private m_Tools As New List(Of String)

    'declare all variables local to class
    Protected m_szErr As String

    Public Overridable Function Load(ByVal CustNo As String, _
            ByVal LocNo As String, _
            ByVal ServAgr As String, _
            ByVal TaskCode As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Overridable hook taking Object, so code using the base type does not depend on the
    ''' connection class.
    ''' </summary>
    Public Overridable Sub SetConnection(ByRef Conn As Object)
        'Do Nothing

    End Sub

    Public ReadOnly Property ErrorDetails() As String
        Get
            Return m_szErr
        End Get
    End Property


    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        m_Tools.CopyTo(array, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return m_Tools.Count
        End Get
    End Property

    Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return False
        End Get
    End Property


    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return m_Tools.GetEnumerator()
    End Function

    ''' <summary>
    ''' The Object argument is converted to String as it is stored in the typed list.
    ''' </summary>
    Public Function Add(ByVal value As Object) As Integer Implements System.Collections.IList.Add
        m_Tools.Add(value)
    End Function

    Public Sub Clear() Implements System.Collections.IList.Clear
        m_Tools.Clear()
    End Sub

    Public Function Contains(ByVal value As Object) As Boolean Implements System.Collections.IList.Contains
        Return m_Tools.Contains(value)
    End Function

    Public Function IndexOf(ByVal value As Object) As Integer Implements System.Collections.IList.IndexOf
        Return m_Tools.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Object) Implements System.Collections.IList.Insert
        m_Tools.Insert(index, value)
    End Sub

    Public ReadOnly Property IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.IList.IsReadOnly
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Public indexer over the string list; an index outside 0 to Count-1 throws from the
    ''' underlying List.
    ''' </summary>
    Public Property Item(ByVal index As Integer) As Object Implements System.Collections.IList.Item
        Get
            Return m_Tools.Item(index)
        End Get
        Set(ByVal value As Object)
            m_Tools.Item(index) = value
        End Set
    End Property

    Public Sub Remove(ByVal value As Object) Implements System.Collections.IList.Remove
        m_Tools.Remove(value)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.IList.RemoveAt
        m_Tools.RemoveAt(index)
    End Sub

    
End Class

<Serializable()> _
Public Class AgreementTools
    Inherits AgreementToolsBase

    ''' <summary>
    ''' Not serialized, so after deserialization it is Nothing until SetConnection is called again.
    ''' </summary>
    <NonSerialized()> Private m_Conn As DatabaseConnection

    Public Overrides Sub SetConnection(ByRef Conn As Object)
        ' The Object is converted to DatabaseConnection here, so passing any other kind of object
        ' fails at run time.
        m_Conn = Conn
    End Sub

    Public Overrides Function Load(ByVal CustNo As String, _
            ByVal LocNo As String, _
            ByVal ServAgr As String, _
            ByVal TaskCode As String) As Boolean

        ' The list is cleared first, so an empty agreement yields an empty list and still returns
        ' True.
        Try

            'clear current collection of objects
            Me.Clear()

            'build sql to retrieve all tools for the agreements based on agreement number
            '08/25/2008 Changed to use master task
            If Len(ServAgr) Then
                Dim objRs As New Recordset
                With objRs
                    ' Rows come back sorted by tool code, not by the description that may be
                    ' shown.
                    .Open("SELECT AgrTools.Tool, [Desc] " _
                            & " FROM AgrTools LEFT JOIN Tools ON AgrTools.Tool = Tools.Tool" _
                            & " WHERE CustNo = '" & Replace(CustNo, "'", "''") & "' and LocNo = '" & Replace(LocNo, "'", "''") _
                            & "' and AgrmtNo = '" & Replace(ServAgr, "'", "''") & "' and MasterTask = '" & Replace(TaskCode, "'", "''") _
                            & "' ORDER BY AgrTools.Tool", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    While Not .EOF
                        ' Prefers the description; a tool whose Desc is an empty string is listed
                        ' by its Tool code instead.
                        If Len(.Fields("Desc").Value) > 0 Then
                            Me.Add(.Fields("Desc").Value)
                        Else
                            Me.Add(.Fields("Tool").Value)
                        End If
                        .MoveNext()
                    End While
                    .Close()
                End With
            End If
            'return good results
            Return True


        Catch ex As Exception
            'return bad results
            m_szErr = ex.Message
            ' Tools added before the failure stay in the list, so a False result can still leave
            ' partial content.
            Return False

        End Try
    End Function

End Class
