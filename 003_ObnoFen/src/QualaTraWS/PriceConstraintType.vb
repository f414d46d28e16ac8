' Declares the price constraint enum serialized under a price-change XML namespace; lowercase none
' and dealerCost travel exactly as written.
Imports System.Xml.Serialization

Namespace QualaTraWS
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/B2C/Products/PriceChange/2006/04")> _
Public Enum PriceConstraintType
    
    '''<remarks/>
    none
    
    '''<remarks/>
    dealerCost
End Enum
End Namespace
