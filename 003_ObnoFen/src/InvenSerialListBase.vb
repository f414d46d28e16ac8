' Keeps a list of string entries for one part, warehouse and customer, together with a separate
' exclude list and a list type of Normal or CreditMemo, and exposes both lists for XML
' serialization and data binding. Items and GetList hand out the same underlying string list, so a
' bound control and the serializer both see the live entries.
Imports System.ComponentModel

<Serializable(), System.Xml.Serialization.XmlInclude(GetType(InvenSerialList))>
Public Class InvenSerialListBase
    Implements IListSource
    ''' <summary>
    ''' Backing list for Items and GetList; it is replaced only when Items is assigned.
    ''' </summary>
    Protected m_List As List(Of String) = New List(Of String)
    Protected m_Type As eListType
    Protected m_Part As String = ""
    Protected m_Warehouse As String = ""
    ''' <summary>
    ''' Kept apart from m_List; the entries here are not removed from it by anything in this class.
    ''' </summary>
    Protected m_ExcludeList As List(Of String) = New List(Of String)
    Protected m_CustNo As String = ""
    ''' <summary>
    ''' Appends as given, so a value added twice appears twice in the exclude list.
    ''' </summary>
    Public Sub AddToExcludeList(ByVal value As String)
        m_ExcludeList.Add(value)
    End Sub
    Property Customer() As String
        Get
            Return m_CustNo
        End Get
        Set(ByVal Value As String)
            m_CustNo = Value
        End Set
    End Property
    Property Warehouse() As String
        Get
            Return m_Warehouse
        End Get
        Set(ByVal Value As String)
            m_Warehouse = Value
        End Set
    End Property
    Property ListType() As eListType
        Get
            ListType = m_Type
        End Get
        Set(ByVal Value As eListType)
            m_Type = Value
        End Set
    End Property

    Public Enum eListType
        Normal
        CreditMemo
    End Enum

    Property Part() As String
        Get
            Return m_Part
        End Get
        Set(ByVal Value As String)
            m_Part = Value
        End Set
    End Property
    ''' <summary>
    ''' Serialized as an XML array whose elements are strings. Reading returns the live list, while
    ''' assigning copies the incoming entries into a new list, so later changes to the caller's list
    ''' do not reach this object.
    ''' </summary>
    <System.Xml.Serialization.XmlArray(),
   System.Xml.Serialization.XmlArrayItem(GetType(String))>
    Public Property Items() As IList
        Get
            Return GetList()
        End Get
        Set(ByVal value As IList)
            m_List = New List(Of String)(value)
        End Set
    End Property
    ''' <summary>
    ''' Unlike Items, assignment stores the passed list itself rather than a copy.
    ''' </summary>
    Public Property ExcludeList() As IList
        Get
            Return m_ExcludeList
        End Get
        Set(ByVal value As IList)
            m_ExcludeList = value
        End Set
    End Property
    ''' <summary>
    ''' The base class always reports no error; derived classes may override it to supply a message.
    ''' </summary>
    Public Overridable ReadOnly Property ErrorMessage() As String
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Always True, telling binding code that GetList returns a list to bind to.
    ''' </summary>
    ReadOnly Property ContainsListCollection() As Boolean Implements IListSource.ContainsListCollection
        Get
            Return True
        End Get
    End Property
    Public Function GetList() As System.Collections.IList Implements IListSource.GetList
        GetList = m_List
    End Function
End Class
