' Reads a vendor dispatch XML message and exposes the contract, covered property, customer,
' contact, dispatch and fee details it carries as read-only properties. Callers either assign the
' XML text to the XML property or pass a file path to LoadXML, which reads the file and assigns it
' the same way. The setter resets every field with Clear, loads the text into the shared
' XmlDocument and runs ParseXML. ParseXML walks the direct children of the VendorDispatch element
' and fills the fields through three attribute helpers, which turn missing or unreadable values
' into an empty string, zero or the default Date. Phone numbers sit in parallel string
' collections, one for numbers and one for their type labels, and failures are reported through
' ErrorMessage and IsXMLLoaded rather than thrown.
Option Explicit On
Option Strict On

Public Class clsAmericanHomeShieldDispatchXML
	' Variables here
	Private m_szXML					As String = ""
	''' <summary>
	''' Shared by the XML setter and ParseXML; each load replaces its contents, and Dispose releases
	''' it.
	''' </summary>
	Private m_objXMLDocument		As New Xml.XmlDocument
	''' <summary>
	''' Set True by the XML setter only after both loading and parsing return; LoadXML also writes
	''' it.
	''' </summary>
	Private m_bXMLLoaded			As Boolean
	''' <summary>
	''' Holds the message of the last caught exception; Clear does not reset it, while LoadXML
	''' empties it before reading.
	''' </summary>
	Private m_szErrorMessage		As String = ""

	Private m_szContractID			As String = ""
	Private m_dtListingEffectiveDate As Date				'Listing Effective Date
	Private m_dtListingExpirationDate As Date
	Private m_dtContractEffectiveDate As Date
	Private m_dtContractExpirationDate As Date
	Private m_szAddress1			As String = ""
	Private m_szAddress2			As String = ""
	Private m_szCity				As String = ""
	Private m_szState				As String = ""
	Private m_szZip					As String = ""
	Private m_szCustomerName		As String = ""
	Private m_szContactName			As String = ""			'Contact Name
	Private m_szDispatchNotes		As String = ""
	Private m_szCustomerNotes		As String = ""
	Private m_szPriority			As String = ""
	Private m_szDispatch			As String = ""
    Private m_szDispatchType        As String = ""
	Private m_dtDispatchDate		As Date					'Dispatch Date
	Private m_dblServiceFeeAmount	As Double				'Service Fee Amount
    Private m_dblServiceFeePaidAmount As Double             'Service Fee Paid
    Private m_dblServiceFeeOpenAmount As Double             'Service Fee Open Amount

    ''' <summary>
    ''' Not read from the XML; filled only by callers through CustNo and LocNo and wiped by Clear,
    ''' so set them after assigning XML.
    ''' </summary>
    Private m_szCustNo              As String = ""
    Private m_szLocNo               As String = ""

	' Phone numbers
    Private m_arrayCustomerPhone As New Specialized.StringCollection
    ''' <summary>
    ''' Labels are added in the same step as numbers in ParseXML, so the label at index i gives the
    ''' Type of the customer number at index i; the location and dispatch pairs below follow the
    ''' same rule.
    ''' </summary>
    Private m_arrayCustomerPhoneLabel As New Specialized.StringCollection
    Private m_arrayLocationPhone As New Specialized.StringCollection
    Private m_arrayLocationPhoneLabel As New Specialized.StringCollection
    Private m_arrayDispatchPhone As New Specialized.StringCollection
    Private m_arrayDispatchPhoneLabel As New Specialized.StringCollection

    Public Property CustNo() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal value As String)
            m_szCustNo = value
        End Set
    End Property

    Public Property LocNo() As String
        Get
            Return m_szLocNo
        End Get
        Set(ByVal value As String)
            m_szLocNo = value
        End Set
    End Property

	Public ReadOnly Property ContractID() As String
		Get
			Return m_szContractID
		End Get
	End Property

	Public ReadOnly Property ListingEffectiveDate() As Date
		Get
			Return m_dtListingEffectiveDate
		End Get
	End Property

	Public ReadOnly Property ListingExpirationDate() As Date
		Get
			Return m_dtListingExpirationDate
		End Get
	End Property

	Public ReadOnly Property ContractEffectiveDate() As Date
		Get
			Return m_dtContractEffectiveDate
		End Get
	End Property

	Public ReadOnly Property ContractExpirationDate() As Date
		Get
			Return m_dtContractExpirationDate
		End Get
	End Property

	Public ReadOnly Property Address1() As String
		Get
			Return m_szAddress1
		End Get
	End Property

	Public ReadOnly Property Address2() As String
		Get
			Return m_szAddress2
		End Get
	End Property

	Public ReadOnly Property City() As String
		Get
			Return m_szCity
		End Get
	End Property

	Public ReadOnly Property State() As String
		Get
			Return m_szState
		End Get
	End Property

	Public ReadOnly Property Zip() As String
		Get
			Return m_szZip
		End Get
	End Property

	Public ReadOnly Property CustomerName() As String
		Get
			' Proper-cased on every read rather than when stored, e.g. a stored "SAM SAMPLE" comes
			' back as "Sam Sample".
			Return StrConv(m_szCustomerName, VbStrConv.ProperCase)
		End Get
	End Property

	Public ReadOnly Property ContactName() As String
		Get
			Return m_szContactName
		End Get
	End Property

	Public ReadOnly Property DispatchNotes() As String
		Get
			Return m_szDispatchNotes
		End Get
	End Property

	Public ReadOnly Property CustomerNotes() As String
		Get
			Return m_szCustomerNotes
		End Get
	End Property

	Public ReadOnly Property Priority() As String
		Get
			Return m_szPriority
		End Get
	End Property

	Public ReadOnly Property Dispatch() As String
		Get
			Return m_szDispatch
		End Get
	End Property

	Public ReadOnly Property DispatchDate() As Date
		Get
			Return m_dtDispatchDate
		End Get
	End Property

    Public ReadOnly Property DispatchType() As String
        Get
            Return m_szDispatchType
        End Get
    End Property

    Public ReadOnly Property ServiceFeeAmount() As Double
        Get
            Return m_dblServiceFeeAmount
        End Get
    End Property

    Public ReadOnly Property ServiceFeePaidAmount() As Double
        Get
            Return m_dblServiceFeePaidAmount
        End Get
    End Property

    Public ReadOnly Property ServiceFeeOpenAmount() As Double
        Get
            Return m_dblServiceFeeOpenAmount
        End Get
    End Property

    ''' <summary>
    ''' Default property, so instance(i) returns the i-th customer phone; an out-of-range index is
    ''' caught and gives an empty string instead of an exception, as with the other indexed phone
    ''' properties.
    ''' </summary>
    Default Public ReadOnly Property CustomerPhone(ByVal iIndex As Integer) As String
        Get
            Try
                Return m_arrayCustomerPhone.Item(iIndex)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property CustomerPhoneCount() As Integer
        Get
            Return m_arrayCustomerPhone.Count
        End Get
    End Property

    Public ReadOnly Property CustomerPhoneLabel(ByVal iIndex As Integer) As String
        Get
            Try
                Return m_arrayCustomerPhoneLabel.Item(iIndex)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property CustomerPhoneLabelCount() As Integer
        Get
            Return m_arrayCustomerPhoneLabel.Count
        End Get
    End Property

    Public ReadOnly Property LocationPhone(ByVal iIndex As Integer) As String
        Get
            Try
                Return m_arrayLocationPhone.Item(iIndex)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property LocationPhoneCount() As Integer
        Get
            Return m_arrayLocationPhone.Count
        End Get
    End Property

    Public ReadOnly Property LocationPhoneLabel(ByVal iIndex As Integer) As String
        Get
            Try
                Return m_arrayLocationPhoneLabel.Item(iIndex)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property LocationPhoneLabelCount() As Integer
        Get
            Return m_arrayLocationPhoneLabel.Count
        End Get
    End Property

    Public ReadOnly Property DispatchPhone(ByVal iIndex As Integer) As String
        Get
            Try
                Return m_arrayDispatchPhone.Item(iIndex)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property DispatchPhoneCount() As Integer
        Get
            Return m_arrayDispatchPhone.Count
        End Get
    End Property

    Public ReadOnly Property DispatchPhoneLabel(ByVal iIndex As Integer) As String
        Get
            Try
                Return m_arrayDispatchPhoneLabel.Item(iIndex)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property DispatchPhoneLabelCount() As Integer
        Get
            Return m_arrayDispatchPhoneLabel.Count
        End Get
    End Property

	Public Property XML() As String
		Get
			XML = m_szXML
		End Get
		Set(ByVal szXML As String)
			m_szXML = szXML
			' The flag is dropped and every field cleared before parsing, so a failed LoadXml or
			' ParseXML leaves empty fields rather than values from the previous message, and the
			' flag turns True only if both calls return.
			m_bXMLLoaded = False

			Clear()
            Try
                m_objXMLDocument.LoadXml(szXML)
                ParseXML()
                m_bXMLLoaded = True

            Catch ex As Exception
                ' The exception is swallowed; callers learn of the failure only through
                ' IsXMLLoaded and ErrorMessage.
                m_szErrorMessage = ex.Message
            End Try
        End Set
	End Property

	Public ReadOnly Property IsXMLLoaded() As Boolean
		Get
			IsXMLLoaded = m_bXMLLoaded
		End Get
	End Property

	Public ReadOnly Property ErrorMessage() As String
		Get
			Return m_szErrorMessage
		End Get
	End Property

	''' <summary>
	''' Fills fixed placeholder customer name and address values directly, without touching the XML
	''' document or IsXMLLoaded.
	''' </summary>
	Public Sub TestingSample()	' Sample Folks
		m_szCustomerName = "Jane Sample"
		m_szAddress1 = "100 Example Road"
		m_szCity = "Sampleton"
		m_szState = "FL"
		m_szZip = "00000"
	End Sub

	''' <summary>
	''' Resets every parsed field plus CustNo and LocNo to empty, zero or the default Date, and
	''' empties all six phone collections; ErrorMessage and IsXMLLoaded are left as they are.
	''' </summary>
	Public Sub Clear()
		' Vars here
		m_szContractID = ""
		m_dtListingEffectiveDate = Nothing
		m_dtListingExpirationDate = Nothing
		m_dtContractEffectiveDate = Nothing
		m_dtContractExpirationDate = Nothing
		m_dtDispatchDate = Nothing
		m_szAddress1 = ""
		m_szAddress2 = ""
		m_szCity = ""
		m_szState = ""
		m_szZip = ""
		m_szCustomerName = ""
		m_szContactName = ""
		m_szDispatchNotes = ""
		m_szCustomerNotes = ""
		m_szPriority = ""
		m_szDispatch = ""
		m_szDispatchType = ""
		m_dblServiceFeeAmount = 0
		m_dblServiceFeePaidAmount = 0
		m_dblServiceFeeOpenAmount = 0
		m_szCustNo = ""
		m_szLocNo = ""

		' Stringcollections here
        m_arrayCustomerPhone.Clear()
        m_arrayCustomerPhoneLabel.Clear()
        m_arrayLocationPhone.Clear()
        m_arrayLocationPhoneLabel.Clear()
        m_arrayDispatchPhone.Clear()
        m_arrayDispatchPhoneLabel.Clear()
	End Sub

	''' <summary>
	''' Reads the whole file as text and assigns it to the XML property, which clears, loads and
	''' parses it; returns False with ErrorMessage set when opening or reading the file throws.
	''' </summary>
	Public Function LoadXML(ByVal szFilename As String) As Boolean
		' Clear last error, set XML loaded to false
		m_szErrorMessage = ""
		m_bXMLLoaded = False

		' Try and read in the file
		Try
			Dim objStreamReader As New System.IO.StreamReader(szFilename)
			' Assigning the property runs the full clear, load and parse sequence; parse errors
			' are caught inside the setter, not by this Try.
			XML = objStreamReader.ReadToEnd
			m_bXMLLoaded = True
			objStreamReader.Close()
			objStreamReader.Dispose()
			objStreamReader = Nothing
		Catch ex As Exception
			m_szErrorMessage = ex.Message
			Return False
		End Try

		Return m_bXMLLoaded
	End Function

	' ----------------------------------------------- PARSING STARTS HERE
    Private Sub ParseXML()
        ' Save off the Connection record
        ' This should be: vendorDispatch->Vendor->ContractCustomerList->ContractCustomer->PhoneNumber (and ContractContact->PhoneNumber)
        ' And: AND vendorDispatch->Vendor->DepartmentList->Contract->ProductList->Product->Dispatch->WorkOrderList->WorkOrder
        Dim node As Xml.XmlNode
        ' Only a top-level element named VendorDispatch is examined, and only its direct children
        ' are matched below; names are compared case-sensitively.
        For Each node In m_objXMLDocument.ChildNodes
            If node.Name = "VendorDispatch" Then
                Dim node1 As Xml.XmlNode
                For Each node1 In node.ChildNodes
                    Select Case node1.Name.Trim
                        Case "Vendor"
                        ' Vendor and DepartmentList are matched but not entered, so nothing nested
                        ' under them is read.
                        Case "DepartmentList"
                        Case "Contract"
                            ' Contract-level attributes; each missing one becomes an empty string
                            ' or the default Date through the helpers.
                            m_szContractID = GetXMLStringAttribute(node1, "ContractId")
                            m_dtListingEffectiveDate = GetXMLDateAttribute(node1, "ListingEffectiveDate")
                            m_dtListingExpirationDate = GetXMLDateAttribute(node1, "ListingExpirationDate")
                            m_dtContractEffectiveDate = GetXMLDateAttribute(node1, "ContractEffectiveDate")
                            m_dtContractExpirationDate = GetXMLDateAttribute(node1, "ContractExpirationDate")

                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                If node2.Name = "CoveredProperty" Then
                                    ' The three street parts are joined with single spaces and
                                    ' then double spaces are collapsed once, e.g. StreetNumber
                                    ' "12", an empty StreetDirection and StreetName "Oak Ave" give
                                    ' "12  Oak Ave" and then "12 Oak Ave".
                                    m_szAddress1 = GetXMLStringAttribute(node2, "StreetNumber")
                                    m_szAddress1 += " " & GetXMLStringAttribute(node2, "StreetDirection")
                                    m_szAddress1 += " " & GetXMLStringAttribute(node2, "StreetName")
                                    m_szAddress1 = m_szAddress1.Replace("  ", " ")
                                    ' Trim removes the joining space when one or both parts are
                                    ' missing, e.g. "Apt" and "4" give "Apt 4", and two empty
                                    ' parts give "".
                                    m_szAddress2 = (GetXMLStringAttribute(node2, "UnitTypeDes") & " " & GetXMLStringAttribute(node2, "UnitNumber")).Trim
                                    m_szCity = GetXMLStringAttribute(node2, "CityName")
                                    m_szState = GetXMLStringAttribute(node2, "StateCode")
                                    m_szZip = GetXMLStringAttribute(node2, "ZipPostCode")
                                End If
                            Next node2

                        Case "DispatchContactList"
                            ' Using the vendorDispatch->Vendor->DepartmentList->Contract->DispatchContactList->DispatchContact->PhoneNumber
                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                If node2.Name = "DispatchContact" Then
                                    ' If several DispatchContact elements appear, the last Name
                                    ' wins while the phone numbers of all of them accumulate.
                                    m_szContactName = GetXMLStringAttribute(node2, "Name")
                                    For Each node3 As Xml.XmlNode In node2.ChildNodes
                                        If node3.Name = "PhoneNumber" Then
                                            ' Each number goes through StringFormatVB.FormatPhone
                                            ' before it is stored, and its Type attribute is added
                                            ' to the label list in the same iteration so the pair
                                            ' stays aligned.
                                            m_arrayLocationPhone.Add(StringFormatVB.FormatPhone(Nothing, GetXMLStringAttribute(node3, "Number"), False))
                                            m_arrayLocationPhoneLabel.Add(GetXMLStringAttribute(node3, "Type"))
                                        End If
                                    Next node3
                                End If
                            Next node2

                        Case "ContractCustomerList"
                            ' Using the vendorDispatch->Vendor->ContractCustomerList->ContractCustomer->PhoneNumber
                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                If node2.Name = "ContractCustomer" Then
                                    ' As with contacts, a later ContractCustomer overwrites the
                                    ' name but adds to the customer phone lists.
                                    m_szCustomerName = GetXMLStringAttribute(node2, "Name")
                                    For Each node3 As Xml.XmlNode In node2.ChildNodes
                                        If node3.Name = "PhoneNumber" Then
                                            m_arrayCustomerPhone.Add(StringFormatVB.FormatPhone(Nothing, GetXMLStringAttribute(node3, "Number"), False))
                                            m_arrayCustomerPhoneLabel.Add(GetXMLStringAttribute(node3, "Type"))
                                        End If
                                    Next node3
                                End If
                            Next node2

                        Case "ContractContactList"
                            ' Using the vendorDispatch->Vendor->ContractContactList->ContractContact->PhoneNumber
                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                ' ContractContact contributes only phone numbers, stored in the
                                ' dispatch lists; its name is not read.
                                If node2.Name = "ContractContact" Then
                                    For Each node3 As Xml.XmlNode In node2.ChildNodes
                                        If node3.Name = "PhoneNumber" Then
                                            m_arrayDispatchPhone.Add(StringFormatVB.FormatPhone(Nothing, GetXMLStringAttribute(node3, "Number"), False))
                                            m_arrayDispatchPhoneLabel.Add(GetXMLStringAttribute(node3, "Type"))
                                        End If
                                    Next node3
                                End If
                            Next node2

                        Case "DispatchList"
                            ' These values are attributes of the DispatchList element itself; a
                            ' repeated DispatchList overwrites them.
                            m_szPriority = GetXMLStringAttribute(node1, "dispatchPriorityValueList")
                            m_szDispatch = GetXMLStringAttribute(node1, "Id")
                            m_dtDispatchDate = GetXMLDateAttribute(node1, "DispatchDateTime")
                            m_szDispatchType = GetXMLStringAttribute(node1, "dispatchTypeValueList")
                            m_dblServiceFeeAmount = GetXMLNumericAttribute(node1, "ServiceFeeAmount")
                            m_dblServiceFeePaidAmount = GetXMLNumericAttribute(node1, "ServiceFeePaidAmount")
                            m_dblServiceFeeOpenAmount = GetXMLNumericAttribute(node1, "ServiceFeeOpenAmount")

                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                If node2.Name = "WorkOrderLineList" Then
                                    ' Each WorkOrderLineList adds one line: its Description, then
                                    ' " - " segments for Symptom names and Attribute name/value
                                    ' pairs, e.g. Description "Leak", Symptom "Drip" and Attribute
                                    ' Location=Kitchen give "Leak - Drip - Location: Kitchen" and
                                    ' a line break.
                                    m_szDispatchNotes += GetXMLStringAttribute(node2, "Description")
                                    For Each node3 As Xml.XmlNode In node2.ChildNodes
                                        If node3.Name = "Symptom" Then
                                            m_szDispatchNotes += " - " & GetXMLStringAttribute(node3, "Name")
                                        End If
                                        If node3.Name = "Attribute" Then
                                            m_szDispatchNotes += " - " & GetXMLStringAttribute(node3, "Name") & ": " & GetXMLStringAttribute(node3, "Value")
                                        End If
                                    Next node3
                                    m_szDispatchNotes += vbCrLf
                                End If
                            Next node2

                        Case "CoverageNotes"
                            ' Notes sections append in document order; a blank line separates this
                            ' block from any earlier text in CustomerNotes.
                            If m_szCustomerNotes <> "" Then m_szCustomerNotes += vbCrLf & vbCrLf
                            m_szCustomerNotes += "Coverage Notes From AHS:" & vbCrLf
                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                If node2.Name = "CoverageNoteHeader" Then
                                    ' The header Description follows the heading line directly,
                                    ' and each CoverageNoteDetail's full inner text goes on its
                                    ' own line after it.
                                    m_szCustomerNotes += GetXMLStringAttribute(node2, "Description")
                                    For Each node3 As Xml.XmlNode In node2.ChildNodes
                                        If node3.Name = "CoverageNoteDetail" Then
                                            m_szCustomerNotes += vbCrLf
                                            m_szCustomerNotes += node3.InnerText
                                        End If
                                    Next node3
                                End If
                            Next node2

                        Case "ProductVersionRemarks"
                            If m_szCustomerNotes <> "" Then m_szCustomerNotes += vbCrLf & vbCrLf
                            m_szCustomerNotes += "Product Notes From AHS:" & vbCrLf
                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                If node2.Name = "ProductVersionRemarksDetail" Then
                                    ' The line break before each detail, following the heading's
                                    ' own break, leaves a blank line under the heading.
                                    m_szCustomerNotes += vbCrLf
                                    m_szCustomerNotes += node2.InnerText
                                End If
                            Next node2

                        Case "MessageNotes"
                            ' Adds one line break, which after WorkOrderLineList text already
                            ' ending in a break yields a blank separating line; each
                            ' MessageNotesDetail then becomes its own line.
                            If m_szDispatchNotes <> "" Then m_szDispatchNotes += vbCrLf
                            Dim node2 As Xml.XmlNode
                            For Each node2 In node1.ChildNodes
                                If node2.Name = "MessageNotesDetail" Then
                                    m_szDispatchNotes += node2.InnerText & vbCrLf
                                End If
                            Next node2

                    End Select
                Next node1
            End If
        Next node
    End Sub

    ' Helper function, reads an XML attribute
    Private Function GetXMLStringAttribute(ByRef node As Xml.XmlNode, ByVal szName As String) As String
        ' A missing attribute makes ItemOf return Nothing, and a node without attributes has
        ' Nothing for Attributes; either way the exception is turned into an empty string. The
        ' node is passed ByRef but never reassigned.
        Try
            Return node.Attributes.ItemOf(szName).Value
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Private Function GetXMLNumericAttribute(ByRef node As Xml.XmlNode, ByVal szName As String) As Double
        Try
            ' Val reads the leading numeric part of the text, e.g. "45.50" gives 45.5, "12abc"
            ' gives 12 and "abc" gives 0; a missing attribute also gives 0 through the catch.
            Return Val(node.Attributes.ItemOf(szName).Value)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Private Function GetXMLDateAttribute(ByRef node As Xml.XmlNode, ByVal szName As String) As Date
        Try
            Dim szValue As String = GetXMLStringAttribute(node, szName)
            ' Remove that Z AHS puts on the end of all their dates
            If Mid(szValue, Len(szValue)) = "Z" Then szValue = Mid(szValue, 1, Len(szValue) - 1)
            Return Date.Parse(szValue)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Releases the shared document and the two customer phone collections only; Clear, the XML
    ''' setter and CustomerPhoneCount dereference those fields, so this belongs at the end of the
    ''' instance's use.
    ''' </summary>
    Public Sub Dispose()
        m_objXMLDocument = Nothing
        m_arrayCustomerPhone = Nothing
        m_arrayCustomerPhoneLabel = Nothing
    End Sub

End Class
