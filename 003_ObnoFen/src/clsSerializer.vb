' Shared factories for compact XML serialization: an empty namespace map, and writer settings that
' give unindented output with no XML declaration.
Imports System.Xml
Imports System.Xml.Serialization

Public Class clsSerializer
    Public Shared Function GetXmlSerializerNamespaces() As XmlSerializerNamespaces
        GetXmlSerializerNamespaces = New XmlSerializerNamespaces
        ' Mapping the empty prefix to the empty namespace keeps XmlSerializer from writing its
        ' default xsi and xsd declarations.
        GetXmlSerializerNamespaces.Add("", "")
    End Function

    Public Shared Function GetXmlWriterSettings() As XmlWriterSettings
        GetXmlWriterSettings = New XmlWriterSettings
        With GetXmlWriterSettings
            .OmitXmlDeclaration = True
            .ConformanceLevel = ConformanceLevel.Auto
            .Indent = False
            .NewLineHandling = NewLineHandling.Entitize
            .CheckCharacters = False
        End With
    End Function
End Class
