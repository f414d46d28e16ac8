' Declares a serializable pair of strings, Key and Value, for an XML web service in the TeldaNex
' namespace. The XmlType attribute puts the class in the service's XML namespace, so the
' serializer reads and writes it as that schema type. Both properties are plain fields with no
' checks, so either can be Nothing.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace TeldaNex
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://prtax.ixvolor.com/")>  _
    Public Class TaxFormulaKeyValue130001
        
        Private keyField As String
        
        Private valueField As String
        
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
    End Class
End Namespace
