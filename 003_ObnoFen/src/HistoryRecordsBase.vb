''' <summary>
''' A serializable list of HistoryRecord items that implements IList by passing every operation to
''' one private List, so items keep insertion order. It also holds an error text and a SQL
''' where-clause string. Load is the overridable entry point, and this base version does nothing.
''' HistoryRecord is the nested data holder for one entry: a code, counter, description, employee,
''' invoice and amount fields.
''' </summary>
<System.Serializable()> _
Public Class HistoryRecordsBase
    Implements IList(Of HistoryRecordsBase.HistoryRecord)
    ''' <summary>
    ''' The backing store for every IList and ICollection member below; derived classes can fill it
    ''' directly.
    ''' </summary>
    Protected m_colHistoryRecords As New List(Of HistoryRecord)
    ''' <summary>
    ''' Exposed read-only through ErrorDetails; nothing in this class assigns it.
    ''' </summary>
    Protected m_szErr As String
    ''' <summary>
    ''' The base version loads nothing, returns True and leaves the list unchanged; its arguments
    ''' are ignored here.
    ''' </summary>
    Overridable Function Load(ByVal CustNo As String, ByVal LocNo As String, ByVal TopN As Integer) As Boolean
        Return True
    End Function
    Public ReadOnly Property ErrorDetails() As String
        Get
            Return m_szErr
        End Get
    End Property
    ''' <summary>
    ''' Only stored and returned here; no code in this class reads it when loading.
    ''' </summary>
    Protected m_szSQLWhere As String
    Public Property SQLWhereClause() As String
        Get
            Return m_szSQLWhere
        End Get
        Set(ByVal value As String)
            m_szSQLWhere = value
        End Set
    End Property

    Public Sub Add(ByVal item As HistoryRecord) Implements ICollection(Of HistoryRecord).Add
        m_colHistoryRecords.Add(item)
    End Sub

    ''' <summary>
    ''' The cast raises InvalidCastException for a non-HistoryRecord argument. Nothing is added as a
    ''' null entry. The call resolves to the typed overload, so it does not recurse.
    ''' </summary>
    Public Sub Add(ByVal item As Object)
        Add(CType(item, HistoryRecord))
    End Sub
    Public Sub Clear() Implements ICollection(Of HistoryRecord).Clear
        m_colHistoryRecords.Clear()
    End Sub

    ''' <summary>
    ''' HistoryRecord does not override Equals, so Contains, IndexOf and Remove match by reference:
    ''' a record with identical values is not found.
    ''' </summary>
    Public Function Contains(ByVal item As HistoryRecord) As Boolean Implements ICollection(Of HistoryRecord).Contains
        Return m_colHistoryRecords.Contains(item)
    End Function

    Public Sub CopyTo(ByVal array() As HistoryRecord, ByVal arrayIndex As Integer) Implements ICollection(Of HistoryRecord).CopyTo
        m_colHistoryRecords.CopyTo(array, arrayIndex)
    End Sub

    Public ReadOnly Property Count() As Integer Implements ICollection(Of HistoryRecord).Count
        Get
            Return m_colHistoryRecords.Count
        End Get
    End Property

    ''' <summary>
    ''' Always False, so callers may add, insert and remove freely.
    ''' </summary>
    Public ReadOnly Property IsReadOnly() As Boolean Implements ICollection(Of HistoryRecord).IsReadOnly
        Get
            Return False
        End Get
    End Property

    Public Function Remove(ByVal item As HistoryRecord) As Boolean Implements ICollection(Of HistoryRecord).Remove
        ' Removes only the first matching reference and returns False if there is none.
        Return m_colHistoryRecords.Remove(item)
    End Function

    ''' <summary>
    ''' The list's own enumerator, so adding or removing items while enumerating throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Function GetEnumerator_HisrotyRecord() As System.Collections.Generic.IEnumerator(Of HistoryRecord) Implements System.Collections.Generic.IEnumerable(Of HistoryRecord).GetEnumerator
        Return m_colHistoryRecords.GetEnumerator
    End Function

    Public Function IndexOf(ByVal item As HistoryRecord) As Integer Implements IList(Of HistoryRecord).IndexOf
        Return m_colHistoryRecords.IndexOf(item)
    End Function

    ''' <summary>
    ''' Index may equal Count to append; anything outside 0 to Count throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As HistoryRecord) Implements IList(Of HistoryRecord).Insert
        m_colHistoryRecords.Insert(index, item)
    End Sub

    Public Property Item(ByVal index As Integer) As HistoryRecord Implements IList(Of HistoryRecord).Item
        Get
            ' Valid indexes run from 0 to Count - 1.
            Return m_colHistoryRecords.Item(index)
        End Get
        Set(ByVal value As HistoryRecord)
            m_colHistoryRecords.Item(index) = value
        End Set
    End Property

    Public Sub RemoveAt(ByVal index As Integer) Implements IList(Of HistoryRecord).RemoveAt
        m_colHistoryRecords.RemoveAt(index)
    End Sub
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        ' The non-generic enumerator walks the same backing list.
        Return m_colHistoryRecords.GetEnumerator
    End Function
    <System.Serializable()> _
    Public Class HistoryRecord
        Private m_szCode As String = ""
        Private m_iCounter As Integer = 0
        Private m_szDescription As String = ""

        Private m_szEmpNo As String = ""
        Private m_szEmpName As String = ""

        Private m_dblEPA As Double = 0
        Private m_dlbInvAmount As Double = 0
        ''' <summary>
        ''' Nothing for a Date is Date.MinValue, which marks an invoice date that has not been set.
        ''' </summary>
        Private m_dInvDate As Date = Nothing

        Private m_szInvoice As String = ""
        Private m_szReference As String = ""

        Public Property Code() As String
            Get
                Return m_szCode
            End Get
            Set(ByVal value As String)
                m_szCode = value
            End Set
        End Property
        Public Property Counter() As Integer
            Get
                Return m_iCounter
            End Get
            Set(ByVal value As Integer)
                m_iCounter = value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return m_szDescription
            End Get
            Set(ByVal value As String)
                m_szDescription = value
            End Set
        End Property
        Public Property EmpNo() As String
            Get
                Return m_szEmpNo
            End Get
            Set(ByVal value As String)
                m_szEmpNo = value
            End Set
        End Property
        Public Property EmpName() As String
            Get
                Return m_szEmpName
            End Get
            Set(ByVal value As String)
                m_szEmpName = value
            End Set
        End Property
        Public Property EPA As Double
            Get
                Return m_dblEPA
            End Get
            Set(ByVal value As Double)
                m_dblEPA = value
            End Set
        End Property
        Public Property InvAmount As Double
            Get
                Return m_dlbInvAmount
            End Get
            Set(ByVal value As Double)
                m_dlbInvAmount = value
            End Set
        End Property
        Public Property InvDate As Date
            Get
                Return m_dInvDate
            End Get
            Set(ByVal value As Date)
                m_dInvDate = value
            End Set
        End Property
        Public Property Invoice() As String
            Get
                Return m_szInvoice
            End Get
            Set(ByVal value As String)
                m_szInvoice = value
            End Set
        End Property
        Public Property Reference() As String
            Get
                Return m_szReference
            End Get
            Set(ByVal value As String)
                m_szReference = value
            End Set
        End Property
    End Class
End Class
