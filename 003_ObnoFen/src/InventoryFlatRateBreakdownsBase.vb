' Holds an ordered set of flat-rate breakdowns and exposes them for indexing, enumeration and data
' binding. Load and Save do nothing here and are left for derived classes to fill the list from,
' or write it back to, a store keyed by part.
Imports System.ComponentModel

<Serializable(), System.Xml.Serialization.XmlInclude(GetType(InventoryFlatRateBreakdown))>
Public Class InventoryFlatRateBreakdownsBase
    Implements System.Collections.IEnumerable, IListSource
    Protected m_Items As List(Of InventoryFlatRateBreakdown) = New List(Of InventoryFlatRateBreakdown)
    Public Overridable Sub Load(ByVal szPart As String)

    End Sub
    Public Overridable Sub Save(ByVal szPart As String)

    End Sub
    ''' <summary>
    ''' Stores the reference passed in, not a copy, so later edits to the item show in the
    ''' collection.
    ''' </summary>
    Public Sub Add(ByRef Item As InventoryFlatRateBreakdown)
        m_Items.Add(Item)
    End Sub
    ''' <summary>
    ''' Casts the argument to a breakdown and forwards it to the typed overload; an object of
    ''' another type makes the cast throw.
    ''' </summary>
    Public Sub Add(ByVal item As Object)
        Add(CType(item, InventoryFlatRateBreakdown))
    End Sub
    Public Function Count() As Integer
        Return m_Items.Count
    End Function
    Public Sub Clear()
        m_Items.Clear()
    End Sub
    Default Public Property Item(ByVal Index As Integer) As InventoryFlatRateBreakdown
        Get
            Return m_Items.Item(Index)
        End Get
        Set(Value As InventoryFlatRateBreakdown)
            m_Items.Item(Index) = Value
        End Set
    End Property
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return m_Items.GetEnumerator
    End Function
    ReadOnly Property ContainsListCollection() As Boolean Implements IListSource.ContainsListCollection
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Returns the internal list itself, so binding code that edits it changes this collection
    ''' directly.
    ''' </summary>
    Public Function GetList() As System.Collections.IList Implements IListSource.GetList
        GetList = m_Items
    End Function

End Class
