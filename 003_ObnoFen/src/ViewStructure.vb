' Holds saved list layouts ("views") and turns them into queries. ViewGroup picks a source for a
' group and seeds a default "All" view. It loads stored views from the ListViews table by
' deserializing their ViewData XML into ListViewStructure objects, and it saves and deletes those
' rows. Each ListViewStructure needs a properties object and a call to Initialize, which
' reconciles its fields with the source schema, before View builds a SELECT from its fields,
' filters and sort order and caches the rows as a DataView. The two serializer classes convert a
' group or a single view to and from XML text.
Imports ADODB
Imports SolveTia
Imports SolveTia.Models
Imports SolveTia.SQLControllers
Imports System.Text
Imports System.Data.OleDb
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports System.IO
Imports Infragistics.Shared
Imports Infragistics.Win

''' <summary>
''' Groups the default and user-defined views for one list source. Load must run before the lists
''' are used, because it sets Source and prepares each view.
''' </summary>
<Serializable(), _
     XmlInclude(GetType(SolveTia.Models.ViewStructure.ViewGroupEnum)), _
     XmlInclude(GetType(ListViewStructure))> _
Public Class ViewGroup
    Inherits ObjectBase
    ''' <summary>
    ''' System-level views. Load fills this with a single "All" view when it is empty and marks
    ''' every entry as System type.
    ''' </summary>
    Private m_DefaultViews As New List(Of ListViewStructure)
    ''' <summary>
    ''' Views read from the ListViews table. Load appends to this list without clearing it and
    ''' Delete removes from it, while Save does not add to it.
    ''' </summary>
    Private m_UserDefinedViews As New List(Of ListViewStructure)
    Private m_Group As Models.ViewStructure.ViewGroupEnum
    Private m_Source As String = ""
    ''' <summary>
    ''' Set only at the end of Load. It is excluded from XML, so a deserialized group starts with it
    ''' False.
    ''' </summary>
    Private m_Loaded As Boolean = False

#Region "Enumerations"


#End Region

