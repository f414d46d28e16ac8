' Keeps a list of EquipmentItem objects in memory and treats it as a recordset for one customer
' and location, with a cursor index that marks the current record. Callers move the cursor with
' the Move methods, Bookmark or FindCounter, then read or write fields of the item under it,
' either by name or by position. Adding an item puts the cursor on the new item and sets an adding
' flag, which every navigation call clears. Load, Save, Update and the other overridable members
' do nothing here (Save just returns True). The same list is exposed for data binding and
' enumeration, and XML serialization writes an EquipmentCollection element followed by a
' CustomFields element, reading them back in that order.
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports ADODB
Imports System.Data

''' <summary>
''' AutoDual exposes the public members to COM through a class interface. XmlRoot and XmlInclude
''' apply when an XmlSerializer handles this type, but reading and writing go through the
''' IXmlSerializable methods at the end of the class.
''' </summary>
<Serializable(),
 System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual),
XmlRoot("Equipment"),
XmlInclude(GetType(EquipmentItem))> _
Public Class EquipmentBase
    Implements IListSource
    Implements IEnumerable
    Implements System.Xml.Serialization.IXmlSerializable

    'Equipment Fields
    Private Const FLDCOUNT As Integer = 22
    ''' <summary>
    ''' Backing store for every record. GetList and GetEnumerator hand out this same instance, and
    ''' ReadXml replaces it with a new list.
    ''' </summary>
    <XmlArrayItem("Item", GetType(EquipmentItem))> Protected m_arrayEquip As ArrayList = Nothing

    ''' <summary>
    ''' Index of the current record. It is -1 until something positions it, and every field accessor
    ''' indexes the list with it.
    ''' </summary>
    Private m_iCurRec As Long = -1

    ''' <summary>
    ''' Starts True because the list starts empty. Navigation sets it when a move would leave the
    ''' list.
    ''' </summary>
    Private m_bEOF As Boolean = True
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""
    Private m_bUpdateMaster As Boolean = False

    ''' <summary>
    ''' Set by Add, AddNew and AddNewItem. Cleared by navigation, Bookmark, FindCounter, Remove and
    ''' Clear.
    ''' </summary>
    Private m_bAdding As Boolean = False
    Private m_bQuietMode As Boolean = False
    Private m_Batch As Boolean = True
    ''' <summary>
    ''' Definition of the custom fields for the "Equip" group. ReadXml replaces it when the XML
    ''' contains a CustomFields element.
    ''' </summary>
    Private m_objCustomFields As CustomFields = New CustomFields("Equip")

    Public Sub New()
        MyBase.New()
        m_arrayEquip = New ArrayList()
    End Sub
    ''' <summary>
    ''' Non-EquipmentItem elements are skipped without error. The cursor stays at -1, so call
    ''' MoveFirst before reading fields.
    ''' </summary>
    Public Sub New(ByVal Equipment As System.Collections.IEnumerable)
        Me.New()

        Dim EquipItem As Object
        Dim objEquipItem As EquipmentItem
        For Each EquipItem In Equipment
            objEquipItem = TryCast(EquipItem, EquipmentItem)
            If Not objEquipItem Is Nothing Then
                m_arrayEquip.Add(objEquipItem)
            End If
        Next

    End Sub
    ''' <summary>
    ''' The class does not implement IDisposable, so a Using block will not call this method. It
    ''' only empties the list.
    ''' </summary>
    Public Sub Dispose()
        m_arrayEquip.Clear()
    End Sub
    Public Sub AddNewItem(ByVal EquipItem As EquipmentItem)
        'METHOD: AddNewItem
        '        Adds new Equipment to ArrayList
        '*******************************************************
        m_iCurRec = m_arrayEquip.Add(EquipItem)
        m_bAdding = True
    End Sub
    ''' <summary>
    ''' Delegates to the overridable overload so that derived classes can change how new items are
    ''' built.
    ''' </summary>
    Public Function AddNew() As EquipmentItem
        'METHOD: AddNew
        '        Adds new Equipment to ArrayList
        '*******************************************************
        Return (AddNew(True))
    End Function
    Protected Property Adding() As Boolean
        Get
            Return m_bAdding
        End Get
        Set(ByVal Value As Boolean)
            m_bAdding = Value
        End Set
    End Property
    Public Property UpdateMaster() As Boolean
        Get
            Return m_bUpdateMaster
        End Get

        Set(ByVal Value As Boolean)
            m_bUpdateMaster = Value
        End Set
    End Property
    ''' <summary>
    ''' CType throws InvalidCastException for anything that is not an EquipmentItem, whereas the
    ''' constructor skips such elements.
    ''' </summary>
    Public Overridable Sub Add(ByVal item As Object)
        m_iCurRec = m_arrayEquip.Add(CType(item, EquipmentItem))
        m_bAdding = True
    End Sub
    Protected Overridable Function AddNew(ByVal SetCounter As Boolean) As EquipmentItem

        ' The new item becomes the current record, so EOF is cleared before the append.
        m_bEOF = False
        Dim newEquip As New EquipmentItem
        m_iCurRec = m_arrayEquip.Add(newEquip)
        m_bAdding = True
        Return newEquip
    End Function
    Public Property Bookmark() As Integer
        Get
            Return m_iCurRec
        End Get
        Set(ByVal Value As Integer)
            ' Values at or above Count are ignored and the cursor keeps its position. For example,
            ' with 3 items, setting 5 changes nothing, while setting 2 moves to the last item and
            ' clears EOF and Adding.
            If Value < m_arrayEquip.Count Then
                m_iCurRec = Value
                m_bEOF = False
                m_bAdding = False
            End If
        End Set
    End Property

    'links this object to the selected customer/location
    Public Property Customer() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal Value As String)
            m_szCustNo = Value
        End Set
    End Property
    Public Property Location() As String
        Get
            Return m_szLocNo
        End Get
        Set(ByVal Value As String)
            m_szLocNo = Value
        End Set
    End Property
    Public Sub Clear()
        m_arrayEquip.Clear()
        ' The cursor goes to 0 rather than -1, but with an empty list any field access still fails
        ' until items are added.
        m_iCurRec = 0
        m_bEOF = True
        m_szCustNo = ""
        m_szLocNo = ""
        m_bAdding = False
    End Sub
    Public Overridable Sub Delete()
    End Sub
    Public Sub Remove()
        Dim EquipItem As EquipmentItem

        ' The cursor must point at an existing item, otherwise ArrayList indexing throws.
        EquipItem = m_arrayEquip(m_iCurRec)

        ' Only an item whose Counter is greater than zero is removed. Otherwise the list is
        ' untouched and only the adding flag is cleared.
        If EquipItem.Counter > 0 Then
            m_arrayEquip.RemoveAt(m_iCurRec)
            ' After a removal the cursor returns to the first position even if the list is now
            ' empty, so check RecCount before reading.
            m_iCurRec = 0
        End If
        m_bAdding = False

    End Sub
    Public Property EOF() As Boolean
        Get
            Return m_bEOF
        End Get
        Set(ByVal Value As Boolean)
            m_bEOF = Value
        End Set
    End Property
    'REFERENCE FIELDS BY THEIR POSITION IN THE DDF
    Default Public ReadOnly Property FieldByRef(ByVal iFldRef As Integer) As String
        Get
            Dim EquipItem As EquipmentItem
            Dim dtValue As DateTime
            ' The item is fetched before the Select Case, so the cursor must be valid even for an
            ' index with no case.
            EquipItem = m_arrayEquip(m_iCurRec)

            ' Positions 0 to 24 map to item members in this order. Any other index falls through
            ' and returns an empty string.
            Select Case iFldRef
                Case 0
                    Return EquipItem.Counter
                Case 1
                    Return EquipItem.Mfg
                Case 2
                    Return EquipItem.Model
                Case 3
                    Return EquipItem.Serial
                Case 4
                    dtValue = EquipItem.Install
                    ' #12:00:00 AM# equals the default DateTime, which is treated as "no date" and
                    ' returned as an empty string. Any other date is formatted with
                    ' ToShortDateString in the current culture.
                    If dtValue = #12:00:00 AM# Then
                        Return ""
                    Else
                        Return dtValue.ToShortDateString()
                    End If
                Case 5
                    dtValue = EquipItem.Warranty
                    If dtValue = #12:00:00 AM# Then
                        Return ""
                    Else
                        Return dtValue.ToShortDateString()
                    End If
                Case 6
                    Return EquipItem.SerAgrNo
                Case 7
                    Return EquipItem.EquipLoc
                Case 8
                    Return EquipItem.Notes
                Case 9
                    Return EquipItem.SortCode
                Case 10
                    Return EquipItem.Source
                Case 11
                    Return EquipItem.Invoice
                Case 12
                    Return EquipItem.Code
                Case 13
                    Return EquipItem.EqType
                Case 14
                    Return EquipItem.Custom1
                Case 15
                    Return EquipItem.Custom2
                Case 16
                    Return EquipItem.Custom3
                Case 17
                    Return EquipItem.Custom4
                Case 18
                    Return EquipItem.Custom5
                Case 19
                    Return EquipItem.Custom6
                Case 20
                    Return EquipItem.Custom7
                Case 21
                    Return EquipItem.Custom8
                Case 22
                    Return CStr(EquipItem.Selected)
                Case 23
                    Return EquipItem.ID
                Case 24
                    Return CStr(EquipItem.Master)
            End Select

            Return ""

        End Get
    End Property
    Public ReadOnly Property FieldCount() As Integer
        Get
            Return FLDCOUNT
        End Get
    End Property
    'REFERENCE FIELDS BY THEIR FIELD NAME
    Public Property Fields(ByVal szFldName As String) As String
        Get
            Dim EquipItem As EquipmentItem
            Dim dtValue As DateTime
            ' CustNo and LocNo come from this collection rather than the item, but the item is
            ' still fetched first, so they also need a valid cursor.
            EquipItem = m_arrayEquip(m_iCurRec)
            ' Option Strict is not on, so non-string members such as Counter are converted to
            ' String implicitly. An unknown name returns an empty string.
            Select Case szFldName
                Case "CustNo"
                    Return m_szCustNo
                Case "LocNo"
                    Return m_szLocNo
                Case "Counter"
                    Return EquipItem.Counter
                Case "Mfg"
                    Return EquipItem.Mfg
                Case "Model"
                    Return EquipItem.Model
                Case "Serial"
                    Return EquipItem.Serial
                Case "Install"
                    dtValue = EquipItem.Install
                    If dtValue = #12:00:00 AM# Then
                        Return ""
                    Else
                        Return dtValue.ToShortDateString()
                    End If
                Case "Warranty"
                    dtValue = EquipItem.Warranty
                    If dtValue = #12:00:00 AM# Then
                        Return ""
                    Else
                        Return dtValue.ToShortDateString()
                    End If
                Case "SerAgrNo"
                    Return EquipItem.SerAgrNo
                Case "EquipLoc"
                    Return EquipItem.EquipLoc
                Case "Notes"
                    Return EquipItem.Notes
                Case "SortCode"
                    Return EquipItem.SortCode
                Case "Source"
                    Return EquipItem.Source
                Case "Invoice"
                    Return EquipItem.Invoice
                Case "Code"
                    Return EquipItem.Code
                Case "EqType"
                    Return EquipItem.EqType
                Case "Custom1"
                    Return EquipItem.Custom1
                Case "Custom2"
                    Return EquipItem.Custom2
                Case "Custom3"
                    Return EquipItem.Custom3
                Case "Custom4"
                    Return EquipItem.Custom4
                Case "Custom5"
                    Return EquipItem.Custom5
                Case "Custom6"
                    Return EquipItem.Custom6
                Case "Custom7"
                    Return EquipItem.Custom7
                Case "Custom8"
                    Return EquipItem.Custom8
                Case "Selected"
                    Return CStr(EquipItem.Selected)
                Case "ID"
                    Return EquipItem.ID
                Case "Master"
                    Return CStr(EquipItem.Master)
            End Select
            Return ""
        End Get
        Set(ByVal Value As String)
            Dim EquipItem As EquipmentItem

            ' The setter has the same name list as the getter. An unknown name is silently
            ' ignored, and a cursor outside the list throws.
            EquipItem = m_arrayEquip(m_iCurRec)

            Select Case szFldName
                Case "CustNo"
                    m_szCustNo = Value
                Case "LocNo"
                    m_szLocNo = Value
                Case "Counter"
                    EquipItem.Counter = Value
                Case "Mfg"
                    EquipItem.Mfg = Value
                Case "Model"
                    EquipItem.Model = Value
                Case "Serial"
                    EquipItem.Serial = Value
                Case "Install"
                    ' An empty string stores the default DateTime, which the getter shows as
                    ' blank. Otherwise CDate parses the text in the current culture and throws on
                    ' text it cannot read.
                    If Len(Value) > 0 Then
                        EquipItem.Install = CDate(Value)
                    Else
                        EquipItem.Install = #12:00:00 AM#
                    End If
                Case "Warranty"
                    If Len(Value) > 0 Then
                        EquipItem.Warranty = CDate(Value)
                    Else
                        EquipItem.Warranty = #12:00:00 AM#
                    End If
                Case "SerAgrNo"
                    EquipItem.SerAgrNo = Value
                Case "EquipLoc"
                    EquipItem.EquipLoc = Value
                Case "Notes"
                    EquipItem.Notes = Value
                Case "SortCode"
                    EquipItem.SortCode = Value
                Case "Source"
                    EquipItem.Source = Value
                Case "Invoice"
                    EquipItem.Invoice = Value
                Case "Code"
                    EquipItem.Code = Value
                Case "EqType"
                    EquipItem.EqType = Value
                Case "Custom1"
                    EquipItem.Custom1 = Value
                Case "Custom2"
                    EquipItem.Custom2 = Value
                Case "Custom3"
                    EquipItem.Custom3 = Value
                Case "Custom4"
                    EquipItem.Custom4 = Value
                Case "Custom5"
                    EquipItem.Custom5 = Value
                Case "Custom6"
                    EquipItem.Custom6 = Value
                Case "Custom7"
                    EquipItem.Custom7 = Value
                Case "Custom8"
                    EquipItem.Custom8 = Value
                Case "Selected"
                    ' CBool accepts "True" or "False" and numeric text, where "0" is False and any
                    ' other number is True. Any other text throws.
                    EquipItem.Selected = CBool(Value)
                Case "ID"
                    EquipItem.ID = Value
                Case "Master"
                    EquipItem.Master = CBool(Value)
            End Select

        End Set
    End Property
    Public Function FindCounter(ByVal Counter As String) As Boolean
        'METHOD: FindCounter
        '        Positions at selected record, if found, and returns TRUE/.T. 
        '        Returns FALSE and stays on current record if unmatched.
        Dim EquipItem As EquipmentItem
        Dim iRecCount As Integer
        Dim iRec As Integer
        Dim bSuccess As Boolean

        bSuccess = False
        iRecCount = Me.RecCount
        ' Linear scan in list order, so the first match wins. For counters 5, 9, 9 and a search
        ' for "9", the cursor lands on index 1.
        For iRec = 0 To iRecCount - 1
            EquipItem = m_arrayEquip(iRec)
            ' The comparison is done as text against the string argument, using the implicit
            ' conversion of Counter.
            If EquipItem.Counter = Counter Then
                m_iCurRec = iRec
                bSuccess = True
                Exit For
            End If
        Next
        ' The adding flag is cleared whether or not a match was found. EOF is not changed either
        ' way.
        m_bAdding = False

        FindCounter = bSuccess

    End Function
    Public Overridable Sub Load(ByVal szCustNo As String,
                                ByVal szLocNo As String)
        'Overridden by implementation classes

    End Sub
    Public Overridable Sub LoadAttached(ByVal szDispatch As String,
                                        ByVal szInvoice As String)
        'Overridden by implementation classes
    End Sub
    Public Sub LoadServAgr(ByVal szServAgr As String)
        Dim EquipItem As EquipmentItem

        'DEFAULTS
        If szServAgr Is Nothing Then szServAgr = ""

        ' Every item is re-flagged, so a previous selection is replaced rather than added to. A
        ' Nothing argument becomes "", which selects items with an empty agreement number. The
        ' cursor does not move.
        For Each EquipItem In m_arrayEquip
            If EquipItem.SerAgrNo = szServAgr Then
                EquipItem.Selected = True
            Else
                EquipItem.Selected = False
            End If
        Next

    End Sub
    Public Sub Move(ByVal iByNum As Integer)
        Dim iStartPos As Long

        'METHOD: Move
        '        Moves the currenct pointer # of records specified
        iStartPos = m_iCurRec

        m_bEOF = False
        ' Moves by a relative offset. For example, with 4 items and the cursor at 2, Move(3) gives
        ' 5, which is out of range, so EOF is set and the cursor returns to 2; Move(-2) gives 0
        ' and clears EOF.
        m_iCurRec = m_iCurRec + iByNum
        If m_iCurRec < 0 Or m_iCurRec > (m_arrayEquip.Count - 1) Then
            m_bEOF = True
            m_iCurRec = iStartPos
        End If
        m_bAdding = False
    End Sub
    Public Sub MoveFirst()
        'METHOD: MoveFirst()
        m_iCurRec = 0
        m_bEOF = False

        ' On an empty list the cursor is 0 but EOF is True, so callers must check EOF before
        ' reading fields.
        If m_arrayEquip.Count = 0 Then
            m_bEOF = True
        End If
        m_bAdding = False
    End Sub
    Public Sub MoveLast()
        'METHOD: MoveLast
        m_iCurRec = m_arrayEquip.Count - 1
        m_bEOF = False

        ' On an empty list the cursor becomes -1, and EOF is True.
        If m_arrayEquip.Count = 0 Then
            m_bEOF = True
        End If
        m_bAdding = False
    End Sub
    Public Sub MoveNext()
        'METHOD: MoveNext
        '        Advances to next record unless already at LastRecord.
        If m_iCurRec < m_arrayEquip.Count - 1 Then
            ' From a fresh cursor of -1 this moves to the first item. At the last item the cursor
            ' stays put and only EOF is set, so a loop that reads and then calls MoveNext sees the
            ' last record before EOF turns True.
            m_iCurRec = m_iCurRec + 1
            m_bEOF = False
        Else
            m_bEOF = True
            'stay on last record
        End If
        m_bAdding = False
    End Sub
    Public Sub MovePrev()
        'METHOD: MovePrev
        '        Goes back to previous record unless already at BOF.
        If m_iCurRec > 0 Then
            m_iCurRec = m_iCurRec - 1
            m_bEOF = False
        Else
            ' There is no separate BOF flag. Moving back from the first record reports the
            ' boundary through EOF.
            m_bEOF = True
            'Stay on current record
        End If
        m_bAdding = False
    End Sub
    Public ReadOnly Property RecCount() As Integer
        Get
            RecCount = m_arrayEquip.Count
        End Get
    End Property
    Public Overridable Sub SaveAttached(ByVal szDispatch As String,
                                        ByVal szInvoice As String)
    End Sub
    Public Overridable Sub SaveServAgr(ByVal szServAgr As String)
    End Sub
    Public Overridable Sub Update()
        'METHOD: Update
        '        Updates the current record of the equipment object
        '        (does NOT save, just updates current)
        '
        '        Preprocesses for defaults/scripts...
        '
        'Overridden in child classes

    End Sub
    ''' <summary>
    ''' Derived classes replace this method. The base version reports success without doing
    ''' anything.
    ''' </summary>
    Public Overridable Function Save(Optional ByVal Invoice As String = "") As Boolean
        'METHOD: Save
        '        Saves the current record of the equipment object

        Return (True)

    End Function
    Public ReadOnly Property CustomFields() As CustomFields
        Get
            Return m_objCustomFields
        End Get
    End Property
    Public Sub UpdateCurrentItem(ByVal EquipItem As EquipmentItem)
        'Purpose:   Updates the default fields of this item 
        '           Should be called during Edit and Add operations
        '****************************************************************
        Dim objProps As Object
        Dim iProp As Integer
        Dim szPropName As String
        Dim szPropValue As String

        ' Reflection over the item's public properties, held late-bound as Object. Values are
        ' coerced to String when they are assigned below.
        objProps = EquipItem.GetType.GetProperties

        For iProp = 0 To objProps.Length - 1
            ' Indexed properties would need index arguments for GetValue, so they are skipped.
            If objProps(iProp).GetIndexParameters.Length > 0 Then Continue For
            szPropName = objProps(iProp).Name
            szPropValue = objProps(iProp).GetValue(EquipItem, Nothing)
            ' Counter is never copied, so the current record keeps its own counter. Every other
            ' property name goes through the Fields setter, and names it does not recognize are
            ' dropped.
            If szPropName = "Counter" Then Continue For
            Me.Fields(szPropName) = szPropValue
        Next
    End Sub
    Public Overridable Sub SetProperties(ByRef objProperties As Object)
    End Sub
    Public Property QuietMode() As Boolean
        Get
            Return m_bQuietMode
        End Get
        Set(ByVal Value As Boolean)
            m_bQuietMode = Value
        End Set
    End Property
    <Obsolete("Use IListSource implementation instead")>
    Public Function ToDataset() As DataSet
        Dim objData As New DataSet
        Dim dtEquipment As New DataTable("Equipment")
        'Create the columns for the dataset
        Dim tp As Type = GetType(EquipmentItem)
        ' Columns are built from the public fields of EquipmentItem, with their declared types.
        Dim flds() As System.Reflection.FieldInfo = tp.GetFields
        For Each fld As System.Reflection.FieldInfo In flds
            dtEquipment.Columns.Add(fld.Name, fld.FieldType)
        Next

        'loop thru equipment and copy into dataset
        If Me.RecCount > 0 Then
            ' Walks the records with the cursor, so afterwards the cursor sits on the first record
            ' and EOF and Adding are reset as MoveFirst leaves them.
            Me.MoveFirst()

            For I = 0 To Me.RecCount - 1
                'create a row
                Dim drEquipment As DataRow = dtEquipment.NewRow()
                Dim props() As System.Reflection.PropertyInfo = tp.GetProperties
                For Each prop As System.Reflection.PropertyInfo In props
                    ' Each property name must match a column created from a field name, or the
                    ' assignment throws. Values arrive as strings from Fields and are converted by
                    ' the DataRow to the column type.
                    drEquipment(prop.Name) = Me.Fields(prop.Name)
                Next
                dtEquipment.Rows.Add(drEquipment)
                Me.MoveNext()
            Next
            Me.MoveFirst()
        End If
        objData.Tables.Add(dtEquipment)
        Return objData
    End Function
    Public Function SelectedItem() As EquipmentItem
        ' Returns the item at the cursor. Because EquipmentItem is a reference type, changes made
        ' to it show up in the list.
        SelectedItem = m_arrayEquip(m_iCurRec)
    End Function
    Public Property BatchProcess() As Boolean
        Get
            Return m_Batch
        End Get
        Set(ByVal Value As Boolean)
            m_Batch = Value
        End Set
    End Property
    ''' <summary>
    ''' False tells binding code that GetList is the data itself, not a list of further lists.
    ''' </summary>
    Public ReadOnly Property ContainsListCollection() As Boolean Implements System.ComponentModel.IListSource.ContainsListCollection
        Get
            Return False
        End Get
    End Property
    Public Function GetList() As System.Collections.IList Implements System.ComponentModel.IListSource.GetList
        ' The live ArrayList is returned, so edits made through binding change this collection
        ' directly without updating the cursor.
        Return m_arrayEquip
    End Function
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return m_arrayEquip.GetEnumerator()
    End Function
