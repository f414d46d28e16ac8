' DispatchPart holds one part line of a dispatch (product, description, warehouse, price,
' quantity, job class, repair and print and acceptance flags) and can be built from a
' SalesLedRecord through an explicit conversion. DispatchPartsBase wraps a List(Of DispatchPart)
' with add, index, remove, count and enumeration, plus a dispatch key and an error text. Its Load,
' Save and SetConnection are overridable hooks with empty bodies in this class. Parts order by
' their integer Counter through CompareTo.
Imports System.ComponentModel

<Serializable()> Public Class DispatchPart
    Implements IDispatchPart, IComparable

    ''' <summary>
    ''' Narrowing, so the conversion must be written with CType. PrintLine is inverted into NoPrint,
    ''' and Counter and Accepted are not copied, so they keep 0 and True.
    ''' </summary>
    Public Shared Narrowing Operator CType(slr As SalesLedRecord) As DispatchPart
        Dim part As DispatchPart = New DispatchPart() With {
            .Product = slr.Product,
            .Description = slr.Description,
            .Price = slr.Price,
            .Quantity = slr.Quantity,
            .NoPrint = Not slr.PrintLine,
            .Warehouse = slr.Warehouse,
            .JobClass = slr.JobClass,
            .Repair = slr.Repair
        }
        Return part
    End Operator

    Private m_Counter As Integer = 0
    Private m_Warehouse As String = ""
    Private m_Product As String = ""
    Private m_Description As String = ""
    ''' <summary>
    ''' Quantity starts at 1.0, so a part created without a quantity counts as one unit.
    ''' </summary>
    Private m_Quan As Double = 1.0
    Private m_NoPrint As Boolean = False
    Private m_Price As Double = 0
    Private m_JobClass As String = ""
    Private m_Repair As String = ""
    Private m_Accepted As Boolean = True

    <DefaultValue(0)> Public Property Counter() As Integer
        Get
            Return m_Counter
        End Get
        Set(ByVal Value As Integer)
            m_Counter = Value
        End Set
    End Property

    <DefaultValue("")> Public Property Description() As String Implements IDispatchPart.Description
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as "" so readers can use the string without a null check; Product
            ' and Warehouse follow the same rule.
            If Value Is Nothing Then Value = ""
            m_Description = Value
        End Set
    End Property

    <DefaultValue(False)> Public Property NoPrint() As Boolean Implements IDispatchPart.NoPrint
        Get
            Return m_NoPrint
        End Get
        Set(ByVal Value As Boolean)
            m_NoPrint = Value
        End Set
    End Property

    Public Property Product() As String Implements IDispatchPart.Product
        Get
            Return m_Product
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Product = Value
        End Set
    End Property

    <DefaultValue(1)> Public Property Quantity() As Double Implements IDispatchPart.Quantity
        Get
            Return m_Quan
        End Get
        Set(ByVal Value As Double)
            m_Quan = Value
        End Set
    End Property

    <DefaultValue("")> Public Property Warehouse() As String Implements IDispatchPart.Warehouse
        Get
            Return m_Warehouse
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Warehouse = Value
        End Set
    End Property

    <DefaultValue(0)> Public Property Price() As Double Implements IDispatchPart.Price
        Get
            Return m_Price
        End Get
        Set(ByVal Value As Double)
            m_Price = Value
        End Set
    End Property

    <DefaultValue("")> Public Property JobClass() As String Implements IDispatchPart.JobClass
        Get
            Return m_JobClass
        End Get
        Set(ByVal Value As String)
            ' Unlike Description, Product and Warehouse, this setter and the Repair setter store
            ' Nothing as given.
            m_JobClass = Value
        End Set
    End Property

    Public Property Repair As String Implements IDispatchPart.Repair
        Get
            Return m_Repair
        End Get
        Set(value As String)
            m_Repair = value
        End Set
    End Property
    <DefaultValue(True)>
    Public Property Accepted As Boolean Implements IDispatchPart.Accepted
        Get
            Return m_Accepted
        End Get
        Set(value As Boolean)
            m_Accepted = value
        End Set
    End Property

    ''' <summary>
    ''' Ascending by Counter: a part with Counter 2 compared with one of Counter 5 returns -1. obj
    ''' must be a non-null DispatchPart, or the cast or member access throws.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If DirectCast(obj, DispatchPart).Counter = Counter Then
            Return 0
        ElseIf DirectCast(obj, DispatchPart).Counter > Counter Then
            Return -1
        Else
            Return 1
        End If
    End Function
End Class

<Serializable()>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
<System.Xml.Serialization.XmlInclude(GetType(DispatchPart))>
Public Class DispatchPartsBase
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Protected so derived classes can reach the list directly.
    ''' </summary>
    Protected m_Parts As New List(Of DispatchPart)
    Protected m_Dispatch As String = ""
    Protected m_Err As String = ""

    ''' <summary>
    ''' Load and Save have empty bodies here, so they return the Boolean default False.
    ''' </summary>
    Public Overridable Function Load() As Boolean
    End Function
    Public Overridable Function Save() As Boolean
    End Function
    Public Overridable Sub SetConnection(ByRef Conn As Object)
    End Sub

    Public Sub Add(ByRef Part As DispatchPart)
        m_Parts.Add(Part)
    End Sub
    ''' <summary>
    ''' XmlSerializer needs an Add(Object) on IEnumerable types to rebuild them; this casts to
    ''' DispatchPart and throws InvalidCastException for any other type.
    ''' </summary>
    Public Sub Add(item As Object)
        Call Add(DirectCast(item, DispatchPart))
    End Sub

    Public Sub Clear()
        m_Parts.Clear()
    End Sub
    Public Function Count() As Integer
        Return m_Parts.Count
    End Function
    ''' <summary>
    ''' Only empties the list; the class does not implement IDisposable.
    ''' </summary>
    Public Sub Dispose()
        m_Parts.Clear()
    End Sub
    ''' <summary>
    ''' Indexes straight into the list, so an index outside 0 to Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As DispatchPart
        Get
            Return m_Parts.Item(Index)
        End Get
    End Property
    Public Sub RemoveAt(ByVal Index As Integer)
        m_Parts.RemoveAt(Index)
    End Sub

    Public Property Dispatch() As String
        Get
            Return m_Dispatch
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Dispatch = Value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' The list's enumerator is boxed into IEnumerator, so For Each yields parts in insertion
    ''' order.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return DirectCast(m_Parts.GetEnumerator(), System.Collections.IEnumerator)
    End Function
End Class
