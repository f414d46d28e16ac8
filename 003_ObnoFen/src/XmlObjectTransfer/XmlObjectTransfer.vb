' Declares Short-based enums naming a data operation and an ordering of invoke and serialize
' steps.
Namespace XmlObjectTransfer
Public Enum MethodTypes As Short
    [Select]
    Update
    Insert
    Delete
End Enum

Public Enum SequenceTypes As Short
    InvokeSerialize
    InvokeDeserialize
    DeserializeInvoke
    DeserializeInvokeSerialize
    InvokeOnly
End Enum
End Namespace
