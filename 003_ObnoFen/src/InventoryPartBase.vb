''' <summary>
''' An inventory item's stored fields (Inven) and its parts lists (assembly, quantities, alternates,
''' flat-rate breakdown). InventoryPart loads, saves and deletes them.
''' </summary>
<Serializable()>
Public MustInherit Class InventoryPartBase

    ''' <summary>
    ''' Text fields start as "" rather than Nothing, so a new item's text can be read or trimmed at
    ''' once. Validate depends on this for m_Part and m_Desc unless a caller assigns Nothing through
    ''' Part or Description.
    ''' </summary>
    Protected m_ItemID As String = ""
    Protected m_Part As String = ""
    Protected m_Desc As String = ""
    ''' <summary>
    ''' Enum fields start at their zero member, and numeric fields at 0, until a load or the caller
    ''' sets them.
    ''' </summary>
    Protected m_ItemType As InventoryPartEnum.ItemTypeEnum
    Protected m_SalesType As InventoryPartEnum.SalesTypeEnum
    Protected m_PartType As InventoryPartEnum.PartTypeEnum
    Protected m_SpiffMethod As InventoryPartEnum.SpiffMethodEnum
    Protected m_SpiffValue As Double
    Protected m_Category As String = ""
    Protected m_SubCategory As String = ""
    ''' <summary>
    ''' Average cost has no property in this class; being Protected, it is read and written directly
    ''' by derived classes. The same holds for the other fields without a property below.
    ''' </summary>
    Protected m_AverageCost As Double
    Protected m_BasePrice As Double
    Protected m_BaseCost As Double
    Protected m_LastPrice As Double
    Protected m_CostUnits As String = ""
    Protected m_ResaleUnits As String = ""
    Protected m_BuySellRatio As Double
    Protected m_MarkupCode As String = ""
    Protected m_PriceA As Double
    Protected m_PriceB As Double
    Protected m_PriceC As Double
    Protected m_PriceBook As String = ""
    Protected m_CostDebit As String = ""
    Protected m_CostCredit As String = ""
    Protected m_SalesCredit As String = ""
    Protected m_PostToHistory As Boolean
    Protected m_PostToEquipment As Boolean
    Protected m_Vendor As String = ""
    Protected m_Notes As String = ""
    Protected m_BillingRate As Double
    ''' <summary>
    ''' The only flag that starts True: a new item is taxable unless cleared, while every other
    ''' Boolean starts False.
    ''' </summary>
    Protected m_Taxable As Boolean = True
    Protected m_UsageType As String = ""
    Protected m_FlatRateSystemID As String = ""
    Protected m_FlatRateLaborHours As Double
    Protected m_WarrantyMonths As Double
    Protected m_HistoryCode As String = ""
    Protected m_Mfg As String = ""
    Protected m_Model As String = ""
    Protected m_OverheadPercent As Double
    Protected m_Inactive As Boolean
    Protected m_EquipmentType As String = ""
    Protected m_IsMarkupCode As Boolean
    Protected m_CalculatesCommission As Boolean
    Protected m_OriginalPart As String = ""
    ''' <summary>
    ''' Written by Validate and returned by ErrorDescription. Being Protected, derived load and save
    ''' code can also set it.
    ''' </summary>
    Protected m_ErrDesc As String = ""
    ''' <summary>
    ''' The four list fields are typed Object and start as Nothing. Only m_FlatRate is exposed,
    ''' through FlatRate, which returns Nothing until a derived class fills it, so callers check
    ''' before use.
    ''' </summary>
    Protected m_Assembly As Object = Nothing
    Protected m_Quantities As Object = Nothing
    Protected m_AltParts As Object = Nothing
    Protected m_FlatRate As Object = Nothing

    ''' <summary>
    ''' Every property here only passes its field through, with no checks. Setting one does not
    ''' persist anything; the change reaches the database only through Save.
    ''' </summary>
    Public Property ItemID As String
        Get
            Return m_ItemID
        End Get
        Set(ByVal value As String)
            m_ItemID = value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as given; Validate trims it only for its check, so surrounding spaces
    ''' are kept.
    ''' </summary>
    Public Property Part As String
        Get
            Return m_Part
        End Get
        Set(ByVal value As String)
            m_Part = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return m_Desc
        End Get
        Set(ByVal value As String)
            m_Desc = value
        End Set
    End Property

    Public Property ItemType As InventoryPartEnum.ItemTypeEnum
        Get
            Return m_ItemType
        End Get
        Set(ByVal value As InventoryPartEnum.ItemTypeEnum)
            m_ItemType = value
        End Set
    End Property

    Public Property SalesType As InventoryPartEnum.SalesTypeEnum
        Get
            Return m_SalesType
        End Get
        Set(ByVal value As InventoryPartEnum.SalesTypeEnum)
            m_SalesType = value
        End Set
    End Property

    ''' <summary>
    ''' InventoryControl reads the stored part type as text and maps "Stock", "Serial" and
    ''' "Assembly" to this enum, and anything else to None. Stock and serial parts take different
    ''' paths there.
    ''' </summary>
    Public Property PartType As InventoryPartEnum.PartTypeEnum
        Get
            Return m_PartType
        End Get
        Set(ByVal value As InventoryPartEnum.PartTypeEnum)
            m_PartType = value
        End Set
    End Property

    Public Property SpiffMethod As InventoryPartEnum.SpiffMethodEnum
        Get
            Return m_SpiffMethod
        End Get
        Set(ByVal value As InventoryPartEnum.SpiffMethodEnum)
            m_SpiffMethod = value
        End Set
    End Property

    Public Property SpiffValue As Double
        Get
            Return m_SpiffValue
        End Get
        Set(ByVal value As Double)
            m_SpiffValue = value
        End Set
    End Property

    Public Property Category As String
        Get
            Return m_Category
        End Get
        Set(ByVal value As String)
            m_Category = value
        End Set
    End Property

    Public Property SubCategory As String
        Get
            Return m_SubCategory
        End Get
        Set(ByVal value As String)
            m_SubCategory = value
        End Set
    End Property

    Public Property BasePrice As Double
        Get
            Return m_BasePrice
        End Get
        Set(ByVal value As Double)
            m_BasePrice = value
        End Set
    End Property

    Public Property BaseCost As Double
        Get
            Return m_BaseCost
        End Get
        Set(ByVal value As Double)
            m_BaseCost = value
        End Set
    End Property

    Public Property LastPrice As Double
        Get
            Return m_LastPrice
        End Get
        Set(ByVal value As Double)
            m_LastPrice = value
        End Set
    End Property

    Public Property CostUnits As String
        Get
            Return m_CostUnits
        End Get
        Set(ByVal value As String)
            m_CostUnits = value
        End Set
    End Property

    Public Property ResaleUnits As String
        Get
            Return m_ResaleUnits
        End Get
        Set(ByVal value As String)
            m_ResaleUnits = value
        End Set
    End Property

    ''' <summary>
    ''' Bulk repricing (InvUpdatePricing) reads the stored buy/sell ratio and uses 1 when it is 0.
    ''' </summary>
    Public Property BuySellRatio As Double
        Get
            Return m_BuySellRatio
        End Get
        Set(ByVal value As Double)
            m_BuySellRatio = value
        End Set
    End Property

    ''' <summary>
    ''' Bulk repricing handles only inventory parts whose stored markup code is not empty, trimming
    ''' the code first.
    ''' </summary>
    Public Property MarkupCode As String
        Get
            Return m_MarkupCode
        End Get
        Set(ByVal value As String)
            m_MarkupCode = value
        End Set
    End Property

    ''' <summary>
    ''' InvUpdatePricing overwrites stored prices A, B and C, and InvUpdateFRP rebuilds the
    ''' flat-rate breakdown from price A. A hand-set price is replaced the next time either runs.
    ''' </summary>
    Public Property PriceA As Double
        Get
            Return m_PriceA
        End Get
        Set(ByVal value As Double)
            m_PriceA = value
        End Set
    End Property

    Public Property PriceB As Double
        Get
            Return m_PriceB
        End Get
        Set(ByVal value As Double)
            m_PriceB = value
        End Set
    End Property

    Public Property PriceC As Double
        Get
            Return m_PriceC
        End Get
        Set(ByVal value As Double)
            m_PriceC = value
        End Set
    End Property

    Public Property PriceBook As String
        Get
            Return m_PriceBook
        End Get
        Set(ByVal value As String)
            m_PriceBook = value
        End Set
    End Property

    Public Property CostDebit As String
        Get
            Return m_CostDebit
        End Get
        Set(ByVal value As String)
            m_CostDebit = value
        End Set
    End Property

    Public Property CostCredit As String
        Get
            Return m_CostCredit
        End Get
        Set(ByVal value As String)
            m_CostCredit = value
        End Set
    End Property

    Public Property SalesCredit As String
        Get
            Return m_SalesCredit
        End Get
        Set(ByVal value As String)
            m_SalesCredit = value
        End Set
    End Property

    Public Property PostToHistory As Boolean
        Get
            Return m_PostToHistory
        End Get
        Set(ByVal value As Boolean)
            m_PostToHistory = value
        End Set
    End Property

    Public Property Vendor As String
        Get
            Return m_Vendor
        End Get
        Set(ByVal value As String)
            m_Vendor = value
        End Set
    End Property

    Public Property BillingRate As Double
        Get
            Return m_BillingRate
        End Get
        Set(ByVal value As Double)
            m_BillingRate = value
        End Set
    End Property

    Public Property Taxable As Boolean
        Get
            Return m_Taxable
        End Get
        Set(ByVal value As Boolean)
            m_Taxable = value
        End Set
    End Property

    Public Property UsageType As String
        Get
            Return m_UsageType
        End Get
        Set(ByVal value As String)
            m_UsageType = value
        End Set
    End Property

    Public Property FlatRateSystemID As String
        Get
            Return m_FlatRateSystemID
        End Get
        Set(ByVal value As String)
            m_FlatRateSystemID = value
        End Set
    End Property

    ''' <summary>
    ''' Together with price A, these labour hours are what flat-rate repricing works the breakdown
    ''' rows from.
    ''' </summary>
    Public Property FlatRateLaborHours As Double
        Get
            Return m_FlatRateLaborHours
        End Get
        Set(ByVal value As Double)
            m_FlatRateLaborHours = value
        End Set
    End Property

    Public Property Mfg As String
        Get
            Return m_Mfg
        End Get
        Set(ByVal value As String)
            m_Mfg = value
        End Set
    End Property

    Public Property Model As String
        Get
            Return m_Model
        End Get
        Set(ByVal value As String)
            m_Model = value
        End Set
    End Property

    Public Property OverheadPercent As Double
        Get
            Return m_OverheadPercent
        End Get
        Set(ByVal value As Double)
            m_OverheadPercent = value
        End Set
    End Property

    Public Property Inactive As Boolean
        Get
            Return m_Inactive
        End Get
        Set(ByVal value As Boolean)
            m_Inactive = value
        End Set
    End Property

    Public Property IsMarkupCode As Boolean
        Get
            Return m_IsMarkupCode
        End Get
        Set(ByVal value As Boolean)
            m_IsMarkupCode = value
        End Set
    End Property

    Public Property CalculatesCommission As Boolean
        Get
            Return m_CalculatesCommission
        End Get
        Set(ByVal value As Boolean)
            m_CalculatesCommission = value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription As String
        Get
            ' Reset at the start of every Validate, so after a passing check it is "".
            Return m_ErrDesc
        End Get
    End Property

    ''' <summary>
    ''' The flat-rate breakdown lines of the item.
    ''' </summary>
    Public ReadOnly Property FlatRate As Object
        Get
            Return m_FlatRate
        End Get
    End Property

    ''' <summary>
    ''' Items load by either key, ItemID or Part. Every derived class supplies all four operations;
    ''' this base holds only state and the rule in Validate.
    ''' </summary>
    Public MustOverride Function LoadByID(ByVal ID As String) As Boolean

    Public MustOverride Function LoadByPart(ByVal Part As String) As Boolean

    Public MustOverride Function Save() As Boolean

    Public MustOverride Function DeleteByPart(ByVal Part As String) As Boolean

    ''' <summary>
    ''' An item needs a part number and a description.
    ''' </summary>
    Public Overridable Function Validate() As Boolean
        ' Cleared first, so a message from an earlier failed check cannot outlive a passing one.
        m_ErrDesc = ""
        ' Trim makes a whitespace-only value count as empty. Only the first failing rule is
        ' recorded: an item with neither part nor description reports "A part number is required".
        If m_Part.Trim.Length = 0 Then
            m_ErrDesc = "A part number is required"
        ElseIf m_Desc.Trim.Length = 0 Then
            m_ErrDesc = "A description is required"
        End If
        ' The result follows the message, so False always comes with a non-empty ErrorDescription.
        ' Overrides that call MyBase.Validate keep both checks.
        Return m_ErrDesc.Length = 0
    End Function
End Class
