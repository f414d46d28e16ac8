' Declares serializable inventory enums; each first member is 0 and the rest step by 100.
Namespace InventoryPartEnum
<Serializable()> _
Public Enum ItemTypeEnum
    Inventory
    History = 100
    Billing = 200
    None = 300
End Enum

<Serializable()> _
Public Enum SalesTypeEnum
    None
    Labor = 100
    Other = 200
    Contract = 300
    Discount = 400
    Helper = 500
    Equipment = 600
    Material = 700
    Agreement = 800
End Enum

<Serializable()> _
Public Enum SpiffMethodEnum
    None
    FlatAmount = 100
    PercentOfPrice = 200
End Enum

<Serializable()> _
Public Enum PartTypeEnum
    None
    Stock = 100
    Serial = 200
    Assembly = 300
End Enum
End Namespace
