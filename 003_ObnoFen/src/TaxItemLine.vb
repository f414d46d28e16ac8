' Keeps a list of tax line items where each item is identified by its Index property, not by
' reference. Remove and Update find the first element whose Index equals the given item's, using
' the shared Compare and a private comparer, and then act at that position. TaxItemLine is a plain
' settable record, and its field initializers supply the starting values.
Imports System.ComponentModel

<Serializable()> Public Class TaxItemLines
    Inherits CollectionBase

    Public Function Add(ByVal Item As TaxItemLine) As Integer
        Return MyBase.List.Add(Item)

    End Function

    Default Public Property Item(ByVal Index As Integer) As TaxItemLine

        Get
            Return CType(MyBase.List.Item(Index), TaxItemLine)
        End Get

        Set(ByVal Value As TaxItemLine)
            MyBase.List.Item(Index) = Value
        End Set

    End Property

    ''' <summary>
    ''' Orders by Index ascending. A result of 0 means equal Index, which GetIndex treats as the
    ''' same item.
    ''' </summary>
    Private Class TaxItemLineComparer
        Implements IComparer(Of TaxItemLine)

        Public Function Compare(ByVal x As TaxItemLine, ByVal y As TaxItemLine) As Integer Implements System.Collections.Generic.IComparer(Of TaxItemLine).Compare
            If x.Index < y.Index Then Return -1
            If x.Index = y.Index Then Return 0
            Return 1
        End Function
    End Class

    Public Shared Function Compare(ByVal x As TaxItemLine, ByVal y As TaxItemLine) As Integer
        Dim comparer As New TaxItemLineComparer
        Return comparer.Compare(x, y)

    End Function

    ''' <summary>
    ''' Removes the first element with the same Index, even when it is a different object. If no
    ''' element has that Index, the list is unchanged.
    ''' </summary>
    Public Overloads Sub Remove(ByVal Item As TaxItemLine)
        Dim Index As Integer
        Index = GetIndex(Item)
        If Index >= 0 Then RemoveAt(Index)

    End Sub

    ''' <summary>
    ''' When an element with the same Index exists, it is removed and Item is inserted at that
    ''' position, so the list order is kept.
    ''' </summary>
    Public Sub Update(ByVal Item As TaxItemLine)
        Dim Index As Integer
        Index = GetIndex(Item)
        If Index >= 0 Then List.RemoveAt(Index)
        List.Insert(Index, Item)

    End Sub

    ''' <summary>
    ''' Scans linearly and returns the first matching position, or -1. When two elements share an
    ''' Index, the later one is never found.
    ''' </summary>
    Private Function GetIndex(ByVal Item As TaxItemLine) As Integer
        Dim I As Integer
        Dim retval As Integer = -1

        For I = 0 To Me.Count - 1
            If Compare(Item, Me.Item(I)) = 0 Then
                retval = I
                Exit For
            End If
        Next

        Return retval

    End Function

End Class

''' <summary>
''' Exposed to COM through an automatically generated dual interface and marked for binary
''' serialization.
''' </summary>
<Serializable()> <System.Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class TaxItemLine

    ''' <summary>
    ''' These initializers give a new line empty text, zero numbers and False flags. The
    ''' DefaultValue attributes below mirror them but do not assign anything.
    ''' </summary>
    Private m_Name As String = ""
    Private m_Account As String = ""
    Private m_Desc As String = ""
    Private m_Rate As Single = 0
    Private m_Vendor As String = ""
    Private m_Labor As Boolean = False
    Private m_Mat As Boolean = False
    Private m_Other As Boolean = False
    Private m_Agreement As Boolean = False
    Private m_index As Integer = 0
    Private m_CalcAmount As Double = 0


    ''' <summary>
    ''' Serves as the lookup key for TaxItemLines. DataObjectField(True) marks it as the primary key
    ''' for data-bound controls.
    ''' </summary>
    <DataObjectField(True),
     DefaultValue(0)> Public Property Index() As Integer
        Get
            Return m_index
        End Get
        Set(ByVal Value As Integer)
            m_index = Value
        End Set
    End Property

    <DefaultValue("")> Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    <DefaultValue("")> Public Property Account() As String
        Get
            Return m_Account
        End Get
        Set(ByVal Value As String)
            m_Account = Value
        End Set
    End Property

    <DefaultValue("")> Public Property Description() As String
        Get
            Return m_Desc
        End Get
        Set(ByVal Value As String)
            m_Desc = Value
        End Set
    End Property

    <DefaultValue(0)> Public Property Rate() As Single
        Get
            Return m_Rate
        End Get
        Set(ByVal Value As Single)
            m_Rate = Value
        End Set
    End Property

    <DefaultValue("")> Public Property Vendor() As String
        Get
            Return m_Vendor
        End Get
        Set(ByVal Value As String)
            m_Vendor = Value
        End Set
    End Property

    <DefaultValue(False)> Public Property Labor() As Boolean
        Get
            Return m_Labor
        End Get
        Set(ByVal Value As Boolean)
            m_Labor = Value
        End Set
    End Property

    <DefaultValue(False)> Public Property Material() As Boolean
        Get
            Return m_Mat
        End Get
        Set(ByVal Value As Boolean)
            m_Mat = Value
        End Set
    End Property

    <DefaultValue(False)> Public Property Other() As Boolean
        Get
            Return m_Other
        End Get
        Set(ByVal Value As Boolean)
            m_Other = Value
        End Set
    End Property

    <DefaultValue(False)> Public Property Agreement() As Boolean
        Get
            Return m_Agreement
        End Get
        Set(ByVal Value As Boolean)
            m_Agreement = Value
        End Set
    End Property

    ''' <summary>
    ''' The property type is Single over a Double field, so a value passed through it, such as 0.1,
    ''' keeps only Single precision.
    ''' </summary>
    <DefaultValue(0)> Public Property CalculatedAmount() As Single
        Get
            Return m_CalcAmount
        End Get
        Set(ByVal Value As Single)
            m_CalcAmount = Value
        End Set
    End Property
End Class
