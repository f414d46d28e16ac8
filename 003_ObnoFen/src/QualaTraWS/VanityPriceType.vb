' Declares two vanity price enums from different XML namespaces; both serialize under the type
' name VanityPriceType, and the suffix keeps the .NET names distinct.
Imports System.Xml.Serialization

Namespace QualaTraWS
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04")> _
Public Enum VanityPriceType
    
    '''<remarks/>
    None
    
    '''<remarks/>
    Vanity99
    
    '''<remarks/>
    Vanity95
End Enum

''' <summary>
''' Order is reversed from VanityPriceType: here Vanity95 is 1 and Vanity99 is 2, so convert between
''' the two by name, not number.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
<System.SerializableAttribute()> _
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="VanityPriceType", [Namespace]:="http://www.qualatra.com/B2C/Products/PriceChange/2006/04")> _
Public Enum VanityPriceType1
    
    '''<remarks/>
    none
    
    '''<remarks/>
    Vanity95
    
    '''<remarks/>
    Vanity99
End Enum
End Namespace
