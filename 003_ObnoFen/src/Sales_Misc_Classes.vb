''' <summary>
''' Three serializable data holders carry sales data: SalesLedRecord is one sales ledger line,
''' InvoiceTotals holds an invoice's summed amounts and payments, and CustomerLocationProperties
''' holds per-location billing settings. Every property is a plain get/set over a private field,
''' with no validation and no derived values, so callers must compute totals, balances and line
''' amounts and keep them consistent. The DefaultValue attributes tell XmlSerializer to skip writing
''' a property whose value equals that default, and the string, boolean and ItemType/PartType
''' defaults match their field initializers, so an omitted element reads back as the same value.
''' Only SalesLedRecord implements IComparable, ordering records by OrgKey. AutoDual exposes each
''' class's public members to COM as a dual interface, so adding or reordering public members
''' changes that interface for COM callers.
''' </summary>
<Serializable(), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SalesLedRecord
    Implements IComparable
    ''' <summary>
    ''' The string fields start as "" rather than Nothing, so a fresh record returns empty strings
    ''' from its getters. A caller can still store Nothing through a setter.
    ''' </summary>
    Dim m_EntryID As String = ""
    Dim m_Warehouse As String = ""
    Dim m_Product As String = ""
    Dim m_Description As String = ""
    Dim m_Quantity As Double = 0
    Dim m_Price As Double = 0
    ''' <summary>
    ''' Amount is stored separately from Quantity and Price, and nothing here recalculates it when
    ''' either of them changes.
    ''' </summary>
    Dim m_Amount As Double = 0
    Dim m_Taxed As Boolean = False
    Dim m_PrintLine As Boolean = False
    Dim m_Costed As Boolean = False
    Dim m_ProductType As String = ""
    Dim m_JobClass As String = ""
    Dim m_Serial As String = ""
    Dim m_SalesDebit As String = ""
    Dim m_SalesCredit As String = ""
    Dim m_Cost As Double = 0
    Dim m_CostDebit As String = ""
    Dim m_CostCredit As String = ""
    ''' <summary>
    ''' There are six independent tax slots. The class never sums them or ties them to Taxed.
    ''' </summary>
    Dim m_Tax1 As Double = 0
    Dim m_Tax2 As Double = 0
    Dim m_Tax3 As Double = 0
    Dim m_Tax4 As Double = 0
    Dim m_Tax5 As Double = 0
    Dim m_Tax6 As Double = 0
    Dim m_Repair As String = ""
    Dim m_Labor As Double = 0
    Dim m_Material As Double = 0
    Dim m_Other As Double = 0
    Dim m_Usage As Double = 0
    Dim m_DiscountPercentage As Double = 0
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue, not a null value. Code that tests for an
    ''' unset expiry must compare against that value.
    ''' </summary>
    Dim m_EquipExpire As Date = Nothing
    Dim m_UpdateToInventory As Boolean = False
    Dim m_OrgKey As String = ""
    Dim m_OrgEquipCounter As String = ""
    Dim m_QuoteRef As String = ""
    ''' <summary>
    ''' Both enum fields start at None, which matches their DefaultValue attributes, so an untouched
    ''' record writes neither element to XML.
    ''' </summary>
    Dim m_ItemType As InventoryPartEnum.ItemTypeEnum = InventoryPartEnum.ItemTypeEnum.None
    Dim m_PartType As InventoryPartEnum.PartTypeEnum = InventoryPartEnum.PartTypeEnum.None
    Dim m_IsFlatRate As Boolean = False
    ''' <summary>
    ''' The flat-rate breakdowns and serial list are not created here. Both stay Nothing until a
    ''' caller assigns them, so readers must check for Nothing before using them.
    ''' </summary>
    Dim m_FlatRateBreakdowns As InventoryFlatRateBreakdownsBase = Nothing
    Dim m_objSerialList As InvenSerialListBase = Nothing
    Dim m_AssemblyID As String = ""
    Dim m_AssemblyQuan As Double = 0
    Dim m_MarkupValue As Double = 0
    Dim m_Spiff As Double = 0
    Dim m_SpiffMethod As InventoryPartEnum.SpiffMethodEnum = InventoryPartEnum.SpiffMethodEnum.None
    Dim m_SpiffValue As Double = 0
    Dim m_Accepted As Boolean = True  'true by default (only set to false is inventory is turned on globally and VC product is set to Know serial status)

    ''' <summary>
    ''' XmlArray writes a wrapper element for the collection, and XmlArrayItem declares
    ''' InventoryFlatRateBreakdown as its item type. XmlSerializer will then read and write each
    ''' entry as that type.
    ''' </summary>
    <System.Xml.Serialization.XmlArray(), System.Xml.Serialization.XmlArrayItem(GetType(InventoryFlatRateBreakdown))> _
    Public Property FlatRateBreakdowns As InventoryFlatRateBreakdownsBase
        Get
            Return m_FlatRateBreakdowns
        End Get
        Set(value As InventoryFlatRateBreakdownsBase)
            m_FlatRateBreakdowns = value
        End Set
    End Property

    ''' <summary>
    ''' Because the default equals the "" initializer, an empty EntryID is omitted from the XML and
    ''' reads back as "". Other string properties with this attribute behave the same way.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> _
    Public Property EntryID() As String
        Get
            Return m_EntryID
        End Get
        Set(ByVal Value As String)
            m_EntryID = Value
        End Set
    End Property

    ''' <summary>
    ''' Spiff and SpiffValue carry no DefaultValue attribute, so XmlSerializer always writes them,
    ''' even when they are 0. Nothing here relates them to SpiffMethod.
    ''' </summary>
    Public Property Spiff As Double
        Get
            Return m_Spiff
        End Get
        Set(value As Double)
            m_Spiff = value
        End Set
    End Property
    Public Property SpiffValue As Double
        Get
            Return m_SpiffValue
        End Get
        Set(value As Double)
            m_SpiffValue = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(0)> _
    Public Property SpiffMethod As InventoryPartEnum.SpiffMethodEnum
        Get
            Return m_SpiffMethod
        End Get
        Set(value As InventoryPartEnum.SpiffMethodEnum)
            m_SpiffMethod = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property Warehouse() As String
        Get
            Return m_Warehouse
        End Get
        Set(ByVal Value As String)
            m_Warehouse = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike most string properties here, Product has no DefaultValue attribute, so it is written
    ''' to XML even when empty.
    ''' </summary>
    Public Property Product() As String
        Get
            Return m_Product
        End Get
        Set(ByVal Value As String)
            m_Product = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Quantity() As Double
        Get
            Return m_Quantity
        End Get
        Set(ByVal Value As Double)
            m_Quantity = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Price() As Double
        Get
            Return m_Price
        End Get
        Set(ByVal Value As Double)
            m_Price = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores Amount as given. It is not checked against Quantity times Price, so a
    ''' record with Quantity 2 and Price 5 can still hold any Amount.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Property Amount() As Double
        Get
            Return m_Amount
        End Get
        Set(ByVal Value As Double)
            m_Amount = Value
        End Set
    End Property

    ''' <summary>
    ''' Taxed is only a flag. The Tax1 to Tax6 values are kept separately and are not cleared or
    ''' filled when this changes.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    Public Property Taxed() As Boolean
        Get
            Return m_Taxed
        End Get
        Set(ByVal Value As Boolean)
            m_Taxed = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Public Property PrintLine() As Boolean
        Get
            Return m_PrintLine
        End Get
        Set(ByVal Value As Boolean)
            m_PrintLine = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Public Property Costed() As Boolean
        Get
            Return m_Costed
        End Get
        Set(ByVal Value As Boolean)
            m_Costed = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property ProductType() As String
        Get
            Return m_ProductType
        End Get
        Set(ByVal Value As String)
            m_ProductType = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property JobClass() As String
        Get
            Return m_JobClass
        End Get
        Set(ByVal Value As String)
            m_JobClass = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property Serial() As String
        Get
            Return m_Serial
        End Get
        Set(ByVal Value As String)
            m_Serial = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property SalesDebit() As String
        Get
            Return m_SalesDebit
        End Get
        Set(ByVal Value As String)
            m_SalesDebit = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property SalesCredit() As String
        Get
            Return m_SalesCredit
        End Get
        Set(ByVal Value As String)
            m_SalesCredit = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Cost() As Double
        Get
            Return m_Cost
        End Get
        Set(ByVal Value As Double)
            m_Cost = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property CostDebit() As String
        Get
            Return m_CostDebit
        End Get
        Set(ByVal Value As String)
            m_CostDebit = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property CostCredit() As String
        Get
            Return m_CostCredit
        End Get
        Set(ByVal Value As String)
            m_CostCredit = Value
        End Set
    End Property

    ''' <summary>
    ''' Each TaxN property reads and writes only its own slot, so any total of the six must be
    ''' computed by the caller.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Property Tax1() As Double
        Get
            Return m_Tax1
        End Get
        Set(ByVal Value As Double)
            m_Tax1 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Tax2() As Double
        Get
            Return m_Tax2
        End Get
        Set(ByVal Value As Double)
            m_Tax2 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Tax3() As Double
        Get
            Return m_Tax3
        End Get
        Set(ByVal Value As Double)
            m_Tax3 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Tax4() As Double
        Get
            Return m_Tax4
        End Get
        Set(ByVal Value As Double)
            m_Tax4 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Tax5() As Double
        Get
            Return m_Tax5
        End Get
        Set(ByVal Value As Double)
            m_Tax5 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Tax6() As Double
        Get
            Return m_Tax6
        End Get
        Set(ByVal Value As Double)
            m_Tax6 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property Repair() As String
        Get
            Return m_Repair
        End Get
        Set(ByVal Value As String)
            m_Repair = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Labor() As Double
        Get
            Return m_Labor
        End Get
        Set(ByVal Value As Double)
            m_Labor = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Material() As Double
        Get
            Return m_Material
        End Get
        Set(ByVal Value As Double)
            m_Material = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Other() As Double
        Get
            Return m_Other
        End Get
        Set(ByVal Value As Double)
            m_Other = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property Usage() As Double
        Get
            Return m_Usage
        End Get
        Set(ByVal Value As Double)
            m_Usage = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as given. No range is enforced, and it is not applied to Price or Amount
    ''' here.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Property DiscountPercentage() As Double
        Get
            Return m_DiscountPercentage
        End Get
        Set(ByVal Value As Double)
            m_DiscountPercentage = Value
        End Set
    End Property

    ''' <summary>
    ''' No DefaultValue is set, so the expiry is always serialized. When it was never assigned, it
    ''' holds Date.MinValue.
    ''' </summary>
    Public Property EquipExpire() As Date
        Get
            Return m_EquipExpire
        End Get
        Set(ByVal Value As Date)
            m_EquipExpire = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Public Property UpdateToInventory() As Boolean
        Get
            Return m_UpdateToInventory
        End Get
        Set(ByVal Value As Boolean)
            m_UpdateToInventory = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property OrgKey() As String
        Get
            Return m_OrgKey
        End Get
        Set(ByVal Value As String)
            m_OrgKey = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property OrgEquipCounter() As String
        Get
            Return m_OrgEquipCounter
        End Get
        Set(ByVal Value As String)
            m_OrgEquipCounter = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is kept only as a reference string. This class never looks it up or checks it.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> _
    Public Property QuoteRef() As String 'Holds the original key in the Quote table for the record being (Quote=True)d into a Sales record
        Get
            Return m_QuoteRef
        End Get
        Set(ByVal Value As String)
            m_QuoteRef = Value
        End Set
    End Property

    ''' <summary>
    ''' The attribute holds the enum member itself, so a record left at None has this element
    ''' omitted in XML and reads back as None.
    ''' </summary>
    <System.ComponentModel.DefaultValue(InventoryPartEnum.ItemTypeEnum.None)> _
    Public Property ItemType() As InventoryPartEnum.ItemTypeEnum
        Get
            Return m_ItemType
        End Get
        Set(ByVal Value As InventoryPartEnum.ItemTypeEnum)
            m_ItemType = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(InventoryPartEnum.PartTypeEnum.None)> _
    Public Property PartType() As InventoryPartEnum.PartTypeEnum
        Get
            Return m_PartType
        End Get
        Set(ByVal Value As InventoryPartEnum.PartTypeEnum)
            m_PartType = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Public Property IsFlatRate() As Boolean
        Get
            Return m_IsFlatRate
        End Get
        Set(ByVal Value As Boolean)
            m_IsFlatRate = Value
        End Set
    End Property

    ''' <summary>
    ''' MarkupValue is stored independently and does not change Price or Cost.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Property MarkupValue() As Double
        Get
            Return m_MarkupValue
        End Get
        Set(ByVal Value As Double)
            m_MarkupValue = Value
        End Set
    End Property


    ''' <summary>
    ''' Defaults to true: only gets set to false if inventory is turned on, and this item is (know serial status)ed.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Property Accepted() As Boolean
        Get
            Return m_Accepted
        End Get
        Set(ByVal Value As Boolean)
            m_Accepted = Value
        End Set
    End Property


    ''' <summary>
    ''' The property is typed as the base class, but the attribute declares InvenSerialList as the
    ''' concrete element type for XmlSerializer. A list left as Nothing is not written to the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(GetType(InvenSerialList))> _
    Public Property SerialList() As InvenSerialListBase
        Get

            Return m_objSerialList

        End Get
        Set(ByVal value As InvenSerialListBase)

            m_objSerialList = value

        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property AssemblyID() As String
        Get
            Return m_AssemblyID
        End Get
        Set(ByVal value As String)
            m_AssemblyID = value
        End Set
    End Property

    ''' <summary>
    ''' The XML element takes the property name AssemblyQuantity, not the shorter field name.
    ''' Renaming the property would change the serialized element.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Property AssemblyQuantity() As Double
        Get
            Return m_AssemblyQuan
        End Get
        Set(ByVal value As Double)
            m_AssemblyQuan = value
        End Set
    End Property

    ''' <summary>
    ''' This compares the other record's OrgKey with this one's, reversing the usual operand order,
    ''' so Sort puts records in descending OrgKey order. For example, if this record has "A" and the
    ''' other has "B", String.Compare("B","A") is positive, so this record sorts after the other and
    ''' "B" comes first.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' The comparison is case-sensitive and culture-sensitive. Passing Nothing fails when
        ' OrgKey is read, and passing a non-SalesLedRecord fails the CType cast.
        Return [String].Compare(CType(obj, SalesLedRecord).OrgKey, Me.OrgKey)
    End Function

