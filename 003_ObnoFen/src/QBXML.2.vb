' Builds the text of single request elements for an XML request message, one public function per
' kind of request, each returning a string that the caller joins into a larger document. Each
' function opens a request tag carrying the caller's requestID, appends child elements only when
' their inputs are non-empty or non-zero, and closes the tag, using CRLF line endings and fixed
' space indentation. Text values pass through XMLCode, booleans through ConvBool and dates through
' ConvDate, while filters and references come from helpers such as NameFilter and ObjRef. Sales
' tax groups and journal entries are built in pieces: the caller builds the body fragments first
' and wraps them last with a HeaderFooter function.
Imports System.Math
Imports System.Xml
Partial Public Class QBXML
    ''' <summary>
    ''' Builds a CheckQueryRq element. TxnID, RefNumber and MaxReturned are written directly. The
    ''' date, entity, account and reference-number criteria each come from a filter helper, and
    ''' their fragments appear in the order of the calls below.
    ''' </summary>
    Public Function CheckQuery( _
        ByRef RequestID As String, _
        ByRef TxnID As String, _
        ByRef RefNumber As String, _
        ByRef MaxReturned As Integer, _
        ByRef IncludeLineItems As Boolean, _
        ByRef FromModifiedDate As String, _
        ByRef ToModifiedDate As String, _
        ByRef FromTxnDate As String, _
        ByRef ToTxnDate As String, _
        ByRef TxnDateMacro As String, _
        ByRef EntityFullName As String, _
        ByRef EntityFullNameWithChildren As String, _
        ByRef AccountFullName As String, _
        ByRef AccountFullNameWithChildren As String, _
        ByRef RefNumberMatchCriterion As String, _
        ByRef RefNoFilter As String, _
        ByRef FromRefNumber As String, _
        ByRef ToRefNumber As String _
        ) As String

        Dim RetStr As String = ""
        RetStr = "    <CheckQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(TxnID) > 0 Then RetStr = RetStr & "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        If Len(RefNumber) > 0 Then RetStr = RetStr & "      <RefNumber>" & XMLCode(RefNumber) & "</RefNumber>" & vbCrLf
        ' Only a positive MaxReturned is written, so zero or a negative count leaves the element
        ' out. The ######0 format prints plain digits without grouping, e.g. 1500 becomes 1500 and
        ' 7 becomes 7.
        If MaxReturned > 0 Then RetStr = RetStr & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        ' Each filter helper gets 6 as its first argument, the same number of spaces used for the
        ' sibling elements this method writes itself.
        RetStr = RetStr & ModifiedDateRangeFilter(6, FromModifiedDate, ToModifiedDate)
        RetStr = RetStr & TxnDateRangeFilter(6, FromTxnDate, ToTxnDate, TxnDateMacro)
        RetStr = RetStr & EntityFilter(6, EntityFullName, EntityFullNameWithChildren)
        RetStr = RetStr & AccountFilter(6, AccountFullName, AccountFullNameWithChildren)
        RetStr = RetStr & RefNumberFilter(6, RefNumberMatchCriterion, RefNoFilter)
        RetStr = RetStr & RefNumberRangeFilter(6, FromRefNumber, ToRefNumber)
        ' The element is added only when IncludeLineItems is True, so False produces no element at
        ' all rather than an explicit false value.
        If IncludeLineItems Then RetStr = RetStr & "      <IncludeLineItems>" & ConvBool(IncludeLineItems) & "</IncludeLineItems>" & vbCrLf


        RetStr = RetStr & "    </CheckQueryRq>" & vbCrLf
        Return RetStr
    End Function


    '''PaymentMethod
    Public Function PaymentMethodAdd( _
    ByRef RequestID As String, _
    ByRef Name As String, _
    ByRef IsActive As Boolean) As String
        Dim RetStr As String
        RetStr = "    <PaymentMethodAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <PaymentMethodAdd>" & vbCrLf
        ' Truncation happens before escaping, so the 31-character limit applies to the raw text
        ' and an entity such as &amp; is never cut in half. The escaped text may end up longer
        ' than 31 characters.
        If Len(Name) > 0 Then RetStr = RetStr & "        <Name>" & XMLCode(Left(Name, 31)) & "</Name>" & vbCrLf
        ' Len of a Boolean returns the storage size of the type, which is never zero, so this test
        ' always passes and IsActive is written whether it is True or False.
        If Len(IsActive) > 0 Then RetStr = RetStr & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        RetStr = RetStr & "      </PaymentMethodAdd>" & vbCrLf
        RetStr = RetStr & "    </PaymentMethodAddRq>" & vbCrLf
        Return RetStr
    End Function

    Public Function PaymentMethodQuery( _
    ByRef RequestID As String, _
    ByRef ListID As String, _
    ByRef FullName As String, _
    ByRef MaxReturned As Integer, _
    ByRef ActiveStatus As String, _
    ByRef FromModifiedDate As String, _
    ByRef ToModifiedDate As String, _
    ByRef NameFilterMatchCriterion As String, _
    ByRef NameFilterName As String, _
    ByRef NameRangeFromName As String, _
    ByRef NameRangeToName As String) As String

        ' Uses the layout shared by the list queries in this class: identifiers first, then
        ' MaxReturned, ActiveStatus, the modified-date bounds and finally the name filter and name
        ' range fragments. Empty strings and Nothing are both skipped, since Len of Nothing is 0.
        Dim RetStr As String = ""

        RetStr = "    <PaymentMethodQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(ListID) > 0 Then RetStr = RetStr & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        ' FullName is cut to 31 characters before escaping, so a 40-character name sends only its
        ' first 31 characters.
        If Len(FullName) > 0 Then RetStr = RetStr & "      <FullName>" & XMLCode(Left(FullName, 31)) & "</FullName>" & vbCrLf
        ' Val turns the Integer into text and back, giving the same number, so this test is simply
        ' MaxReturned <> 0. Unlike CheckQuery, a negative count is still written, e.g. -5 gives
        ' <MaxReturned>-5</MaxReturned>.
        If Val(MaxReturned) <> 0 Then RetStr = RetStr & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        ' ActiveStatus is escaped but not checked against any set of allowed values, so whatever
        ' text the caller passes is sent.
        If Len(ActiveStatus) > 0 Then RetStr = RetStr & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        ' ConvDate runs twice, once for the emptiness test and once for the value. The element is
        ' therefore written only when the converted text is non-empty, not merely when the input
        ' is.
        If Len(ConvDate(FromModifiedDate)) > 0 Then RetStr = RetStr & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then RetStr = RetStr & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        RetStr = RetStr & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        RetStr = RetStr & NameRangeFilter(8, NameRangeFromName, NameRangeToName)
        RetStr = RetStr & "    </PaymentMethodQueryRq>" & vbCrLf
        Return RetStr
    End Function

    Public Function StandardTermsAdd( _
        ByRef RequestID As String, _
        ByRef Name As String, _
        ByRef IsActive As Boolean, _
        ByRef StdDueDays As Integer, _
        ByRef StdDiscountDays As Integer, _
        ByRef DiscountPct As Double) As String
        ' Builds a StandardTermsAddRq. The two day counts and the discount percentage are treated
        ' as absent when zero, so a value of 0 is never sent, while any other value, negative ones
        ' included, is written.
        Dim RetStr As String
        RetStr = "    <StandardTermsAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <StandardTermsAdd>" & vbCrLf
        If Len(Name) > 0 Then RetStr = RetStr & "        <Name>" & XMLCode(Left(Name, 31)) & "</Name>" & vbCrLf
        If Len(IsActive) > 0 Then RetStr = RetStr & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        If StdDueDays <> 0 Then RetStr = RetStr + "        <StdDueDays>" & Format(StdDueDays, "######0") & "</StdDueDays>" & vbCrLf
        If StdDiscountDays <> 0 Then RetStr = RetStr + "        <StdDiscountDays>" & Format(StdDiscountDays, "######0") & "</StdDiscountDays>" & vbCrLf
        ' DiscountPct is printed with exactly two decimals, e.g. 1.5 becomes 1.50 and 2 becomes
        ' 2.00. Format rounds away any further decimals.
        If DiscountPct <> 0 Then RetStr = RetStr + "        <DiscountPct>" & Format(DiscountPct, "######0.00") & "</DiscountPct>" & vbCrLf
        RetStr = RetStr & "      </StandardTermsAdd>" & vbCrLf
        RetStr = RetStr & "    </StandardTermsAddRq>" & vbCrLf
        Return RetStr
    End Function

    Public Function DateDrivenTermsAdd( _
    ByRef RequestID As String, _
    ByRef Name As String, _
    ByRef IsActive As Boolean, _
    ByRef DayOfMonthDue As Integer, _
    ByRef DueNextMonthDays As Integer, _
    ByRef DiscountDayOfMonth As Integer, _
    ByRef DiscountPct As Double) As String
        ' Follows the StandardTermsAdd pattern with day-of-month fields instead. Each integer is
        ' written only when non-zero, in the fixed order DayOfMonthDue, DueNextMonthDays,
        ' DiscountDayOfMonth, then DiscountPct.
        Dim RetStr As String
        RetStr = "    <DateDrivenTermsAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <DateDrivenTermsAdd>" & vbCrLf
        If Len(Name) > 0 Then RetStr = RetStr & "        <Name>" & XMLCode(Left(Name, 31)) & "</Name>" & vbCrLf
        If Len(IsActive) > 0 Then RetStr = RetStr & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        If DayOfMonthDue <> 0 Then RetStr = RetStr + "        <DayOfMonthDue>" & Format(DayOfMonthDue, "######0") & "</DayOfMonthDue>" & vbCrLf
        If DueNextMonthDays <> 0 Then RetStr = RetStr + "        <DueNextMonthDays>" & Format(DueNextMonthDays, "######0") & "</DueNextMonthDays>" & vbCrLf
        If DiscountDayOfMonth <> 0 Then RetStr = RetStr + "        <DiscountDayOfMonth>" & Format(DiscountDayOfMonth, "######0") & "</DiscountDayOfMonth>" & vbCrLf
        If DiscountPct <> 0 Then RetStr = RetStr + "        <DiscountPct>" & Format(DiscountPct, "######0.00") & "</DiscountPct>" & vbCrLf
        RetStr = RetStr & "      </DateDrivenTermsAdd>" & vbCrLf
        RetStr = RetStr & "    </DateDrivenTermsAddRq>" & vbCrLf
        Return RetStr
    End Function

    Public Function TermsQuery(ByRef Standard As Boolean, _
    ByRef RequestID As String, _
    ByRef ListID As String, _
    ByRef FullName As String, _
    ByRef MaxReturned As Integer, _
    ByRef ActiveStatus As String, _
    ByRef FromModifiedDate As String, _
    ByRef ToModifiedDate As String, _
    ByRef NameFilterMatchCriterion As String, _
    ByRef NameFilterName As String, _
    ByRef NameRangeFromName As String, _
    ByRef NameRangeToName As String) As String

        ' One method serves both kinds of terms list. Standard picks StandardTermsQueryRq or
        ' DateDrivenTermsQueryRq, and the same flag is tested again at the end so the closing tag
        ' matches the opening one. Standard is not reassigned in between, which keeps the pair
        ' consistent.
        Dim RetStr As String = ""

        If Standard Then
            RetStr = "    <StandardTermsQueryRq requestID = """ & RequestID & """>" & vbCrLf
        Else
            RetStr = "    <DateDrivenTermsQueryRq requestID = """ & RequestID & """>" & vbCrLf
        End If
        If Len(ListID) > 0 Then RetStr = RetStr & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(FullName) > 0 Then RetStr = RetStr & "      <FullName>" & XMLCode(Left(FullName, 31)) & "</FullName>" & vbCrLf
        If Val(MaxReturned) <> 0 Then RetStr = RetStr & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        If Len(ActiveStatus) > 0 Then RetStr = RetStr & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        If Len(ConvDate(FromModifiedDate)) > 0 Then RetStr = RetStr & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then RetStr = RetStr & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        RetStr = RetStr & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        RetStr = RetStr & NameRangeFilter(8, NameRangeFromName, NameRangeToName)
        If Standard Then
            RetStr = RetStr & "    </StandardTermsQueryRq>" & vbCrLf
        Else
            RetStr = RetStr & "    </DateDrivenTermsQueryRq>" & vbCrLf
        End If
        Return RetStr
    End Function
    Public Function SalesTaxCodeAdd( _
    ByRef RequestID As String, _
    ByRef Name As String, _
    ByRef IsActive As Boolean, _
    ByRef IsTaxable As Boolean, _
    ByRef Desc As String) As String

        ' Sales tax code names are cut to 3 characters, e.g. Taxable becomes Tax, while Desc keeps
        ' up to 31. IsActive and IsTaxable are both always written, because Len of a Boolean is
        ' never zero.
        Dim RetStr As String
        RetStr = "    <SalesTaxCodeAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <SalesTaxCodeAdd>" & vbCrLf
        If Len(Name) > 0 Then RetStr = RetStr & "        <Name>" & XMLCode(Left(Name, 3)) & "</Name>" & vbCrLf
        If Len(IsActive) > 0 Then RetStr = RetStr & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        If Len(IsTaxable) > 0 Then RetStr = RetStr & "        <IsTaxable>" & ConvBool(IsTaxable) & "</IsTaxable>" & vbCrLf
        If Len(Desc) > 0 Then RetStr = RetStr & "        <Desc>" & XMLCode(Left(Desc, 31)) & "</Desc>" & vbCrLf
        RetStr = RetStr & "      </SalesTaxCodeAdd>" & vbCrLf
        RetStr = RetStr & "    </SalesTaxCodeAddRq>" & vbCrLf
        Return RetStr
    End Function


    Public Function SalesTaxCodeQuery( _
    ByRef RequestID As String, _
    ByRef ListID As String, _
    ByRef FullName As String, _
    ByRef MaxReturned As Integer, _
    ByRef ActiveStatus As String, _
    ByRef FromModifiedDate As String, _
    ByRef ToModifiedDate As String, _
    ByRef NameFilterMatchCriterion As String, _
    ByRef NameFilterName As String, _
    ByRef NameRangeFromName As String, _
    ByRef NameRangeToName As String) As String

        Dim RetStr As String = ""

        RetStr = "    <SalesTaxCodeQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(ListID) > 0 Then RetStr = RetStr & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        ' FullName uses the same 3-character limit as SalesTaxCodeAdd, so only the first three
        ' characters of a longer name are sent.
        If Len(FullName) > 0 Then RetStr = RetStr & "      <FullName>" & XMLCode(Left(FullName, 3)) & "</FullName>" & vbCrLf
        If Val(MaxReturned) <> 0 Then RetStr = RetStr & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        If Len(ActiveStatus) > 0 Then RetStr = RetStr & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        If Len(ConvDate(FromModifiedDate)) > 0 Then RetStr = RetStr & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then RetStr = RetStr & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        RetStr = RetStr & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        RetStr = RetStr & NameRangeFilter(8, NameRangeFromName, NameRangeToName)

        RetStr = RetStr & "    </SalesTaxCodeQueryRq>" & vbCrLf
        Return RetStr
    End Function
    Public Function ClassAdd( _
    ByRef RequestID As String, _
    ByRef Name As String, _
    ByRef IsActive As Boolean, _
    ByRef ParentRefListID As String, _
    ByRef ParentRefFullName As String) As String
        Dim RetStr As String
        RetStr = "    <ClassAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <ClassAdd>" & vbCrLf
        If Len(Name) > 0 Then RetStr = RetStr & "        <Name>" & XMLCode(Left(Name, 31)) & "</Name>" & vbCrLf
        If Len(IsActive) > 0 Then RetStr = RetStr & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        ' ParentRef is added when either the ListID or the full name is given. ObjRef receives
        ' both strings, with no truncation of the full name here.
        If Len(ParentRefListID) > 0 Or Len(ParentRefFullName) > 0 Then RetStr = RetStr & ObjRef(8, "ParentRef", ParentRefListID, ParentRefFullName)
        RetStr = RetStr & "      </ClassAdd>" & vbCrLf
        RetStr = RetStr & "    </ClassAddRq>" & vbCrLf
        Return RetStr
    End Function
    Public Function ClassQuery( _
    ByRef RequestID As String, _
    ByRef ListID As String, _
    ByRef FullName As String, _
    ByRef MaxReturned As Integer, _
    ByRef ActiveStatus As String, _
    ByRef FromModifiedDate As String, _
    ByRef ToModifiedDate As String, _
    ByRef NameFilterMatchCriterion As String, _
    ByRef NameFilterName As String, _
    ByRef NameRangeFromName As String, _
    ByRef NameRangeToName As String, _
    Optional ByVal IncludeRetElement As String = "") As String
        ' arr and str hold the pieces of IncludeRetElement. Apart from that list, the method
        ' follows the common list-query layout.
        Dim arr() As String
        Dim str As String = ""

        Dim RetStr As String = ""
        RetStr = "    <ClassQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(ListID) > 0 Then RetStr = RetStr & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(FullName) > 0 Then RetStr = RetStr & "      <FullName>" & XMLCode(Left(FullName, 31)) & "</FullName>" & vbCrLf
        If Val(MaxReturned) <> 0 Then RetStr = RetStr & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        If Len(ActiveStatus) > 0 Then RetStr = RetStr & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        If Len(ConvDate(FromModifiedDate)) > 0 Then RetStr = RetStr & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then RetStr = RetStr & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        RetStr = RetStr & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        RetStr = RetStr & NameRangeFilter(8, NameRangeFromName, NameRangeToName)

        ' IncludeRetElement is used only when m_SDKVersion is at least 4 and the string is
        ' non-empty. It is a semicolon-separated list in which each non-empty piece becomes its
        ' own element, so empty pieces from doubled or trailing semicolons are dropped, e.g.
        ' Name;;ListID; yields two elements, Name then ListID. Pieces are not trimmed, so a space
        ' after a semicolon stays in the value.
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            arr = IncludeRetElement.Split(";"c)
            For Each str In arr
                If str.Length > 0 Then RetStr = RetStr & "      <IncludeRetElement>" + XMLCode(str) + "</IncludeRetElement>" & vbCrLf
            Next
        End If
        RetStr = RetStr & "    </ClassQueryRq>" & vbCrLf
        Return RetStr
    End Function
    Public Function ItemSalesTaxQuery( _
        ByRef RequestID As String, _
        ByRef ListID As String, _
        ByRef FullName As String, _
        ByRef MaxReturned As Integer, _
        ByRef ActiveStatus As String, _
        ByRef FromModifiedDate As String, _
        ByRef ToModifiedDate As String, _
        ByRef NameFilterMatchCriterion As String, _
        ByRef NameFilterName As String, _
        ByRef NameRangeFromName As String, _
        ByRef NameRangeToName As String, _
        Optional ByVal IncludeRetElement As String = "") As String
        ' Matches ClassQuery, including the version-gated IncludeRetElement list, with only the
        ' request tag name changed.
        Dim arr() As String
        Dim str As String = ""
        Dim RetStr As String = ""
        RetStr = "    <ItemSalesTaxQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(ListID) > 0 Then RetStr = RetStr & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(FullName) > 0 Then RetStr = RetStr & "      <FullName>" & XMLCode(Left(FullName, 31)) & "</FullName>" & vbCrLf
        If Val(MaxReturned) <> 0 Then RetStr = RetStr & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        If Len(ActiveStatus) > 0 Then RetStr = RetStr & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        If Len(ConvDate(FromModifiedDate)) > 0 Then RetStr = RetStr & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then RetStr = RetStr & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        RetStr = RetStr & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        RetStr = RetStr & NameRangeFilter(8, NameRangeFromName, NameRangeToName)
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            arr = IncludeRetElement.Split(";"c)
            For Each str In arr
                If str.Length > 0 Then RetStr = RetStr & "      <IncludeRetElement>" + XMLCode(str) + "</IncludeRetElement>" & vbCrLf
            Next
        End If
        RetStr = RetStr & "    </ItemSalesTaxQueryRq>" & vbCrLf
        Return RetStr
    End Function

    Public Function ItemSalesTaxGroupQuery( _
    ByRef RequestID As String, _
    ByRef ListID As String, _
    ByRef FullName As String, _
    ByRef MaxReturned As Integer, _
    ByRef ActiveStatus As String, _
    ByRef FromModifiedDate As String, _
    ByRef ToModifiedDate As String, _
    ByRef NameFilterMatchCriterion As String, _
    ByRef NameFilterName As String, _
    ByRef NameRangeFromName As String, _
    ByRef NameRangeToName As String, _
    Optional ByVal IncludeRetElement As String = "") As String
        ' Same layout and the same version-gated IncludeRetElement handling as ClassQuery, under
        ' the ItemSalesTaxGroupQueryRq tag.
        Dim arr() As String
        Dim str As String = ""

        Dim RetStr As String = ""
        RetStr = "    <ItemSalesTaxGroupQueryRq requestID = """ & RequestID & """>" & vbCrLf
        If Len(ListID) > 0 Then RetStr = RetStr & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(FullName) > 0 Then RetStr = RetStr & "      <FullName>" & XMLCode(Left(FullName, 31)) & "</FullName>" & vbCrLf
        If Val(MaxReturned) <> 0 Then RetStr = RetStr & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        If Len(ActiveStatus) > 0 Then RetStr = RetStr & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        If Len(ConvDate(FromModifiedDate)) > 0 Then RetStr = RetStr & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then RetStr = RetStr & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        RetStr = RetStr & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        RetStr = RetStr & NameRangeFilter(8, NameRangeFromName, NameRangeToName)
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            arr = IncludeRetElement.Split(";"c)
            For Each str In arr
                If str.Length > 0 Then RetStr = RetStr & "      <IncludeRetElement>" + XMLCode(str) + "</IncludeRetElement>" & vbCrLf
            Next
        End If
        RetStr = RetStr & "    </ItemSalesTaxGroupQueryRq>" & vbCrLf
        Return RetStr
    End Function

    Public Function ItemSalesTaxAdd( _
        ByRef RequestID As String, _
        ByRef Name As String, _
        ByRef IsActive As Boolean, _
        ByRef ItemDesc As String, _
        ByRef TaxRate As Double, _
        ByRef TaxVenderRefListID As String, _
        ByRef TaxVenderRefFullName As String) As String

        Dim RetStr As String
        Dim tmp1 As String
        Dim tmp2 As String
        RetStr = "    <ItemSalesTaxAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <ItemSalesTaxAdd>" & vbCrLf
        ' Empty strings for ListID and EditSeq make ItemSalesTax skip those two elements, so the
        ' shared body serves the Add request with no ListID or EditSequence.
        tmp1 = "" : tmp2 = ""
        RetStr = RetStr & ItemSalesTax(tmp1, tmp2, Name, IsActive, ItemDesc, TaxRate, TaxVenderRefListID, TaxVenderRefFullName)
        RetStr = RetStr & "      </ItemSalesTaxAdd>" & vbCrLf
        RetStr = RetStr & "    </ItemSalesTaxAddRq>" & vbCrLf

        Return RetStr
    End Function
    Public Function ItemSalesTaxMod( _
        ByRef RequestID As String, _
        ByRef ListID As String, _
        ByRef EditSeq As String, _
        ByRef Name As String, _
        ByRef IsActive As Boolean, _
        ByRef ItemDesc As String, _
        ByRef TaxRate As Double, _
        ByRef TaxVenderRefListID As String, _
        ByRef TaxVenderRefFullName As String) As String
        Dim RetStr As String
        RetStr = "    <ItemSalesTaxModRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <ItemSalesTaxMod>" & vbCrLf
        ' ListID and EditSeq pass through to ItemSalesTax, which writes them first, as ListID and
        ' EditSequence, ahead of the editable fields. Either one is left out if empty.
        RetStr = RetStr & ItemSalesTax(ListID, EditSeq, Name, IsActive, ItemDesc, TaxRate, TaxVenderRefListID, TaxVenderRefFullName)
        RetStr = RetStr & "      </ItemSalesTaxMod>" & vbCrLf
        RetStr = RetStr & "    </ItemSalesTaxModRq>" & vbCrLf
        Return RetStr
    End Function
    Private Function ItemSalesTax( _
       ByRef ListID As String, _
       ByRef EditSeq As String, _
       ByRef Name As String, _
       ByRef IsActive As Boolean, _
       ByRef ItemDesc As String, _
       ByRef TaxRate As Double, _
       ByRef TaxVenderRefListID As String, _
       ByRef TaxVenderRefFullName As String) As String

        ' Returns only the inner elements, indented by 8 spaces and without an enclosing tag, so
        ' ItemSalesTaxAdd and ItemSalesTaxMod can wrap the same body in their own tags. The order
        ' of the appends fixes the order of elements in the output.
        Dim RetStr As String = ""
        If Len(ListID) > 0 Then RetStr = RetStr & "        <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(EditSeq) > 0 Then RetStr = RetStr & "        <EditSequence>" & XMLCode(EditSeq) & "</EditSequence>" & vbCrLf
        If Len(Name) > 0 Then RetStr = RetStr & "        <Name>" & XMLCode(Left(Name, 31)) & "</Name>" & vbCrLf
        If Len(IsActive) > 0 Then RetStr = RetStr + "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        ' ItemDesc is escaped but not truncated here, whereas ItemSalesTaxGroup caps its ItemDesc
        ' at 4095 characters.
        If Len(ItemDesc) > 0 Then RetStr = RetStr + "        <ItemDesc>" & XMLCode(ItemDesc) & "</ItemDesc>" & vbCrLf
        ' TaxRate is written with three decimals, e.g. 7.25 becomes 7.250. A rate of exactly 0 is
        ' left out rather than sent as 0.000.
        If TaxRate <> 0 Then RetStr = RetStr + "        <TaxRate>" & Format(TaxRate, "######0.000") & "</TaxRate>" & vbCrLf
        ' The reference element is named TaxVendorRef. Its full name is cut to 41 characters
        ' before ObjRef receives it, while the ListID is passed whole.
        If Len(TaxVenderRefListID) > 0 Or Len(TaxVenderRefFullName) > 0 Then RetStr = RetStr & ObjRef(8, "TaxVendorRef", TaxVenderRefListID, Left(TaxVenderRefFullName, 41))
        Return RetStr
    End Function

    '''ItemSalesTaxGroup
    ''' Add
    Public Function ItemSalesTaxGroupHeaderFooter(ByRef RequestID As String, ByRef xmlBody As String) As String
        ' Wraps a caller-built body in the ItemSalesTaxGroupAdd and ItemSalesTaxGroupAddRq tags.
        ' xmlBody is inserted verbatim, so it must already be escaped and indented, as the strings
        ' returned by ItemSalesTaxGroup and ItemSalesTaxGroupTaxItem are.
        Dim RetStr As String = ""
        RetStr = "    <ItemSalesTaxGroupAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <ItemSalesTaxGroupAdd>" & vbCrLf
        RetStr = RetStr & xmlBody
        RetStr = RetStr & "      </ItemSalesTaxGroupAdd>" & vbCrLf
        RetStr = RetStr & "    </ItemSalesTaxGroupAddRq>" & vbCrLf
        Return RetStr
    End Function
    Public Function ItemSalesTaxGroup( _
        ByRef ListID As String, _
        ByRef Name As String, _
        ByRef IsActive As Boolean, _
        ByRef ItemDesc As String) As String
        ' Produces the group's own fields without enclosing tags, for use as part of the body
        ' passed to ItemSalesTaxGroupHeaderFooter. Name is capped at 31 characters, ItemDesc at
        ' 4095, and IsActive is always written.
        Dim RetStr As String = ""
        If Len(ListID) > 0 Then RetStr = RetStr & "        <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(Name) > 0 Then RetStr = RetStr & "        <Name>" & XMLCode(Left(Name, 31)) & "</Name>" & vbCrLf
        If Len(IsActive) > 0 Then RetStr = RetStr & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        If Len(ItemDesc) > 0 Then RetStr = RetStr & "        <ItemDesc>" & XMLCode(Left(ItemDesc, 4095)) & "</ItemDesc>" & vbCrLf
        Return RetStr
    End Function
    Public Function ItemSalesTaxGroupTaxItem( _
    ByRef ItemSalesTaxRefListID As String, _
    ByRef ItemSalesTaxRefFullName As String) As String
        ' Returns an empty string when both the ListID and the full name are empty, so appending
        ' the result for a blank tax item adds nothing. The full name is cut to 31 characters, and
        ' each call yields one ItemSalesTaxRef that the caller concatenates into the group body.
        Return If(Len(ItemSalesTaxRefListID) > 0 Or Len(ItemSalesTaxRefFullName) > 0, ObjRef(8, "ItemSalesTaxRef", ItemSalesTaxRefListID, Left(ItemSalesTaxRefFullName, 31)), "")
    End Function

    '''JournalEntry
    Public Function JournalEntryAdd( _
        ByRef RequestID As String, _
        ByRef TxnDate As String, _
        ByRef RefNumber As String, _
        ByRef DebitAccountRefListID As String, _
        ByRef DebitAccountRefFullName As String, _
        ByRef DebitAmount As Double, _
        ByRef DebitMemo As String, _
        ByRef DebitEntityRefListID As String, _
        ByRef DebitEntityRefFullName As String, _
        ByRef DebitClassRefListID As String, _
        ByRef DebitClassRefFullName As String, _
        ByRef CreditAccountRefListID As String, _
        ByRef CreditAccountRefFullName As String, _
        ByRef CreditAmount As Double, _
        ByRef CreditMemo As String, _
        ByRef CreditEntityRefListID As String, _
        ByRef CreditEntityRefFullName As String, _
        ByRef CreditClassRefListID As String, _
        ByRef CreditClassRefFullName As String) As String

        ' Builds a journal entry with one debit and one credit line by combining the three public
        ' pieces: JournalEntry for the header fields, JournalEntryLine for the two lines and
        ' JournalEntryHeaderFooter for the wrapper. The header is built first, so TxnDate and
        ' RefNumber come before the lines in the output.
        Dim RetStr As String
        RetStr = JournalEntry(TxnDate, RefNumber)
        RetStr = RetStr & JournalEntryLine( _
                        DebitAccountRefListID, DebitAccountRefFullName, DebitAmount, DebitMemo, DebitEntityRefListID, DebitEntityRefFullName, DebitClassRefListID, DebitClassRefFullName, _
                        CreditAccountRefListID, CreditAccountRefFullName, CreditAmount, CreditMemo, CreditEntityRefListID, CreditEntityRefFullName, CreditClassRefListID, CreditClassRefFullName)
        ' RetStr is replaced by its wrapped form, so the returned string holds the whole
        ' JournalEntryAddRq element. Several JournalEntryLine results can be joined in the same
        ' way before wrapping.
        RetStr = JournalEntryHeaderFooter(RequestID, RetStr)

        Return RetStr
    End Function
    Public Function JournalEntry(ByRef TxnDate As String, ByRef RefNumber As String) As String
        Dim RetStr As String = ""
        ' The test is on the raw TxnDate, unlike the query methods, which test ConvDate's result.
        ' Any non-empty input therefore produces a TxnDate element holding whatever ConvDate
        ' returns.
        If Len(TxnDate) > 0 Then RetStr = RetStr & "        <TxnDate>" & ConvDate(TxnDate) & "</TxnDate>" & vbCrLf
        ' RefNumber is cut to 11 characters before escaping, e.g. a 15-character reference keeps
        ' only its first 11.
        If Len(RefNumber) > 0 Then RetStr = RetStr & "        <RefNumber>" & XMLCode(Left(RefNumber, 11)) & "</RefNumber>" & vbCrLf
        Return RetStr
    End Function
    Public Function JournalEntryHeaderFooter(ByRef RequestID As String, ByRef xml As String) As String
        Dim RetStr As String = ""

        ' Like ItemSalesTaxGroupHeaderFooter, this inserts xml verbatim between the Add tags, so
        ' the caller supplies content that is already escaped and indented, such as the output of
        ' JournalEntry and JournalEntryLine.
        RetStr = "    <JournalEntryAddRq requestID = """ & RequestID & """>" & vbCrLf
        RetStr = RetStr & "      <JournalEntryAdd>" & vbCrLf
        RetStr = RetStr & xml
        RetStr = RetStr & "      </JournalEntryAdd>" & vbCrLf
        RetStr = RetStr & "    </JournalEntryAddRq>" & vbCrLf

        Return RetStr
    End Function
    Public Function JournalEntryLine( _
        ByRef DebitAccountRefListID As String, _
        ByRef DebitAccountRefFullName As String, _
        ByRef DebitAmount As Double, _
        ByRef DebitMemo As String, _
        ByRef DebitEntityRefListID As String, _
        ByRef DebitEntityRefFullName As String, _
        ByRef DebitClassRefListID As String, _
        ByRef DebitClassRefFullName As String, _
        ByRef CreditAccountRefListID As String, _
        ByRef CreditAccountRefFullName As String, _
        ByRef CreditAmount As Double, _
        ByRef CreditMemo As String, _
        ByRef CreditEntityRefListID As String, _
        ByRef CreditEntityRefFullName As String, _
        ByRef CreditClassRefListID As String, _
        ByRef CreditClassRefFullName As String) As String
        ' Writes the debit line before the credit line. The Boolean passed to JournalLine is False
        ' for the debit side and True for the credit side, and every other argument is forwarded
        ' unchanged.
        Dim RetStr As String = ""

        RetStr = RetStr & JournalLine(False, DebitAccountRefListID, DebitAccountRefFullName, DebitAmount, DebitMemo, DebitEntityRefListID, DebitEntityRefFullName, DebitClassRefListID, DebitClassRefFullName)
        RetStr = RetStr & JournalLine(True, CreditAccountRefListID, CreditAccountRefFullName, CreditAmount, CreditMemo, CreditEntityRefListID, CreditEntityRefFullName, CreditClassRefListID, CreditClassRefFullName)

        Return RetStr
    End Function

End Class
