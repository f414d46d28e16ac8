' Builds qbXML request text by string concatenation: each public method returns an indented
' fragment for one request or one part of a request, and HeaderFooter wraps the finished fragments
' in the XML declaration, the qbxml version instruction and the QBXML/QBXMLMsgsRq envelope. Check
' and receive-payment adds are built in pieces that the caller must join in order: the opening
' method (CheckAdd or ReceivePaymentAdd) leaves its add element open, the line methods append
' children, and the matching Finalize method closes both elements. Query, report, delete and void
' methods each return a complete request element. Most optional values are written only when
' non-empty or non-zero, with text passed through XMLCode, dates through ConvDate and booleans
' through ConvBool. The m_SDKVersion field is the shared state: it sets the version written in the
' header and decides whether IncludeRetElement entries are written.
Imports System.Xml
Imports ADODB
Imports ObnoFenLIB

Partial Public Class QBXML
    'BASE CONSTANTS
    Private Const SIZE_ACCOUNT_NAME As Integer = 31
    ''' <summary>
    ''' Along with SIZE_ACCOUNT_NAME above, these are Integer sizes named
    ''' SIZE_&lt;record&gt;_&lt;field&gt;. The literal truncation lengths 11 and 31 in
    ''' ReceivePaymentAdd match some of these values.
    ''' </summary>
    Private Const SIZE_ACCOUNT_ACCOUNTNUMBER As Integer = 7
    Private Const SIZE_ACCOUNT_BANKNUMBER As Integer = 25
    Private Const SIZE_ACCOUNT_DESC As Integer = 29
    Private Const SIZE_BILL_REFNUMBER As Integer = 20
    Private Const SIZE_BILL_MEMO As Integer = 4095
    Private Const SIZE_CUSTVEND_NAME As Integer = 41
    Private Const SIZE_CUSTVEND_COMPANYNAME As Integer = 41
    Private Const SIZE_CUSTVEND_FIRSTNAME As Integer = 25
    Private Const SIZE_CUSTVEND_MIDDLENAME As Integer = 5
    Private Const SIZE_CUSTVEND_LASTNAME As Integer = 25
    Private Const SIZE_CUSTVEND_SALUTATION As Integer = 15
    Private Const SIZE_CUSTVEND_PRINTAS As Integer = 41
    Private Const SIZE_CUSTVEND_PHONE As Integer = 21
    Private Const SIZE_CUSTVEND_FAX As Integer = 21
    Private Const SIZE_CUSTVEND_PAGER As Integer = 21
    Private Const SIZE_CUSTVEND_ALTPHONE As Integer = 21
    Private Const SIZE_CUSTVEND_MOBILE As Integer = 21
    Private Const SIZE_CUSTVEND_EMAIL As Integer = 99
    Private Const SIZE_CUSTVEND_CONTACT As Integer = 41
    Private Const SIZE_CUSTVEND_ALTCONTACT As Integer = 41
    Private Const SIZE_CUSTVEND_RESALENUMBER As Integer = 15
    Private Const SIZE_CUSTVEND_ACCOUNTNUMBER As Integer = 99
    Private Const SIZE_CUSTVEND_JOBDESC As Integer = 99
    Private Const SIZE_CUSTVEND_NOTES As Integer = 4095
    Private Const SIZE_CUSTVEND_NAMEONCHECK As Integer = 41
    Private Const SIZE_CUSTVEND_VENDORTAXIDENT As Integer = 15
    Private Const SIZE_INVOICE_REFNUMBER As Integer = 11
    Private Const SIZE_INVOICE_PONUMBER As Integer = 25
    Private Const SIZE_INVOICE_FOB As Integer = 13
    Private Const SIZE_INVOICE_MEMO As Integer = 4095
    Private Const SIZE_INVOICE_DESC As Integer = 4095
    Private Const SIZE_SALESRECEIPT_REFNUMBER As Integer = 11
    Private Const SIZE_SALESRECEIPT_CHECKNUMBER As Integer = 25
    Private Const SIZE_SALESRECEIPT_FOB As Integer = 13
    Private Const SIZE_SALESRECEIPT_MEMO As Integer = 4095
    Private Const SIZE_SALESTAXCODE_NAME As Integer = 3
    Private Const SIZE_SALESTAXCODE_DESC As Integer = 31

    Private Const SIZE_ITEMLINE_DESC As Integer = 159

    Private Const SIZE_ITEMSALESTAXGROUP_NAME As Integer = 31
    Private Const SIZE_ITEMSALESTAXGROUP_ITEMDESC As Integer = 4095

    Private Const SIZE_ITEMNONINVENTORY_NAME As Integer = 31
    Private Const SIZE_ITEMNONINVENTORY_DESC As Integer = 4095
    Private Const SIZE_ADDRESS_ADDR1 As Integer = 41
    Private Const SIZE_ADDRESS_ADDR2 As Integer = 41
    Private Const SIZE_ADDRESS_ADDR3 As Integer = 41
    Private Const SIZE_ADDRESS_CITY As Integer = 31
    Private Const SIZE_ADDRESS_STATE As Integer = 21
    Private Const SIZE_ADDRESS_POSTALCODE As Integer = 13
    Private Const SIZE_ADDRESS_COUNTRY As Integer = 31
    Private Const SIZE_JOURNALENTRY_REFNUMBER As Integer = 11
    Private Const SIZE_JOURNALENTRY_MEMO As Integer = 4095
    Private Const SIZE_TERMS_NAME As Integer = 31
    Private Const SIZE_CLASS_NAME As Integer = 31
    Private Const SIZE_ITEMSALESTAX_NAME As Integer = 31
    Private Const SIZE_ITEMSALESTAX_ITEMDESC As Integer = 4095
    Private Const SIZE_PAYMENTMETHOD_NAME As Integer = 31
    Private Const SIZE_ACCOUNTREF_FULLNAME As Integer = 159
    Private Const SIZE_CLASSREF_FULLNAME As Integer = 159
    Private Const SIZE_CUSTOMERREF_FULLNAME As Integer = 209
    Private Const SIZE_CUSTOMERTYPEREF_FULLNAME As Integer = 159
    Private Const SIZE_CUSTOMERMSGREF_FULLNAME As Integer = 101
    Private Const SIZE_CUSTOMERSALESTAXCODEREF_FULLNAME As Integer = 3
    Private Const SIZE_ENTITYREF_FULLNAME As Integer = 209
    Private Const SIZE_ITEMREF_FULLNAME As Integer = 159
    Private Const SIZE_ITEMSALESTAXREF_FULLNAME As Integer = 31
    Private Const SIZE_ITEMGROUPREF_FULLNAME As Integer = 31
    Private Const SIZE_JOBTYPEREF_FULLNAME As Integer = 159
    Private Const SIZE_TERMSREF_FULLNAME As Integer = 31
    Private Const SIZE_SALESREPREF_FULLNAME As Integer = 5
    Private Const SIZE_SALESTAXCODEREF_FULLNAME As Integer = 3
    Private Const SIZE_SHIPMETHODREF_FULLNAME As Integer = 15
    Private Const SIZE_VENDORREF_FULLNAME As Integer = 41
    Private Const SIZE_VENDORTYPEREF_FULLNAME As Integer = 159


    ''' <summary>
    ''' Holds whatever SetProperties last received; it stays Nothing until SetProperties is called.
    ''' </summary>
    Private objProperties As ESCProperties
    ''' <summary>
    ''' Shared SDK level, starting at 2. HeaderFooter writes it, capped, into the qbxml version
    ''' instruction, and ReceivePaymentQuery emits IncludeRetElement only when it is 4 or higher.
    ''' </summary>
    Private m_SDKVersion As Single = 2     'Default SDK version

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Stores the passed object for later use by the class. ByRef does not matter here because the
    ''' parameter is only read.
    ''' </summary>
    Public Sub SetProperties(ByRef PropObj As ESCProperties)
        objProperties = PropObj
    End Sub

    ''' <summary>
    ''' Wraps one or more request fragments in the full qbXML document. MaxSDKVersion lets a caller
    ''' cap the version for requests an older SDK level must accept; 0 (the default) means no cap.
    ''' </summary>
    Public Function HeaderFooter(ByVal xml As String, Optional ByVal MaxSDKVersion As Single = 0.0) As String
        ' This local shadows the field so that capping the version for one document leaves the
        ' shared m_SDKVersion unchanged for later calls.
        Dim m_SDKVersion As Single = Me.m_SDKVersion
        ' Worked cases with the field at 2: MaxSDKVersion 0 skips the cap and writes "2.0"; 1.1
        ' lowers it and writes "1.1"; 3 is above 2, so "2.0" stays.
        If MaxSDKVersion > 0.0 Then
            'Limit to the minimum passed
            If m_SDKVersion > MaxSDKVersion Then m_SDKVersion = MaxSDKVersion
        End If

        ' The fragments are inserted as-is between the QBXMLMsgsRq tags. With
        ' onError="stopOnError", each fragment must already be a complete, closed request element,
        ' so a Check or ReceivePayment add must include its Finalize output before it is passed
        ' here.
        Return "<?xml version=""1.0"" ?>" & vbCrLf & _
                "<?qbxml version=""" & Format(m_SDKVersion, "0.0") & """ ?>" & vbCrLf & _
                "<QBXML>" & vbCrLf & _
                "  <QBXMLMsgsRq onError = ""stopOnError"">" & vbCrLf & _
                 xml & _
                "  </QBXMLMsgsRq>" & vbCrLf & _
                "</QBXML>" & vbCrLf

    End Function

#Region "Check Methods"
    ''' <summary>
    ''' Opens a CheckAddRq and CheckAdd and writes the header fields, leaving both elements open.
    ''' The caller appends CheckAddExpenseLineAdd and/or CheckAddItemAdd output and then
    ''' CheckAddFinalize. ByRef parameters are only read, so caller variables are not changed.
    ''' </summary>
    Public Function CheckAdd( _
        ByRef RequestID As String, _
        ByRef AccountRefListID As String, _
        ByRef AccountRefFullName As String, _
        ByRef PayeeEntityRefListID As String, _
        ByRef PayeeEntityRefFullName As String, _
        ByRef RefNumber As String, _
        ByRef TxnDate As String, _
        ByRef Memo As String, _
        ByRef Addr1 As String, _
        ByRef Addr2 As String, _
        ByRef Addr3 As String, _
        ByRef City As String, _
        ByRef State As String, _
        ByRef Zip As String, _
        ByRef Country As String, _
        ByRef IsToBePrinted As Boolean _
        ) As String

        Dim xml As String = ""

        ' RequestID is placed inside a double-quoted attribute without XMLCode, so callers must
        ' pass text that contains no double quote.
        xml = "    <CheckAddRq requestID = """ & RequestID & """>" & vbCrLf
        xml += "        <CheckAdd>" & vbCrLf
        ' The leading 8 matches the eight-space indent of the literal lines at this level; 12 and
        ' 14 are used the same way for deeper elements further down.
        xml += ObjRef(8, "AccountRef", AccountRefListID, AccountRefFullName)
        xml += ObjRef(8, "PayeeEntityRef", PayeeEntityRefListID, PayeeEntityRefFullName)
        ' Empty strings omit the element entirely rather than writing an empty tag, which keeps
        ' optional fields out of the request.
        If Len(RefNumber) > 0 Then xml += "        <RefNumber>" & XMLCode(RefNumber) & "</RefNumber>" & vbCrLf
        If Len(TxnDate) > 0 Then xml += "        <TxnDate>" & ConvDate(TxnDate) & "</TxnDate>" & vbCrLf
        If Len(Memo) > 0 Then xml += "        <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf
        ' The address block comes after Memo and before IsToBePrinted because qbXML checks element
        ' order; moving these lines changes the order of the request.
        xml += Address(8, "Address", Addr1, Addr2, Addr3, City, State, Zip, Country)
        ' Unlike the optional fields, IsToBePrinted is always written, so False is sent
        ' explicitly.
        xml += "        <IsToBePrinted>" & ConvBool(IsToBePrinted) & "</IsToBePrinted>" & vbCrLf


        Return xml
    End Function

    ''' <summary>
    ''' Returns one ExpenseLineAdd fragment meant to sit between CheckAdd and CheckAddFinalize. The
    ''' caller can call it once for each expense line.
    ''' </summary>
    Public Function CheckAddExpenseLineAdd( _
        ByRef AccountRefListID As String, _
        ByRef AccountRefFullName As String, _
        ByRef Amount As Double, _
        ByRef Memo As String, _
        ByRef CustomerRefListID As String, _
        ByRef CustomerRefFullName As String, _
        ByRef ClassRefListID As String, _
        ByRef ClassRefFullName As String) As String

        Dim xml As String = ""
        ' Children are written at a 12-space indent, one level below the wrapper added at the end.
        xml += ObjRef(12, "AccountRef", AccountRefListID, AccountRefFullName)
        ' A zero amount is left out rather than sent as 0.00. Format with "######0.00" keeps at
        ' least one integer digit and exactly two decimals, so 1234.5 gives "1234.50", 0.5 gives
        ' "0.50" and -3 gives "-3.00".
        If Val(Amount) <> 0 Then xml += "            <Amount>" & Format(Amount, "######0.00") & "</Amount>" & vbCrLf
        If Len(Memo) > 0 Then xml += "            <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf
        xml += ObjRef(12, "CustomerRef", CustomerRefListID, CustomerRefFullName)
        xml += ObjRef(12, "ClassRef", ClassRefListID, ClassRefFullName)
        ' The ExpenseLineAdd wrapper is added only around collected content, so a call in which
        ' every part comes back empty adds nothing to the check.
        If Len(xml) > 0 Then
            xml = "        <ExpenseLineAdd>" & vbCrLf & _
                  xml & _
                 "      </ExpenseLineAdd>" & vbCrLf
        End If

        Return xml
    End Function

    ''' <summary>
    ''' Produces either an item line or an item group line for a check, never both. The item line is
    ''' tried first, and the group is used only as a fallback.
    ''' </summary>
    Public Function CheckAddItemAdd( _
      ByRef ItemLineItemRefListID As String, _
      ByRef ItemLineItemRefFullName As String, _
      ByRef ItemLineDesc As String, _
      ByRef ItemLineQuantity As Integer, _
      ByRef ItemLineCost As Double, _
      ByRef ItemLineAmount As Double, _
      ByRef ItemLineCustomerRefListID As String, _
      ByRef ItemLineCustomerRefFullName As String, _
      ByRef ItemLineClassRefListID As String, _
      ByRef ItemLineClassRefFullName As String, _
      ByRef ItemGroupItemGroupRefListID As String, _
      ByRef ItemGroupItemGroupRefFullName As String, _
      ByRef ItemGroupDesc As String, _
      ByRef ItemGroupQuantity As Integer _
     ) As String

        Dim xml As String = ""

        ' All ten item-line arguments go to ItemLineAdd. Its result decides whether the group
        ' arguments are used at all.
        xml += ItemLineAdd(ItemLineItemRefListID, ItemLineItemRefFullName, ItemLineDesc, _
                          ItemLineQuantity, ItemLineCost, ItemLineAmount, ItemLineCustomerRefListID, _
                          ItemLineCustomerRefFullName, ItemLineClassRefListID, ItemLineClassRefFullName)

        ' The group line is built only when ItemLineAdd returned an empty string, so any non-empty
        ' item-line output suppresses the group arguments.
        If Len(xml) = 0 Then
            xml += ItemGroupLineAdd(ItemGroupItemGroupRefListID, ItemGroupItemGroupRefFullName, ItemGroupDesc, ItemGroupQuantity)
        End If

        Return xml
    End Function

    ''' <summary>
    ''' Closes the elements opened by CheckAdd. It must be called exactly once after all line
    ''' fragments, or the check request stays unclosed inside the envelope.
    ''' </summary>
    Public Function CheckAddFinalize() As String
        Dim xml As String = ""
        xml += "        </CheckAdd>" & vbCrLf
        xml += "    </CheckAddRq>" & vbCrLf
        Return xml
    End Function
#End Region

#Region "ReceivePayment Methods"
    ''' <summary>
    ''' Builds a complete ReceivePaymentQueryRq. Each filter helper gets the 6-space indent and
    ''' contributes its own block, and the order of these lines follows the order of elements in the
    ''' request.
    ''' </summary>
    Public Function ReceivePaymentQuery(ByRef RequestID As String, ByRef TxnID As String, ByRef RefNumber As String, ByRef MaxReturned As Integer, ByRef IncludeLineItems As Boolean, _
        ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, ByRef FromTxnDate As String, ByRef ToTxnDate As String, ByRef TxnDateMacro As String, ByRef EntityFullName As String, _
        ByRef EntityFullNameWithChildren As String, ByRef AccountFullName As String, ByRef AccountFullNameWithChildren As String, ByRef RefNumberMatchCriterion As String, ByRef RefNoFilter As String, _
        ByRef FromRefNumber As String, ByRef ToRefNumber As String, ByRef OwnerID As String, Optional ByVal IncludeRetElement As String = "") As String

        Dim xml As String = ""
        ' As in every request opener here, RequestID goes into the attribute without XMLCode.
        xml = "     <ReceivePaymentQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(TxnID) > 0 Then xml += "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        If Len(RefNumber) > 0 Then xml += "      <RefNumber>" & XMLCode(RefNumber) & "</RefNumber>" & vbCrLf
        ' MaxReturned of 0 or less writes no limit. A value such as 25 formats as "25" through
        ' "######0".
        If MaxReturned > 0 Then xml += "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        ' The range filters are always called. Whether an empty pair produces any output depends
        ' on those helpers.
        xml += ModifiedDateRangeFilter(6, FromModifiedDate, ToModifiedDate)
        xml += TxnDateRangeFilter(6, FromTxnDate, ToTxnDate, TxnDateMacro)
        xml += EntityFilter(6, EntityFullName, EntityFullNameWithChildren)
        xml += AccountFilter(6, AccountFullName, AccountFullNameWithChildren)
        xml += RefNumberFilter(6, RefNumberMatchCriterion, RefNoFilter)
        xml += RefNumberRangeFilter(6, FromRefNumber, ToRefNumber)
        ' IncludeLineItems is written only when True, so passing False is the same as leaving it
        ' out, and the element never carries a false value.
        If IncludeLineItems Then xml += "      <IncludeLineItems>" & ConvBool(IncludeLineItems) & "</IncludeLineItems>" & vbCrLf
        If Len(OwnerID) > 0 Then xml += "      <OwnerID>" & XMLCode(OwnerID) & "</OwnerID>" & vbCrLf

        ' With the field at its starting value of 2, this block is skipped and no
        ' IncludeRetElement entries are written, whatever the caller passes.
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            'only if sdk version >=4.0
            Dim sSplt() As String = IncludeRetElement.Split(";"c)
            Dim s As String = ""
            For Each s In sSplt
                If s.Length > 0 Then xml += "      <IncludeRetElement>" & XMLCode(s) & "</IncludeRetElement>" & vbCrLf
            Next
        End If

        ' Unlike the add requests, the query closes itself, so its output can go straight to
        ' HeaderFooter.
        xml += "     </ReceivePaymentQueryRq>" & vbCrLf
        Return xml
    End Function
#End Region

#Region "AgingReport Methods"
    ''' <summary>
    ''' Builds a complete AgingReportQueryRq. The entity ListIDs and FullNames are Collections
    ''' handed whole to ReportEntityFilter, and bIncludeSecuredFields is not read in this method.
    ''' </summary>
    Public Function AgingReportQuery(ByRef bIncludeSecuredFields As Boolean, ByRef RequestID As String, ByRef AgingReportType As String, ByRef FromReportDate As String, ByRef ToReportDate As String, ByRef ReportDateMacro As String, ByRef ReportAccountAccountTypeFilter As String, ByRef ReportAccountListID As String, ByRef ReportAccountFullName As String, ByRef ReportEntityEntityTypeFilter As String, ByRef ReportEntityListID As Collection, ByRef ReportEntityFullName As Collection, ByRef ReportEntityFilterItemTypeFilter As String, ByRef ReportEntityFilterListID As String, ByRef ReportEntityFilterFullName As String, ByRef TxnTypeFilter As String, ByRef IncludeAccounts As String, ByRef ReportAgingAsOf As String) As String

        Dim xml As String = ""
        xml = "     <AgingReportQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(AgingReportType) > 0 Then xml += "        <AgingReportType>" & XMLCode(AgingReportType) & "</AgingReportType>" & vbCrLf
        ' The report filters use the 8-space indent and are written in this fixed order: date
        ' range, account, entity, item, transaction type.
        xml += ReportDateRangeFilter(8, FromReportDate, ToReportDate, ReportDateMacro)
        xml += ReportAccountFilter(8, ReportAccountAccountTypeFilter, ReportAccountListID, ReportAccountFullName)
        xml += ReportEntityFilter(8, ReportEntityEntityTypeFilter, ReportEntityListID, ReportEntityFullName)
        xml += ReportItemFilter(8, ReportEntityFilterItemTypeFilter, ReportEntityFilterListID, ReportEntityFilterFullName)
        xml += ReportTxnTypeFilter(8, TxnTypeFilter)
        ' IncludeAccounts and ReportAgingAsOf are written as the caller's text after XMLCode.
        ' Their permitted values are not checked here.
        If Len(IncludeAccounts) > 0 Then xml += "      <IncludeAccounts>" & XMLCode(IncludeAccounts) & "</IncludeAccounts>" & vbCrLf
        If Len(ReportAgingAsOf) > 0 Then xml += "      <ReportAgingAsOf>" & XMLCode(ReportAgingAsOf) & "</ReportAgingAsOf>" & vbCrLf
        xml += "     </AgingReportQueryRq>" & vbCrLf
        Return xml
    End Function

    ''' <summary>
    ''' Builds a complete GeneralDetailReportQueryRq that always asks for a fixed set of columns.
    ''' bIncludeSecuredFields adds four more columns to that set.
    ''' </summary>
    Public Function GeneralDetailReportQuery(ByRef bIncludeSecuredFields As Boolean, ByRef RequestID As String, ByRef GeneralDetailReportType As String, ByRef FromReportDate As String, ByRef ToReportDate As String, ByRef ReportDateMacro As String, ByRef ReportAccountAccountTypeFilter As String, ByRef ReportAccountListID As String, ByRef ReportAccountFullName As String, ByRef ReportEntityEntityTypeFilter As String, ByRef ReportEntityListID As Collection, ByRef ReportEntityFullName As Collection, ByRef TxnTypeFilter As String, ByRef AccountRefListID As String, ByRef AccountRefFullName As String, ByRef IncludeAccounts As String, ByRef ReportOpenBalanceAsOf As String) As String

        Dim xml As String = ""
        xml = "     <GeneralDetailReportQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(GeneralDetailReportType) > 0 Then xml += "        <GeneralDetailReportType>" & XMLCode(GeneralDetailReportType) & "</GeneralDetailReportType>" & vbCrLf
        xml += ReportDateRangeFilter(8, FromReportDate, ToReportDate, ReportDateMacro)
        xml += ReportAccountFilter(8, ReportAccountAccountTypeFilter, ReportAccountListID, ReportAccountFullName)
        xml += ReportEntityFilter(8, ReportEntityEntityTypeFilter, ReportEntityListID, ReportEntityFullName)
        xml += ReportTxnTypeFilter(8, TxnTypeFilter)
        ' The column list is hard-coded, so callers cannot choose columns. To add or drop one,
        ' edit these lines.
        xml += "        <IncludeColumn>Account</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Aging</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Amount</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>AmountDifference</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Balance</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>BilledDate</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>BillingStatus</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>CalculatedAmount</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Class</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Clear</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Credit</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Date</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Debit</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>DeliveryDate</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>DueDate</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>EnteredOrLastModified</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>EstimateActive</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>FOB</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Item</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>ItemDescription</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>LastModifiedBy</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Memo</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Name</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameAccountNumber</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameAddress</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameCity</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameContact</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameEmail</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameFax</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NamePhone</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameState</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>NameZip</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>OpenBalance</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Paid</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>PaidThrough</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>PaymentMethod</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>PayrollItem</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>PONumber</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Print</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>RefNumber</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>SalesRep</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>SalesTaxCode</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>ShipDate</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>ShipMethod</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>SourceName</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>SplitAccount</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>Terms</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>TxnNumber</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>TxnType</IncludeColumn>" & vbCrLf
        xml += "        <IncludeColumn>UnitPrice</IncludeColumn>" & vbCrLf
        ' The tax-identifier and wage columns are requested only when the caller sets
        ' bIncludeSecuredFields. When False they are left out of the report entirely.
        If bIncludeSecuredFields Then
            xml += "        <IncludeColumn>IncomeSubjectToTax</IncludeColumn>" & vbCrLf
            xml += "        <IncludeColumn>SSNOrTaxID</IncludeColumn>" & vbCrLf
            xml += "        <IncludeColumn>WageBase</IncludeColumn>" & vbCrLf
            xml += "        <IncludeColumn>WageBaseTips</IncludeColumn>" & vbCrLf
        End If
        ' The AccountRef comes after the IncludeColumn list and before IncludeAccounts. Keep that
        ' position if the columns are edited.
        xml += ObjRef(8, "AccountRef", AccountRefListID, AccountRefFullName)
        If Len(IncludeAccounts) > 0 Then xml += "      <IncludeAccounts>" & XMLCode(IncludeAccounts) & "</IncludeAccounts>" & vbCrLf
        If Len(ReportOpenBalanceAsOf) > 0 Then xml += "      <ReportOpenBalanceAsOf>" & XMLCode(ReportOpenBalanceAsOf) & "</ReportOpenBalanceAsOf>" & vbCrLf
        xml += "     </GeneralDetailReportQueryRq>" & vbCrLf
        Return xml
    End Function
#End Region

#Region "Delete Methods"
    ''' <summary>
    ''' Builds a complete TxnDelRq from a transaction type and ID. Either one is left out when
    ''' empty, so the caller is responsible for supplying both.
    ''' </summary>
    Public Function TxnDelete(ByRef RequestID As String, ByRef TxnDelType As String, ByRef TxnID As String) As String
        Dim xml As String = ""
        xml = "    <TxnDelRq requestID = """ & RequestID & """>" & vbCrLf
        ' TxnDelType is passed through XMLCode as given, so the caller must use the exact type
        ' name the request expects.
        If Len(TxnDelType) > 0 Then xml += "      <TxnDelType>" & XMLCode(TxnDelType) & "</TxnDelType>" & vbCrLf
        If Len(TxnID) > 0 Then xml += "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        xml += "    </TxnDelRq>" & vbCrLf
        Return xml
    End Function
#End Region

#Region "Void Methods"
    ''' <summary>
    ''' Builds a complete TxnVoidRq with the same shape as TxnDelete. Its type value is written in a
    ''' TxnDelType element.
    ''' </summary>
    Public Function TxnVoid(ByRef RequestID As String, ByRef TxnDelType As String, ByRef TxnID As String) As String
        Dim xml As String = ""
        xml = "    <TxnVoidRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(TxnDelType) > 0 Then xml += "      <TxnDelType>" & XMLCode(TxnDelType) & "</TxnDelType>" & vbCrLf
        If Len(TxnID) > 0 Then xml += "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        xml += "    </TxnVoidRq>" & vbCrLf
        Return xml
    End Function
#End Region

#Region "Receive Payment QBWIN11"
    ''' <summary>
    ''' Opens a ReceivePaymentAddRq and ReceivePaymentAdd and writes the header fields, leaving both
    ''' open. The caller then appends ReceivePaymentAutoApply or ReceivePaymentAppliedToTxnAdd
    ''' output and finishes with ReceivePaymentFinalize. CreditCardNumber and ExpirationDate are
    ''' accepted but not written.
    ''' </summary>
    Public Function ReceivePaymentAdd( _
        ByRef RequestID As String, _
        ByRef CustomerRefListID As String, _
        ByRef CustomerRefFullName As String, _
        ByRef ARAccountRefListID As String, _
        ByRef ARAccountRefFullName As String, _
        ByRef TxnDate As String, _
        ByRef RefNumber As String, _
        ByRef TotalAmount As Double, _
        ByRef PaymentMethodRefListID As String, _
        ByRef PaymentMethodRefFullName As String, _
        ByRef CreditCardNumber As String, _
        ByRef ExpirationDate As String, _
        ByRef Memo As String, _
        ByRef DepositToAccountListID As String, _
        ByRef DepositToAccountRefFullName As String) As String

        ' The request opener is set up in the declaration instead of being appended, so this
        ' method always starts a new request.
        Dim xml As String = "    <ReceivePaymentAddRq requestID = """ & RequestID & """>" & vbCrLf
        xml += "      <ReceivePaymentAdd>" & vbCrLf

        ' The customer and AR account references come before TxnDate, following the order of the
        ' request's elements.
        xml += ObjRef(8, "CustomerRef", CustomerRefListID, CustomerRefFullName)
        xml += ObjRef(8, "ARAccountRef", ARAccountRefListID, ARAccountRefFullName)

        If Len(TxnDate) > 0 Then xml += "        <TxnDate>" & ConvDate(TxnDate) & "</TxnDate>" & vbCrLf
        ' RefNumber is cut to its first 11 characters before escaping. A 14-character
        ' "ABCDEFGHIJKLMN" is sent as "ABCDEFGHIJK".
        If Len(RefNumber) > 0 Then xml += "        <RefNumber>" & XMLCode(Microsoft.VisualBasic.Left(RefNumber, 11)) & "</RefNumber>" & vbCrLf
        ' A zero TotalAmount is left out rather than sent. Non-zero values use the same
        ' two-decimal format as the other amounts.
        If Val(TotalAmount) <> 0 Then xml += "          <TotalAmount>" & Format(TotalAmount, "######0.00") & "</TotalAmount>" & vbCrLf

        xml += ObjRef(8, "PaymentMethodRef", PaymentMethodRefListID, PaymentMethodRefFullName)

        If Len(Memo) > 0 Then xml += "          <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf

        ' ObjRef builds the DepositToAccountRef from the ListID and full name. The block below
        ' then adds a second DepositToAccountRef whenever a full name is given.
        xml += ObjRef(8, "DepositToAccountRef", DepositToAccountListID, DepositToAccountRefFullName)
        ' The full name in this block is cut to 31 characters. For example, a 40-character account
        ' name keeps only its first 31 characters.
        If Len(DepositToAccountRefFullName) > 0 Then
            xml += "        <DepositToAccountRef>" & vbCrLf
            xml += "              <FullName>" & XMLCode(Microsoft.VisualBasic.Left(DepositToAccountRefFullName, 31)) & "</FullName>" & vbCrLf
            xml += "        </DepositToAccountRef>" & vbCrLf
        End If
        ' No closing tags are added here. ReceivePaymentFinalize supplies them after the
        ' application fragments.
        Return xml
    End Function

    ''' <summary>
    ''' Returns a single IsAutoApply element to place between ReceivePaymentAdd and
    ''' ReceivePaymentFinalize. Unlike the optional fields, it writes False explicitly.
    ''' </summary>
    Public Function ReceivePaymentAutoApply(ByRef IsAutoApply As Boolean) As String
        Dim xml As String = ""
        xml = "        <IsAutoApply>" & ConvBool(IsAutoApply) & "</IsAutoApply>" & vbCrLf
        Return xml
    End Function

    ''' <summary>
    ''' Returns one AppliedToTxnAdd block, applying part of the payment to one existing transaction.
    ''' The caller repeats it for each transaction, between ReceivePaymentAdd and
    ''' ReceivePaymentFinalize.
    ''' </summary>
    Public Function ReceivePaymentAppliedToTxnAdd(ByRef TxnID As String, ByRef PaymentAmount As Double, ByRef TxnLineDetailTxnLineID As String, ByRef TxnLineDetailAmount As Double, ByRef SetCreditCreditTxnLineID As String, ByRef SetCreditTxnLineID As String, ByRef SetCreditAppliedAmount As Double, ByRef DiscountAmount As Double, ByRef DiscountAccountRefListID As String, ByRef DiscountAccountRefFullName As String) As String
        Dim xml As String = ""

        ' The wrapper is always written, even if every argument is empty or zero, so each call
        ' adds one AppliedToTxnAdd element.
        xml += "        <AppliedToTxnAdd>" & vbCrLf
        If Len(TxnID) > 0 Then xml += "              <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        ' A zero PaymentAmount is left out, so an application that only sets credit or a discount
        ' carries no payment amount.
        If Val(PaymentAmount) <> 0 Then xml += "              <PaymentAmount>" & Format(PaymentAmount, "######0.00") & "</PaymentAmount>" & vbCrLf

        ' The block opens when a line ID is given or the amount is above zero, while the Amount
        ' inside is written for any non-zero value. A negative amount with no line ID therefore
        ' writes no TxnLineDetail.
        If Len(TxnLineDetailTxnLineID) > 0 Or Val(TxnLineDetailAmount) > 0 Then
            xml += "              <TxnLineDetail>" & vbCrLf
            If Len(TxnLineDetailTxnLineID) > 0 Then xml += "                      <TxnLineID>" & XMLCode(TxnLineDetailTxnLineID) & "</TxnLineID>" & vbCrLf
            If Val(TxnLineDetailAmount) <> 0 Then xml += "                      <Amount>" & Format(TxnLineDetailAmount, "######0.00") & "</Amount>" & vbCrLf
            xml += "              </TxnLineDetail>" & vbCrLf
        End If

        ' SetCredit opens under the same rule: any non-empty ID or an applied amount above zero.
        ' Each child inside is then written or skipped on its own.
        If Len(SetCreditCreditTxnLineID) > 0 Or Len(SetCreditTxnLineID) > 0 Or Val(SetCreditAppliedAmount) > 0 Then
            xml += "              <SetCredit>" & vbCrLf
            If Len(SetCreditCreditTxnLineID) > 0 Then xml += "                      <CreditTxnID>" & XMLCode(SetCreditCreditTxnLineID) & "</CreditTxnID>" & vbCrLf
            If Len(SetCreditTxnLineID) > 0 Then xml += "                      <TxnLineID>" & XMLCode(SetCreditTxnLineID) & "</TxnLineID>" & vbCrLf
            If Val(SetCreditAppliedAmount) <> 0 Then xml += "                      <AppliedAmount>" & Format(SetCreditAppliedAmount, "######0.00") & "</AppliedAmount>" & vbCrLf
            xml += "              </SetCredit>" & vbCrLf

        End If

        ' The discount amount and its account reference come last inside the block, after
        ' SetCredit.
        If Val(DiscountAmount) <> 0 Then xml += "              <DiscountAmount>" & Format(DiscountAmount, "######0.00") & "</DiscountAmount>" & vbCrLf
        ' The 14-space indent places the reference at the same depth as the other children of
        ' AppliedToTxnAdd.
        xml += ObjRef(14, "DiscountAccountRef", DiscountAccountRefListID, DiscountAccountRefFullName)

        xml += "        </AppliedToTxnAdd>" & vbCrLf
        Return xml
    End Function


    ''' <summary>
    ''' Closes the elements opened by ReceivePaymentAdd. Its output must follow the last application
    ''' fragment, and the joined text is then ready for HeaderFooter.
    ''' </summary>
    Public Function ReceivePaymentFinalize() As String
        Dim xml As String = "      </ReceivePaymentAdd>" & vbCrLf
        xml += "    </ReceivePaymentAddRq>" & vbCrLf
        Return xml
    End Function
#End Region


End Class
