' Builds request XML as indented, CRLF-terminated strings: header bodies for invoices, credit
' memos and sales receipts, their line elements, item and expense lines, a credit application, and
' query requests for invoices, credit memos, sales receipts and non-inventory items. Header
' builders such as Invoice and SalesReceipt emit elements at indent 8. Line builders emit at
' indent 10 inside an 8-space wrapper, and query builders emit at indent 6 inside a 4-space
' request element. An invoice or credit memo request is assembled by concatenating Invoice with
' InvoiceLine output and passing it to InvoiceHeaderFooter, all with the same IsCreditMemo value
' so opening and closing tags match.
Partial Public Class QBXML

    ''' <summary>
    ''' Builds one item line at indent 10 inside an 8-space ItemLineAdd wrapper. Each element is
    ''' appended only when its input is non-empty or non-zero, and the append order fixes the
    ''' element order in the output. Description and class name are cut to 159 characters and
    ''' customer name to 209, while the item full name is passed whole.
    ''' </summary>
    Private Function ItemLineAdd(ByRef ItemLineItemRefListID As String, ByRef ItemLineItemRefFullName As String, ByRef ItemLineDesc As String, ByRef ItemLineQuantity As Integer, ByRef ItemLineCost As Double, ByRef ItemLineAmount As Double, ByRef ItemLineCustomerRefListID As String, ByRef ItemLineCustomerRefFullName As String, ByRef ItemLineClassRefListID As String, ByRef ItemLineClassRefFullName As String) As String
        Dim strTemp As String

        strTemp = ""
        ' A reference is written when either its ListID or its full name is present, and both
        ' values are handed to ObjRef together.
        If Len(ItemLineItemRefListID) > 0 Or Len(ItemLineItemRefFullName) > 0 Then strTemp = strTemp & ObjRef(10, "ItemRef", ItemLineItemRefListID, ItemLineItemRefFullName)
        ' Truncation counts raw characters and happens before XMLCode, so the emitted text can be
        ' longer than 159 characters if XMLCode lengthens it.
        If Len(ItemLineDesc) > 0 Then strTemp = strTemp & "          <Desc>" & XMLCode(Left(ItemLineDesc, 159)) & "</Desc>" & vbCrLf
        ' Quantity is an Integer here and is written with no decimals, so 7 gives "7" and -3 gives
        ' "-3". A zero quantity is left out entirely.
        If Val(ItemLineQuantity) <> 0 Then strTemp = strTemp & "          <Quantity>" & Format(ItemLineQuantity, "######0") & "</Quantity>" & vbCrLf
        ' The format gives two fixed decimals with at least one integer digit: 0.5 gives "0.50"
        ' and 1234.567 rounds to "1234.57".
        If Val(ItemLineCost) <> 0 Then strTemp = strTemp & "          <Cost>" & Format(ItemLineCost, "######0.00") & "</Cost>" & vbCrLf
        If Val(ItemLineAmount) <> 0 Then strTemp = strTemp & "          <Amount>" & Format(ItemLineAmount, "######0.00") & "</Amount>" & vbCrLf
        If Len(ItemLineCustomerRefListID) > 0 Or Len(ItemLineCustomerRefFullName) > 0 Then strTemp = strTemp & ObjRef(10, "CustomerRef", ItemLineCustomerRefListID, Left(ItemLineCustomerRefFullName, 209))
        If Len(ItemLineClassRefListID) > 0 Or Len(ItemLineClassRefFullName) > 0 Then strTemp = strTemp & ObjRef(10, "ClassRef", ItemLineClassRefListID, Left(ItemLineClassRefFullName, 159))
        ' The wrapper is added only when at least one child was produced, so a call whose inputs
        ' are all empty or zero returns an empty string rather than an empty ItemLineAdd pair.
        If Len(strTemp) > 0 Then strTemp = "        <ItemLineAdd>" & vbCrLf & strTemp & "        </ItemLineAdd>" & vbCrLf
        ItemLineAdd = strTemp

    End Function

    ''' <summary>
    ''' Follows the same scheme as ItemLineAdd for an expense line, appending account reference,
    ''' amount, memo, customer and class only when present. The result is wrapped in ExpenseLineAdd
    ''' only if something was produced. The memo is not truncated, unlike the customer name (209)
    ''' and class name (159).
    ''' </summary>
    Private Function ExpenseLineAdd(ByRef ExpenseLineAccountRefListID As String, ByRef ExpenseLineAccountRefFullName As String, ByRef ExpenseLineAmount As Double, ByRef ExpenseLineMemo As String, ByRef ExpenseLineCustomerRefListID As String, ByRef ExpenseLineCustomerRefFullName As String, ByRef ExpenseLineClassRefListID As String, ByRef ExpenseLineClassRefFullName As String) As String
        Dim strTemp As String

        strTemp = ""
        If Len(ExpenseLineAccountRefListID) > 0 Or Len(ExpenseLineAccountRefFullName) > 0 Then strTemp = strTemp & ObjRef(10, "AccountRef", ExpenseLineAccountRefListID, ExpenseLineAccountRefFullName)
        ' A zero amount is left out, so this line cannot carry an explicit 0.00 amount. An amount
        ' of 42.1 is written as "42.10".
        If Val(ExpenseLineAmount) <> 0 Then strTemp = strTemp & "          <Amount>" & Format(ExpenseLineAmount, "######0.00") & "</Amount>" & vbCrLf
        If Len(ExpenseLineMemo) > 0 Then strTemp = strTemp & "          <Memo>" & XMLCode(ExpenseLineMemo) & "</Memo>" & vbCrLf
        If Len(ExpenseLineCustomerRefListID) > 0 Or Len(ExpenseLineCustomerRefFullName) > 0 Then strTemp = strTemp & ObjRef(10, "CustomerRef", ExpenseLineCustomerRefListID, Left(ExpenseLineCustomerRefFullName, 209))
        If Len(ExpenseLineClassRefListID) > 0 Or Len(ExpenseLineClassRefFullName) > 0 Then strTemp = strTemp & ObjRef(10, "ClassRef", ExpenseLineClassRefListID, Left(ExpenseLineClassRefFullName, 159))
        If Len(strTemp) > 0 Then strTemp = "        <ExpenseLineAdd>" & vbCrLf & strTemp & "        </ExpenseLineAdd>" & vbCrLf
        ExpenseLineAdd = strTemp

    End Function

    ''' <summary>
    ''' Wraps an already built body, such as Invoice output followed by InvoiceLine output, in the
    ''' Add request carrying the RequestID attribute. IsCreditMemo chooses between the invoice and
    ''' credit memo element pairs. The xml argument is inserted unchanged, so it must already be
    ''' indented and CRLF-terminated. RequestID does not pass through XMLCode, so it must contain no
    ''' double quote.
    ''' </summary>
    Public Function InvoiceHeaderFooter(ByVal RequestID As String, ByVal xml As String, ByRef IsCreditMemo As Boolean) As String
        If Not IsCreditMemo Then
            InvoiceHeaderFooter = "    <InvoiceAddRq requestID = """ & RequestID & """>" & vbCrLf &
                               "      <InvoiceAdd>" & vbCrLf &
            xml &
            "      </InvoiceAdd>" & vbCrLf &
            "    </InvoiceAddRq>" & vbCrLf
        Else
            InvoiceHeaderFooter = "    <CreditMemoAddRq requestID = """ & RequestID & """>" & vbCrLf &
                               "      <CreditMemoAdd>" & vbCrLf &
            xml &
            "      </CreditMemoAdd>" & vbCrLf &
            "    </CreditMemoAddRq>" & vbCrLf
        End If
    End Function

    ''' <summary>
    ''' Builds a SetCredit element holding CreditTxnID and AppliedAmount, with the amount formatted
    ''' to two decimals (75 gives "75.00"). Its children sit 12 spaces deep rather than the 10 used
    ''' by the other line builders, and CreditTxnID is appended without XMLCode.
    ''' </summary>
    Public Function SetCredit(ByVal CreditTxnID As String, ByVal AppliedAmount As Double)
        Dim sb As New System.Text.StringBuilder

        sb.Append("        <SetCredit>")
        sb.Append(vbCrLf)
        sb.Append("            <CreditTxnID>")
        sb.Append(CreditTxnID)
        sb.Append("</CreditTxnID>")
        sb.Append(vbCrLf)
        sb.Append("            <AppliedAmount>")
        sb.Append(Format(AppliedAmount, "######0.00"))
        sb.Append("</AppliedAmount>")
        sb.Append(vbCrLf)
        sb.Append("        </SetCredit>")
        sb.Append(vbCrLf)

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Builds the header body of a sales receipt at indent 8, to be followed by SalesReceiptLine or
    ''' SalesReceiptLineGroup output. It returns no request wrapper of its own. IsPending and
    ''' IsToBePrinted are always written through ConvBool, while dates appear only when ConvDate
    ''' yields text.
    ''' </summary>
    Public Function SalesReceipt(ByRef CustListID As String, ByRef ClassListID As String, ByRef TxnDate As String, ByRef RefNumber As String, ByRef BAddr1 As String, ByRef BAddr2 As String, ByRef BAddr3 As String, ByRef BCity As String, ByRef BState As String, ByRef BZip As String, ByRef BCountry As String, ByRef SAddr1 As String, ByRef SAddr2 As String, ByRef SAddr3 As String, ByRef SCity As String, ByRef SState As String, ByRef SZip As String, ByRef SCountry As String, ByRef ISPending As Boolean, ByRef CheckNumber As String, ByRef PaymentMethodRefListID As String, ByRef PaymentMethodRefFullName As String, ByRef DueDate As String, ByRef SalesRepListID As String, ByRef FOB As String, ByRef ShipDate As String, ByRef ShipMethodListId As String, ByRef ItemSalesTaxListID As String, ByRef Memo As String, ByRef CustMsgListID As String, ByRef IsToBePrinted As Boolean, ByRef CustSalesTaxCodeID As String, ByRef DepositToAccountListID As String, ByRef DepositToAccountFullName As String) As String
        Dim strTemp As String

        ' These reference calls are unconditional and pass an empty full name, so any dropping of
        ' an empty ListID is left to ObjRef.
        strTemp = ObjRef(8, "CustomerRef", CustListID, "")
        strTemp = strTemp & ObjRef(8, "ClassRef", ClassListID, "")
        ' ConvDate runs twice, once to test and once to emit. An input for which it returns an
        ' empty string leaves no TxnDate element.
        If Len(ConvDate(TxnDate)) > 0 Then strTemp = strTemp & "        <TxnDate>" & ConvDate(TxnDate) & "</TxnDate>" & vbCrLf
        ' RefNumber is cut to 11 characters before escaping, and CheckNumber below is cut to 25.
        If Len(RefNumber) > 0 Then strTemp = strTemp & "        <RefNumber>" & XMLCode(Left(RefNumber, 11)) & "</RefNumber>" & vbCrLf

        ' Address emits nothing when the three address lines, city, state and zip are all empty,
        ' even if a country is given.
        strTemp = strTemp & Address(8, "BillAddress", BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry)
        strTemp = strTemp & Address(8, "ShipAddress", SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry)

        strTemp = strTemp & "        <IsPending>" & ConvBool(ISPending) & "</IsPending>" & vbCrLf
        If Len(CheckNumber) > 0 Then strTemp = strTemp & "        <CheckNumber>" & XMLCode(Left(CheckNumber, 25)) & "</CheckNumber>" & vbCrLf
        ' Unlike the other references here, payment method and deposit account also pass a full
        ' name, cut to 31 and 159 characters respectively.
        strTemp = strTemp & ObjRef(8, "PaymentMethodRef", PaymentMethodRefListID, Left(PaymentMethodRefFullName, 31))

        If Len(ConvDate(DueDate)) > 0 Then strTemp = strTemp & "        <DueDate>" & ConvDate(DueDate) & "</DueDate>" & vbCrLf
        strTemp = strTemp & ObjRef(8, "SalesRepRef", SalesRepListID, "")
        If Len(ConvDate(ShipDate)) > 0 Then strTemp = strTemp & "        <ShipDate>" & ConvDate(ShipDate) & "</ShipDate>" & vbCrLf
        strTemp = strTemp & ObjRef(8, "ShipMethodRef", ShipMethodListId, "")
        If Len(FOB) > 0 Then strTemp = strTemp & "        <FOB>" & XMLCode(FOB) & "</FOB>" & vbCrLf
        strTemp = strTemp & ObjRef(8, "ItemSalesTaxRef", ItemSalesTaxListID, "")
        If Len(Memo) > 0 Then strTemp = strTemp & "        <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf

        strTemp = strTemp & ObjRef(8, "CustomerMsgRef", CustMsgListID, "")
        strTemp = strTemp & "        <IsToBePrinted>" & ConvBool(IsToBePrinted) & "</IsToBePrinted>" & vbCrLf
        strTemp = strTemp & ObjRef(8, "CustomerSalesTaxCodeRef", CustSalesTaxCodeID, "")
        strTemp = strTemp & ObjRef(8, "DepositToAccountRef", DepositToAccountListID, Left(DepositToAccountFullName, 159))


        SalesReceipt = strTemp

    End Function

    ''' <summary>
    ''' Builds one sales receipt line. Unlike ItemLineAdd, the SalesReceiptLineAdd wrapper is always
    ''' written, so all-empty input still yields an empty element pair. Description keeps its first
    ''' 4000 characters. Quantity, rate, rate percent and amount are each omitted when zero and
    ''' otherwise written with two decimals, so a quantity of 2 gives "2.00".
    ''' </summary>
    Public Function SalesReceiptLine(ByRef ItemListID As String, ByRef ItemFullName As String, ByRef Desc As String, ByRef quan As Double, ByRef Rate As Double, ByRef RatePercent As Double, ByRef ClassListID As String, ByRef Amount As Double, ByRef ServiceDate As String, ByRef SalesTaxCodeID As String) As String
        Dim strTemp As String

        strTemp = "        <SalesReceiptLineAdd>" & vbCrLf
        If Len(ItemListID) > 0 Or Len(ItemFullName) > 0 Then strTemp = strTemp & ObjRef(10, "ItemRef", ItemListID, ItemFullName)
        If Len(Desc) > 0 Then strTemp = strTemp & "          <Desc>" & XMLCode(Mid(Desc, 1, 4000)) & "</Desc>" & vbCrLf
        If Val(quan) <> 0 Then strTemp = strTemp & "          <Quantity>" & Format(quan, "######0.00") & "</Quantity>" & vbCrLf
        If Val(Rate) <> 0 Then strTemp = strTemp & "          <Rate>" & Format(Rate, "######0.00") & "</Rate>" & vbCrLf
        If Val(RatePercent) <> 0 Then strTemp = strTemp & "          <RatePercent>" & Format(RatePercent, "######0.00") & "</RatePercent>" & vbCrLf
        strTemp = strTemp & ObjRef(10, "ClassRef", ClassListID, "")
        If Val(Amount) <> 0 Then strTemp = strTemp & "          <Amount>" & Format(Amount, "######0.00") & "</Amount>" & vbCrLf
        If Len(ConvDate(ServiceDate)) > 0 Then strTemp = strTemp & "          <ServiceDate>" & ConvDate(ServiceDate) & "</ServiceDate>" & vbCrLf
        strTemp = strTemp & ObjRef(10, "SalesTaxCodeRef", SalesTaxCodeID, "")
        strTemp = strTemp & "        </SalesReceiptLineAdd>" & vbCrLf

        SalesReceiptLine = strTemp

    End Function

    ''' <summary>
    ''' Builds a group line that references an item and always emits its wrapper. The quantity is
    ''' written with two decimals only when it is non-zero.
    ''' </summary>
    Public Function SalesReceiptLineGroup(ByRef ItemListID As String, ByRef ItemFullName As String, ByRef Desc As String, ByRef quan As Double, ByRef ServiceDate As String) As String
        Dim strTemp As String

        strTemp = "        <SalesReceiptLineGroupAdd>" & vbCrLf
        If Len(ItemListID) > 0 Or Len(ItemFullName) > 0 Then strTemp = strTemp & ObjRef(10, "ItemRef", ItemListID, ItemFullName)
        If Val(quan) <> 0 Then strTemp = strTemp & "          <Quantity>" & Format(quan, "######0.00") & "</Quantity>" & vbCrLf
        strTemp = strTemp & "        </SalesReceiptLineGroupAdd>" & vbCrLf

        Return strTemp

    End Function

    ''' <summary>
    ''' Builds a complete SalesReceiptQueryRq request with children at indent 6. TxnID and RefNumber
    ''' are added only when non-empty. The date, entity, account and reference-number filters are
    ''' delegated to helper builders that receive the indent, and IncludeLineItems is always written
    ''' last.
    ''' </summary>
    Public Function SalesReceiptQuery(ByRef RequestID As String, ByRef TxnID As String, ByRef RefNumber As String, ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, ByRef FromTxnDate As String, ByRef TxnDate As String, ByRef DateMacro As String, ByRef EntityName As String, ByRef AccountName As String, ByRef RefNumberFilterMatchCriterion As String, ByRef RefNumberFilterRefNumber As String, ByRef FromRefNumber As String, ByRef ToRefNumber As String, ByRef IncludeLineItems As Boolean) As String
        Dim strTemp As String

        strTemp = "    <SalesReceiptQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(TxnID) > 0 Then strTemp = strTemp & "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        If Len(RefNumber) > 0 Then strTemp = strTemp & "      <RefNumber>" & XMLCode(RefNumber) & "</RefNumber>" & vbCrLf
        ' The indent argument of 6 keeps the helper output aligned with the other children of the
        ' request element.
        strTemp = strTemp & ModifiedDateRangeFilter(6, FromModifiedDate, ToModifiedDate)
        strTemp = strTemp & TxnDateRangeFilter(6, FromTxnDate, TxnDate, DateMacro)
        ' The entity and account filters receive an empty first argument and only the name.
        strTemp = strTemp & EntityFilter(6, "", EntityName)
        strTemp = strTemp & AccountFilter(6, "", AccountName)
        strTemp = strTemp & RefNumberFilter(6, RefNumberFilterMatchCriterion, RefNumberFilterRefNumber)
        strTemp = strTemp & RefNumberRangeFilter(6, FromRefNumber, ToRefNumber)
        strTemp = strTemp & "      <IncludeLineItems>" & ConvBool(IncludeLineItems) & "</IncludeLineItems>" & vbCrLf
        strTemp = strTemp & "    </SalesReceiptQueryRq>" & vbCrLf
        SalesReceiptQuery = strTemp
    End Function

    ''' <summary>
    ''' Builds the header body of an invoice or credit memo at indent 8, in the element order
    ''' appended below. The result goes between the opening tags from InvoiceHeaderFooter and the
    ''' InvoiceLine output. References receive only a ListID, and text goes through XMLCode without
    ''' truncation except inside the addresses.
    ''' </summary>
    Public Function Invoice(ByRef CustListID As String, ByRef ClassListID As String, ByRef ARAcctListID As String, ByRef TxnDate As String, ByRef InvoiceNum As String, ByRef BAddr1 As String, ByRef BAddr2 As String, ByRef BAddr3 As String, ByRef BCity As String, ByRef BState As String, ByRef BZip As String, ByRef BCountry As String, ByRef SAddr1 As String, ByRef SAddr2 As String, ByRef SAddr3 As String, ByRef SCity As String, ByRef SState As String, ByRef SZip As String, ByRef SCountry As String, ByRef ISPending As Boolean, ByRef PO As String, ByRef TermsListID As String, ByRef DueDate As String, ByRef SalesRepListID As String, ByRef FOB As String, ByRef ShipDate As String, ByRef ShipMethodListId As String, ByRef ItemSalesTaxListID As String, ByRef Memo As String, ByRef CustMsgListID As String, ByRef IsToBePrinted As Boolean, ByRef CustSalesTaxCodeID As String, ByRef IsCreditMemo As Boolean) As String
        Dim strTemp As String

        strTemp = ObjRef(8,
                         "CustomerRef",
                         CustListID,
                         "")
        strTemp = strTemp & ObjRef(8,
                                   "ClassRef",
                                   ClassListID,
                                   "")
        strTemp = strTemp & ObjRef(8,
                                   "ARAccountRef",
                                   ARAcctListID,
                                   "")
        If Len(ConvDate(TxnDate)) > 0 Then strTemp = strTemp & "        <TxnDate>" & ConvDate(TxnDate) & "</TxnDate>" & vbCrLf
        If Len(InvoiceNum) > 0 Then
            If Not IsCreditMemo Then
                strTemp = strTemp & "        <RefNumber>" & XMLCode(InvoiceNum) & "</RefNumber>" & vbCrLf
            Else
                strTemp = strTemp & "        <RefNumber>" & XMLCode(InvoiceNum) & "</RefNumber>" & vbCrLf
            End If

        End If
        strTemp = strTemp & Address(8,
                                    "BillAddress",
                                    BAddr1,
                                    BAddr2,
                                    BAddr3,
                                    BCity,
                                    BState,
                                    BZip,
                                    BCountry)
        strTemp = strTemp & Address(8,
                                    "ShipAddress",
                                    SAddr1,
                                    SAddr2,
                                    SAddr3,
                                    SCity,
                                    SState,
                                    SZip,
                                    SCountry)
        ' IsPending and IsToBePrinted are always present, so the caller's Boolean is sent even
        ' when it is False.
        strTemp = strTemp & "        <IsPending>" & ConvBool(ISPending) & "</IsPending>" & vbCrLf
        If Len(PO) > 0 Then strTemp = strTemp & "        <PONumber>" & XMLCode(PO) & "</PONumber>" & vbCrLf
        strTemp = strTemp & ObjRef(8,
                                   "TermsRef",
                                   TermsListID,
                                   "")
        If Len(ConvDate(DueDate)) > 0 Then strTemp = strTemp & "        <DueDate>" & ConvDate(DueDate) & "</DueDate>" & vbCrLf
        strTemp = strTemp & ObjRef(8,
                                   "SalesRepRef",
                                   SalesRepListID,
                                   "")
        If Len(FOB) > 0 Then strTemp = strTemp & "        <FOB>" & XMLCode(FOB) & "</FOB>" & vbCrLf
        If Len(ConvDate(ShipDate)) > 0 Then strTemp = strTemp & "        <ShipDate>" & ConvDate(ShipDate) & "</ShipDate>" & vbCrLf
        strTemp = strTemp & ObjRef(8,
                                   "ShipMethodRef",
                                   ShipMethodListId,
                                   "")
        strTemp = strTemp & ObjRef(8,
                                   "ItemSalesTaxRef",
                                   ItemSalesTaxListID,
                                   "")

        If Len(Memo) > 0 Then strTemp = strTemp & "        <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf
        strTemp = strTemp & ObjRef(8,
                                   "CustomerMsgRef",
                                   CustMsgListID,
                                   "")
        strTemp = strTemp & "        <IsToBePrinted>" & ConvBool(IsToBePrinted) & "</IsToBePrinted>" & vbCrLf
        strTemp = strTemp & ObjRef(8,
                                   "CustomerSalesTaxCodeRef",
                                   CustSalesTaxCodeID,
                                   "")

        Invoice = strTemp

    End Function

    ''' <summary>
    ''' Builds one invoice or credit memo line. IsCreditMemo picks InvoiceLineAdd or
    ''' CreditMemoLineAdd for both the opening and closing tag, and it must match the flag given to
    ''' InvoiceHeaderFooter. The wrapper is always emitted, and a zero quantity, rate or amount is
    ''' omitted.
    ''' </summary>
    Public Function InvoiceLine(ByRef ItemListID As String, ByRef ItemFullName As String, ByRef Desc As String, ByRef quan As Double, ByRef Rate As Double, ByRef ClassListID As String, ByRef Amount As Double, ByRef ServiceDate As String, ByRef SalesTaxCodeID As String, ByRef SalesTaxCodeName As String, ByRef IsCreditMemo As Boolean) As String
        Dim strTemp As String

        If Not IsCreditMemo Then
            strTemp = "        <InvoiceLineAdd>" & vbCrLf
        Else
            strTemp = "        <CreditMemoLineAdd>" & vbCrLf
        End If

        If Len(ItemListID) > 0 Or Len(ItemFullName) > 0 Then strTemp = strTemp & ObjRef(10, "ItemRef", ItemListID, ItemFullName)
        If Len(Desc) > 0 Then strTemp = strTemp & "          <Desc>" & XMLCode(Mid(Desc, 1, 4000)) & "</Desc>" & vbCrLf
        If Val(quan) <> 0 Then strTemp = strTemp & "          <Quantity>" & Format(quan, "######0.00") & "</Quantity>" & vbCrLf
        If Val(Rate) <> 0 Then
            ' The stored property sets the rate precision. When it is False, 12.345678 becomes
            ' "12.35"; otherwise five decimals give "12.34568". Quantity and amount stay at two
            ' decimals either way.
            If objProperties.Value(DorteRioBase.eProperties.propInvExtPriceDecBool) = False Then
                strTemp = strTemp & "          <Rate>" & Format(Rate, "######0.00") & "</Rate>" & vbCrLf
            Else
                strTemp = strTemp & "          <Rate>" & Format(Rate, "######0.00000") & "</Rate>" & vbCrLf
            End If
        End If
        strTemp = strTemp & ObjRef(10, "ClassRef", ClassListID, "")
        If Val(Amount) <> 0 Then strTemp = strTemp & "          <Amount>" & Format(Amount, "######0.00") & "</Amount>" & vbCrLf
        If Len(ConvDate(ServiceDate)) > 0 Then strTemp = strTemp & "          <ServiceDate>" & ConvDate(ServiceDate) & "</ServiceDate>" & vbCrLf
        ' Unlike the class reference, the tax code reference also carries a full name.
        strTemp = strTemp & ObjRef(10,
                                   "SalesTaxCodeRef",
                                   SalesTaxCodeID,
                                   SalesTaxCodeName)
        If Not IsCreditMemo Then
            strTemp = strTemp & "        </InvoiceLineAdd>" & vbCrLf
        Else
            strTemp = strTemp & "        </CreditMemoLineAdd>" & vbCrLf
        End If


        InvoiceLine = strTemp

    End Function

    ''' <summary>
    ''' Builds a full query request whose root is InvoiceQueryRq or CreditMemoQueryRq, depending on
    ''' IsCreditMemo, and repeats the same choice for the closing tag. Filters are appended in a
    ''' fixed order: TxnID, modified-date range, entity, account, then PaidStatus. IncludeLineItems
    ''' is always written last.
    ''' </summary>
    Public Function InvoiceQuery(ByRef RequestID As String, ByRef TxnID As String, ByRef IncludeLineItems As Boolean, ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, ByRef DateMacro As String, ByRef EntityName As String, ByRef AccountName As String, ByRef IsCreditMemo As Boolean, ByRef PaidStatus As String) As String
        Dim strTemp As String

        If Not IsCreditMemo Then
            strTemp = "    <InvoiceQueryRq requestID = """ & RequestID & """>" & vbCrLf
        Else
            strTemp = "    <CreditMemoQueryRq requestID = """ & RequestID & """>" & vbCrLf
        End If

        If Len(TxnID) > 0 Then strTemp = strTemp & "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        strTemp = strTemp & ModifiedDateRangeFilter(6, FromModifiedDate, ToModifiedDate)
        strTemp = strTemp & EntityFilter(6, "", EntityName)
        strTemp = strTemp & AccountFilter(6, "", AccountName)
        ' PaidStatus is written only for invoice queries, so a credit memo query drops it even
        ' when a value is supplied.
        If Len(PaidStatus) > 0 And IsCreditMemo = False Then
            strTemp = strTemp & "      <PaidStatus>" & XMLCode(PaidStatus) & "</PaidStatus>" & vbCrLf
        End If

        strTemp = strTemp & "      <IncludeLineItems>" & ConvBool(IncludeLineItems) & "</IncludeLineItems>" & vbCrLf

        If Not IsCreditMemo Then
            strTemp = strTemp & "    </InvoiceQueryRq>" & vbCrLf
        Else
            strTemp = strTemp & "    </CreditMemoQueryRq>" & vbCrLf
        End If

        InvoiceQuery = strTemp
    End Function

    ''' <summary>
    ''' Builds an ItemNonInventoryQueryRq request at indent 6, adding ListID, FullName, ActiveStatus
    ''' and each modified-date bound only when present. Unlike the other queries, the date bounds
    ''' are written directly here instead of through ModifiedDateRangeFilter, and the text values go
    ''' to XMLCode without truncation.
    ''' </summary>
    Public Function NonInvenItemQuery(ByRef RequestID As String, ByRef ListID As String, ByRef FullName As String, ByRef ActiveStatus As String, ByRef FromModifiedDate As String, ByRef ToModifiedDate As String) As String
        Dim strTemp As String

        strTemp = "    <ItemNonInventoryQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(ListID) > 0 Then strTemp = strTemp & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(FullName) > 0 Then strTemp = strTemp & "      <FullName>" & XMLCode(FullName) & "</FullName>" & vbCrLf
        If Len(ActiveStatus) > 0 Then strTemp = strTemp & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        If Len(ConvDate(FromModifiedDate)) > 0 Then strTemp = strTemp & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then strTemp = strTemp & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        strTemp = strTemp & "    </ItemNonInventoryQueryRq>" & vbCrLf

        NonInvenItemQuery = strTemp
    End Function

    ''' <summary>
    ''' Builds an address block at IndentAmt spaces, with its children two spaces deeper. Once any
    ''' of the first six fields is non-empty, all seven children are written, with empty ones as
    ''' empty pairs such as &lt;Addr2&gt;&lt;/Addr2&gt;. Address lines are cut to 41 characters,
    ''' city and country to 31, state to 21 and postal code to 13, all before XMLCode.
    ''' </summary>
    Private Function Address(ByRef IndentAmt As Integer, ByRef Element As String, ByRef Addr1 As String, ByRef Addr2 As String, ByRef Addr3 As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef Country As String) As String
        Dim strTemp As String

        If Len(Addr1) > 0 Or Len(Addr2) > 0 Or Len(Addr3) > 0 Or Len(City) > 0 Or Len(State) > 0 Or Len(Zip) > 0 Then
            strTemp = Space(IndentAmt) & "<" & Element & ">" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "  <Addr1>" & XMLCode(Left(Addr1, 41)) & "</Addr1>" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "  <Addr2>" & XMLCode(Left(Addr2, 41)) & "</Addr2>" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "  <Addr3>" & XMLCode(Left(Addr3, 41)) & "</Addr3>" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "  <City>" & XMLCode(Left(City, 31)) & "</City>" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "  <State>" & XMLCode(Left(State, 21)) & "</State>" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "  <PostalCode>" & XMLCode(Left(Zip, 13)) & "</PostalCode>" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "  <Country>" & XMLCode(Left(Country, 31)) & "</Country>" & vbCrLf
            strTemp = strTemp & Space(IndentAmt) & "</" & Element & ">" & vbCrLf

            Address = strTemp
        Else
            ' Returning an empty string lets callers concatenate the result unconditionally.
            Address = ""
        End If

    End Function


End Class
