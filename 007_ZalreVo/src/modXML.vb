' Shared XML helpers for writing compact fragments without a declaration or xsi/xsd prefixes,
' reading typed values from named child elements, and writing simple elements. Readers and writers
' follow one convention: a default value (empty text, zero, False, DateTime.MinValue) is never
' written, and a missing element reads back as that same default, so defaults round-trip by being
' left out. Each GetXML...Item helper swallows lookup and conversion errors and returns the
' default.
Imports System.Xml


Module modXML
    ''' <summary>
    ''' Mapping only the empty prefix to the empty namespace keeps XmlSerializer from adding its
    ''' default xsi and xsd declarations.
    ''' </summary>
    Public Function GetXmlSerializerNamespaces() As Xml.Serialization.XmlSerializerNamespaces
        Dim xmlNamespace As New Xml.Serialization.XmlSerializerNamespaces
        xmlNamespace.Add("", "")
        Return xmlNamespace
    End Function
    ''' <summary>
    ''' Auto conformance allows fragments, Entitize escapes newlines inside text, and
    ''' CheckCharacters False writes invalid characters instead of throwing; CleanInvalidXmlChars
    ''' can remove them first.
    ''' </summary>
    Public Function GetXmlWriterSettings() As Xml.XmlWriterSettings

        Dim writerSettings As New Xml.XmlWriterSettings
        writerSettings.OmitXmlDeclaration = True
        writerSettings.ConformanceLevel = Xml.ConformanceLevel.Auto
        writerSettings.Indent = False
        writerSettings.NewLineHandling = Xml.NewLineHandling.Entitize
        writerSettings.CheckCharacters = False

        Return writerSettings

    End Function
    ''' <summary>
    ''' The element is written to a string with the compact settings, and a new reader is returned
    ''' over that text, positioned before its first node.
    ''' </summary>
    Public Function GetXmlReader(xmlElement As Xml.XmlElement) As Xml.XmlReader
        Dim sb As New Text.StringBuilder
        Using writer As Xml.XmlWriter = Xml.XmlWriter.Create(sb, GetXmlWriterSettings)
            xmlElement.WriteTo(writer)
        End Using
        Return Xml.XmlReader.Create(New IO.StringReader(sb.ToString))
    End Function
    ''' <summary>
    ''' An empty string or a zero Integer or Double returns "" instead of an element; for example
    ''' ("Qty", 5) gives "&lt;Qty&gt;5&lt;/Qty&gt;" and ("Qty", 0) gives "". A Nothing Value throws
    ''' at GetType.
    ''' </summary>
    Public Function XMLItem(ByVal szName As String, ByVal Value As Object) As Object
        If Value.GetType Is GetType(System.String) Then
            If String.IsNullOrEmpty(Value) Then Return ""
        ElseIf Value.GetType Is GetType(System.Double) Then
            If Value = 0 Then Return ""
        ElseIf Value.GetType Is GetType(Integer) Then
            If Value = 0 Then Return ""
        ElseIf Value.GetType Is GetType(System.DateTime) Then
            ' CStr formats the date with the current culture's date format.
            Value = CStr(Value)
        End If
        Dim xe As New Linq.XElement(szName, Value)
        If xe.IsEmpty Then Return ""
        Return xe.ToString
    End Function
    Public Function GetXMLStringItem(ByVal xmlnode As System.Xml.XmlNode, ByVal szItem As String) As String
        Try
            ' The indexer finds the first child element with that name, so a missing child returns
            ' "".
            If xmlnode(szItem) IsNot Nothing Then
                Return xmlnode(szItem).InnerText.Trim
            End If
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function GetXMLNumericItem(ByVal xmlnode As System.Xml.XmlNode, ByVal szItem As String) As Double
        Try
            If xmlnode(szItem) IsNot Nothing Then
                ' Val reads only the leading number, so "12abc" gives 12 and non-numeric text
                ' gives 0.
                Return Val(xmlnode(szItem).InnerText.Trim)
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try

    End Function
    Public Function GetXMLIntegerItem(ByVal xmlnode As System.Xml.XmlNode, ByVal szItem As String) As Integer
        Try
            If xmlnode(szItem) IsNot Nothing Then
                ' CInt rounds half to even, so "2.5" gives 2, and text that cannot be converted
                ' throws and is caught as 0.
                Return CInt(xmlnode(szItem).InnerText.Trim)
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try

    End Function
    Public Function GetXMLBoolItem(ByVal xmlnode As System.Xml.XmlNode, ByVal szItem As String) As Boolean
        Try
            If xmlnode(szItem) IsNot Nothing Then
                ' CBool accepts "True" or "False" and numeric text, where any nonzero number such
                ' as "1" gives True.
                Return CBool(xmlnode(szItem).InnerText.Trim)
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function GetXMLDateItem(ByVal xmlnode As System.Xml.XmlNode, ByVal szItem As String) As DateTime
        Try
            If xmlnode(szItem) IsNot Nothing Then
                Return CDate(xmlnode(szItem).InnerText.Trim)
            End If
            ' CDate(Nothing) is DateTime.MinValue, the "no date" value that the DateTime
            ' WriteElement skips.
            Return CDate(Nothing)
        Catch ex As Exception
            Return CDate(Nothing)
        End Try
    End Function
    Public Sub WriteElement(ByRef writer As Xml.XmlWriter, ByVal ElementName As String, ByVal ElementData As DateTime)
        ' Only the date part is written as yyyy-MM-dd, so the time of day is lost.
        If ElementData <> CDate(Nothing) Then
            writer.WriteStartElement(ElementName)
            writer.WriteValue(Format(ElementData, "yyyy-MM-dd"))
            writer.WriteEndElement()
        End If
    End Sub
    Public Sub WriteElement(ByRef writer As Xml.XmlWriter, ByVal ElementName As String, ByVal ElementData As Boolean)
        ' False is never written, which GetXMLBoolItem reads back as False when the element is
        ' missing.
        If ElementData Then
            writer.WriteStartElement(ElementName)
            writer.WriteValue(ElementData.ToString)
            writer.WriteEndElement()
        End If
    End Sub
    Public Sub WriteElement(ByRef writer As Xml.XmlWriter, ByVal ElementName As String, ByVal ElementData As Integer)
        If ElementData <> 0 Then
            writer.WriteStartElement(ElementName)
            writer.WriteValue(ElementData.ToString)
            writer.WriteEndElement()
        End If
    End Sub
    Public Sub WriteElement(ByRef writer As Xml.XmlWriter, ByVal ElementName As String, ByVal ElementData As Double)
        If ElementData <> 0 Then
            writer.WriteStartElement(ElementName)
            writer.WriteValue(ElementData.ToString)
            writer.WriteEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Used when the argument is not statically Date, Boolean, Integer or Double; values whose text
    ''' is empty are skipped, and any write exception is silently swallowed.
    ''' </summary>
    Public Sub WriteElement(ByRef writer As Xml.XmlWriter, ByVal ElementName As String, ByVal ElementData As Object)
        Try
            If ElementData Is Nothing OrElse String.IsNullOrEmpty(ElementData.ToString) Then Exit Sub
            writer.WriteStartElement(ElementName)
            writer.WriteValue(ElementData.ToString)
            writer.WriteEndElement()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Characters that IsXmlChar rejects are dropped one at a time, including each half of a
    ''' surrogate pair, so characters outside the Basic Multilingual Plane are removed too. A
    ''' Nothing text throws.
    ''' </summary>
    Public Function CleanInvalidXmlChars(ByVal text As String) As String
        Dim sbText As New System.Text.StringBuilder
        For Each ch As Char In text
            If Xml.XmlConvert.IsXmlChar(ch) Then
                Call sbText.Append(ch)
            End If
        Next
        Return sbText.ToString()
    End Function
End Module
