' Holds one component line of an assembly (ID, sub-part, quantity and description) as a
' serializable object exposed to COM. Items order themselves by comparing their ID strings.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual generates a dual COM interface for the class's public members.
''' </summary>
<Serializable(), ClassInterface(ClassInterfaceType.AutoDual)> Public Class InventoryAssemblyItem
    Implements IComparable

    Private m_iId As String = ""
    Private m_szSubPart As String = ""
    Private m_dblQuantity As Double = 0
    Private m_szDesc As String = ""


    ''' <summary>
    ''' Marks ID as the key field for designers that bind to data objects.
    ''' </summary>
    <DataObjectField(True)> _
    Public Property ID() As String
        Get
            Return m_iId
        End Get
        Set(ByVal Value As String)
            m_iId = Value
        End Set
    End Property


    Public Property SubPart() As String
        Get
            Return m_szSubPart
        End Get
        Set(ByVal Value As String)
            m_szSubPart = Value
        End Set
    End Property


    Public Property Quantity() As Double
        Get
            Return m_dblQuantity
        End Get
        Set(ByVal Value As Double)
            m_dblQuantity = Value
        End Set
    End Property


    Public Property Description() As String
        Get
            Return m_szDesc
        End Get
        Set(ByVal Value As String)
            m_szDesc = Value
        End Set
    End Property

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' Uses culture-aware, case-sensitive string comparison, so IDs sort as text: "A10" comes
        ' before "A9" because '1' is less than '9'. Passing a non-item makes CType throw.
        Return String.Compare(ID, CType(obj, InventoryAssemblyItem).ID)
    End Function
End Class
