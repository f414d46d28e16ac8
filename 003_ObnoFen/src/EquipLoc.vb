' Declares a serializable single-field item, passing "EquipLoc" to its base and carrying request
' and response names for XML transfer.
Imports SolveTia

<Serializable()> _
<Xml.Serialization.XmlInclude(GetType(clsSingleFieldBase.SingleItem))> _
                <ObnoFen.XmlObjectTransfer.Request("EquipLocRequest")> _
   <ObnoFen.XmlObjectTransfer.Response("EquipLocResponse")> _
Public Class EquipLoc
    Inherits clsSingleFieldBase
    Public Sub New()
        MyBase.New("EquipLoc")
    End Sub

End Class
