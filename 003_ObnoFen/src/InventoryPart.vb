Option Explicit On
Imports System.Collections.Generic
Imports SolveTia
''' <summary>
''' Class for accessing Inven table entries.
''' </summary>
<Serializable(), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual), _
XmlObjectTransfer.Request("InventoryPartRequest"), XmlObjectTransfer.Response("InventoryPartResponse") _
, Xml.Serialization.XmlInclude(GetType(InventoryPart.ProcessModeEnum)), Xml.Serialization.XmlInclude(GetType(ObnoFen.InventoryAssembly)), Xml.Serialization.XmlInclude(GetType(ObnoFen.InventoryQuantities)), Xml.Serialization.XmlInclude(GetType(ObnoFen.InventoryAlternateParts)), Xml.Serialization.XmlInclude(GetType(ObnoFen.InventoryFlatRateBreakdowns))> Public Class InventoryPart
    Inherits InventoryPartBase

#Region "Private Member Variables"

''' <summary>
''' Not serialized, so it is Nothing after deserialization. SetProperties must be called
''' before any load, save or delete, because every query goes through its ConnectionObject.
''' </summary>
<NonSerialized()> Private m_objProperties As ESCProperties = Nothing
''' <summary>
''' The default is ProcessModeAll, so extensions are loaded and saved unless the caller
''' selects ProcessModePartOnly.
''' </summary>
Private m_ProcessMode As ProcessModeEnum = ProcessModeEnum.ProcessModeAll
#End Region

#Region "New()"
    ''' <summary>
    ''' Default new
    ''' </summary>
    Public Sub New()
        MyBase.New()
    ' The four extension objects are created here so that SetProperties can cast them and Load
    ' and Save can call them without null checks.
    m_Assembly = New InventoryAssembly()
    m_Quantities = New InventoryQuantities()
    m_AltParts = New InventoryAlternateParts()
    m_FlatRate = New InventoryFlatRateBreakdowns()
End Sub

#End Region

#Region "Public Readonly Properties"

ReadOnly Property IsEditMode() As Boolean
  Get
        ' This is true only after a successful Load, which sets m_OriginalPart. A newly
        ' constructed part is never in edit mode.
        If String.IsNullOrEmpty(m_OriginalPart) Then Return False Else Return True
    End Get
End Property
#End Region

#Region "Public Functions"
<XmlObjectTransfer.SetPropertiesMethod()> _
Public Sub SetProperties(ByRef Prop As ESCProperties)
m_objProperties = Prop
' The extensions share the same properties object and connection as the part.
CType(m_Assembly, InventoryAssembly).SetProperties(m_objProperties)
        CType(m_Quantities, InventoryQuantities).SetProperties(m_objProperties)
        CType(m_AltParts, InventoryAlternateParts).SetProperties(m_objProperties)
        CType(m_FlatRate, InventoryFlatRateBreakdowns).SetProperties(m_objProperties)
End Sub

    ''' <summary>
    ''' Controls what part of the class actually gets persisted
    ''' </summary>
    ''' <remarks>Assembly quantities, alternate parts, and flat rates will be loaded if ALL is specified.  All four parts of the class (including these 3) get persisted if ALL is specified. ALL also adds the primary vendor to the alternate parts list, if it isn't already on there</remarks>
    Public Property ProcessMode() As ProcessModeEnum
        Get
            Return m_ProcessMode
        End Get
        Set(ByVal value As ProcessModeEnum)
            m_ProcessMode = value
        End Set
    End Property

    ''' <summary>
''' Specifies what part of the class actually gets persisted
''' </summary>
''' <remarks>This only applies to .Save() and .Load().</remarks>
Public Enum ProcessModeEnum
ProcessModePartOnly
ProcessModeAll
End Enum


#End Region