#Region " IXmlSerializable Methods "
    Public Function GetSchema() As System.Xml.Schema.XmlSchema _
       Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(ByVal xr As System.Xml.XmlReader) _
       Implements System.Xml.Serialization.IXmlSerializable.ReadXml


        ' Reads forward to the element that WriteXml produces. Its absence is an error, unlike
        ' CustomFields further down.
        If xr.ReadToFollowing("EquipmentCollection") Then
            Using xrr As XmlReader = xr.ReadSubtree
                ' The serializer is built for List(Of EquipmentItem) with the same root name and
                ' extra types as in WriteXml, so the two methods must stay in step.
                Dim ser As XmlSerializer = New XmlSerializer(GetType(List(Of EquipmentItem)),
                                                             New XmlAttributeOverrides,
                                                             New Type() {GetType(EquipmentItem)},
                                                             New XmlRootAttribute("EquipmentCollection"), "")
                If ser.CanDeserialize(xrr) Then
                    ' use the generic list(of t) to deserialize the collection from the stream
                    m_arrayEquip = New ArrayList(DirectCast(ser.Deserialize(xrr), Generic.List(Of EquipmentItem)))
                Else
                    Throw New ApplicationException("Unable to deserialize EquipmentCollection")
                End If
                xrr.Close()
            End Using
        Else
            Throw New ApplicationException("Unable to find node EquipmentCollection")
        End If

        ' CustomFields is optional. If it is missing, the current definition is kept.
        If xr.ReadToFollowing("CustomFields") Then
            Using xrr As XmlReader = xr.ReadSubtree
                Dim ser As New XmlSerializer(GetType(CustomFields),
                                             New XmlAttributeOverrides,
                                             New Type() {GetType(CustomField)},
                                             New XmlRootAttribute("CustomFields"), "")
                If ser.CanDeserialize(xrr) = True Then
                    m_objCustomFields = DirectCast(ser.Deserialize(xrr), CustomFields)
                Else
                    Throw New ApplicationException("Unable to deserialize CustomFields")
                End If
                xrr.Close()
            End Using
        End If

        'if the current element is EndElement for current class - read an end element.
        If xr.NodeType = XmlNodeType.EndElement Then
            xr.ReadEndElement()
        ElseIf xr.IsEmptyElement Then
            xr.Skip()
        End If

        ' A second end tag, usually the one closing this object's own root element, is consumed as
        ' well.
        If xr.NodeType = XmlNodeType.EndElement Then
            xr.ReadEndElement()
        End If


    End Sub
    Public Sub WriteXml(ByVal xw As System.Xml.XmlWriter) _
       Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        ' XmlSerializer is set up for a typed generic list, so the untyped ArrayList is copied
        ' into a List(Of EquipmentItem) first.
        Dim enumTickets = GetList.IListToIEnumerable(Of EquipmentItem)()
        Dim objSerialList As List(Of EquipmentItem) = New List(Of EquipmentItem)(enumTickets)

        Dim ser As XmlSerializer = New XmlSerializer(GetType(List(Of EquipmentItem)),
                                                     New XmlAttributeOverrides,
                                                     New Type() {GetType(EquipmentItem)},
                                                     New XmlRootAttribute("EquipmentCollection"), "")
        ' Written first because ReadXml looks for EquipmentCollection before CustomFields.
        ' Changing this order would make CustomFields unreadable.
        ser.Serialize(xw, objSerialList, GetXmlSerializerNamespaces)

        Dim sercustomfields = New XmlSerializer(GetType(CustomFields),
                                                New XmlAttributeOverrides,
                                                New Type() {GetType(CustomField)},
                                                New XmlRootAttribute("CustomFields"), "")
        ' The root name and extra types here must match the serializer that ReadXml builds for
        ' CustomFields.
        sercustomfields.Serialize(xw, Me.CustomFields, GetXmlSerializerNamespaces)


    End Sub
#End Region
End Class
