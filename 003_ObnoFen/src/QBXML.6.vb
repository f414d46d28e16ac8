' Builds indented XML fragments as plain strings for the QBXML class: addresses, object
' references, query and report filters, credit card transaction data, and a complete tax code add
' request. Each fragment helper takes an indent count and puts that many spaces before every line
' it writes. Child elements get two or three extra spaces. Free text passes through
' ModUtils.XMLCode, and dates go through ConvDate or ConvDateTime. Most helpers return an empty
' string when their inputs mean the element should be left out, so a caller can concatenate the
' results without checking them. CreditCardTXNInfo also reads the class field m_SDKVersion.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Linq
Imports System.Xml

Imports System
Imports ObnoFen.ModUtils


Partial Public Class QBXML


    ''' <summary>
    ''' Len treats Nothing as zero length, so the address is omitted only when all five inputs are
    ''' empty or Nothing. The caps are 41 for each street line, 31 for city, 21 for state and 13 for
    ''' postal code. Escaping after the cut can still lengthen the text: a 41-character Addr1
    ''' containing one &amp; becomes 45 characters in the XML. The ByRef arguments are only read,
    ''' never reassigned.
    ''' </summary>
    Private Function Address(ByRef IndentAmt As Integer, ByRef Element As String, ByRef Addr1 As String, ByRef Addr2 As String, ByRef City As String, ByRef State As String, ByRef Zip As String) As String
        ' <BillAddress> Address </BillAddress>
        If Len(Addr1) > 0 Or Len(Addr2) > 0 Or Len(City) > 0 Or Len(State) > 0 Or Len(Zip) > 0 Then
            Address = Space(IndentAmt) & "<" & Element & ">" & vbNewLine
            ' Each value is truncated before it is escaped, so an entity such as &amp; is never
            ' cut in half. Once any field is set, all five elements are written, including the
            ' empty ones.
            Address = Address & Space(IndentAmt) & "  <Addr1>" & ModUtils.XMLCode(Left(Addr1, 41)) & "</Addr1>" & vbNewLine
            Address = Address & Space(IndentAmt) & "  <Addr2>" & ModUtils.XMLCode(Left(Addr2, 41)) & "</Addr2>" & vbNewLine
            Address = Address & Space(IndentAmt) & "  <City>" & ModUtils.XMLCode(Left(City, 31)) & "</City>" & vbNewLine
            ' State is upper-cased before it is cut to 21 characters, so the cap counts the
            ' upper-cased text.
            Address = Address & Space(IndentAmt) & "  <State>" & ModUtils.XMLCode(Left(State.ToUpper, 21)) & "</State>" & vbNewLine
            Address = Address & Space(IndentAmt) & "  <PostalCode>" & ModUtils.XMLCode(Left(Zip, 13)) & "</PostalCode>" & vbNewLine
            Address = Address & Space(IndentAmt) & "</" & Element & ">" & vbNewLine
        Else
            Address = ""
        End If
    End Function

    ''' <summary>
    ''' Returns an empty string unless m_SDKVersion is 5 or more and a card number is supplied. When
    ''' both hold, the input-info block is always written and the result-info block is optional.
    ''' Within each block, a string field is written only when it is non-empty and an integer field
    ''' only when it is non-zero. ExpirationMonth, ExpirationYear, ReconBatchID and PaymentStatus
    ''' are inserted without XMLCode. The caller must therefore pass text that is already XML-safe
    ''' for those four fields.
    ''' </summary>
    Private Function CreditCardTXNInfo(IndentAmt As Integer, CreditCardNumber As String, ExpirationMonth As String, ExpirationYear As String,
                                       NameOnCard As String, CreditCardAddress As String, CreditCardPostalCode As String, CommercialCardCode As String, ResultCode As Integer, ResultMessage As String,
                                       CreditCardTransID As String, MerchAccountNum As String, AuthCode As String, AVSStreet As String, AVSZip As String, ReconBatchID As String, _
                                       PayGroupingCode As Integer, PaymentStatus As String, TxnAuthTime As String, TxnAuthStamp As Integer) As String
        Dim Info As New System.Text.StringBuilder

        If m_SDKVersion >= 5 Then
            If Len(CreditCardNumber) > 0 Then
                Info.Append(Space(IndentAmt) & "<CreditCardTxnInfo>" & vbNewLine)

                Info.Append(Space(IndentAmt) & "  <CreditCardTxnInputInfo>" & vbNewLine)
                If Len(CreditCardNumber) > 0 Then Info.Append(Space(IndentAmt) & "    <CreditCardNumber>" & XMLCode(CreditCardNumber) & "</CreditCardNumber>" & vbNewLine)
                If Len(ExpirationMonth) > 0 Then Info.Append(Space(IndentAmt) & "    <ExpirationMonth>" & ExpirationMonth & "</ExpirationMonth>" & vbNewLine)
                If Len(ExpirationYear) > 0 Then Info.Append(Space(IndentAmt) & "    <ExpirationYear>" & ExpirationYear & "</ExpirationYear>" & vbNewLine)
                If Len(NameOnCard) > 0 Then Info.Append(Space(IndentAmt) & "    <NameOnCard>" & XMLCode(NameOnCard) & "</NameOnCard>" & vbNewLine)
                If Len(CreditCardAddress) > 0 Then Info.Append(Space(IndentAmt) & "    <CreditCardAddress>" & XMLCode(CreditCardAddress) & "</CreditCardAddress>" & vbNewLine)
                If Len(CreditCardPostalCode) > 0 Then Info.Append(Space(IndentAmt) & "    <CreditCardPostalCode>" & XMLCode(CreditCardPostalCode) & "</CreditCardPostalCode>" & vbNewLine)
                If Len(CommercialCardCode) > 0 Then Info.Append(Space(IndentAmt) & "    <CommercialCardCode>" & XMLCode(CommercialCardCode) & "</CommercialCardCode>" & vbNewLine)
                Info.Append(Space(IndentAmt) & "  </CreditCardTxnInputInfo>" & vbNewLine)

                ' Zero counts as unset for the three integer fields, so a genuine ResultCode of 0
                ' is never written. For example, ResultCode 0 with every string empty skips the
                ' whole CreditCardTxnResultInfo block.
                If ResultCode <> 0 Or _
                   Len(ResultMessage) > 0 Or _
                   Len(CreditCardTransID) > 0 Or _
                   Len(MerchAccountNum) > 0 Or _
                   Len(AuthCode) > 0 Or _
                   Len(AVSStreet) > 0 Or _
                   Len(AVSZip) > 0 Or _
                   Len(ReconBatchID) > 0 Or _
                   PayGroupingCode <> 0 Or _
                   Len(PaymentStatus) > 0 Or _
                   Len(TxnAuthTime) > 0 Or _
                   TxnAuthStamp <> 0 Then

                    Info.Append(Space(IndentAmt) & "  <CreditCardTxnResultInfo>" & vbNewLine)
                    If ResultCode <> 0 Then Info.Append(Space(IndentAmt) & "    <ResultCode>" & ResultCode.ToString & "</ResultCode>" & vbNewLine)
                    If Len(ResultMessage) > 0 Then Info.Append(Space(IndentAmt) & "    <ResultMessage>" & XMLCode(ResultMessage) & "</ResultMessage>" & vbNewLine)
                    If Len(CreditCardTransID) > 0 Then Info.Append(Space(IndentAmt) & "    <CreditCardTransID>" & XMLCode(CreditCardTransID) & "</CreditCardTransID>" & vbNewLine)
                    If Len(MerchAccountNum) > 0 Then Info.Append(Space(IndentAmt) & "    <MerchantAccountNumber>" & XMLCode(MerchAccountNum) & "</MerchantAccountNumber>" & vbNewLine)
                    If Len(AuthCode) > 0 Then Info.Append(Space(IndentAmt) & "    <AuthorizationCode>" & XMLCode(AuthCode) & "</AuthorizationCode>" & vbNewLine)
                    If Len(AVSStreet) > 0 Then Info.Append(Space(IndentAmt) & "    <AVSStreet>" & XMLCode(AVSStreet) & "</AVSStreet>" & vbNewLine)
                    If Len(AVSZip) > 0 Then Info.Append(Space(IndentAmt) & "    <AVSZip>" & XMLCode(AVSZip) & "</AVSZip>" & vbNewLine)
                    If Len(ReconBatchID) > 0 Then Info.Append(Space(IndentAmt) & "    <ReconBatchID>" & ReconBatchID & "</ReconBatchID>" & vbNewLine)
                    If PayGroupingCode <> 0 Then Info.Append(Space(IndentAmt) & "    <PaymentGroupingCode>" & PayGroupingCode.ToString & "</PaymentGroupingCode>" & vbNewLine)
                    If Len(PaymentStatus) > 0 Then Info.Append(Space(IndentAmt) & "    <PaymentStatus>" & PaymentStatus & "</PaymentStatus>" & vbNewLine)
                    ' ConvDateTime returns an empty string for text it cannot parse. In that case
                    ' this line still writes an empty TxnAuthorizationTime element, because the
                    ' test is on the raw input.
                    If Len(TxnAuthTime) > 0 Then Info.Append(Space(IndentAmt) & "    <TxnAuthorizationTime>" & ConvDateTime(TxnAuthTime) & "</TxnAuthorizationTime>" & vbNewLine)
                    If TxnAuthStamp <> 0 Then Info.Append(Space(IndentAmt) & "    <TxnAuthorizationStamp>" & TxnAuthStamp.ToString & "</TxnAuthorizationStamp>" & vbNewLine)
                    Info.Append(Space(IndentAmt) & "  </CreditCardTxnResultInfo>" & vbNewLine)
                End If

                Info.Append(Space(IndentAmt) & "</CreditCardTxnInfo>" & vbNewLine)
            End If
        End If

        Return Info.ToString
    End Function

    ''' <summary>
    ''' Either child or both may appear, each only when non-empty. If both ListID and FullName are
    ''' empty, the element is omitted entirely.
    ''' </summary>
    Private Function ObjRef(ByRef IndentAmt As Integer, ByRef Element As String, ByRef ListID As String, ByRef FullName As String) As String
        'Builds a record mask for an object reference.
        If Len(ListID) > 0 Or Len(FullName) > 0 Then
            ObjRef = Space(IndentAmt) & "<" & Element & ">" & vbNewLine
            If Len(ListID) > 0 Then ObjRef = ObjRef & Space(IndentAmt) & "  <ListID>" & ModUtils.XMLCode(ListID) & "</ListID>" & vbNewLine
            If Len(FullName) > 0 Then ObjRef = ObjRef & Space(IndentAmt) & "  <FullName>" & ModUtils.XMLCode(FullName) & "</FullName>" & vbNewLine
            ObjRef = ObjRef & Space(IndentAmt) & "</" & Element & ">" & vbNewLine
        Else
            ObjRef = ""
        End If
    End Function

    ''' <summary>
    ''' Whether the wrapper appears depends on the raw strings, but each child depends on its
    ''' converted value. For example, FromModifiedDate "abc" with an empty ToModifiedDate gives an
    ''' empty ModifiedDateRangeFilter element with no children. ConvDate runs twice per date: once
    ''' for the test and once for the output.
    ''' </summary>
    Private Function ModifiedDateRangeFilter(ByRef IndentAmt As Integer, ByRef FromModifiedDate As String, ByRef ToModifiedDate As String) As String
        'Builds a date filter mask.
        If Len(FromModifiedDate) > 0 Or Len(ToModifiedDate) > 0 Then
            ModifiedDateRangeFilter = Space(IndentAmt) & "<ModifiedDateRangeFilter>" & vbNewLine
            If Len(ConvDate(FromModifiedDate)) > 0 Then ModifiedDateRangeFilter = ModifiedDateRangeFilter & Space(IndentAmt) & "  <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbNewLine
            If Len(ConvDate(ToModifiedDate)) > 0 Then ModifiedDateRangeFilter = ModifiedDateRangeFilter & Space(IndentAmt) & "  <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbNewLine
            ModifiedDateRangeFilter = ModifiedDateRangeFilter & Space(IndentAmt) & "</ModifiedDateRangeFilter>" & vbNewLine
        Else
            ModifiedDateRangeFilter = ""
        End If
    End Function

    ''' <summary>
    ''' Explicit dates take priority over DateMacro. The macro is used only when both date strings
    ''' are empty. As in ModifiedDateRangeFilter, an unparsable date drops only its own child, not
    ''' the wrapper.
    ''' </summary>
    Private Function TxnDateRangeFilter(ByRef IndentAmt As Integer, ByRef FromTxnDate As String, ByRef ToTxnDate As String, ByRef DateMacro As String) As String
        'Builds a date filter mask.
        If Len(FromTxnDate) > 0 Or Len(ToTxnDate) > 0 Then
            TxnDateRangeFilter = Space(IndentAmt) & "<TxnDateRangeFilter>" & vbNewLine
            If Len(ConvDate(FromTxnDate)) > 0 Then TxnDateRangeFilter = TxnDateRangeFilter & Space(IndentAmt) & "  <FromTxnDate>" & ConvDate(FromTxnDate) & "</FromTxnDate>" & vbNewLine
            If Len(ConvDate(ToTxnDate)) > 0 Then TxnDateRangeFilter = TxnDateRangeFilter & Space(IndentAmt) & "  <ToTxnDate>" & ConvDate(ToTxnDate) & "</ToTxnDate>" & vbNewLine
            TxnDateRangeFilter = TxnDateRangeFilter & Space(IndentAmt) & "</TxnDateRangeFilter>" & vbNewLine
        ElseIf Len(DateMacro) > 0 Then
            TxnDateRangeFilter = Space(IndentAmt) & "<TxnDateRangeFilter>" & vbNewLine
            TxnDateRangeFilter = TxnDateRangeFilter & Space(IndentAmt) & "  <DateMacro>" & ModUtils.XMLCode(DateMacro) & "</DateMacro>" & vbNewLine
            TxnDateRangeFilter = TxnDateRangeFilter & Space(IndentAmt) & "</TxnDateRangeFilter>" & vbNewLine
        Else
            TxnDateRangeFilter = ""
        End If
    End Function

    ''' <summary>
    ''' Only one child is ever written. FullName wins, and FullNameWithChildren is used only when
    ''' FullName is empty.
    ''' </summary>
    Private Function EntityFilter(ByRef IndentAmt As Integer, ByRef FullName As String, ByRef FullNameWithChildren As String) As String
        'Returns an entity filter XML fragment.
        If Len(FullName) > 0 Then
            EntityFilter = Space(IndentAmt) & "<EntityFilter>" & vbNewLine
            EntityFilter = EntityFilter & Space(IndentAmt) & "  <FullName>" & ModUtils.XMLCode(FullName) & "</FullName>" & vbNewLine
            EntityFilter = EntityFilter & Space(IndentAmt) & "</EntityFilter>" & vbNewLine
        ElseIf Len(FullNameWithChildren) > 0 Then
            EntityFilter = Space(IndentAmt) & "<EntityFilter>" & vbNewLine
            EntityFilter = EntityFilter & Space(IndentAmt) & "  <FullNameWithChildren>" & ModUtils.XMLCode(FullNameWithChildren) & "</FullNameWithChildren>" & vbNewLine
            EntityFilter = EntityFilter & Space(IndentAmt) & "</EntityFilter>" & vbNewLine
        Else
            EntityFilter = ""
        End If
    End Function

    ''' <summary>
    ''' The filter is gated on MatchCriterion alone. Once the criterion is set, RefNumber is written
    ''' even when it is empty.
    ''' </summary>
    Private Function RefNumberFilter(ByRef IndentAmt As Integer, ByRef MatchCriterion As String, ByRef RefNumber As String) As String
        If Len(MatchCriterion) > 0 Then
            RefNumberFilter = Space(IndentAmt) & "<RefNumberFilter>" & vbNewLine
            RefNumberFilter = RefNumberFilter & Space(IndentAmt) & "  <MatchCriterion>" & ModUtils.XMLCode(MatchCriterion) & "</MatchCriterion>" & vbNewLine
            RefNumberFilter = RefNumberFilter & Space(IndentAmt) & "  <RefNumber>" & ModUtils.XMLCode(RefNumber) & "</RefNumber>" & vbNewLine
            RefNumberFilter = RefNumberFilter & Space(IndentAmt) & "</RefNumberFilter>" & vbNewLine
        Else
            RefNumberFilter = ""
        End If
    End Function

    ''' <summary>
    ''' The filter is gated on FromRefNumber alone. ToRefNumber is written even when empty, and an
    ''' empty From drops the filter even if To is set.
    ''' </summary>
    Private Function RefNumberRangeFilter(ByRef IndentAmt As Integer, ByRef FromRefNumber As String, ByRef ToRefNumber As String) As String
        If Len(FromRefNumber) > 0 Then
            RefNumberRangeFilter = Space(IndentAmt) & "<RefNumberRangeFilter>" & vbNewLine
            RefNumberRangeFilter = RefNumberRangeFilter & Space(IndentAmt) & "  <FromRefNumber>" & ModUtils.XMLCode(FromRefNumber) & "</FromRefNumber>" & vbNewLine
            RefNumberRangeFilter = RefNumberRangeFilter & Space(IndentAmt) & "  <ToRefNumber>" & ModUtils.XMLCode(ToRefNumber) & "</ToRefNumber>" & vbNewLine
            RefNumberRangeFilter = RefNumberRangeFilter & Space(IndentAmt) & "</RefNumberRangeFilter>" & vbNewLine
        Else
            RefNumberRangeFilter = ""
        End If
    End Function

    ''' <summary>
    ''' Uses the same priority as EntityFilter: FullName first, then FullNameWithChildren, otherwise
    ''' an empty string.
    ''' </summary>
    Private Function AccountFilter(ByRef IndentAmt As Integer, ByRef FullName As String, ByRef FullNameWithChildren As String) As String
        If Len(FullName) > 0 Then
            AccountFilter = Space(IndentAmt) & "<AccountFilter>" & vbNewLine
            AccountFilter = AccountFilter & Space(IndentAmt) & "  <FullName>" & ModUtils.XMLCode(FullName) & "</FullName>" & vbNewLine
            AccountFilter = AccountFilter & Space(IndentAmt) & "</AccountFilter>" & vbNewLine
        ElseIf Len(FullNameWithChildren) > 0 Then
            AccountFilter = Space(IndentAmt) & "<AccountFilter>" & vbNewLine
            AccountFilter = AccountFilter & Space(IndentAmt) & "  <FullNameWithChildren>" & ModUtils.XMLCode(FullNameWithChildren) & "</FullNameWithChildren>" & vbNewLine
            AccountFilter = AccountFilter & Space(IndentAmt) & "</AccountFilter>" & vbNewLine
        Else
            AccountFilter = ""
        End If
    End Function

    ''' <summary>
    ''' The filter is gated on Name only. MatchCriterion is always written once Name is set, even
    ''' when it is empty. The builder starts empty, so the function returns an empty string when
    ''' Name is empty.
    ''' </summary>
    Private Function NameFilter(ByRef IndentAmt As Integer, ByRef MatchCriterion As String, ByRef Name As String) As String
        Dim Tmp As StringBuilder = New StringBuilder("")

        If Len(Name) > 0 Then
            Tmp.Append(Space(IndentAmt))
            Tmp.Append("<NameFilter>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("  <MatchCriterion>")
            Tmp.Append(ModUtils.XMLCode(MatchCriterion))
            Tmp.Append("</MatchCriterion>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("  <Name>")
            Tmp.Append(ModUtils.XMLCode(Name))
            Tmp.Append("</Name>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("</NameFilter>")
            Tmp.Append(vbNewLine)
        End If

        NameFilter = Tmp.ToString
    End Function

    ''' <summary>
    ''' Only FromName decides whether the filter appears. ToName is written as given, including when
    ''' it is empty.
    ''' </summary>
    Private Function NameRangeFilter(ByRef IndentAmt As Integer, ByRef FromName As String, ByRef ToName As String) As String
        Dim Tmp As StringBuilder = New StringBuilder("")

        If Len(FromName) > 0 Then
            Tmp.Append(Space(IndentAmt))
            Tmp.Append("<NameRangeFilter>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("  <FromName>")
            Tmp.Append(ModUtils.XMLCode(FromName))
            Tmp.Append("</FromName>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("  <ToName>")
            Tmp.Append(ModUtils.XMLCode(ToName))
            Tmp.Append("</ToName>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("</NameRangeFilter>")
            Tmp.Append(vbNewLine)
        End If

        NameRangeFilter = Tmp.ToString
    End Function

    ''' <summary>
    ''' The filter is gated on the operator text; the amount is always written once an operator is
    ''' set. Format gives at least one integer digit and exactly two decimals: 1234.5 becomes
    ''' "1234.50" and 0 becomes "0.00". The decimal separator follows the current culture.
    ''' </summary>
    Private Function TotalBalanceFilter(ByRef IndentAmt As Integer, ByRef szOperator As String, ByRef Amount As Double) As String
        Dim Tmp As StringBuilder = New StringBuilder("")

        If Len(szOperator) > 0 Then
            Tmp.Append(Space(IndentAmt))
            Tmp.Append("<TotalBalanceFilter>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("  <Operator>")
            Tmp.Append(ModUtils.XMLCode(szOperator))
            Tmp.Append("</Operator>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("  <Amount>")
            Tmp.Append(Format(Amount, "######0.00"))
            Tmp.Append("</Amount>")
            Tmp.Append(vbNewLine)

            Tmp.Append(Space(IndentAmt))
            Tmp.Append("</TotalBalanceFilter>")
            Tmp.Append(vbNewLine)
        End If

        TotalBalanceFilter = Tmp.ToString
    End Function

    ''' <summary>
    ''' A macro wins over explicit dates and is written as a bare ReportDateMacro element, not
    ''' inside ReportPeriod. Without a macro, both date children are always written. An empty or
    ''' unparsable date becomes an empty element, because ConvDate returns an empty string. In VB,
    ''' comparing Nothing to "" is True, so Nothing counts as empty here.
    ''' </summary>
    Private Function ReportDateRangeFilter(ByRef IndentAmt As Integer, ByRef FromReportDate As String, ByRef ToReportDate As String, ByRef ReportDateMacro As String) As String
        If ReportDateMacro = "" And FromReportDate = "" And ToReportDate = "" Then
            ReportDateRangeFilter = ""
        ElseIf ReportDateMacro = "" Then
            ReportDateRangeFilter = Space(IndentAmt) & "<ReportPeriod>" & vbNewLine
            ReportDateRangeFilter = ReportDateRangeFilter & Space(IndentAmt) & "   <FromReportDate>" & ConvDate(FromReportDate) & "</FromReportDate>" & vbNewLine
            ReportDateRangeFilter = ReportDateRangeFilter & Space(IndentAmt) & "   <ToReportDate>" & ConvDate(ToReportDate) & "</ToReportDate>" & vbNewLine
            ReportDateRangeFilter = ReportDateRangeFilter & Space(IndentAmt) & "</ReportPeriod>" & vbNewLine
        Else
            ReportDateRangeFilter = Space(IndentAmt) & "<ReportDateMacro>" & ModUtils.XMLCode(ReportDateMacro) & "</ReportDateMacro>" & vbNewLine
        End If
    End Function

    ''' <summary>
    ''' At most one child is written, chosen in this order: AccountTypeFilter, then ListID, then
    ''' FullName. For example, ListID "A" and FullName "B" give only the ListID element.
    ''' </summary>
    Private Function ReportAccountFilter(ByRef IndentAmt As Integer, ByRef AccountTypeFilter As String, ByRef ListID As String, ByRef FullName As String) As String
        If AccountTypeFilter = "" And ListID = "" And FullName = "" Then
            ReportAccountFilter = ""
        Else
            ReportAccountFilter = Space(IndentAmt) & "<ReportAccountFilter>" & vbNewLine
            If AccountTypeFilter <> "" Then
                ReportAccountFilter = ReportAccountFilter & Space(IndentAmt) & "   <AccountTypeFilter>" & ModUtils.XMLCode(AccountTypeFilter) & "</AccountTypeFilter>" & vbNewLine
            ElseIf ListID <> "" Then
                ReportAccountFilter = ReportAccountFilter & Space(IndentAmt) & "   <ListID>" & ModUtils.XMLCode(ListID) & "</ListID>" & vbNewLine
            ElseIf FullName <> "" Then
                ReportAccountFilter = ReportAccountFilter & Space(IndentAmt) & "   <FullName>" & ModUtils.XMLCode(FullName) & "</FullName>" & vbNewLine
            End If
            ReportAccountFilter = ReportAccountFilter & Space(IndentAmt) & "</ReportAccountFilter>" & vbNewLine
        End If
    End Function

    ''' <summary>
    ''' Uses the same single-child priority as ReportAccountFilter: ItemTypeFilter, then ListID,
    ''' then FullName.
    ''' </summary>
    Private Function ReportItemFilter(ByRef IndentAmt As Integer, ByRef ItemTypeFilter As String, ByRef ListID As String, ByRef FullName As String) As String
        If ItemTypeFilter = "" And ListID = "" And FullName = "" Then
            ReportItemFilter = ""
        Else
            ReportItemFilter = Space(IndentAmt) & "<ReportItemFilter>" & vbNewLine
            If ItemTypeFilter <> "" Then
                ReportItemFilter = ReportItemFilter & Space(IndentAmt) & "   <ItemTypeFilter>" & ModUtils.XMLCode(ItemTypeFilter) & "</ItemTypeFilter>" & vbNewLine
            ElseIf ListID <> "" Then
                ReportItemFilter = ReportItemFilter & Space(IndentAmt) & "   <ListID>" & ModUtils.XMLCode(ListID) & "</ListID>" & vbNewLine
            ElseIf FullName <> "" Then
                ReportItemFilter = ReportItemFilter & Space(IndentAmt) & "   <FullName>" & ModUtils.XMLCode(FullName) & "</FullName>" & vbNewLine
            End If
            ReportItemFilter = ReportItemFilter & Space(IndentAmt) & "</ReportItemFilter>" & vbNewLine
        End If
    End Function

    ''' <summary>
    ''' Output depends only on the two collection counts. An EntityTypeFilter with both collections
    ''' empty therefore returns an empty string. When EntityTypeFilter is set and a collection has
    ''' items, the type filter is written and the collection items are not. ListIDs win over
    ''' FullNames. Both collections must be non-null because Count is read on each.
    ''' </summary>
    Private Function ReportEntityFilter(ByRef IndentAmt As Integer, ByRef EntityTypeFilter As String, ByRef ListIDs As Collection, ByRef FullNames As Collection) As String
        Dim Tmp As New StringBuilder
        Dim szListID As String
        Dim szFullName As String

        If (ListIDs.Count = 0) And (FullNames.Count = 0) Then
            ReportEntityFilter = ""
        Else
            Tmp.Append(Space(IndentAmt))
            Tmp.Append("<ReportEntityFilter>")
            Tmp.Append(vbNewLine)
            If EntityTypeFilter <> "" Then
                Tmp.Append(Space(IndentAmt))
                Tmp.Append("   <EntityTypeFilter>")
                Tmp.Append(ModUtils.XMLCode(EntityTypeFilter))
                Tmp.Append("</EntityTypeFilter>")
                Tmp.Append(vbNewLine)
            ElseIf ListIDs.Count > 0 Then
                ' Each ListID gets its own element, in the order the collection yields them. With
                ' Option Strict Off, each item is converted to String as it is assigned to the
                ' loop variable.
                For Each szListID In ListIDs
                    Tmp.Append(Space(IndentAmt))
                    Tmp.Append("   <ListID>")
                    Tmp.Append(ModUtils.XMLCode(szListID))
                    Tmp.Append("</ListID>")
                    Tmp.Append(vbNewLine)
                Next
            ElseIf FullNames.Count > 0 Then
                For Each szFullName In FullNames
                    Tmp.Append(Space(IndentAmt))
                    Tmp.Append("   <FullName>")
                    Tmp.Append(ModUtils.XMLCode(szFullName))
                    Tmp.Append("</FullName>")
                    Tmp.Append(vbNewLine)
                Next
            End If
            Tmp.Append(Space(IndentAmt))
            Tmp.Append("</ReportEntityFilter>")
            Tmp.Append(vbNewLine)

            ReportEntityFilter = Tmp.ToString
        End If
    End Function

    ''' <summary>
    ''' Returns an empty string for an empty or Nothing filter. Otherwise it wraps the single
    ''' escaped TxnTypeFilter value.
    ''' </summary>
    Private Function ReportTxnTypeFilter(ByRef IndentAmt As Integer, ByRef TxnTypeFilter As String) As String
        If TxnTypeFilter = "" Then
            ReportTxnTypeFilter = ""
        Else
            ReportTxnTypeFilter = Space(IndentAmt) & "<ReportTxnTypeFilter>" & vbNewLine
            ReportTxnTypeFilter = ReportTxnTypeFilter & Space(IndentAmt) & "   <TxnTypeFilter>" & ModUtils.XMLCode(TxnTypeFilter) & "</TxnTypeFilter>" & vbNewLine
            ReportTxnTypeFilter = ReportTxnTypeFilter & Space(IndentAmt) & "</ReportTxnTypeFilter>" & vbNewLine
        End If
    End Function

    ''' <summary>
    ''' CDate parses the text using the current culture's date rules. Any parse failure is caught
    ''' and becomes an empty string, so callers treat bad dates the same as missing ones. Valid
    ''' input is normalized to a four-digit year, two-digit month and two-digit day, joined with
    ''' hyphens.
    ''' </summary>
    Private Function ConvDate(ByRef dt As String) As String
        If Len(dt) > 0 Then
            Try
                ConvDate = Format(CDate(dt), "yyyy-MM-dd")
            Catch e As Exception
                ConvDate = ""
            End Try
        Else
            ConvDate = ""
        End If
    End Function

    ''' <summary>
    ''' Joins the yyyy-MM-dd date and the culture's short-time form with a single space. CDate runs
    ''' twice, and either failure gives an empty string.
    ''' </summary>
    Private Function ConvDateTime(ByRef dt As String) As String
        If Len(dt) > 0 Then
            Try
                ConvDateTime = Format(CDate(dt), "yyyy-MM-dd") & " " & Format(CDate(dt), "short time")
            Catch e As Exception
                ConvDateTime = ""
            End Try
        Else
            ConvDateTime = ""
        End If
    End Function

    ''' <summary>
    ''' Returns lower-case "true" or "false" because Boolean.ToString would give "True" or "False".
    ''' </summary>
    Private Function ConvBool(ByRef v As Boolean) As String
        If v = False Then
            ConvBool = "false"
        Else
            ConvBool = "true"
        End If
    End Function
    ''' <summary>
    ''' Builds a complete TaxCodeAddRq request at fixed indents of four, six and eight spaces,
    ''' ignoring any caller indent. RequestID goes into the attribute without escaping. Name is cut
    ''' to 3 characters and Desc to 31, and each is omitted when empty. The booleans and rates are
    ''' always written, with rates to five decimals: a Tax1Rate of 7 becomes "7.00000".
    ''' </summary>
    Public Function CanadaTaxCodeAdd(ByRef RequestID As String, ByRef Name As String, ByRef IsActive As Boolean, ByRef Desc As String, ByRef Tax1Rate As Double, ByRef Tax2Rate As Double, _
                                     ByRef IsTax1Exempt As Boolean, ByRef IsTax2Exempt As Boolean, ByRef IsPiggybackRate As Boolean) As String
        CanadaTaxCodeAdd = "    <TaxCodeAddRq requestID = """ & RequestID & """>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "      <TaxCodeAdd>" & vbNewLine
        If Len(Name) > 0 Then CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <Name>" & ModUtils.XMLCode(Left(Name, 3)) & "</Name>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbNewLine
        If Len(Desc) > 0 Then CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <Desc>" & ModUtils.XMLCode(Left(Desc, 31)) & "</Desc>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <Tax1Rate>" & Format(Tax1Rate, "######0.00000") & "</Tax1Rate>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <Tax2Rate>" & Format(Tax2Rate, "######0.00000") & "</Tax2Rate>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <IsTax1Exempt>" & ConvBool(IsTax1Exempt) & "</IsTax1Exempt>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <IsTax2Exempt>" & ConvBool(IsTax2Exempt) & "</IsTax2Exempt>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "        <IsPiggybackRate>" & ConvBool(IsPiggybackRate) & "</IsPiggybackRate>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "      </TaxCodeAdd>" & vbNewLine
        CanadaTaxCodeAdd = CanadaTaxCodeAdd & "    </TaxCodeAddRq>" & vbNewLine

    End Function

End Class
