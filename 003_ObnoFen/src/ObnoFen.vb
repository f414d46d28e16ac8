' Loads and saves the custom field definitions stored in the CustFlds table for one named table,
' and adds a chart color list and a clock with a fixed UTC offset. CustomFields is the collection:
' Name picks the rows and the connection comes from SetConnection or SetProperties, both of which
' must run before Load or Save. Load turns each row into a CustomField holding a label and twenty
' pick-list slots, and Save deletes that table's rows and writes the collection back in list
' order. Errors from either method are caught and kept for ErrorDetails. clsDashboardColorList and
' DateTimeZoned share no state with the other classes.
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports ObnoFen.XmlObjectTransfer
Imports SolveTia.Recordset
Imports System.Web.Services
Imports SolveTia.DatabaseConnection

''' <summary>
''' An ordered collection of CustomField objects for the table named by Name. It exposes both the
''' generic-style members and the non-generic IList ones, and every one of them works on the single
''' backing list m_colCustomFields.
''' </summary>
<Serializable> _
<RequestAttribute("CustomFieldsRequest"), ResponseAttribute("CustomFieldsResponse")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustomFields
    Implements IListSource, System.Collections.IEnumerable, System.Collections.IList

    ''' <summary>
    ''' Written only in the Catch blocks of Load and Save, so a later successful call leaves the
    ''' earlier message in place.
    ''' </summary>
    Private m_szErr As String
    ''' <summary>
    ''' The TblName value that Load filters on and that Save deletes and writes under.
    ''' </summary>
    Private m_szName As String

    ''' <summary>
    ''' Marked NonSerialized, so a deserialized instance has no connection until SetConnection or
    ''' SetProperties is called again.
    ''' </summary>
    <NonSerialized()> Private m_Conn As SolveTia.DatabaseConnection

    ''' <summary>
    ''' Backing list whose order is the order Save writes rows in and the source of the FldNum
    ''' values.
    ''' </summary>
    Private m_colCustomFields As New List(Of CustomField)
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Only records the name and reads nothing; call Load to fill the collection.
    ''' </summary>
    Public Sub New(Name As String)
        m_szName = Name
    End Sub

    ''' <summary>
    ''' Stores the reference for later Load and Save calls. The parameter is only read, so ByRef
    ''' never changes the caller's variable.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' Takes the connection from the properties object and replaces any connection set before.
    ''' </summary>
    <SetPropertiesMethod()> Public Sub SetProperties(Prop As ESCProperties)
        m_Conn = Prop.ConnectionObject
    End Sub

    ''' <summary>
    ''' Sets Name first because Load reads the property rather than taking a parameter, so the name
    ''' persists on the object afterwards.
    ''' </summary>
    <SelectMethod()> Public Function LoadTable(Name As String) As Boolean
        Me.Name = Name
        Return Load()
    End Function
    ''' <summary>
    ''' Adds one CustomField per matching row and returns True if the whole read finished. Rows are
    ''' appended to whatever the list already holds; nothing here clears it first.
    ''' </summary>
    Public Function Load() As Boolean
        Dim bRet As Boolean = False
        Dim rsUsr As New SolveTia.Recordset
        Try
            With rsUsr
                ' Single quotes in the name are doubled for the SQL literal, so Acct's becomes
                ' 'Acct''s'. There is no ORDER BY, so the rows, and therefore Index, follow the
                ' order the database returns them in.
                .Open("SELECT * FROM [CustFlds] WHERE TblName='" & Replace(Name, "'", "''") & "'", m_Conn)
                Do While .EOF = False
                    Dim Field As New CustomField()

                    Field.Label = CStr(.Fields("FldLabel").Value)
                    ' Columns List1 to List20 map to slots 0 to 19. A DBNull column is skipped, so
                    ' its slot keeps the Nothing the CustomField constructor left there.
                    If .Fields("List1").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(0) = CStr(.Fields("List1").Value)
                    End If
                    If .Fields("List2").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(1) = CStr(.Fields("List2").Value)
                    End If
                    If .Fields("List3").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(2) = CStr(.Fields("List3").Value)
                    End If
                    If .Fields("List4").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(3) = CStr(.Fields("List4").Value)
                    End If
                    If .Fields("List5").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(4) = CStr(.Fields("List5").Value)
                    End If
                    If .Fields("List6").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(5) = CStr(.Fields("List6").Value)
                    End If
                    If .Fields("List7").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(6) = CStr(.Fields("List7").Value)
                    End If
                    If .Fields("List8").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(7) = CStr(.Fields("List8").Value)
                    End If
                    If .Fields("List9").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(8) = CStr(.Fields("List9").Value)
                    End If
                    If .Fields("List10").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(9) = CStr(.Fields("List10").Value)
                    End If
                    If .Fields("List11").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(10) = CStr(.Fields("List11").Value)
                    End If
                    If .Fields("List12").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(11) = CStr(.Fields("List12").Value)
                    End If
                    If .Fields("List13").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(12) = CStr(.Fields("List13").Value)
                    End If
                    If .Fields("List14").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(13) = CStr(.Fields("List14").Value)
                    End If
                    If .Fields("List15").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(14) = CStr(.Fields("List15").Value)
                    End If
                    If .Fields("List16").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(15) = CStr(.Fields("List16").Value)
                    End If
                    If .Fields("List17").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(16) = CStr(.Fields("List17").Value)
                    End If
                    If .Fields("List18").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(17) = CStr(.Fields("List18").Value)
                    End If
                    If .Fields("List19").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(18) = CStr(.Fields("List19").Value)
                    End If
                    If .Fields("List20").Value IsNot DBNull.Value Then
                        Field.CustomFieldComboList(19) = CStr(.Fields("List20").Value)
                    End If
                    ' Index is 1-based and counts entries already in the list. With an empty list
                    ' the first row gets 1; with three fields already present the next row gets 4.
                    Field.Index = m_colCustomFields.Count + 1
                    m_colCustomFields.Add(Field)

                    ' Without MoveNext the EOF test would never change and the loop would not end.
                    .MoveNext()
                Loop
                ' The recordset is closed here on success; the Catch block handles the failure
                ' path.
                .Close()
            End With
            bRet = True
        Catch CleanUp As Exception
            bRet = False
            m_szErr = CleanUp.Message
            ' The state check is needed because the error may come before Open succeeded, and
            ' closing a recordset that never opened would throw again inside the handler.
            If (rsUsr.State <> ADODB.ObjectStateEnum.adStateClosed) Then
                rsUsr.Close()
            End If
        End Try
        Return bRet
    End Function
    ''' <summary>
    ''' Replaces every stored row for Name with the current contents of the collection. It returns
    ''' False without touching the database when Name is Nothing or empty.
    ''' </summary>
    Public Function Save() As Boolean
        If String.IsNullOrEmpty(Name) Then
            Return False
        End If
        Dim bRet As Boolean = False
        Dim rtnset As New SolveTia.Recordset
        Try
            ' All existing rows for the table go first, so fields removed from the collection
            ' disappear and the new rows start a clean numbering.
            m_Conn.Execute("DELETE FROM [CustFlds] WHERE  TblName='" & Replace(Name, "'", "''") & "'")
            With rtnset
                ' A static cursor with optimistic locking allows AddNew and Update. After the
                ' delete this selection is empty and serves only as the target for inserts.
                .Open("SELECT * FROM [CustFlds] WHERE TblName='" & Replace(Name, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim i As Integer = 0
                ' Enumeration goes through GetEnumerator, so rows are written in list order. An
                ' empty collection writes nothing and still returns True.
                For Each Field As CustomField In Me
                    i = i + 1
                    .AddNew()
                    .Fields("TblName").Value = Name
                    ' FldNum comes from the loop position, not from Field.Index, so three fields
                    ' always get 1, 2 and 3 whatever their Index values are.
                    .Fields("FldNum").Value = i
                    .SetFieldValue("FldLabel", Field.Label)
                    ' The slot-to-column mapping mirrors Load: slot 0 goes to List1 and slot 19 to
                    ' List20, so a save followed by a load keeps each value in its slot.
                    .SetFieldValue("List1", Field.CustomFieldComboList(0))
                    .SetFieldValue("List2", Field.CustomFieldComboList(1))
                    .SetFieldValue("List3", Field.CustomFieldComboList(2))
                    .SetFieldValue("List4", Field.CustomFieldComboList(3))
                    .SetFieldValue("List5", Field.CustomFieldComboList(4))
                    .SetFieldValue("List6", Field.CustomFieldComboList(5))
                    .SetFieldValue("List7", Field.CustomFieldComboList(6))
                    .SetFieldValue("List8", Field.CustomFieldComboList(7))
                    .SetFieldValue("List9", Field.CustomFieldComboList(8))
                    .SetFieldValue("List10", Field.CustomFieldComboList(9))
                    .SetFieldValue("List11", Field.CustomFieldComboList(10))
                    .SetFieldValue("List12", Field.CustomFieldComboList(11))
                    .SetFieldValue("List13", Field.CustomFieldComboList(12))
                    .SetFieldValue("List14", Field.CustomFieldComboList(13))
                    .SetFieldValue("List15", Field.CustomFieldComboList(14))
                    .SetFieldValue("List16", Field.CustomFieldComboList(15))
                    .SetFieldValue("List17", Field.CustomFieldComboList(16))
                    .SetFieldValue("List18", Field.CustomFieldComboList(17))
                    .SetFieldValue("List19", Field.CustomFieldComboList(18))
                    .SetFieldValue("List20", Field.CustomFieldComboList(19))

                    ' Each row is committed by its own Update, and no transaction is opened here.
                    ' An error on a later field leaves the delete and the earlier rows in effect.
                    .Update()
                Next Field
                .Close()
            End With
            bRet = True
        Catch CleanUp As Exception
            bRet = False
            m_szErr = CleanUp.Message
            If (rtnset.State <> ADODB.ObjectStateEnum.adStateClosed) Then
                rtnset.Close()
            End If
        End Try
        Return bRet
    End Function
    ''' <summary>
    ''' Sets Name and then delegates to Save, so an empty name still yields False.
    ''' </summary>
    <UpdateMethod()> Public Function SaveTable(Name As String) As Boolean
        Me.Name = Name
        Return Save()
    End Function

    ''' <summary>
    ''' Also the filter and key used by Load and Save, so changing it points the next call at a
    ''' different table's rows.
    ''' </summary>
    <XmlAttribute()> <XmlElement(IsNullable:=True)> Public Property Name() As String
        Get
            Return m_szName
        End Get
        Set(ByVal value As String)
            m_szName = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the message of the most recent failed Load or Save, and Nothing if neither has failed.
    ''' </summary>
    <ErrorProperty(), XmlAttribute()> <XmlElement(IsNullable:=True)> Public ReadOnly Property ErrorDetails() As String
        Get
            Return m_szErr
        End Get
    End Property

    Public ReadOnly Property ContainsListCollection() As Boolean Implements System.ComponentModel.IListSource.ContainsListCollection
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Returns the backing list itself rather than a copy, so edits made through a bound control
    ''' change this collection directly.
    ''' </summary>
    Public Function GetList() As System.Collections.IList Implements System.ComponentModel.IListSource.GetList
        Return m_colCustomFields
    End Function

    ''' <summary>
    ''' Uses List's enumerator, so adding or removing fields during a For Each over this object
    ''' throws InvalidOperationException.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return m_colCustomFields.GetEnumerator()
    End Function

    ''' <summary>
    ''' Index is not assigned here, so a new CustomField keeps 0 unless the caller sets it. Equality
    ''' and Load's numbering both depend on Index.
    ''' </summary>
    Public Sub Add(item As CustomField)
        m_colCustomFields.Add(item)
    End Sub

    Public Sub Clear() Implements System.Collections.IList.Clear
        m_colCustomFields.Clear()
    End Sub

    ''' <summary>
    ''' List matching calls CustomField.Equals, which compares only Index, so any field with the
    ''' same Index counts as contained.
    ''' </summary>
    Public Function Contains(item As CustomField) As Boolean
        Return m_colCustomFields.Contains(item)
    End Function

    ''' <summary>
    ''' Throws when the target array is too short for Count elements starting at arrayIndex.
    ''' </summary>
    Public Sub CopyTo(array() As CustomField, arrayIndex As Integer)
        m_colCustomFields.CopyTo(array, arrayIndex)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return m_colCustomFields.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.IList.IsReadOnly
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Removes the first field whose Index matches, which need not be the same instance that was
    ''' passed in.
    ''' </summary>
    Public Function Remove(item As CustomField) As Boolean
        Return m_colCustomFields.Remove(item)
    End Function

    Public Function IndexOf(item As CustomField) As Integer
        Return m_colCustomFields.IndexOf(item)
    End Function

    ''' <summary>
    ''' Insert shifts later entries but does not renumber Index. Save still numbers FldNum by
    ''' position.
    ''' </summary>
    Public Sub Insert(index As Integer, item As CustomField)
        m_colCustomFields.Insert(index, item)
    End Sub

    ''' <summary>
    ''' Zero-based position, unlike the 1-based Index that Load assigns, so the field with Index 1
    ''' sits at position 0 after a fresh load.
    ''' </summary>
    <XmlIgnore()> Default Public Property Item(index As Integer) As CustomField
        Get
            Return m_colCustomFields.Item(index)
        End Get
        Set(ByVal value As CustomField)
            m_colCustomFields.Item(index) = value
        End Set
    End Property

    Public Sub RemoveAt(index As Integer) Implements System.Collections.IList.RemoveAt
        m_colCustomFields.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' The array is cast to CustomField(), so an array of any other element type throws
    ''' InvalidCastException before anything is copied.
    ''' </summary>
    Public Sub CopyToObject(array As System.Array, index As Integer) Implements System.Collections.ICollection.CopyTo
        Me.CopyTo(CType(array, CustomField()), index)
    End Sub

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

    ''' <summary>
    ''' CType throws InvalidCastException for values that are not CustomField.
    ''' </summary>
    Public Function AddObject(value As Object) As Integer Implements System.Collections.IList.Add
        Me.Add(CType(value, CustomField))
    End Function

    ''' <summary>
    ''' Same cast as AddObject, then matching by Index through Contains.
    ''' </summary>
    Public Function ContainsObject(value As Object) As Boolean Implements System.Collections.IList.Contains
        Return Me.Contains(CType(value, CustomField))
    End Function

    Public Function IndexOfObject(value As Object) As Integer Implements System.Collections.IList.IndexOf
        Return Me.IndexOf(CType(value, CustomField))
    End Function

    Public Sub InsertObject(index As Integer, value As Object) Implements System.Collections.IList.Insert
        Me.Insert(index, CType(value, CustomField))
    End Sub

    Public ReadOnly Property IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Private, so only code that goes through the IList interface reaches it. Both directions
    ''' delegate to the typed Item property.
    ''' </summary>
    Private Property ItemObject(index As Integer) As Object Implements System.Collections.IList.Item
        Get
            Return Me.Item(index)
        End Get
        Set(ByVal value As Object)
            Me.Item(index) = CType(value, CustomField)
        End Set
    End Property

    Public Sub RemoveObject(value As Object) Implements System.Collections.IList.Remove
        ' TryCast turns a value of another type into Nothing instead of throwing, and that Nothing
        ' is then passed to Remove.
        Me.Remove(TryCast(value, CustomField))
    End Sub
End Class

''' <summary>
''' One custom field: a label, a position Index and a fixed array of pick-list strings.
''' </summary>
<Serializable()> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustomField
    Private m_iIndex As Integer
    Private m_szLabel As String
    ''' <summary>
    ''' Pick-list values by slot; it is replaced wholesale when the XML serializer sets
    ''' CustomFieldComboListArray.
    ''' </summary>
    Private m_arCustomFieldComboList As String()

    Public Sub New()
        ' Creates twenty slots, all Nothing, which matches the List1 to List20 columns that Load
        ' and Save use.
        m_arCustomFieldComboList = CType(Array.CreateInstance(GetType(String), 20), String())
    End Sub
    ''' <summary>
    ''' Reports the number of slots, not the number of filled values, so a new field returns 20.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return m_arCustomFieldComboList.Length
        End Get
    End Property
    ''' <summary>
    ''' Serialized as an XML attribute and used by Equals as the field's identity.
    ''' </summary>
    <XmlAttribute()> Public Property Index() As Integer
        Get
            Return m_iIndex
        End Get
        Set(ByVal value As Integer)
            m_iIndex = value
        End Set
    End Property
    <XmlAttribute()> Public Property Label() As String
        Get
            Return m_szLabel
        End Get
        Set(ByVal value As String)
            m_szLabel = value
        End Set
    End Property
    ''' <summary>
    ''' The only member that puts the pick-list into XML, as one element per slot named c. The
    ''' indexer and numbered properties are XmlIgnore so the values are not written twice.
    ''' </summary>
    <XmlArray(), XmlArrayItem("c", GetType(String))> Public Property CustomFieldComboListArray() As String()
        Get
            Return m_arCustomFieldComboList
        End Get
        Set(ByVal value As String())
            m_arCustomFieldComboList = value
        End Set
    End Property
    ''' <summary>
    ''' Builds a copy of the non-empty values with a blank entry in front. For slots "A", Nothing,
    ''' "B", "" and the rest Nothing, the result is "", "A", "B"; with no values at all it is just
    ''' "".
    ''' </summary>
    Public ReadOnly Property CustomFieldComboFormattedListArray() As String()
        Get
            Dim Lst As New List(Of String)(CustomFieldComboListArray)
            ' Walking from the end means RemoveAt never shifts an entry that has not been checked
            ' yet.
            For i As Integer = Lst.Count - 1 To 0 Step -1
                If String.IsNullOrEmpty(Lst(i)) Then
                    Lst.RemoveAt(i)
                End If
            Next
            ' The blank is added after filtering, so it always survives as the first entry.
            Lst.Insert(0, "")
            Return Lst.ToArray()
        End Get
    End Property
    ''' <summary>
    ''' Slot access by zero-based number through Array.GetValue and SetValue. A number outside the
    ''' array's bounds throws IndexOutOfRangeException.
    ''' </summary>
    <XmlIgnore()> Default Public Property CustomFieldComboList(index As Integer) As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(index))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, index)
        End Set
    End Property
    ''' <summary>
    ''' CustomFieldComboList0 to CustomFieldComboList19 each fix one slot number, for callers that
    ''' bind to a named property instead of passing an index.
    ''' </summary>
    <XmlIgnore()> Public Property CustomFieldComboList0() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(0))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 0)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList1() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(1))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 1)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList2() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(2))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 2)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList3() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(3))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 3)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList4() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(4))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 4)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList5() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(5))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 5)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList6() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(6))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 6)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList7() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(7))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 7)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList8() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(8))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 8)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList9() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(9))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 9)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList10() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(10))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 10)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList11() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(11))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 11)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList12() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(12))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 12)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList13() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(13))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 13)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList14() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(14))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 14)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList15() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(15))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 15)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList16() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(16))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 16)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList17() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(17))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 17)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList18() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(18))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 18)
        End Set
    End Property
    <XmlIgnore()> Public Property CustomFieldComboList19() As String
        Get
            Return CStr(Me.m_arCustomFieldComboList.GetValue(19))
        End Get
        Set(value As String)
            Me.m_arCustomFieldComboList.SetValue(value, 19)
        End Set
    End Property

    ''' <summary>
    ''' Two fields are equal when their Index values match, whatever their labels or lists; the
    ''' collection's Contains, IndexOf and Remove depend on this.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Dim cf As CustomField = CType(obj, CustomField)
        Return cf.Index = Me.Index
    End Function
End Class

''' <summary>
''' A palette of System.Drawing colors kept in an ArrayList, so callers read colors by position.
''' </summary>
Public Class clsDashboardColorList
    Inherits ArrayList

    ''' <summary>
    ''' Adds 134 colors in a fixed order, so a given position always returns the same color. Several
    ''' colors appear twice, including DarkGray, IndianRed, ForestGreen, Orchid, DarkMagenta,
    ''' DarkKhaki and RoyalBlue, so a color does not identify a single position.
    ''' </summary>
    Public Sub New()
        Me.Add(System.Drawing.Color.Salmon) ' for Industry until we pick your color
        Me.Add(System.Drawing.Color.LightGreen) ' for Source until we pick your color
        Me.Add(System.Drawing.Color.DeepSkyBlue) ' for Type until we pick your color
        Me.Add(System.Drawing.Color.PeachPuff) ' for Size until we pick your color
        Me.Add(System.Drawing.Color.Plum) ' for Territories until we pick your color
        Me.Add(System.Drawing.Color.MediumSlateBlue) ' for User Picklist until we pick your color
        Me.Add(System.Drawing.Color.Violet) ' for AccountSegment 2 until we pick your color
        Me.Add(System.Drawing.Color.PaleTurquoise) ' for AccountSegment 3 until we pick your color
        Me.Add(System.Drawing.Color.LightGray) ' for AccountSegment 4 until we pick your color
        Me.Add(System.Drawing.Color.PaleGreen) ' for Campaign Status until we pick your color
        Me.Add(System.Drawing.Color.PowderBlue) ' For Open Quotes by Probability Index
        Me.Add(System.Drawing.Color.Orchid) ' for Open Quotes by Fiscal Period Index
        Me.Add(System.Drawing.Color.Khaki) ' for Open Quotes by Following Period Index
        Me.Add(System.Drawing.Color.MediumAquamarine) ' for Account Rating until we pick your color
        Me.Add(System.Drawing.Color.IndianRed) ' for Phase of Sale until we pick your color
        Me.Add(System.Drawing.Color.Yellow) ' for Campaign Type until we pick your color
        Me.Add(System.Drawing.Color.ForestGreen) ' for Probability (%) until we pick your color
        Me.Add(System.Drawing.Color.RoyalBlue) ' for Closing Probability until we pick your color
        Me.Add(System.Drawing.Color.DarkMagenta) ' for Lead Status until we pick your color
        Me.Add(System.Drawing.Color.DarkGray) ' for Lead Rating until we pick your color
        Me.Add(System.Drawing.Color.DarkKhaki) ' for Lead Lost Reason until we pick your color
        Me.Add(System.Drawing.Color.DarkTurquoise) ' for Campaign Owners until we pick your color
        Me.Add(System.Drawing.Color.DarkViolet) ' for Situation until we pick your color
        Me.Add(System.Drawing.Color.Goldenrod) ' for Campaign Lead Resource Name until we pick your color
        Me.Add(System.Drawing.Color.DodgerBlue) ' for Salesperson from Pick Lists until we pick your color
        Me.Add(System.Drawing.Color.Gainsboro) ' for Lead Sources from Pick Lists until we pick your color
        ' Entries from here on carry no assigned purpose and extend the palette past the first 26.
        Me.Add(System.Drawing.Color.Black)
        Me.Add(System.Drawing.Color.Aqua)
        Me.Add(System.Drawing.Color.DarkGray)
        Me.Add(System.Drawing.Color.Lavender)
        Me.Add(System.Drawing.Color.WhiteSmoke)
        Me.Add(System.Drawing.Color.Maroon)
        Me.Add(System.Drawing.Color.Brown)
        Me.Add(System.Drawing.Color.IndianRed)
        Me.Add(System.Drawing.Color.Silver)
        Me.Add(System.Drawing.Color.Snow)
        Me.Add(System.Drawing.Color.LightCoral)
        Me.Add(System.Drawing.Color.DarkBlue)
        Me.Add(System.Drawing.Color.RosyBrown)
        Me.Add(System.Drawing.Color.DarkGreen)
        Me.Add(System.Drawing.Color.MistyRose)
        Me.Add(System.Drawing.Color.Tomato)
        Me.Add(System.Drawing.Color.DarkSalmon)
        Me.Add(System.Drawing.Color.LightSalmon)
        Me.Add(System.Drawing.Color.Sienna)
        Me.Add(System.Drawing.Color.SeaShell)
        Me.Add(System.Drawing.Color.SaddleBrown)
        Me.Add(System.Drawing.Color.SandyBrown)
        Me.Add(System.Drawing.Color.Peru)
        Me.Add(System.Drawing.Color.Linen)
        Me.Add(System.Drawing.Color.Bisque)
        Me.Add(System.Drawing.Color.BurlyWood)
        Me.Add(System.Drawing.Color.Tan)
        Me.Add(System.Drawing.Color.Orchid)
        Me.Add(System.Drawing.Color.NavajoWhite)
        Me.Add(System.Drawing.Color.BlanchedAlmond)
        Me.Add(System.Drawing.Color.SlateGray)
        Me.Add(System.Drawing.Color.PapayaWhip)
        Me.Add(System.Drawing.Color.Moccasin)
        Me.Add(System.Drawing.Color.Wheat)
        Me.Add(System.Drawing.Color.OldLace)
        Me.Add(System.Drawing.Color.FloralWhite)
        Me.Add(System.Drawing.Color.DarkGoldenrod)
        Me.Add(System.Drawing.Color.Cornsilk)
        Me.Add(System.Drawing.Color.Gold)
        Me.Add(System.Drawing.Color.LemonChiffon)
        Me.Add(System.Drawing.Color.PaleGoldenrod)
        Me.Add(System.Drawing.Color.DarkKhaki)
        Me.Add(System.Drawing.Color.Beige)
        Me.Add(System.Drawing.Color.LightGoldenrodYellow)
        Me.Add(System.Drawing.Color.HotPink)
        Me.Add(System.Drawing.Color.LightYellow)
        Me.Add(System.Drawing.Color.OliveDrab)
        Me.Add(System.Drawing.Color.YellowGreen)
        Me.Add(System.Drawing.Color.DarkOliveGreen)
        Me.Add(System.Drawing.Color.GreenYellow)
        Me.Add(System.Drawing.Color.Chartreuse)
        Me.Add(System.Drawing.Color.LawnGreen)
        Me.Add(System.Drawing.Color.DarkSeaGreen)
        Me.Add(System.Drawing.Color.ForestGreen)
        Me.Add(System.Drawing.Color.Gray)
        Me.Add(System.Drawing.Color.LimeGreen)
        Me.Add(System.Drawing.Color.Lime)
        Me.Add(System.Drawing.Color.Honeydew)
        Me.Add(System.Drawing.Color.SeaGreen)
        Me.Add(System.Drawing.Color.MediumSeaGreen)
        Me.Add(System.Drawing.Color.SpringGreen)
        Me.Add(System.Drawing.Color.MintCream)
        Me.Add(System.Drawing.Color.MediumSpringGreen)
        Me.Add(System.Drawing.Color.Aquamarine)
        Me.Add(System.Drawing.Color.Turquoise)
        Me.Add(System.Drawing.Color.LightSeaGreen)
        Me.Add(System.Drawing.Color.MediumTurquoise)
        Me.Add(System.Drawing.Color.DarkSlateGray)
        Me.Add(System.Drawing.Color.Teal)
        Me.Add(System.Drawing.Color.DarkCyan)
        Me.Add(System.Drawing.Color.Cyan)
        Me.Add(System.Drawing.Color.LightCyan)
        Me.Add(System.Drawing.Color.Azure)
        Me.Add(System.Drawing.Color.CadetBlue)
        Me.Add(System.Drawing.Color.LightBlue)
        Me.Add(System.Drawing.Color.SkyBlue)
        Me.Add(System.Drawing.Color.LightSkyBlue)
        Me.Add(System.Drawing.Color.DimGray)
        Me.Add(System.Drawing.Color.SteelBlue)
        Me.Add(System.Drawing.Color.AliceBlue)
        Me.Add(System.Drawing.Color.LightSlateGray)
        Me.Add(System.Drawing.Color.LightSteelBlue)
        Me.Add(System.Drawing.Color.DarkRed)
        Me.Add(System.Drawing.Color.CornflowerBlue)
        Me.Add(System.Drawing.Color.Firebrick)
        Me.Add(System.Drawing.Color.RoyalBlue)
        Me.Add(System.Drawing.Color.MidnightBlue)
        Me.Add(System.Drawing.Color.MediumBlue)
        Me.Add(System.Drawing.Color.GhostWhite)
        Me.Add(System.Drawing.Color.SlateBlue)
        Me.Add(System.Drawing.Color.DarkSlateBlue)
        Me.Add(System.Drawing.Color.OrangeRed)
        Me.Add(System.Drawing.Color.MediumPurple)
        Me.Add(System.Drawing.Color.BlueViolet)
        Me.Add(System.Drawing.Color.DarkOrchid)
        Me.Add(System.Drawing.Color.MediumOrchid)
        Me.Add(System.Drawing.Color.Chocolate)
        Me.Add(System.Drawing.Color.Purple)
        Me.Add(System.Drawing.Color.DarkMagenta)
        Me.Add(System.Drawing.Color.Thistle)
        Me.Add(System.Drawing.Color.Fuchsia)
        Me.Add(System.Drawing.Color.Magenta)
        Me.Add(System.Drawing.Color.MediumVioletRed)
        Me.Add(System.Drawing.Color.DeepPink)
        Me.Add(System.Drawing.Color.LavenderBlush)
        Me.Add(System.Drawing.Color.PaleVioletRed)
        Me.Add(System.Drawing.Color.Crimson)
        Me.Add(System.Drawing.Color.LightPink)


    End Sub

    ''' <summary>
    ''' Always LightBlue and independent of the list contents, so inserting or removing entries does
    ''' not change it.
    ''' </summary>
    ReadOnly Property PieChartForeColor() As System.Drawing.Color
        Get
            Return Drawing.Color.LightBlue '  for the Bar and Pie Charts until we pick your color
        End Get
    End Property

End Class

''' <summary>
''' Produces the current time as UTC plus an hour offset shared by the whole process.
''' </summary>
Public Class DateTimeZoned
    ''' <summary>
    ''' Shared state: a change through Offset affects every caller of Now in the application domain.
    ''' </summary>
    Private Shared m_hoursoffset As Double

    Shared Sub New()
        ' Captured once, when the type is first used, from the local zone's offset at that moment.
        ' A daylight-saving change later in the process is not picked up unless Offset is set
        ' again.
        m_hoursoffset = System.TimeZone.CurrentTimeZone.GetUtcOffset(System.DateTime.Now).TotalHours
    End Sub

    ''' <summary>
    ''' Fractional hours are allowed, so 5.5 adds five and a half hours.
    ''' </summary>
    Public Shared Property Offset() As Double
        Get
            Return m_hoursoffset
        End Get
        Set(ByVal value As Double)
            m_hoursoffset = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the stored offset through the overload below. With an offset of -5 and a UTC time of
    ''' 15:00, it returns 10:00.
    ''' </summary>
    Public Shared ReadOnly Property Now() As DateTime
        Get
            Return Now(m_hoursoffset)
        End Get
    End Property

    ''' <summary>
    ''' Ignores the stored offset and adds the given hours to DateTime.UtcNow. The result is
    ''' returned with UTC kind even though the offset has shifted it.
    ''' </summary>
    Public Shared ReadOnly Property Now(UtcTimeOffset As Double) As DateTime
        Get
            Return DateTime.UtcNow.AddHours(UtcTimeOffset)
        End Get
    End Property

End Class