#Region "Properties"

    <XmlIgnore()> _
    Public Property Loaded As Boolean
        Get
            Return m_Loaded
        End Get
        Set(ByVal Value As Boolean)
            m_Loaded = Value
        End Set
    End Property


    Public Property Group As Models.ViewStructure.ViewGroupEnum
        Get
            Return m_Group
        End Get
        Set(ByVal Value As Models.ViewStructure.ViewGroupEnum)
            m_Group = Value
        End Set
    End Property

    Public Property DefaultViews As IList
        Get
            Return m_DefaultViews
        End Get
        Set(ByVal Value As IList)
            m_DefaultViews = Value
        End Set
    End Property

    Public Property UserDefinedViews As IList
        Get
            Return m_UserDefinedViews
        End Get
        Set(ByVal Value As IList)
            m_UserDefinedViews = Value
        End Set
    End Property

    Public Property Source As String
        Get
            Return m_Source
        End Get
        Set(ByVal Value As String)
            m_Source = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Maps Group to its source name, prepares the default views, then reads the stored view rows
    ''' for that source. With LoadAll False, only rows of Default type or User rows owned by
    ''' LogonName are read. With LoadAll True, every row for the source is read, whatever its owner.
    ''' </summary>
    Public Sub Load(ByVal Group As Models.ViewStructure.ViewGroupEnum, Optional ByVal LoadAll As Boolean = False)
        m_Group = Group

        ' A group not listed here leaves m_Source at its earlier value.
        Select Case Group
            Case Models.ViewStructure.ViewGroupEnum.CustomerLocation : m_Source = "ViewListCustomerLocations"
            Case Models.ViewStructure.ViewGroupEnum.Job : m_Source = "ViewListJobs"
            Case Models.ViewStructure.ViewGroupEnum.Dispatch : m_Source = "ViewListDispatches"
            Case Models.ViewStructure.ViewGroupEnum.Equipment : m_Source = "ViewListEquipment"
            Case Models.ViewStructure.ViewGroupEnum.Agreement : m_Source = "ViewListAgreements"
            Case Models.ViewStructure.ViewGroupEnum.PurchaseOrder : m_Source = "ViewListPurchaseOrders"
            Case Models.ViewStructure.ViewGroupEnum.VendorLocation : m_Source = "ViewListVendorLocations"
            Case Models.ViewStructure.ViewGroupEnum.Items : m_Source = "ViewListItems"
            Case Models.ViewStructure.ViewGroupEnum.Invoice : m_Source = "ViewListInvoices"
            Case Models.ViewStructure.ViewGroupEnum.Quote : m_Source = "ViewListQuotes"
            Case Models.ViewStructure.ViewGroupEnum.GeneralJournal : m_Source = "ViewListGeneralJournal"
        End Select

        ' The seeded view has no ID, so Delete ignores it. Its empty field list is filled from the
        ' schema when Initialize runs below.
        If (m_DefaultViews.Count = 0) Then
            Dim objAll As New ListViewStructure
            objAll.PropertiesObject = m_objProperties
            objAll.LogonDate = Now.Date
            objAll.Name = "All"
            objAll.Source = m_Source
            objAll.ViewGroup = Group
            m_DefaultViews.Add(objAll)
        End If

        ' PropertiesObject is assigned on every view because it is not serialized, and View later
        ' needs it for its connection.
        For Each objView As ListViewStructure In m_DefaultViews
            objView.PropertiesObject = m_objProperties
            objView.ViewType = Models.ViewStructure.ViewTypeEnum.System
            objView.ViewGroup = Group
            objView.Initialize()

        Next

        Dim rs As SolveTia.Recordset = New SolveTia.Recordset
        Dim dt As New DataTable

        ' Rows come back ordered by Name and then ViewType, so views with the same name sit next
        ' to each other in UserDefinedViews.
        If LoadAll = False Then
            rs.Open("SELECT * FROM ListViews WHERE [View] = '" & SQLStr(m_Source) & "' and " &
                    "([ViewType] = " & CInt(Models.ViewStructure.ViewTypeEnum.[Default]).ToString() & " or " &
                    "([ViewType] = " & CInt(Models.ViewStructure.ViewTypeEnum.[User]).ToString() & " " &
                    "and [User] = '" & SQLStr(LogonName) & "')) " &
                    "ORDER BY [Name], [ViewType]", SQLControllers.SQLControllerBase.Conn, 0, 1)
        Else
            rs.Open("SELECT * FROM ListViews WHERE [View] = '" & SQLStr(m_Source) & "' ORDER BY [Name], [ViewType]", SQLControllers.SQLControllerBase.Conn, 0, 1)
        End If

        Try
            Dim da As New OleDbDataAdapter
            da.Fill(dt, rs.BaseRecordset)

            ' Each row is deserialized and initialized in turn. If filling or any deserialization
            ' throws, the exception is discarded, views added before the failure stay, and Loaded
            ' is still set.
            For Each dtr As DataRow In dt.Rows
                Dim ItemView As ListViewStructure = LoadView(dtr)
                ItemView.PropertiesObject = m_objProperties
                ItemView.Initialize()
                UserDefinedViews.Add(ItemView)
            Next

        Catch ex As Exception

        End Try

        rs.Close()

        Loaded = True
    End Sub

    ''' <summary>
    ''' Rebuilds a view from a ListViews row. The ViewData column holds XML written by
    ''' ViewStructureSerialize, and the User column overrides whatever owner that XML carried.
    ''' </summary>
    Public Function LoadView(ByVal dtr As DataRow) As ListViewStructure
        Dim ser As New ViewStructureSerialize
        Dim szUser As String = dtr("User")
        Dim ItemView As ListViewStructure = ser.Deserialize(dtr("ViewData"))
        ItemView.User = szUser

        ' Only views whose stored group is CustomerLocation have their group re-derived from
        ' Source. For example, such a view with Source "ViewListJobs" becomes Job. Views stored
        ' with any other group keep it.
        If ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.CustomerLocation Then
            Select Case ItemView.Source
                Case "ViewListCustomerLocations" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.CustomerLocation
                Case "ViewListJobs" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.Job
                Case "ViewListDispatches" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.Dispatch
                Case "ViewListEquipment" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.Equipment
                Case "ViewListAgreements" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.Agreement
                Case "ViewListPurchaseOrders" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.PurchaseOrder
                Case "ViewListVendorLocations" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.VendorLocation
                Case "ViewListItems" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.Items
                Case "ViewListInvoices" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.Invoice
                Case "ViewListQuotes" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.Quote
                Case "ViewGeneralJournal" : ItemView.ViewGroup = Models.ViewStructure.ViewGroupEnum.GeneralJournal
            End Select
        End If

        Return ItemView
    End Function

    ''' <summary>
    ''' Only a view that has an ID is removed. The row is deleted by ItemID first, and then the
    ''' object leaves UserDefinedViews. Nothing and views without an ID are ignored.
    ''' </summary>
    Public Sub Delete(ByVal objView As ListViewStructure)
        If (objView IsNot Nothing) Then
            If (Not String.IsNullOrEmpty(objView.ID)) Then
                m_objProperties.ConnectionObject.Execute("DELETE FROM ListViews WHERE ItemID = '" & SQLStr(objView.ID) & "'")
                m_UserDefinedViews.Remove(objView)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts or updates one ListViews row keyed by ItemID. Returns False when the update fails,
    ''' leaving the reason in ErrorMessage.
    ''' </summary>
    Public Function Save(ByVal objView As ListViewStructure) As Boolean
        Dim rsList As New SolveTia.Recordset
        Dim bSuccess As Boolean = True

        rsList.Open("SELECT * FROM ListViews WHERE ItemID = '" & SQLStr(objView.ID) & "'", m_objProperties.ConnectionObject, 3, 3)

        ' No matching row means an insert; otherwise the existing row is edited in place.
        If rsList.EOF Then
            rsList.AddNew()
        Else
            rsList.Edit()
        End If

        ' A view without an ID gets a new GUID here. The value stays on the object, so a later
        ' Save or Delete targets the same row.
        If (String.IsNullOrEmpty(objView.ID)) Then objView.ID = System.Guid.NewGuid().ToString
        rsList.Fields("ItemID").Value = objView.ID

        ' Default views are stored with an empty User, so Load's owner test does not tie them to
        ' one logon. Every other type is stored under the current LogonName.
        If (objView.ViewType = Models.ViewStructure.ViewTypeEnum.[Default]) Then
            rsList.Fields("User").Value = ""
        Else
            rsList.Fields("User").Value = LogonName
        End If

        ' Mid is 1-based, so this keeps the first 30 characters. A 45-character name is stored as
        ' its first 30 in this column, while the full name remains inside ViewData.
        rsList.Fields("Name").Value = Mid(objView.Name, 1, 30)
        rsList.Fields("View").Value = objView.Source
        rsList.Fields("ViewType").Value = objView.ViewType
        Dim Serialize As New ViewStructureSerialize
        Dim szView As String = Serialize.Serialize(objView)
        rsList.Fields("ViewData").Value = szView

        ' On failure the pending change is cancelled so the recordset can still be closed, and
        ' bSuccess becomes False.
        Try
            rsList.Update()
        Catch ex As Exception
            rsList.CancelUpdate()
            bSuccess = False
            ErrorMessage = "The view could not be saved.  Verify you have used a unique name."
        End Try

        rsList.Close()

        Return bSuccess
    End Function

End Class

''' <summary>
''' Converts a whole ViewGroup to and from XML text with XmlSerializer. Loaded is not written.
''' </summary>
Public Class ViewGroupSerialize
    Public Function Serialize(ByVal View As ViewGroup) As String
        Dim stream As MemoryStream = New MemoryStream()
        Dim xml As XmlSerializer = New XmlSerializer(GetType(ViewGroup))
        Dim szSerialized As String

        xml.Serialize(stream, View)
        stream.Position = 0
        ' The VB array bound is Length - 1, so the array holds exactly the bytes written, and they
        ' are read back after rewinding.
        Dim contents As Byte() = New Byte(stream.Length - 1) {}
        stream.Read(contents, 0, stream.Length)
        szSerialized = Encoding.ASCII.GetString(contents)

        Return szSerialized

    End Function

    ''' <summary>
    ''' Encodes the text as UTF-8 and reads it back through a fresh memory stream.
    ''' </summary>
    Public Function Deserialize(ByVal szView As String) As ViewGroup
        Dim Data As Byte() = Encoding.UTF8.GetBytes(szView)
        Dim stream As MemoryStream = New MemoryStream(Data)
        Dim xml As XmlSerializer = New XmlSerializer(GetType(ViewGroup))

        stream.Position = 0
        Dim objGroup As ViewGroup = xml.Deserialize(stream)
        Return objGroup

    End Function

    ''' <summary>
    ''' Rewinds the caller's stream to 0 before reading. The stream must therefore support seeking,
    ''' and its current position is ignored.
    ''' </summary>
    Public Function Deserialize(ByVal st As Stream) As ViewGroup
        Dim xml As XmlSerializer = New XmlSerializer(GetType(ViewGroup))

        st.Position = 0
        Dim objGroup As ViewGroup = xml.Deserialize(st)
        Return objGroup

    End Function
End Class
''' <summary>
''' One saved list layout: its source, an ordered field list with widths, filters and sort settings,
''' and a quick-search text. The XmlType name makes the serialized element read as ViewStructure.
''' </summary>
<Serializable(), _
     XmlInclude(GetType(SolveTia.Models.ViewField)), XmlType("ViewStructure")>
Public Class ListViewStructure


#Region "Enumerations"
  

#End Region

#Region "Data Members"


    Private m_ID As String = ""
    Private m_Type As Models.ViewStructure.ViewTypeEnum = Models.ViewStructure.ViewTypeEnum.System
    ''' <summary>
    ''' Supplies the connection for View and the context for phone formatting. It is excluded from
    ''' XML, so callers must set it after deserializing.
    ''' </summary>
    Private m_Prop As ESCProperties = Nothing
    Private m_Name As String = ""
    ''' <summary>
    ''' Order matters here. It sets the column order within the visible and hidden blocks of the
    ''' SELECT, and the sort precedence in ORDER BY.
    ''' </summary>
    Private m_Items As New List(Of SolveTia.Models.ViewField)
    Private m_ViewGroup As SolveTia.Models.ViewStructure.ViewGroupEnum
    Private m_Source As String = ""
    ''' <summary>
    ''' Passed to filter expressions as the reference date. LogonDate is not serialized, so a
    ''' deserialized view uses the date on which the object was constructed.
    ''' </summary>
    Private m_LogonDate As DateTime = Now.Date
    ''' <summary>
    ''' Cached result of the first View call. Close clears it.
    ''' </summary>
    Private m_View As DataView
    ''' <summary>
    ''' Quick-search text that BuildViewFilter turns into a row filter.
    ''' </summary>
    Private m_ViewFilter As String = ""
    ''' <summary>
    ''' Private, so it is not serialized, and each new or deserialized object starts uninitialized.
    ''' </summary>
    Private m_Initialized As Boolean = False
    Private m_User As String