#Region "Stored fields the base keeps protected"
    ' Read and set by the flat-rate importers (late-bound) and the inventory entry form.
    Public Property AverageCost() As Double
        Get
            Return m_AverageCost
        End Get
        Set(ByVal value As Double)
            m_AverageCost = value
        End Set
    End Property
    Public Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal value As String)
            m_Notes = value
        End Set
    End Property
    Public Property WarrantyMonths() As Double
        Get
            Return m_WarrantyMonths
        End Get
        Set(ByVal value As Double)
            m_WarrantyMonths = value
        End Set
    End Property
    Public Property PostToEquipment() As Boolean
        Get
            Return m_PostToEquipment
        End Get
        Set(ByVal value As Boolean)
            m_PostToEquipment = value
        End Set
    End Property
    Public Property HistoryCode() As String
        Get
            Return m_HistoryCode
        End Get
        Set(ByVal value As String)
            m_HistoryCode = value
        End Set
    End Property
    Public Property EquipmentType() As String
        Get
            Return m_EquipmentType
        End Get
        Set(ByVal value As String)
            m_EquipmentType = value
        End Set
    End Property
    Public ReadOnly Property Assembly() As InventoryAssembly
        Get
            Return m_Assembly
        End Get
    End Property
    Public ReadOnly Property Quantities() As InventoryQuantities
        Get
            Return m_Quantities
        End Get
    End Property
#End Region

#Region "Create, modify and delete functions"

''' <summary>
''' Load a part using a specified ID
''' </summary>
''' <param name="ID">ID to search on</param>
''' <returns>True if successful, otherwise false and m_ErrDesc is filled.</returns>
''' <remarks>The actual part is loaded, not a pointer to a part.</remarks>
Public Overrides Function LoadByID(ByVal ID As String) As Boolean

    Dim rs As New Recordset
    Dim retval As Boolean = True

    'Get the record we want
    rs.Open("SELECT * FROM Inven WHERE ItemID = '" & SQLStr(ID) & "'", m_objProperties.ConnectionObject)

    ' When there is no match, the method returns False with a message. Otherwise it returns
    ' the result of Load.
    If rs.EOF Then
        'we found nothing
        retval = False
        m_ErrDesc = "Could not find part with ID '" & ID & "'"
    Else
        'we found something - load the part
        retval = Load(rs)
    End If

    rs.Close()

    Return retval

End Function

