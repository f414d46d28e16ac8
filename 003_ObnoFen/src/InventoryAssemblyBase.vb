' Keeps a list of InventoryAssemblyItem lines under one part string and exposes it for adding,
' indexed access, removal, enumeration and data binding. Load, Save and CalculateCost are empty
' overridable hooks, so a subclass must supply storage and costing. The cost and price properties
' are read-only and return the protected fields, so only a subclass can set them. Dispose and
' Clear both just empty the list.
Option Explicit On
Imports System.ComponentModel

''' <summary>
''' XmlInclude tells the XML serializer about the item type stored in the list.
''' </summary>
<Serializable(), System.Xml.Serialization.XmlInclude(GetType(InventoryAssemblyItem))> Public Class InventoryAssemblyBase
    Implements IEnumerable, IListSource
    ''' <summary>
    ''' This single list backs Count, Item, enumeration and GetList, so changes made through a bound
    ''' control and through Add or Remove affect the same data.
    ''' </summary>
    Protected m_AssemblyItems As New List(Of InventoryAssemblyItem)
    Protected m_Part As String = ""
    ''' <summary>
    ''' Stays 0 unless a subclass writes m_AverageCost, for example in its CalculateCost override.
    ''' </summary>
    Protected m_AverageCost As Double = 0
    Protected m_BasePrice As Double = 0


    Property Part() As String
        Get
            Return m_Part
        End Get
        Set(ByVal Value As String)
            m_Part = Value
        End Set
    End Property

    ReadOnly Property CalculatedAverageCost() As Double
        Get
            Return m_AverageCost
        End Get
    End Property

    ReadOnly Property CalculatedBasePrice() As Double
        Get
            Return m_BasePrice
        End Get
    End Property

    Public Sub Dispose()
        m_AssemblyItems.Clear()
    End Sub


    Public Sub Clear()
        m_AssemblyItems.Clear()
    End Sub

    Public Overridable Sub Load(ByVal szPart As String)
    End Sub

    Public Overridable Sub Save()

    End Sub


    Public Overloads Sub Add(ByVal szSubPart As String, ByVal dblQuantity As Double, _
                   ByVal szDesc As String, ByVal szItemID As String)
        Dim objInvenAssembly As New InventoryAssemblyItem
        With objInvenAssembly
            .ID = szItemID
            .Description = szDesc
            .SubPart = szSubPart
            .Quantity = dblQuantity
        End With
        m_AssemblyItems.Add(objInvenAssembly)
    End Sub


    ''' <summary>
    ''' The reference is never reassigned, so ByRef has no visible effect for the caller.
    ''' </summary>
    Public Overloads Sub Add(ByRef objInvenAssembly As InventoryAssemblyItem)
        m_AssemblyItems.Add(objInvenAssembly)
    End Sub
    Public Overloads Sub Add(ByVal objInvenAssembly As Object)
        ' CType throws InvalidCastException for any other type, and the typed result binds to the
        ' InventoryAssemblyItem overload.
        Me.Add(CType(objInvenAssembly, InventoryAssemblyItem))
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return m_AssemblyItems.Count
        End Get
    End Property

    Public Function Item(ByVal index As Integer) As InventoryAssemblyItem
        ' Valid indexes run from 0 to Count-1, and anything outside that raises
        ' ArgumentOutOfRangeException.
        Return m_AssemblyItems(index)
    End Function

    Public Sub Remove(ByVal index As Integer)
        m_AssemblyItems.RemoveAt(index)
    End Sub

    Public Overridable Sub CalculateCost()

    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_AssemblyItems.GetEnumerator
    End Function


    Public ReadOnly Property ContainsListCollection() As Boolean Implements System.ComponentModel.IListSource.ContainsListCollection
        Get
            Return True
        End Get
    End Property

    Public Function GetList() As System.Collections.IList Implements System.ComponentModel.IListSource.GetList
        ' Returns the live internal list rather than a copy, so binding edits go straight into the
        ' assembly.
        Return m_AssemblyItems
    End Function
End Class