#End Region

#Region "Properties"

    Public Property ID As String
        Get
            Return m_ID
        End Get
        Set(ByVal Value As String)
            m_ID = Value
        End Set
    End Property

    Public Property Name As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property ViewType As Models.ViewStructure.ViewTypeEnum
        Get
            Return m_Type
        End Get
        Set(ByVal Value As Models.ViewStructure.ViewTypeEnum)
            m_Type = Value
        End Set
    End Property

    Public Property ViewFilter As String
        Get
            Return m_ViewFilter
        End Get
        Set(ByVal Value As String)
            m_ViewFilter = Value
        End Set
    End Property


    <XmlIgnore()> _
    Public Property LogonDate As DateTime
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As DateTime)
            m_LogonDate = Value
        End Set
    End Property

    Public Property Items As IList
        Get
            Return m_Items
        End Get
        Set(ByVal Value As IList)
            m_Items = Value
        End Set
    End Property


    <XmlIgnore()> _
    Public Property PropertiesObject As ESCProperties
        Get
            Return m_Prop
        End Get
        Set(ByVal Value As ESCProperties)
            m_Prop = Value
        End Set
    End Property

    
    Public Property ViewGroup As Models.ViewStructure.ViewGroupEnum
        Get
            Return m_ViewGroup
        End Get
        Set(ByVal Value As Models.ViewStructure.ViewGroupEnum)
            m_ViewGroup = Value
        End Set
    End Property

    Public Property User As String
        Get
            Return m_User
        End Get
        Set(ByVal Value As String)
            m_User = Value
        End Set
    End Property

    Public Property Source As String
        Get
            Return m_Source
        End Get
        Set(ByVal Value As String)
            m_Source = Value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Reconciles Items with the schema of m_Source once per object. Schema fields missing from
    ''' Items are appended hidden, existing ones get their type and search settings refreshed, and
    ''' items whose names are no longer in the schema are removed. Later calls do nothing, so
    ''' changing Source afterwards does not reload the schema.
    ''' </summary>
    Public Sub Initialize()
        If Not m_Initialized Then
            Dim Fields As List(Of Models.ViewSchemaFieldModel) = SQLControllers.ViewSchemaController.List(m_Source)
            For Each Field As Models.ViewSchemaFieldModel In Fields
                AddField(Field, False)

            Next
            ' Removals are collected first and applied afterwards, because removing from m_Items
            ' while enumerating it would throw.
            Dim deletes As New List(Of SolveTia.Models.ViewField)
            For Each Field2 As SolveTia.Models.ViewField In m_Items
                Dim Found As Boolean = False
                For Each Field As Models.ViewSchemaFieldModel In Fields
                    If Field.Name = Field2.Name Then
                        Found = True
                        Exit For
                    End If
                Next
                If Not Found Then
                    deletes.Add(Field2)
                End If
            Next
            For Each item In deletes
                m_Items.Remove(item)
            Next
        End If
        m_Initialized = True

    End Sub
    ''' <summary>
    ''' Finds the item by name or creates one with default settings. In both cases it then
    ''' recomputes the search type, field type, data type, range flag and internal-ID flag. After
    ''' Initialize, these values come from the schema and ReportFilterController rather than from
    ''' stored XML.
    ''' </summary>
    Private Sub AddField(field As Models.ViewSchemaFieldModel, bVisible As Boolean)
        Dim objField As Models.ViewField = Nothing

        For Each objExistingField In m_Items
            If objExistingField.Name = field.Name Then
                objField = objExistingField
                Exit For
            End If
        Next

        If (objField Is Nothing) Then
            objField = New Models.ViewField()
            objField.Name = field.Name
            objField.Caption = objField.Name
            ' Width is 8 per character of the defined size, with the size capped at 300, then
            ' raised to fit the name and capped at 250. For size 20 and a 13-character name: 160
            ' is above 104 and below 250, so the width is 160. For size 4 and an 11-character
            ' name, 32 is raised to 88. For size 500, the cap gives 300, then 2400, then 250.
            Dim lLength As Long = field.DefinedSize
            If (lLength > 300) Then lLength = 300
            Dim iWidth As Integer = lLength * 8
            If (iWidth < (8 * objField.Name.Length)) Then iWidth = 8 * objField.Name.Length
            If (iWidth > 250) Then iWidth = 250
            objField.Width = iWidth
            objField.FilterFrom = ""
            objField.FilterTo = ""
            objField.GroupBy = False
            objField.SortMethod = Models.ViewStructure.SortTypesEnum.None
            objField.Summarize = False
            objField.Visible = bVisible

            m_Items.Add(objField)

        End If

        objField.SearchType = SQLControllers.ReportFilterController.SearchType(objField.Name, "")
        ' Schema types other than Decimal, Integer, Boolean and date fall through to String, which
        ' makes the field a LIKE target in BuildViewFilter.
        Select Case field.DataType
            Case Models.ReportViewFilterModel.DataTypeEnum.[Decimal]
                objField.FieldType = Models.ReportViewFilterModel.FieldTypeEnum.[Decimal]
                objField.DataType = GetType(System.Double)
            Case Models.ReportViewFilterModel.DataTypeEnum.[Integer]
                objField.FieldType = Models.ReportViewFilterModel.FieldTypeEnum.[Integer]
                objField.DataType = GetType(System.Int32)
            Case Models.ReportViewFilterModel.DataTypeEnum.[Boolean]
                objField.FieldType = Models.ReportViewFilterModel.FieldTypeEnum.[Boolean]
                objField.DataType = GetType(Boolean)
            Case Models.ReportViewFilterModel.DataTypeEnum.date
                objField.FieldType = Models.ReportViewFilterModel.FieldTypeEnum.date
                objField.DataType = GetType(System.DateTime)
            Case Else
                objField.FieldType = Models.ReportViewFilterModel.FieldTypeEnum.String
                objField.DataType = GetType(String)
        End Select
        ' The controller may override the type chosen above. If it yields Boolean, the data type
        ' follows, but any other override keeps the data type taken from the schema.
        objField.FieldType = SQLControllers.ReportFilterController.FieldType(objField.Name, "", objField.FieldType)
        If objField.FieldType = Models.ReportViewFilterModel.FieldTypeEnum.[Boolean] Then
            objField.DataType = GetType(Boolean)
        End If
        objField.IsRange = SQLControllers.ReportFilterController.IsRange(objField.Name, "")
        ' Requires more than 11 characters, so a field named exactly "Internal ID" is not flagged
        ' while "Internal ID Job" is. Flagged fields are skipped by the quick search.
        If (objField.Name.Length > 11 AndAlso objField.Name.Substring(0, 11) = "Internal ID") Then objField.InternalID = True
    End Sub

    ''' <summary>
    ''' Queries the source only on the first call and caches the rows. Later calls just reapply
    ''' BuildViewFilter in memory, so changes to Items, filters or sort take effect only after
    ''' Close. If filling throws, the view wraps whatever rows were read, possibly none.
    ''' </summary>
    Public Function View() As DataView

        If (m_View Is Nothing) Then

            Dim dt As New DataTable
            Dim szSQL As String = SQL()
            Dim rs As New SolveTia.Recordset
            rs.Open(szSQL, m_Prop.ConnectionObject, 0, 1)

            Try
                Dim da As New OleDbDataAdapter
                da.Fill(dt, rs.BaseRecordset)
            Catch ex As Exception

            End Try

            rs.Close()

            m_View = New DataView(dt)

        End If

        ' An empty filter string clears any earlier row filter.
        m_View.RowFilter = BuildViewFilter()
        Return m_View

    End Function

    ''' <summary>
    ''' Turns the quick-search text into a DataView RowFilter that ORs one test per non-internal
    ''' field whose type can accept it. For "42", a text field gives [Name] LIKE '%42%' and a
    ''' numeric field gives [Amount] = 42. For "Smith", numeric fields are skipped. Boolean fields
    ''' never take part.
    ''' </summary>
    Public Function BuildViewFilter() As String
        Dim sb As New StringBuilder
        If Not String.IsNullOrEmpty(m_ViewFilter) Then

            For Each objField As Models.ViewField In m_Items
                If Not objField.InternalID Then
                    Select Case objField.DataType
                        Case GetType(String)
                            If objField.FieldType = Models.ReportViewFilterModel.FieldTypeEnum.Phone Then
                                ' Phone fields are searched by the formatted number. If formatting
                                ' yields nothing, that field is left out.
                                Dim sFormatted As String = StringFormatVB.FormatPhone(m_Prop, m_ViewFilter, False)
                                If Not String.IsNullOrEmpty(sFormatted) Then
                                    If sb.Length > 0 Then sb.Append(" OR ")
                                    sb.Append("[")
                                    sb.Append(objField.Name)
                                    sb.Append("] LIKE '%")
                                    sb.Append(SQLStr(sFormatted))
                                    sb.Append("%'")
                                End If
                            Else
                                If sb.Length > 0 Then sb.Append(" OR ")
                                sb.Append("[")
                                sb.Append(objField.Name)
                                sb.Append("] LIKE '%")
                                sb.Append(SQLStr(m_ViewFilter))
                                sb.Append("%'")
                            End If
                        Case GetType(Double), GetType(Int32)
                            If IsNumeric(m_ViewFilter) Then
                                If sb.Length > 0 Then sb.Append(" OR ")
                                sb.Append("[")
                                sb.Append(objField.Name)
                                sb.Append("] = ")
                                sb.Append(m_ViewFilter)
                            End If
                        ' A parsed date matches the whole day, from midnight to 11:59 PM, written
                        ' in the current culture's short date format.
                        Case GetType(DateTime)
                            Dim dt As DateTime
                            If DateTime.TryParse(m_ViewFilter, dt) Then
                                If sb.Length > 0 Then sb.Append(" OR ")
                                sb.Append("([")
                                sb.Append(objField.Name)
                                sb.Append("] >= '")
                                sb.Append(dt.ToShortDateString())
                                sb.Append("' and [")
                                sb.Append(objField.Name)
                                sb.Append("] <= '")
                                sb.Append(dt.ToShortDateString() + " 11:59 PM')")
                            End If
                    End Select
                End If
            Next
        End If
        Return sb.ToString()
    End Function


    ''' <summary>
    ''' Drops the cached DataView, so the next View call runs the query again with the current
    ''' settings.
    ''' </summary>
    Public Sub Close()
        m_View = Nothing
    End Sub

    ''' <summary>
    ''' Selects every field from m_Source, visible ones first and then hidden ones, and adds WHERE
    ''' from Filter and ORDER BY from Order when they are non-empty. Because hidden fields are
    ''' queried too, the DataTable holds every field that BuildViewFilter may name.
    ''' </summary>
    Private Function SQL() As String
        Dim sb As StringBuilder = New StringBuilder
        Dim bInserted As Boolean = False

        sb.Append("SELECT ")

        bInserted = False
        For Each objField As Models.ViewField In m_Items
            If objField.Visible Then
                If bInserted Then sb.Append(", ")
                sb.Append("[")
                sb.Append(objField.Name)
                sb.Append("]")
                bInserted = True
            End If
        Next

        For Each objField As Models.ViewField In m_Items
            If Not objField.Visible Then
                If bInserted Then sb.Append(", ")
                sb.Append("[")
                sb.Append(objField.Name)
                sb.Append("]")
                bInserted = True
            End If
        Next

        sb.Append(" FROM ") : sb.Append(m_Source)

        Dim szFilter As String = Filter()

        If Not String.IsNullOrEmpty(szFilter) Then
            sb.Append(" WHERE ") : sb.Append(szFilter)
        End If

        Dim szOrder As String = Order()
        If Not String.IsNullOrEmpty(szOrder) Then
            sb.Append(" ORDER BY ") : sb.Append(szOrder)
        End If

        Return sb.ToString()

    End Function

    ''' <summary>
    ''' Builds the ORDER BY list in Items order from fields marked Ascending or Descending. For
    ''' example, Date Descending followed by Name Ascending gives [Date] DESC, [Name].
    ''' </summary>
    Private Function Order() As String
        Dim sb As New StringBuilder

        For Each objField In m_Items
            Select Case objField.SortMethod
                Case Models.ViewStructure.SortTypesEnum.Ascending
                    If sb.Length > 0 Then
                        sb.Append(", ")
                    End If
                    sb.Append("[") : sb.Append(objField.Name) : sb.Append("]")
                Case Models.ViewStructure.SortTypesEnum.Descending
                    If sb.Length > 0 Then
                        sb.Append(", ")
                    End If
                    sb.Append("[") : sb.Append(objField.Name) : sb.Append("] DESC")
            End Select
        Next

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' ANDs one expression per field that has a FilterFrom value, so a FilterTo on its own adds
    ''' nothing. Each expression comes from ReportFilterController.BuildExpression with LogonDate,
    ''' and an empty result is skipped.
    ''' </summary>
    Private Function Filter() As String
        Dim sb As New StringBuilder()
        For Each objField In m_Items
            With objField

                If Not String.IsNullOrEmpty(objField.FilterFrom) Then

                    Dim szExpression As String = SQLControllers.ReportFilterController.BuildExpression(objField, False, LogonDate)
                    If Not String.IsNullOrEmpty(szExpression) Then
                        If sb.Length > 0 Then
                            sb.Append(" AND ")
                        End If
                        sb.Append(szExpression)
                    End If
                End If

            End With

        Next

        Return sb.ToString()

    End Function

#End Region
End Class

''' <summary>
''' Converts one ListViewStructure to and from the XML text kept in the ViewData column, as used by
''' LoadView and Save. Properties marked XmlIgnore and private fields are not written.
''' </summary>
Public Class ViewStructureSerialize
    Public Function Serialize(ByVal View As ListViewStructure) As String
        Dim stream As MemoryStream = New MemoryStream()
        Dim xml As XmlSerializer = New XmlSerializer(GetType(ListViewStructure))
        Dim szSerialized As String

        xml.Serialize(stream, View)
        stream.Position = 0
        Dim contents As Byte() = New Byte(stream.Length - 1) {}
        stream.Read(contents, 0, stream.Length)
        szSerialized = Encoding.ASCII.GetString(contents)

        Return szSerialized

    End Function

    Public Function Deserialize(ByVal szView As String) As ListViewStructure
        Dim Data As Byte() = Encoding.UTF8.GetBytes(szView)
        Dim stream As MemoryStream = New MemoryStream(Data)
        Dim xml As New XmlSerializer(GetType(ListViewStructure))
        stream.Position = 0
        Dim objView As ListViewStructure = xml.Deserialize(stream)
        Return objView
    End Function
End Class
