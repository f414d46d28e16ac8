' Holds the ordered subtasks of one master task under a customer, location and service agreement,
' and fills them from the database. The base class keeps the subtasks in one List(Of SubTask). It
' exposes that list both through the non-generic IList interface and through typed members, so
' both kinds of caller see the same items. Its Load does nothing and reports success.
' AgreementSubTasks reads AgrTask joined to Task over the connection held by an ESCProperties
' object, so SetProperties has to be called before Load, and failures come back as False with the
' message in ErrorDetails.
Imports ObnoFen.modConversions
Imports System.Runtime.InteropServices.Marshal
Imports SolveTia

<Serializable()> _
Public Class AgreementSubTasksBase
    Implements System.Collections.IList

    'declare all variables local to class
    Protected m_szErr As String

    ''' <summary>
    ''' Plain data holder for one row; every field is a String, so Level holds the zero-based level
    ''' that Load converts to text.
    ''' </summary>
    <Serializable()> Public Class SubTask
        Public Code As String
        Public Desc As String
        Public Level As String
        Public LongDesc As String
        Public Time As String
    End Class

    ''' <summary>
    ''' Protected so the derived Load can append directly; Load never clears it, so a second Load on
    ''' the same instance appends its rows after the first.
    ''' </summary>
    Protected m_colSubTasks As New List(Of SubTask)

    ''' <summary>
    ''' Base version ignores its arguments, leaves the list untouched and reports success; the
    ''' derived class supplies the real read.
    ''' </summary>
    Public Overridable Function Load(ByVal CustNo As String, _
            ByVal LocNo As String, _
            ByVal ServAgr As String, _
            ByVal TaskCode As String) As Boolean
        Return True

    End Function

    ''' <summary>
    ''' Set only when a Load fails and never reset, so it is meaningful only right after Load
    ''' returns False.
    ''' </summary>
    Public ReadOnly Property ErrorDetails() As String
        Get
            Return m_szErr
        End Get
    End Property

    ''' <summary>
    ''' Forwarded to List.CopyTo, so the target array must be able to hold SubTask elements from
    ''' index onward.
    ''' </summary>
    Public Sub CopyToObject(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        m_colSubTasks.CopyTo(array, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return m_colSubTasks.Count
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
        Return m_colSubTasks.GetEnumerator()
    End Function

    ''' <summary>
    ''' The Object argument is converted to SubTask when it is passed to the typed list, so any
    ''' other type fails at run time.
    ''' </summary>
    Public Function AddObject(ByVal value As Object) As Integer Implements System.Collections.IList.Add
        m_colSubTasks.Add(value)
    End Function

    Public Sub Clear() Implements System.Collections.IList.Clear
        m_colSubTasks.Clear()
    End Sub

    Public Function ContainsObject(ByVal value As Object) As Boolean Implements System.Collections.IList.Contains
        Return m_colSubTasks.Contains(value)
    End Function

    Public Function IndexOfObject(ByVal value As Object) As Integer Implements System.Collections.IList.IndexOf
        Return m_colSubTasks.IndexOf(value)
    End Function

    Public Sub InsertObject(ByVal index As Integer, ByVal value As Object) Implements System.Collections.IList.Insert
        m_colSubTasks.Insert(index, value)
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
    ''' Private, so it is reached only through an IList reference; typed callers use the default
    ''' Item property instead.
    ''' </summary>
    Private Property ItemObject(ByVal index As Integer) As Object Implements System.Collections.IList.Item
        Get
            Return m_colSubTasks.Item(index)
        End Get
        Set(ByVal value As Object)
            m_colSubTasks.Item(index) = value
        End Set
    End Property

    Public Sub RemoveObject(ByVal value As Object) Implements System.Collections.IList.Remove
        m_colSubTasks.Remove(value)
    End Sub

    Public Sub RemoveAtObject(ByVal index As Integer) Implements System.Collections.IList.RemoveAt
        m_colSubTasks.RemoveAt(index)
    End Sub


    Public Sub Add(ByVal item As SubTask)
        m_colSubTasks.Add(item)
    End Sub

    Public Function Contains(ByVal item As SubTask) As Boolean
        Return m_colSubTasks.Contains(item)
    End Function

    Public Sub CopyTo(ByVal array() As SubTask, ByVal arrayIndex As Integer)
        m_colSubTasks.CopyTo(array, arrayIndex)
    End Sub

    ''' <summary>
    ''' Returns False when the item is absent; since SubTask does not override Equals, the match is
    ''' by reference, not by field values.
    ''' </summary>
    Public Function Remove(ByVal item As SubTask) As Boolean
        Return m_colSubTasks.Remove(item)
    End Function

    Public Function IndexOf(ByVal item As SubTask) As Integer
        Return m_colSubTasks.IndexOf(item)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal item As SubTask)
        m_colSubTasks.Insert(index, item)
    End Sub

    ''' <summary>
    ''' Default property, so callers can write tasks(i); an index outside 0 to Count-1 throws from
    ''' the underlying List.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As SubTask
        Get
            Return m_colSubTasks.Item(index)
        End Get
        Set(ByVal value As SubTask)
            m_colSubTasks.Item(index) = value
        End Set
    End Property

    Public Sub RemoveAt(ByVal index As Integer)
        m_colSubTasks.RemoveAt(index)
    End Sub
End Class

''' <summary>
''' XmlInclude tells the XML serializer about the nested SubTask type that the collection holds.
''' </summary>
<Serializable()> <System.Xml.Serialization.XmlInclude(GetType(AgreementSubTasksBase.SubTask))> _
Public Class AgreementSubTasks
    Inherits AgreementSubTasksBase

    ''' <summary>
    ''' Excluded from serialization, so after deserializing it is Nothing and SetProperties must be
    ''' called again before Load.
    ''' </summary>
    <NonSerialized()> Private m_objProperties As ESCProperties = Nothing


    Public Sub SetProperties(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub

    ''' <summary>
    ''' Appends one SubTask per qualifying AgrTask row, in Counter order, and returns True; a blank
    ''' agreement or any exception returns False with ErrorDetails set.
    ''' </summary>
    Public Overrides Function Load(ByVal CustNo As String, _
            ByVal LocNo As String, _
            ByVal ServAgr As String, _
            ByVal TaskCode As String) As Boolean
        'declare local variables
        Dim szSQL As String
        Dim objTempRs As Recordset
        'added to ensure that subtasks are not loaded for non serviceable item
        Load = False
        ' A whitespace-only agreement such as "  " is rejected here, before any query runs.
        If String.IsNullOrEmpty(ServAgr.Trim()) Then
            m_szErr = "Service Agreement is required"
            Exit Function
        End If



        'initialize flag
        Load = False

        ' Created before the Try so that the Catch block can check whether it is still open.
        objTempRs = New Recordset

        Try

            'build sql to retrieve all tasks for the agreements based on agreement number
            '09/29/2011 Modified sql statement to include subtasks without a specific tool.
            szSQL = "SELECT " _
                    & "AgrTask.Task, AgrTask.LongDesc, AgrTask.[Time], [Level], [Desc] " _
                    & "FROM AgrTask LEFT JOIN Task ON AgrTask.Task = Task.Task " _
                    & "WHERE CustNo = '" & Replace(CustNo, "'", "''") & "' and LocNo = '" & Replace(LocNo, "'", "''") & "' and AgrmtNo = '" & Replace(ServAgr, "'", "''") & "' and MasterTask = '" & Replace(TaskCode, "'", "''") & "' " _
                    & "ORDER BY AgrTask.Counter;"

            'open the recordset
            With objTempRs
                .Open(szSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                'loop thru available results and set up subtask instance
                Do While Not .EOF
                    'skip task level = 0
                    If ObjectToInteger(.Fields("Level").Value) < 1 Then
                        'skip - level should be 1-5
                    Else
                        Dim objTask As New SubTask
                        With objTask
                            .Code = ObjectToString(objTempRs.Fields("Task").Value)
                            .Time = ObjectToString(objTempRs.Fields("Time").Value)
                            ' Shifts the level down by one, e.g. a stored level of 3 becomes "2".
                            .Level = ObjectToInteger(objTempRs.Fields("Level").Value) - 1
                            .Desc = ObjectToString(objTempRs.Fields("Desc").Value)
                            ' TrimEnd removes trailing blanks from the long description, e.g.
                            ' padding left by a fixed-width column.
                            .LongDesc = ObjectToString(objTempRs.Fields("LongDesc").Value).TrimEnd()
                        End With

                        'add instance to collection
                        m_colSubTasks.Add(objTask)
                    End If

                    'get next available result
                    .MoveNext()
                Loop

                'close recordset object
                .Close()
            End With


            'return good results
            Return True


        Catch ex As Exception
            'return bad results
            Load = False
            ' Subtasks added before the failure stay in the list, so a False result can still
            ' leave partial content.
            m_szErr = ex.Message

            ' Closes only when the recordset is not already closed, because Open itself may be
            ' what failed.
            If objTempRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
                objTempRs.Close()
            End If
        End Try

    End Function

End Class
