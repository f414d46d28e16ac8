' Reads and writes small XML fragments. GetXmlSerializerNamespaces and GetXmlWriterSettings
' configure serialization without an XML declaration or namespace declarations, and GetXmlReader
' uses those settings to re-read an XmlElement. The GetXML*Item readers take the trimmed text of a
' named child element and return the type's default when it is missing or cannot be parsed. The
' WriteElement overloads and XMLItem emit an element only for non-default values, so absent
' elements read back as those same defaults.
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO

Public Module modXML

    ''' <summary>
    '''   Gets an instance of the XmlSerializerNamespaces
    '''   class for documents with 1) no prefix namespace, and 2) no namespace at all.
    ''' </summary>
    Public Function GetXmlSerializerNamespaces() As XmlSerializerNamespaces
        Dim xmlns As XmlSerializerNamespaces = New XmlSerializerNamespaces()

        ' Mapping the empty prefix to the empty namespace stops XmlSerializer from adding the xsi
        ' and xsd declarations to the root element.
        xmlns.Add("", "")
        Return xmlns
    End Function

    ''' <summary>
    '''   Gets a serializer XmlWriterSettings class 
    '''   to prevent emission of the XML declaration,
    '''   increase user friendliness and consistency when looking at documents on disk
    ''' </summary>
    Public Function GetXmlWriterSettings() As XmlWriterSettings
        Dim xmlws As XmlWriterSettings = New XmlWriterSettings()
        xmlws.OmitXmlDeclaration = True
        ' Auto conformance lets fragments be written as well as whole documents.
        xmlws.ConformanceLevel = ConformanceLevel.Auto
        xmlws.Indent = False
        ' Entitize writes line breaks as character references, so they survive a later read.
        xmlws.NewLineHandling = NewLineHandling.Entitize
        ' With character checking off, the writer does not reject characters outside the XML
        ' range; CleanInvalidXmlChars filters such text.
        xmlws.CheckCharacters = False
        Return xmlws
    End Function

    Public Function GetXmlReader(ByVal xmlElement As XmlElement) As XmlReader
        Dim data As New StringBuilder

        ' The Using block disposes the writer, which flushes it before data is read.
        Using w As XmlWriter = XmlWriter.Create(data, GetXmlWriterSettings)
            xmlElement.WriteTo(w)
        End Using
        Return System.Xml.XmlReader.Create(New System.IO.StringReader(data.ToString))
    End Function

    Public Function XMLItem(ByVal szName As String, ByVal Value As Object) As Object
        Dim vbkad As XElement

        ' Value must not be Nothing, because GetType is called on it. Type matches are exact, so a
        ' zero Long or Single is not treated as empty.
        If Value.GetType Is GetType(String) Then
            If String.IsNullOrEmpty(CStr(Value)) Then Return ""
        ElseIf Value.GetType Is GetType(Double) Then
            If Value = 0.0 Then Return ""
        ElseIf Value.GetType Is GetType(Integer) Then
            If Value = 0 Then Return ""
        ElseIf Value.GetType Is GetType(System.DateTime) Then
            ' CStr formats the date in the current culture, unlike the fixed yyyy-MM-dd pattern
            ' used by WriteElement.
            Value = CStr(Value)
        End If

        vbkad = New XElement(szName, Value)

        If vbkad.IsEmpty Then Return ""
        ' The text is escaped by XElement. For example, XMLItem("Qty", 5) gives "<Qty>5</Qty>",
        ' while XMLItem("Qty", 0) gives "".
        Return vbkad.ToString
    End Function

    Public Function GetXMLStringItem(ByVal xmlnode As Xml.XmlNode, ByVal szItem As String) As String
        Dim szData As String

        Try
            ' Item returns the first child element with this name, or Nothing if there is none.
            ' Any exception, such as a Nothing node, also yields "".
            If xmlnode.Item(szItem) IsNot Nothing Then
                szData = xmlnode.Item(szItem).InnerText.Trim()
                Return szData
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Public Function GetXMLNumericItem(ByVal xmlnode As Xml.XmlNode, ByVal szItem As String) As Double
        Dim szData As String
        Dim dblData As Double

        Try
            If xmlnode.Item(szItem) IsNot Nothing Then
                szData = xmlnode.Item(szItem).InnerText.Trim()
                ' Val reads the leading numeric part and only accepts a period as the decimal
                ' mark. For example, "12.5kg" gives 12.5 and "abc" gives 0.
                dblData = Val(szData)
                Return dblData
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function GetXMLIntegerItem(ByVal xmlnode As Xml.XmlNode, ByVal szItem As String) As Integer
        Dim szData As String
        Dim iData As Integer

        Try
            If xmlnode.Item(szItem) IsNot Nothing Then
                szData = xmlnode.Item(szItem).InnerText.Trim()
                ' CInt rounds to the nearest even value, so "2.5" gives 2 and "3.5" gives 4. Text
                ' that is not numeric throws, and the Catch returns 0.
                iData = CInt(szData)
                Return iData
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function GetXMLBoolItem(ByVal xmlnode As Xml.XmlNode, ByVal szItem As String) As Boolean
        Dim bData As Boolean

        Try
            If xmlnode.Item(szItem) IsNot Nothing Then
                ' CBool accepts "true" or "false" in any case, as well as numbers, where nonzero
                ' is True. Other text throws, and False is returned.
                bData = CBool(xmlnode.Item(szItem).InnerText.Trim())
                Return bData
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetXMLDateItem(ByVal xmlnode As Xml.XmlNode, ByVal szItem As String) As DateTime
        Dim dtData As DateTime

        Try
            If xmlnode.Item(szItem) IsNot Nothing Then
                dtData = CDate(xmlnode.Item(szItem).InnerText.Trim())
                Return dtData
            Else
                ' Nothing for a DateTime is DateTime.MinValue, which the DateTime WriteElement
                ' overload skips.
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub WriteElement(ByRef writer As XmlWriter, ByVal ElementName As String, ByVal ElementData As DateTime)
        ' Comparing with Nothing tests for DateTime.MinValue. Any time of day is dropped by the
        ' date-only format.
        If ElementData <> Nothing Then
            writer.WriteStartElement(ElementName)
            writer.WriteValue(Format(ElementData, "yyyy-MM-dd"))
            writer.WriteEndElement()
        End If
    End Sub

    Public Sub WriteElement(ByRef writer As XmlWriter, ByVal ElementName As String, ByVal ElementData As Boolean)
        ' For a Boolean, Nothing equals False, so only True is written. A missing element reads
        ' back as False.
        If ElementData <> Nothing Then
            writer.WriteStartElement(ElementName)
            writer.WriteValue(ElementData.ToString())
            writer.WriteEndElement()
        End If
    End Sub

    Public Sub WriteElement(ByRef writer As XmlWriter, ByVal ElementName As String, ByVal ElementData As Integer)
        ' Zero equals Nothing here, so 0 is never written and reads back as 0 when missing.
        If ElementData <> Nothing Then
            writer.WriteStartElement(ElementName)
            writer.WriteValue(ElementData.ToString())
            writer.WriteEndElement()
        End If
    End Sub

    Public Sub WriteElement(ByRef writer As XmlWriter, ByVal ElementName As String, ByVal ElementData As Double)
        If ElementData <> Nothing Then
            writer.WriteStartElement(ElementName)
            ' ToString uses the current culture's number format.
            writer.WriteValue(ElementData.ToString())
            writer.WriteEndElement()
        End If
    End Sub

    Public Sub WriteElement(ByRef writer As XmlWriter, ByVal ElementName As String, ByVal ElementData As Object)
        Try
            ' String arguments resolve to this overload. Nothing, or a value whose text is empty,
            ' writes no element, and any writer exception is swallowed.
            If ElementData IsNot Nothing AndAlso Not String.IsNullOrEmpty(ElementData.ToString) Then
                writer.WriteStartElement(ElementName)
                writer.WriteValue(ElementData.ToString())
                writer.WriteEndElement()
            End If
        Catch ex As Exception

        End Try

    End Sub

    '   Return text with supported XML characters only.
    Function CleanInvalidXmlChars(ByVal text As String) As String
        ' From xml spec valid chars: 
        ' #x9 | #xA | #xD | [#x20-#xD7FF] | [#xE000-#xFFFD] | [#x10000-#x10FFFF]     
        ' any Unicode character, excluding the surrogate blocks, FFFE, and FFFF. 

        Dim re As New System.Text.StringBuilder
        For Each c As Char In text
            ' Each UTF-16 unit is tested alone, so both halves of a surrogate pair fail the test
            ' and characters above U+FFFF are removed as well.
            If Xml.XmlConvert.IsXmlChar(c) Then
                re.Append(c)
            End If
        Next

        Return re.ToString
    End Function


End Module