End Class
''' <summary>
''' InvoiceTotals has no DefaultValue attributes, so all fourteen values are written to XML even
''' when they are 0.
''' </summary>
<Serializable(), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class InvoiceTotals
    Dim m_dblSubTotal As Double = 0
    Dim m_dblTax As Double = 0
    Dim m_dblTotal As Double = 0
    ''' <summary>
    ''' Paid and Balance are separate stored fields. Nothing recomputes Paid from the check, card
    ''' and other parts, or Balance from Total minus Paid.
    ''' </summary>
    Dim m_dblPaid As Double = 0
    Dim m_dblBalance As Double = 0
    ''' <summary>
    ''' Amount fields hold charged values and the Cost fields below hold costs, each set on its own.
    ''' </summary>
    Dim m_dblMatAmount As Double = 0
    Dim m_dblLabAmount As Double = 0
    Dim m_dblOtherAmount As Double = 0
    Dim m_dblPaidCheck As Double = 0
    Dim m_dblPaidCreditCard As Double = 0
    Dim m_dblPaidOther As Double = 0
    Dim m_dblMatCost As Double = 0
    Dim m_dblLabCost As Double = 0
    Dim m_dblOtherCost As Double = 0

    Public Property PaidCheck() As Double
        Get
            Return m_dblPaidCheck
        End Get
        Set(ByVal Value As Double)
            m_dblPaidCheck = Value
        End Set
    End Property

    Public Property PaidCreditCard() As Double
        Get
            Return m_dblPaidCreditCard
        End Get
        Set(ByVal Value As Double)
            m_dblPaidCreditCard = Value
        End Set
    End Property

    Public Property PaidOther() As Double
        Get
            Return m_dblPaidOther
        End Get
        Set(ByVal Value As Double)
            m_dblPaidOther = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores Balance as given. With Total 100 and Paid 40, Balance stays whatever the
    ''' caller last set until the caller writes 60.
    ''' </summary>
    Public Property Balance() As Double
        Get
            Return m_dblBalance
        End Get
        Set(ByVal Value As Double)
            m_dblBalance = Value
        End Set
    End Property

    Public Property MatAmount() As Double
        Get
            Return m_dblMatAmount
        End Get
        Set(ByVal Value As Double)
            m_dblMatAmount = Value
        End Set
    End Property

    Public Property LabAmount() As Double
        Get
            Return m_dblLabAmount
        End Get
        Set(ByVal Value As Double)
            m_dblLabAmount = Value
        End Set
    End Property

    Public Property OtherAmount() As Double
        Get
            Return m_dblOtherAmount
        End Get
        Set(ByVal Value As Double)
            m_dblOtherAmount = Value
        End Set
    End Property

    ''' <summary>
    ''' Total is not derived from SubTotal plus Tax. The caller must set both and keep them
    ''' consistent.
    ''' </summary>
    Public Property Total() As Double
        Get
            Return m_dblTotal
        End Get
        Set(ByVal Value As Double)
            m_dblTotal = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting PaidCheck, PaidCreditCard or PaidOther does not update Paid, so the split and the
    ''' total can disagree unless the caller sets both.
    ''' </summary>
    Public Property Paid() As Double
        Get
            Return m_dblPaid
        End Get
        Set(ByVal Value As Double)
            m_dblPaid = Value
        End Set
    End Property

    Public Property SubTotal() As Double
        Get
            Return m_dblSubTotal
        End Get
        Set(ByVal Value As Double)
            m_dblSubTotal = Value
        End Set
    End Property

    Public Property Tax() As Double
        Get
            Return m_dblTax
        End Get
        Set(ByVal Value As Double)
            m_dblTax = Value
        End Set
    End Property

    ''' <summary>
    ''' MaterialCost, LaborCost and OtherCost expose fields whose names are shortened differently.
    ''' The property names are what XML and COM callers see.
    ''' </summary>
    Public Property MaterialCost() As Double
        Get
            Return m_dblMatCost
        End Get
        Set(ByVal value As Double)
            m_dblMatCost = value
        End Set
    End Property

    Public Property LaborCost() As Double
        Get
            Return m_dblLabCost
        End Get
        Set(ByVal value As Double)
            m_dblLabCost = value
        End Set
    End Property

    Public Property OtherCost() As Double
        Get
            Return m_dblOtherCost
        End Get
        Set(ByVal value As Double)
            m_dblOtherCost = value
        End Set
    End Property
End Class

''' <summary>
''' CustomerLocationProperties stores per-location rates, contacts and flags without validation, and
''' none of its properties has a DefaultValue attribute.
''' </summary>
<Serializable(), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustomerLocationProperties
    ''' <summary>
    ''' The numeric fields have no initializer and so start at 0, the Double default. The string
    ''' fields start as "".
    ''' </summary>
    Dim m_LaborRate As Double
    Dim m_HelperRate As Double
    Dim m_CustRef As String = ""
    Dim m_Discount As Double
    Dim m_Branch As String = ""
    ''' <summary>
    ''' There are six separate email slots. Nothing here checks their format, removes duplicates, or
    ''' requires them to be filled in order.
    ''' </summary>
    Dim m_Email As String = ""
    Dim m_Email2 As String = ""
    Dim m_Email3 As String = ""
    Dim m_Email4 As String = ""
    Dim m_Email5 As String = ""
    Dim m_Email6 As String = ""
    ''' <summary>
    ''' RequirePO and Inactive are plain flags. This class does not enforce either one.
    ''' </summary>
    Dim m_RequirePO As Boolean = False
    Dim m_CreditRate As String = ""
    ''' <summary>
    ''' The field is m_AcctKey, but it is exposed as AccountKey. The property name is what
    ''' serializers and COM callers see.
    ''' </summary>
    Dim m_AcctKey As String = ""
    Dim m_Inactive As Boolean = False
    Public Property Inactive() As Boolean
        Get
            Return m_Inactive
        End Get
        Set(ByVal Value As Boolean)
            m_Inactive = Value
        End Set
    End Property
    Public Property RequirePO() As Boolean
        Get
            Return m_RequirePO
        End Get
        Set(ByVal Value As Boolean)
            m_RequirePO = Value
        End Set
    End Property
    Public Property CreditRate() As String
        Get
            Return m_CreditRate
        End Get
        Set(ByVal Value As String)
            m_CreditRate = Value
        End Set
    End Property
    Public Property AccountKey() As String
        Get
            Return m_AcctKey
        End Get
        Set(ByVal Value As String)
            m_AcctKey = Value
        End Set
    End Property
    Public Property Email() As String
        Get
            Return m_Email
        End Get
        Set(ByVal Value As String)
            m_Email = Value
        End Set
    End Property
    Public Property Email2() As String
        Get
            Return m_Email2
        End Get
        Set(ByVal Value As String)
            m_Email2 = Value
        End Set
    End Property
    Public Property Email3() As String
        Get
            Return m_Email3
        End Get
        Set(ByVal Value As String)
            m_Email3 = Value
        End Set
    End Property
    Public Property Email4() As String
        Get
            Return m_Email4
        End Get
        Set(ByVal Value As String)
            m_Email4 = Value
        End Set
    End Property
    Public Property Email5() As String
        Get
            Return m_Email5
        End Get
        Set(ByVal Value As String)
            m_Email5 = Value
        End Set
    End Property
    Public Property Email6() As String
        Get
            Return m_Email6
        End Get
        Set(ByVal Value As String)
            m_Email6 = Value
        End Set
    End Property
    ''' <summary>
    ''' LaborRate and HelperRate are stored as given. Negative or zero rates are not rejected here.
    ''' </summary>
    Public Property LaborRate() As Double
        Get
            Return m_LaborRate
        End Get
        Set(ByVal Value As Double)
            m_LaborRate = Value
        End Set
    End Property
    Public Property HelperRate() As Double
        Get
            Return m_HelperRate
        End Get
        Set(ByVal Value As Double)
            m_HelperRate = Value
        End Set
    End Property
    ''' <summary>
    ''' SalesRef reads and writes m_CustRef. Renaming either side changes the XML element name or
    ''' the binary-serialized field name, not both.
    ''' </summary>
    Public Property SalesRef() As String
        Get
            Return m_CustRef
        End Get
        Set(ByVal Value As String)
            m_CustRef = Value
        End Set
    End Property
    ''' <summary>
    ''' Discount is kept as a raw number with no range check, and this class never applies it.
    ''' </summary>
    Public Property Discount() As Double
        Get
            Return m_Discount
        End Get
        Set(ByVal Value As Double)
            m_Discount = Value
        End Set
    End Property
    Public Property Branch() As String
        Get
            Return m_Branch
        End Get
        Set(ByVal Value As String)
            m_Branch = Value
        End Set
    End Property
End Class
