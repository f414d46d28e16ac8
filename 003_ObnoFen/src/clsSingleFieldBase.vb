' Base class for tables whose rows are single text values. Load reads the first column of every
' row into a list of SingleItem objects numbered by read order. Items exposes that list sorted by
' content for XML transfer, and Save replaces the whole table with the list inside one
' transaction. SetProperties must be called before Load or Save, because both take their
' connection from the ESCProperties it stores. Failures are reported through ErrorMessage rather
' than thrown.
Imports System.Xml.Serialization


<Serializable()>
<System.ComponentModel.DataObject()>
<XmlInclude(GetType(clsSingleFieldBase.SingleItem))>
Public MustInherit Class clsSingleFieldBase
    ''' <summary>
    ''' Not serialized, so a deserialized instance needs SetProperties again before Load or Save.
    ''' </summary>
    <NonSerialized()>
    Private m_objProperties As ESCProperties = Nothing
    Private m_szErrorMessage As String = ""
    Private m_szTableName As String
    Private m_colItems As New List(Of SingleItem)

    <Serializable()>
    Public Class SingleItem
        Implements IComparable

        Public Sub New()
        End Sub
        Public Sub New(ByVal Content As String)
            Me.Content = Content
        End Sub
        Public Sub New(ByVal ID As Integer, ByVal Content As String)
            Me.New(Content)
            Me.ID = ID
        End Sub
        Private m_szContent As String
        <System.ComponentModel.DefaultValue("")>
        Public Property Content() As String
            Get
                Return m_szContent
            End Get
            Set(ByVal Value As String)
                m_szContent = Value
            End Set
        End Property
        Private m_iID As Integer
        <System.ComponentModel.DefaultValue(0)>
        Public Property ID() As Integer
            Get
                Return m_iID
            End Get
            Set(ByVal Value As Integer)
                m_iID = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return (Content)
        End Function

        ''' <summary>
        ''' Orders items by Content with String.Compare, which is how Items sorts them. obj must be
        ''' a SingleItem, or the cast throws.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim R As SingleItem = obj

            Return String.Compare(Content, R.Content)
        End Function
    End Class

    Public Sub New(ByVal TableName As String)
        m_szTableName = TableName
    End Sub
    <XmlObjectTransfer.SetPropertiesMethod()>
    Public Overridable Sub SetProperties(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub

    <System.ComponentModel.DefaultValue("")>
    <XmlObjectTransfer.ErrorProperty()>
    Public Property ErrorMessage() As String
        Get
            Return m_szErrorMessage
        End Get
        Set(ByVal Value As String)
            m_szErrorMessage = Value
        End Set
    End Property

    <XmlObjectTransfer.SelectMethod()>
    Public Overridable Function Load() As Boolean
        Dim fLoad As Boolean = False
        Dim rsLocal As New SolveTia.Recordset

        Try
            With rsLocal
                ' Rows are appended to whatever the list already holds. IDs are positions in read
                ' order starting at 0, so three rows get 0, 1 and 2, and a DBNull value becomes an
                ' empty string.
                .Open("SELECT * FROM " & m_szTableName, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                Dim i As Integer = 0
                While Not .EOF

                    m_colItems.Add(New SingleItem(i, .Fields(0).Value.ToString))
                    .MoveNext()
                    i += 1
                End While
                .Close()
            End With

            fLoad = True
        Catch ex As Exception
            If (rsLocal.State <> 0) Then
                rsLocal.Close()
            End If
            Me.ErrorMessage = "SingleFieldBase loading error: " & ex.Message
        End Try

        Return (fLoad)
    End Function

    <XmlObjectTransfer.UpdateMethod()>
    Public Overridable Function Save() As Boolean
        Dim fSave As Boolean = False
        Dim rsLocal As New SolveTia.Recordset

        Try
            ' Deleting every row and re-inserting the list inside one transaction means a failure
            ' rolls back to the old rows.
            m_objProperties.ConnectionObject.BeginTrans("", -1)

            m_objProperties.ConnectionObject.Execute("DELETE FROM " & m_szTableName)
            With rsLocal
                .Open("SELECT * FROM " & m_szTableName, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                For Each si In m_colItems
                    .AddNew()
                    ' Only the first field is written, cut to the column's defined size: with
                    ' DefinedSize 10, a 14-character value keeps its first 10 characters. IDs are
                    ' not stored, and rows go in list order, which is sorted only if Items was
                    ' read.
                    .Fields(0).Value = Mid(si.Content, 1, .Fields(0).DefinedSize)
                Next si
                .UpdateBatch()
            End With

            m_objProperties.ConnectionObject.CommitTrans()

            fSave = True
        Catch ex As Exception
            Me.ErrorMessage = "SingleFieldBase saving error: " & ex.Message
            ' Rolls back first, then cancels any pending edits and closes the recordset if it is
            ' still open.
            m_objProperties.ConnectionObject.RollbackTrans()
            If (rsLocal.State <> 0) Then
                If Not rsLocal.EOF Then
                    If CInt(rsLocal.EditMode) <> 0 Then
                        rsLocal.CancelUpdate()
                        rsLocal.CancelBatch()
                    End If
                End If
                rsLocal.Close()
            End If
        End Try

        Return (fSave)
    End Function

    <XmlArray("Items")>
    <XmlArrayItem("i")>
    Public Overridable Property Items() As System.Collections.IList
        Get
            'sort before saving
            m_colItems.Sort()
            ' The live list is returned after an in-place sort. Callers' changes therefore reach
            ' what Save writes, and positions found with GetIndex can shift after each read.
            Return m_colItems
        End Get
        Set(ByVal value As System.Collections.IList)
            ' The assigned IList must really be a List(Of SingleItem), because it is converted to
            ' that type here and anything else throws InvalidCastException.
            m_colItems = value
        End Set
    End Property

    ''' <summary>
    ''' Linear search by ID that returns the first matching position, or -1. Elements are accessed
    ''' late-bound, so each must expose an ID member.
    ''' </summary>
    Protected Shared Function GetIndex(ByVal items As System.Collections.IList, ByVal item As SingleItem) As Integer
        For i As Integer = 0 To items.Count - 1
            If items(i).ID = item.ID Then
                Return (i)
            End If
        Next i
        Return (-1)
    End Function
End Class