''' <summary>
''' Load a part using a specified name
''' </summary>
''' <param name="Part">Part name to search on</param>
''' <returns>True if successful, otherwise false and m_ErrDesc is filled.</returns>
''' <remarks>The actual part is loaded, not a pointer to a part.</remarks>
Public Overrides Function LoadByPart(ByVal Part As String) As Boolean

    Dim rs As New Recordset
    Dim retval As Boolean = True

    'Get the record we want
    rs.Open("SELECT * FROM Inven WHERE Part = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject)

    If rs.EOF Then
        'we found nothing
        retval = False
        m_ErrDesc = "Could not find part '" & Part & "'"
    Else
        'we found something - load the part
        retval = Load(rs)
    End If

    rs.Close()

    Return retval

End Function

''' <summary>
''' Load a part using a specified serial
''' </summary>
''' <param name="Serial">Serial to search on</param>
''' <returns>True if successful, otherwise false and m_ErrDesc is filled.</returns>
''' <remarks>The actual part is loaded, not a pointer to a part.</remarks>
Public Function LoadBySerial(ByVal Serial As String) As Boolean

    Dim rs As New Recordset
    Dim retval As Boolean = True

    'Get the record we want
    rs.Open("SELECT Inven.* FROM Inven INNER JOIN InvRec ON InvRec.Part = Inven.Part WHERE InvRec.Serial = '" & SQLStr(Serial) & "'", m_objProperties.ConnectionObject)

    If rs.EOF Then
        'we found nothing
        retval = False
        m_ErrDesc = "Could not find serial '" & Serial & "'"
    Else
        'we found something - load the part
        retval = Load(rs)
    End If

    rs.Close()

    Return retval

End Function

''' <summary>
''' Save a loaded or new part back to the database
''' </summary>
''' <returns>True if successful, otherwise false and m_ErrDesc is filled.</returns>
Public Overrides Function Save() As Boolean

    Dim rs As New Recordset
    Dim loc As Integer = 1

    Dim cd As String
    Dim cc As String

    'Bug 11629:  If item type is set to Billing you can't leave the sales type blank.
    If m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing And m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.None Then
        m_ErrDesc = "Billing codes must have a sales type"
        Return False
    End If

    If Not String.IsNullOrEmpty(m_OriginalPart) Then
        ' The SUB item may be saved, but its name may not change.
        If m_OriginalPart = "SUB" And m_OriginalPart <> m_Part Then
            m_ErrDesc = "You can't change the name of the 'SUB' item."
            Return False
        End If
    End If

    ' This covers a new part or a rename. The new name must not already exist, otherwise the
    ' rename or insert would collide with another row.
    If String.IsNullOrEmpty(m_OriginalPart) Or m_OriginalPart <> m_Part Then


        'name/id change, make sure we don't have a part with that name/id 

        'checking for part name
        rs.Open("SELECT * FROM Inven WHERE Part = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject)

        If Not rs.EOF Then
            'oops, this part already exists
            rs.Close()
            m_ErrDesc = "The new part number specified already exists"
            Return False
        Else
            rs.Close()
        End If

        'If we get this far then we are good to go.
    End If


    ' The rename runs before the save below so that the lookup by the new part name finds the
    ' renamed row and edits it. If it ran afterwards, that lookup would find nothing and
    ' insert a second Inven row under the new name.
    If Not String.IsNullOrEmpty(m_OriginalPart) And m_OriginalPart <> m_Part Then
        Try
            'Name has been updated, propagate
            m_objProperties.ConnectionObject.Execute("EXECUTE Inven_ChangePart '" & SQLStr(m_OriginalPart) & "', '" & SQLStr(m_Part) & "'")
        Catch ex As Exception
            m_ErrDesc = ex.Message
            Return False
        End Try
    End If

    'now go ahead and do the actual save; assume that we have passed validation
    'see if we have a record to save first
    Try
        ' A static cursor with optimistic locking is used so the row can be added or edited
        ' and then written with Update.
        rs.Open("SELECT * FROM Inven WHERE Part = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.EOF Then
            'new record
            rs.AddNew()
            ' A new ItemID is generated only for new rows. Existing rows keep the ItemID
            ' already loaded and write it back below.
            m_ItemID = System.Guid.NewGuid.ToString()

        Else
            'existing record
            rs.Edit()
        End If

        ' The part number is stored trimmed and in upper case.
        rs.SetFieldValue("Part", m_Part.Trim.ToUpper)
        rs.Fields("Desc").Value = m_Desc
        ' ShortDesc holds the first 50 characters of the description. Mid returns the whole
        ' string when it is shorter.
        rs.Fields("ShortDesc").Value = Mid(m_Desc, 1, 50)

' Search words are built from the record after Part and Desc have been set on it.
Dim x = New Inven()
x.StoreInvenSearchWords(rs)
x.Dispose()

' These single-letter codes must match the mapping in Load.
Select Case m_ItemType
Case ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory
	rs.Fields("Type").Value = "I"
Case ObnoFen.InventoryPartEnum.ItemTypeEnum.History
	rs.Fields("Type").Value = "P"
Case ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing
	rs.Fields("Type").Value = "B"
End Select

rs.Fields("Cat").Value = m_Category
rs.Fields("SubCat").Value = m_SubCategory
rs.Fields("AverageC").Value = m_AverageCost
rs.Fields("BPrice").Value = m_BasePrice
rs.Fields("LastPrice").Value = m_LastPrice
rs.Fields("CUnits").Value = m_CostUnits
rs.Fields("BuySellR").Value = m_BuySellRatio
rs.Fields("MarkupCode").Value = m_MarkupCode
rs.Fields("PriceA").Value = m_PriceA
rs.Fields("PriceB").Value = m_PriceB
rs.Fields("PriceC").Value = m_PriceC
rs.Fields("RUnits").Value = m_ResaleUnits

        cd = m_CostDebit
        cc = m_CostCredit

        'Some peculiar logic exists in Inventory code to blank these.  Replicating here.
        If cd = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostDB) And m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory Then
            cd = ""
        End If

        If cc = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostCR) And m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory Then
            cc = ""
        End If

        rs.Fields("CostDB").Value = cd
        rs.Fields("CostCR").Value = cc


        rs.Fields("SalesCR").Value = m_SalesCredit


        ' An empty price book is stored as "All".
        If String.IsNullOrEmpty(m_PriceBook) Then
            rs.Fields("PriceBook").Value = "All"
        Else
            rs.Fields("PriceBook").Value = m_PriceBook
        End If

        Select Case m_PartType
            Case ObnoFen.InventoryPartEnum.PartTypeEnum.Stock
                rs.Fields("PartType").Value = "Stock"
            Case ObnoFen.InventoryPartEnum.PartTypeEnum.Serial
                rs.Fields("PartType").Value = "Serial"
            Case ObnoFen.InventoryPartEnum.PartTypeEnum.Assembly
                rs.Fields("PartType").Value = "Assembly"
            Case ObnoFen.InventoryPartEnum.PartTypeEnum.None
                rs.Fields("PartType").Value = ""
        End Select

        rs.Fields("PostHist").Value = m_PostToHistory
        rs.Fields("Vendor").Value = m_Vendor.ToUpper

        Select Case m_SalesType
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Contract
                rs.Fields("SalesType").Value = "C"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Discount
                rs.Fields("SalesType").Value = "D"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Equipment
                rs.Fields("SalesType").Value = "E"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Helper
                rs.Fields("SalesType").Value = "H"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Labor
                rs.Fields("SalesType").Value = "L"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Material
                rs.Fields("SalesType").Value = "M"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Other
                rs.Fields("SalesType").Value = "O"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Agreement
                rs.Fields("SalesType").Value = "A"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.None
                rs.Fields("SalesType").Value = ""
        End Select

        rs.Fields("Notes").Value = FixUnicode(m_Notes)
        rs.Fields("BillRate").Value = m_BillingRate
        ' The column stores the inverse of Taxable: 0 means taxable and -1 means not taxable.
        ' Load treats only 0 as taxable.
        rs.Fields("NonTaxable").Value = IIf(m_Taxable, 0, -1)
        rs.SetFieldValue("EPAType", m_UsageType)
        rs.Fields("FR").Value = m_FlatRateSystemID
        rs.Fields("EquipPost").Value = m_PostToEquipment
        rs.Fields("WAMonths").Value = m_WarrantyMonths
        rs.Fields("HistCode").Value = m_HistoryCode
        ' Mfg is cut to the column's defined size, so a longer name is truncated rather than
        ' rejected.
        rs.Fields("Mfg").Value = Mid(m_Mfg.ToUpper(), 1, rs.Fields("Mfg").DefinedSize)
        rs.Fields("Model").Value = m_Model.ToUpper
        rs.Fields("BCost").Value = m_BaseCost
        rs.Fields("Overhead").Value = m_OverheadPercent
        rs.Fields("FRPLabor").Value = m_FlatRateLaborHours
        rs.Fields("Inactive").Value = m_Inactive
        rs.Fields("EqType").Value = m_EquipmentType
        rs.Fields("IsMarkup").Value = m_IsMarkupCode
        rs.Fields("ItemID").Value = m_ItemID
        rs.Fields("SpiffMethod").Value = m_SpiffMethod
        rs.Fields("SpiffValue").Value = m_SpiffValue
        ' Not on a Boolean gives -1 or 0. Calculating commission stores 0; not calculating it
        ' stores -1.
        rs.Fields("NoCommission").Value = CInt(Not m_CalculatesCommission)

        rs.Update()
        rs.Close()

        'Ok, we've saved the base inventory part, now we can save the extensions.

If (m_ProcessMode = ProcessModeEnum.ProcessModeAll) Then

' loc is appended to the error text to show which step failed: 1 is the base row,
' 2 the assembly, 3 quantities, 4 alternate parts and 5 flat rates. For example
' "... 3" means quantities failed. By then the Inven row is already updated, so
' False here comes back with the base record changed.
loc = 2 'make sure we set the Assembly's Part to the Part
' Assembly.Save takes no part argument, so the assembly must carry the current
' part name, including after a rename.
m_Assembly.Part = m_Part
m_Assembly.Save()
loc = 3
m_Quantities.Save(m_Part)
loc = 4
m_AltParts.Save(m_Part)
loc = 5
m_FlatRate.Save(m_Part)
loc = 6

End If

Return True

Catch ex As Exception
m_ErrDesc = ex.Message & " " & loc.ToString()
' If the recordset is still open, any pending AddNew or Edit is cancelled before it is
' closed.
If rs.State Then
If rs.EditMode Then rs.CancelUpdate()
rs.Close()
End If
Return False
End Try

End Function

''' <summary>
''' Delete an existing part
''' </summary>
''' <param name="Part">Part to delete</param>
''' <returns>True if successful, otherwise false and m_ErrDesc is filled.</returns>
Public Overrides Function DeleteByPart(ByVal Part As String) As Boolean
    Dim rs As New Recordset
    Dim rsInvenAct As Recordset
    Dim rsAgrParts As Recordset

    'Delete an existing part
    'NOTE: cannot delete a part that is used in an assembly  
    '      or a part that has activity somewhere or that is used in a service agreement.
    With rs
' Deletion is refused if the part is a sub-part of any assembly, has any activity, or
' appears in any service agreement. Related rows are removed only after all three
' checks pass.
.Open("SELECT Part, SubPart FROM InvAssem WHERE SubPart = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject)
If Not .EOF Then
' Only the first assembly found is named in the message.
m_ErrDesc = "You can't delete this part.  It is being used as an assembly part under " & .Fields("Part").Value
.Close()
Return False
End If
.Close()
End With
    'Does the part have any activity?
    rsInvenAct = New Recordset
    With rsInvenAct
        ' TOP 1 is enough because only the existence of activity matters.
        .Open("SELECT TOP 1 Part FROM InvenAct WHERE Part = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject)
        If Not .EOF Then
            m_ErrDesc = "You can't delete this part.  It has activity."
            .Close()
            Return False
        End If
        .Close()
    End With
    'is the part used in a service agreement?
    rsAgrParts = New Recordset
    With rsAgrParts
        .Open("SELECT Part, CustNo FROM AgrParts WHERE Part = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject)
        If Not .EOF Then
            m_ErrDesc = "You can't delete this part.  It is being used in a service agreement for customer " & rsAgrParts.Fields("CustNo").Value & "."
            .Close()
            Return False
        End If
        .Close()
    End With
    '11086 - wipe out stuff
    m_objProperties.ConnectionObject.Execute("EXECUTE Inven_DeleteRelatedRecords '" & SQLStr(Part) & "'")

    m_objProperties.ConnectionObject.Execute("DELETE FROM VenParts WHERE Part = '" & SQLStr(Part) & "'")

    'OK to delete
    m_objProperties.ConnectionObject.Execute("DELETE FROM Inven WHERE Part = '" & SQLStr(Part) & "'")
Return True
End Function

''' <summary>
''' Validates the this object.
''' </summary>
''' <returns>Returns true if valid, False if not valid.</returns>
Public Overrides Function Validate() As Boolean
If Not MyBase.Validate() Then Return False Else Return True
End Function

#End Region

#Region "Transactable Functionality"

''' <summary>
''' Transactable save function
''' </summary>
''' <param name="RequireValidation">Whether or not validate must be called before updating.</param>
<XmlObjectTransfer.UpdateMethod(), XmlObjectTransfer.SequenceType(XmlObjectTransfer.SequenceTypes.DeserializeInvokeSerialize)> _
Public Function SaveSafe(ByVal OldPart As String, ByVal RequireValidation As Boolean) As Boolean

' The uniqueness check here uses the OldPart supplied by the caller. Save repeats the
' check afterwards against m_OriginalPart.
If String.IsNullOrEmpty(OldPart) OrElse OldPart <> Part Then
'New part or part name change - make sure there's no known part with the specified part name
Dim IsDBUnique As Boolean = False
Dim rs As New Recordset
Try
	'unique part is a new one
	rs.Open("SELECT * FROM Inven WHERE Part='" & SQLStr(Part) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
	IsDBUnique = rs.EOF
	rs.Close()
	If Not IsDBUnique Then
		m_ErrDesc = "Part with such name already exists"
		Return False
	End If
Catch ex As Exception
	If rs.State Then
		If Not rs.EOF Then
			If rs.EditMode Then rs.CancelUpdate()
		End If
		rs.Close()
	End If
	m_ErrDesc = ex.Message
	IsDBUnique = False
End Try
End If


' Validation runs only when requested. Save is called either way once the name check
' passes.
If RequireValidation AndAlso Not Validate() Then Return False


Return Save() 'Ok, valid or not requiring validation for pure save

End Function

#End Region

#Region "Private Functions"

''' <summary>
''' Populate class variables from the database
''' </summary>
''' <param name="rs">Positioned recordset to load from</param>
Private Function Load(ByRef rs As Recordset) As Boolean

Try
m_Part = rs.Fields("Part").Value
' Save compares this against m_Part to detect a rename, and IsEditMode depends on
' it being set.
m_OriginalPart = m_Part
m_Desc = rs.Fields("Desc").Value

' A code other than I, P or B leaves m_ItemType as it was.
Select Case rs.Fields("Type").Value
	Case "I"
		m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory
	Case "P"
		m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.History
	Case "B"
		m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing
End Select

m_Category = rs.Fields("Cat").Value
m_SubCategory = rs.Fields("SubCat").Value
m_AverageCost = rs.Fields("AverageC").Value
m_BasePrice = rs.Fields("BPrice").Value
m_LastPrice = rs.Fields("LastPrice").Value
m_CostUnits = rs.Fields("CUnits").Value
m_BuySellRatio = rs.Fields("BuySellR").Value
m_MarkupCode = rs.Fields("MarkupCode").Value
m_PriceA = rs.Fields("PriceA").Value
m_PriceB = rs.Fields("PriceB").Value
            m_PriceC = rs.Fields("PriceC").Value
            m_ResaleUnits = rs.Fields("RUnits").Value
            m_CostDebit = rs.Fields("CostDB").Value
            m_CostCredit = rs.Fields("CostCR").Value

            'Some peculiar logic exists in Inventory code to blank these.  Replicating here.

            If m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory Then
                ' This is the reverse of Save: a blank account on an Inventory item is read as
                ' the company default, and Save blanks it again when it still matches.
                If m_CostDebit = "" And m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory Then m_CostDebit = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostDB)
                If m_CostCredit = "" And m_ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory Then m_CostCredit = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostCR)
            End If


                m_SalesCredit = rs.Fields("SalesCR").Value
                m_PriceBook = rs.Fields("PriceBook").Value
            
            ' Unrecognised or blank values map to None, which Save writes back as an empty
            ' string.
            Select Case rs.Fields("PartType").Value
                Case "Stock"
                    m_PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Stock
                Case "Serial"
                    m_PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Serial
                Case "Assembly"
                    m_PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Assembly
                Case Else
                    m_PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.None
            End Select

                m_PostToHistory = rs.Fields("PostHist").Value
                m_Vendor = rs.Fields("Vendor").Value
            
            Select Case rs.Fields("SalesType").Value
                Case "M"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Material
                Case "L"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Labor
                Case "H"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Helper
                Case "O"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Other
                Case "C"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Contract
                Case "D"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Discount
                Case "E"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Equipment
                Case "A"
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.Agreement
                Case Else
                    m_SalesType = ObnoFen.InventoryPartEnum.SalesTypeEnum.None
            End Select

            m_Notes = rs.Fields("Notes").Value
m_BillingRate = rs.Fields("BillRate").Value
            ' Any nonzero value, not only -1, counts as non-taxable.
            m_Taxable = IIf(rs.Fields("NonTaxable").Value = 0, True, False)
            m_UsageType = rs.Fields("EPAType").Value
            m_FlatRateSystemID = rs.Fields("FR").Value
            m_PostToEquipment = rs.Fields("EquipPost").Value
            m_WarrantyMonths = rs.Fields("WAMonths").Value
            m_HistoryCode = rs.Fields("HistCode").Value
            m_Mfg = rs.Fields("Mfg").Value
            m_Model = rs.Fields("Model").Value
            m_BaseCost = rs.Fields("BCost").Value
            m_OverheadPercent = rs.Fields("Overhead").Value
            m_FlatRateLaborHours = rs.Fields("FRPLabor").Value
            m_Inactive = rs.Fields("Inactive").Value
            m_EquipmentType = rs.Fields("EqType").Value
            m_IsMarkupCode = rs.Fields("IsMarkup").Value
            m_ItemID = rs.Fields("ItemID").Value
            m_SpiffMethod = CType(rs.Fields("SpiffMethod").Value, ObnoFen.InventoryPartEnum.SpiffMethodEnum)
            m_SpiffValue = rs.Fields("SpiffValue").Value
            ' Any nonzero NoCommission value means the item does not calculate commission.
            m_CalculatesCommission = Not CBool(rs.Fields("NoCommission").Value)

            ' Extensions are loaded only in ProcessModeAll, so ProcessMode must be set before
            ' calling a Load method.
            If (m_ProcessMode = ProcessModeEnum.ProcessModeAll) Then
                'Get quantities too
                m_Assembly.Load(m_Part)
                m_Quantities.Load(m_Part)
                m_AltParts.Load(m_Part)
                m_FlatRate.Load(m_Part)


                'Go ahead and add our primary vendor to the list if it isn't already on there

                If Not String.IsNullOrEmpty(m_Vendor) Then

                    Dim o As List(Of InventoryAlternatePart) = m_AltParts.GetList

                    Dim found As Boolean = False

                    For Each x As InventoryAlternatePart In o
                        If x.Vendor = m_Vendor Then
                            found = True
                            Exit For
                        End If
                    Next

                    If Not found Then
                        Dim x As New InventoryAlternatePart()
                        x.Vendor = m_Vendor
                        o.Add(x)
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            m_ErrDesc = ex.Message
            Return False
        End Try

End Function

#End Region

End Class
