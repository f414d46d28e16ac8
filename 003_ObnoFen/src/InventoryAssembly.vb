' Holds the list of sub-part items that make up one part; it loads and saves that list in the
' InvAssem table, works out rolled-up costs, and writes itself to XML. SetProperties has to run
' before Load, Save or CalculateCost, because all three use the connection from the properties
' object it stores. Load replaces the item list, and Save rewrites every row of the part in list
' order. CalculateCost sums the costs of the sub-parts from Inven into the stored average cost and
' base price. ReadXml and WriteXml carry the part, both costs and the item list as attributes plus
' a nested list element.
Imports SolveTia
Imports System.Xml.Serialization
Imports System.Xml

<Serializable()> _
<XmlInclude(GetType(InventoryAssemblyItem))> _
<XmlObjectTransfer.Request("InventoryAssemblyRequest")> _
<XmlObjectTransfer.Response("InventoryAssemblyResponse")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Partial Public Class InventoryAssembly : Inherits InventoryAssemblyBase : Implements IXmlSerializable

    ''' <summary>
    ''' This stays Nothing until SetProperties runs, so the database methods fail if they are called
    ''' before that.
    ''' </summary>
    <NonSerialized()> Private m_objProperties As ESCProperties = Nothing

    Public Sub New()

    End Sub

    Public Sub New(ByVal enumeration As System.Collections.IEnumerable)
        Dim objItem As InventoryAssemblyItem

        ' Every element has to be an InventoryAssemblyItem, because DirectCast throws on any other
        ' type.
        For Each obj As Object In enumeration
            objItem = DirectCast(obj, InventoryAssemblyItem)
            Add(objItem)
        Next obj
    End Sub

    <XmlObjectTransfer.SetPropertiesMethod()> _
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    Public Overrides Sub Load(ByVal szPart As String)
        Dim objRS As New Recordset

        m_Part = szPart
        ' The list is cleared first so that Load replaces the items instead of adding to them.
        m_AssemblyItems.Clear()

        With objRS
            ' The inner join leaves out sub-parts that have no Inven row, and ordering by Count
            ' gives back the order that Save wrote.
            .Open("SELECT [SubPart], [Quan], ItemID, [Desc] FROM InvAssem INNER JOIN Inven ON InvAssem.[SubPart] = Inven.[Part] WHERE InvAssem.[Part] = '" & modADOLib.SQLStr(szPart) & "' ORDER BY [Count];", m_objProperties.ConnectionObject)

            While Not .EOF
                Add(CStr(.Fields.Item("SubPart").Value), CDbl(.Fields.Item("Quan").Value), CType(.Fields.Item("Desc").Value, String), CType(.Fields.Item("ItemID").Value, String))
                .MoveNext()
            End While

            .Close()
        End With
    End Sub

    Public Overrides Sub Save()
        ' All existing rows for the part are deleted first, so the rows inserted below become the
        ' whole stored assembly.
        m_objProperties.ConnectionObject.Execute("DELETE FROM [InvAssem] WHERE [Part] = '" & modADOLib.SQLStr(m_Part) & "'")

        Dim objRS As New Recordset
        Dim CountPos As Integer = 0

        With objRS
            ' Only the first row is selected, to get an updatable recordset for AddNew; no
            ' existing row is changed.
            .Open("SELECT TOP 1 * FROM InvAssem", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            For Each calculatedItem As InventoryAssemblyItem In m_AssemblyItems
                .AddNew()
                .Fields.Item("Part").Value = m_Part
                .Fields.Item("SubPart").Value = calculatedItem.SubPart
                .Fields.Item("Quan").Value = calculatedItem.Quantity
                ' The position is stored as zero-padded text, so 0 becomes "000" and 12 becomes
                ' "012".
                .Fields.Item("Count").Value = Format(CountPos, "000")
                .Update()
                CountPos = CountPos + 1
            Next calculatedItem
            .Close()
        End With
    End Sub

    <XmlObjectTransfer.SelectMethod(), XmlObjectTransfer.SequenceType(XmlObjectTransfer.SequenceTypes.DeserializeInvokeSerialize)> _
   Public Overrides Sub CalculateCost()
        Dim objRS As New SolveTia.Recordset
        Dim dTotalAverageCost As Double = 0
        Dim dTotalBasePrice As Double = 0

        For Each item As InventoryAssemblyItem In m_AssemblyItems
            ' Items with an empty sub-part or a quantity of zero or less add nothing to either
            ' total.
            If Len(item.SubPart) > 0 And item.Quantity > 0 Then
                With objRS
                    .Open("SELECT AverageC, BPrice, BuySellR FROM Inven WHERE Part = '" & modADOLib.SQLStr(item.SubPart) & "'", m_objProperties.ConnectionObject)
                    ' Both prices are divided by BuySellR, so a part with BPrice 10, BuySellR 2
                    ' and Quantity 3 adds 15; a part whose ratio is zero is left out.
                    If .Fields.Item("BuySellR").Value <> 0 Then
                        dTotalBasePrice += CType(.Fields.Item("BPrice").Value / .Fields.Item("BuySellR").Value * item.Quantity, Double)
                        dTotalAverageCost += CType(.Fields.Item("AverageC").Value / .Fields.Item("BuySellR").Value * item.Quantity, Double)
                    End If
                    .Close()
                End With
            End If
        Next item

        ' The totals are rounded to five decimal places before they are stored.
        m_AverageCost = System.Math.Round(dTotalAverageCost, 5)
        m_BasePrice = System.Math.Round(dTotalBasePrice, 5)
    End Sub

#Region "IXmlSerializable"

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        ' The attributes have to be read before reader.Read() moves off the start element.
        Me.Part = reader.GetAttribute("Part")
        m_AverageCost = CType(StringToDouble(reader.GetAttribute("CalculatedAverageCost")), Double)
        m_BasePrice = CType(StringToDouble(reader.GetAttribute("CalculatedBasePrice")), Double)
        reader.Read()

        Dim SerializingParser As XmlSerializer
        SerializingParser = New XmlSerializer(GetType(List(Of InventoryAssemblyItem)))

        ' If no item list follows the element, the items already held are kept.
        If SerializingParser.CanDeserialize(reader) Then
            m_AssemblyItems = CType(SerializingParser.Deserialize(reader), Generic.List(Of InventoryAssemblyItem))
        End If
        If reader.NodeType = System.Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        With writer
            .WriteAttributeString("Part", Part)
            .WriteAttributeString("CalculatedAverageCost", CStr(CalculatedAverageCost))
            .WriteAttributeString("CalculatedBasePrice", CStr(CalculatedBasePrice))
        End With

        'this is a hack in order to get the namespace on the first node of the xml feed
        'instead of adding it to each node
        Dim sb As Text.StringBuilder = New Text.StringBuilder()

        ' The list goes into its own buffer with the shared settings and namespaces, and that text
        ' is then written raw into the outer writer.
        Using xw As XmlWriter = XmlWriter.Create(sb, GetXmlWriterSettings)
            Dim SerializingParser As XmlSerializer
            SerializingParser = New XmlSerializer(GetType(List(Of InventoryAssemblyItem)))
            SerializingParser.Serialize(xw, m_AssemblyItems, GetXmlSerializerNamespaces)
        End Using

        writer.WriteRaw(sb.ToString)
    End Sub

#End Region


End Class
