' Loads the payments recorded against one customer invoice and stores them in XML in encrypted
' form. SetConnectionObject and SetPropertiesObject must be called before LoadPayments.
' LoadPayments reads the ledger rows, turns each kept row into a Tender, adds card details through
' Receivables, and splits the tenders by source into Payments or PaymentsFromReceivables. WriteXml
' serializes Payments, encrypts the result and wraps it in an encrypted element, and ReadXml
' reverses this.
Imports System.Xml.Serialization

<Serializable()>
<System.Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TenderPayments
    Inherits TenderPaymentsBase
    Implements IXmlSerializable
#Region "Member Variables"

    ''' <summary>
    ''' NonSerialized means binary serialization drops the connection and settings, so they must be
    ''' set again on a deserialized instance.
    ''' </summary>
    <NonSerialized()> Dim m_objConn As SolveTia.DatabaseConnection = Nothing
    <NonSerialized()> Dim m_objProperties As ESCProperties = Nothing

    Dim m_dLogonDate As Date
#End Region
    Sub New()

    End Sub

    Public Overrides Sub SetConnectionObject(ByVal obj As Object)
        m_objConn = obj
    End Sub

    Public Overrides Sub SetPropertiesObject(ByVal obj As Object)
        m_objProperties = obj
    End Sub

    Public Overrides Sub LoadPayments(ByVal CustNumber As String, ByVal Invoice As String, ByVal ChangeReceived As Double)
        Dim nI As Integer
        Dim rs As New SolveTia.Recordset
        Dim CCSerial As String
        Dim Payment As Tender
        Dim CashType As String

        nI = 0          'counts tenders

        Payments.Clear()

        PaidInReceivables = False       'will get reset if we find a record from AR
        rs.Open("SELECT * FROM RecLed WHERE CustNo = '" & modADOLib.SQLStr(CustNumber) & "' and Invoice = '" & modADOLib.SQLStr(Invoice) & "' and AppliedFromID = ''", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        'AppliedFromID to keep from getting a second set on a deposit
        Do While rs.EOF = False
            CashType = rs.Fields("Type").Value
            ' Rows of type "N" are skipped. Every other row becomes a Tender.
            If CashType <> "N" Then             'skip other type line items
                Payment = New Tender
                Payment.Source = rs.Fields("Source").Value
                Payment.Account = rs.Fields("Debit").Value
                Payment.Amount = rs.Fields("Amount").Value
                Payment.Check = rs.Fields("ckno").Value
                ' Only ckdate is checked for DBNull. When it is null, CheckDate keeps its default
                ' Date value.
                If Not (rs.Fields("ckdate").Value Is DBNull.Value) Then Payment.CheckDate = rs.Fields("ckdate").Value
                CType(Payment, ITender).ExpDate = rs.GetDateField(rs.Fields("DepositDate"))
                Payment.DepositNum = rs.Fields("depno").Value
                ' The one-letter Type code goes through the PayType setter, so "R" becomes "Credit
                ' Card". The card test below therefore compares the name, not the code.
                Payment.PayType = CashType
                Payment.PayMethod = rs.Fields("PayMethod").Value

                'If change, add to amount if cash
                If CashType = "A" Then
                    ' Change is added to the first cash row only. With ChangeReceived 5 and cash
                    ' rows of 50 and 20, they become 55 and 20, because the by-value copy is
                    ' zeroed here.
                    Payment.Amount = Payment.Amount + ChangeReceived
                    ChangeReceived = 0
                End If

                If Payment.PayType = "Credit Card" Then     'get credit card info
                    CCSerial = rs.Fields("crSerial").Value
                    ' An empty card serial leaves all the card fields empty.
                    If CCSerial <> "" Then
                        Dim nameCard As String = ""
                        Dim cardType As String = ""
                        Dim cardNumber As String = ""
                        Dim expDate As Date = Nothing
                        Dim auth As String = ""
                        Dim transId As String = ""
                        ' Each card row gets a new Receivables object with the same settings,
                        ' connection and logon date. ReadCreditCardInfo fills the ByRef locals,
                        ' and the object is disposed before the values are copied.
                        Dim objReceivables As New Receivables
                        With objReceivables
                            .SetProperties(m_objProperties)
                            .SetConnection(m_objConn)
                            .LogonDate = m_dLogonDate
                            .ReadCreditCardInfo(CustNumber, CCSerial, nameCard, cardType, cardNumber, expDate, auth, transId)
                            .Dispose()
                        End With

                        Payment.NameCard = nameCard
                        Payment.CardType = cardType
                        Payment.CardNumber = cardNumber
                        CType(Payment, ITender).DepositDate = expDate
                        Payment.Auth = auth
                        Payment.TransID = transId

                    End If

                End If

                ' Source "R" rows go to PaymentsFromReceivables and set PaidInReceivables. All
                ' other rows go to Payments.
                If rs.Fields("Source").Value = "R" Then
                    PaidInReceivables = True
                    PaymentsFromReceivables.Add(Payment)
                Else
                    Payments.Add(Payment)
                End If
            End If 'Not CashType "N"
            nI = nI + 1
            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing
    End Sub
#Region "Serialization Methods"
    ''' <summary>
    ''' Adds the same Tender objects, not copies. An element that is not a Tender throws
    ''' InvalidCastException inside the loop.
    ''' </summary>
    Public Shared Function FromList(list As IList) As TenderPayments
        Dim payments As New TenderPayments
        For Each item As Tender In list
            payments.Payments.Add(item)
        Next
        Return payments
    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' If no encrypted element follows, Payments is left as it was.
        If reader.ReadToFollowing("encrypted") Then
            Dim strEncrypted As String = reader.ReadElementContentAsString()
            Dim objEncryptString As New EncryptString
            Dim strDecrypted As String = objEncryptString.Decrypt(strEncrypted)
            Using readerDecrypted As Xml.XmlReader = Xml.XmlReader.Create(New System.IO.StringReader(strDecrypted))
                ' Must match WriteXml exactly: same list type, extra type, root "Collection" and
                ' empty namespace. Index, DepositDate and ExpDate are not in the XML, so reloaded
                ' tenders hold defaults for them and Deposited reports False.
                Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Generic.List(Of Tender)), New System.Xml.Serialization.XmlAttributeOverrides, _
                                                                            New System.Type() {GetType(Tender)}, _
                                                                            New System.Xml.Serialization.XmlRootAttribute("Collection"), _
                                                                            "")

                If xmlSerializer.CanDeserialize(readerDecrypted) Then
                    Payments = CType(xmlSerializer.Deserialize(readerDecrypted), Generic.List(Of Tender))
                Else
                    Throw New ApplicationException("Unable to deserialize encrypted Tender Payments")
                End If
            End Using
        End If
        ' Consumes the closing tag of the wrapper element, or skips an empty wrapper, so the outer
        ' serializer can continue after it.
        If reader.NodeType = System.Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        Else
            If reader.IsEmptyElement Then reader.Skip()
        End If

        If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

    End Sub

    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        Dim strXml As New Text.StringBuilder
        ' The list is serialized to a string first so that it can be encrypted as a whole.
        Using xmlWriter As Xml.XmlWriter = Xml.XmlWriter.Create(strXml, modXML.GetXmlWriterSettings)
            Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Generic.List(Of Tender)), New System.Xml.Serialization.XmlAttributeOverrides, _
                                                                            New System.Type() {GetType(Tender)}, _
                                                                            New System.Xml.Serialization.XmlRootAttribute("Collection"), _
                                                                            "")
            xmlSerializer.Serialize(xmlWriter, Payments, modXML.GetXmlSerializerNamespaces)
        End Using
        Dim objEncryptString As New EncryptString

        writer.WriteStartElement("encrypted")
        ' WriteRaw does no escaping, so this depends on Encrypt returning text that is valid as
        ' element content.
        writer.WriteRaw(objEncryptString.Encrypt(strXml.ToString))
        writer.WriteEndElement()

    End Sub
#End Region
End Class
