' Builds qbXML request text as plain strings for journal lines, non-inventory and inventory item
' queries, item and account add and mod requests, and customer queries and add and mod requests.
' Each public request function opens an element named after the request with a requestID
' attribute, appends child elements only for arguments that are non-empty or non-zero, then closes
' the element. The result is a fragment with four-space leading indentation and CRLF line ends,
' with no outer envelope. Add and Mod wrappers share one body builder per entity, which tells them
' apart by a Mod flag or by whether ListID and EditSeq are empty. Text values pass through
' XMLCode, dates through ConvDate, booleans through ConvBool and list references through ObjRef,
' while m_SDKVersion decides whether the account and customer queries may write IncludeRetElement
' elements.
Partial Public Class QBXML

#Region "Private Class Variables"

    'setup SDK version

#End Region

#Region "Journal Entry"

    '----------------------------------------------------------------------------------------
    'JournalLine Function
    '
    'Purpose:	Add a Debit or Credit line to the Journal Entry Add RQ
    '
    'Return:	String containing new Journal line
    '------
    Private Function JournalLine(ByRef bCredit As Boolean, ByRef AccountRefListID As String, ByRef AccountRefFullName As String, _
                ByRef Amount As Double, ByRef Memo As String, ByRef EntityRefListID As String, ByRef EntityRefFullName As String, _
                ByRef ClassRefListID As String, ByRef ClassRefFullName As String) As String

        ' Gathers the inner elements first, so they can be wrapped in a credit or debit element
        ' once the body is known.
        Dim sAns As String = ""

        ' A reference is written when either its ListID or its FullName is given, and both are
        ' handed to ObjRef. The first argument, 10, matches the ten-space indentation of the
        ' sibling elements written here.
        If Len(AccountRefListID) > 0 Or Len(AccountRefFullName) > 0 Then sAns = sAns & ObjRef(10, "AccountRef", AccountRefListID, AccountRefFullName)
        ' Amount is written every time, even when zero, with at least one integer digit and
        ' exactly two decimals. For example, 1234.5 becomes 1234.50, 0.456 rounds to 0.46 and 0
        ' becomes 0.00. Because this element is always present, sAns is never empty by the time
        ' the wrapping test below runs.
        sAns = sAns & "          <Amount>" & Format$(Amount, "######0.00") & "</Amount>" & vbCrLf
        ' An empty memo is left out rather than written as an empty element.
        If Len(Memo) > 0 Then sAns = sAns & "          <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf
        ' The entity reference follows the same rule as the account reference: with both its
        ' ListID and its FullName empty, no element is written.
        If Len(EntityRefListID) > 0 Or Len(EntityRefFullName) > 0 Then sAns = sAns & ObjRef(10, "EntityRef", EntityRefListID, EntityRefFullName)
        ' The class reference is written last, so the line's children keep the order account,
        ' amount, memo, entity, class.
        If Len(ClassRefListID) > 0 Or Len(ClassRefFullName) > 0 Then sAns = sAns & ObjRef(10, "ClassRef", ClassRefListID, ClassRefFullName)

        ' The flag only chooses the outer element name; the inner body is the same for credit and
        ' debit. With bCredit False, an account FullName and Amount 50, the result is a
        ' JournalDebitLine holding an AccountRef and an Amount of 50.00.
        If bCredit = True Then
            ' The wrapper tags use eight spaces, two fewer than the children, so the children sit
            ' one level inside the line element.
            If Len(sAns) > 0 Then sAns = "        <JournalCreditLine>" & vbCrLf & sAns & "        </JournalCreditLine>" & vbCrLf
        Else
            If Len(sAns) > 0 Then sAns = "        <JournalDebitLine>" & vbCrLf & sAns & "        </JournalDebitLine>" & vbCrLf
        End If

        ' Returns the whole credit or debit element ending in CRLF, ready to be joined after other
        ' lines.
        Return sAns

    End Function


#End Region

#Region "Item Non Inventory"

    '----------------------------------------------------------------------------
    'ItemNonInventoryQuery Function
    '
    'Purpose:	Query a QB Item Non Inventory List
    '
    'Return:	String containing existing Item Non Inventory
    '----------
    Public Function ItemNonInventoryQuery(ByRef RequestID As String, ByRef ListID As String, ByRef FullName As String, _
                    ByRef MaxReturned As Integer, ByRef ActiveStatus As String, _
                    ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, _
                    ByRef NameFilterMatchCriterion As String, ByRef NameFilterName As String, _
                    ByRef NameRangeFromName As String, ByRef NameRangeToName As String) As String

        ' Every criterion is optional, so when all arguments are empty or zero the result is just
        ' the opening and closing request tags.
        Dim sAns As String = ""

        'start request
        sAns = "    <ItemNonInventoryQueryRq requestID = """ & RequestID & """>" & vbCrLf
        'set query criteria
        If Len(ListID) > 0 Then sAns = sAns & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        ' ListID and FullName are each written when non-empty, and nothing here stops both from
        ' appearing in one query.
        If Len(FullName) > 0 Then sAns = sAns & "      <FullName>" & XMLCode(FullName) & "</FullName>" & vbCrLf
        ' MaxReturned is an Integer, so Val reads it through its string form. A value of 0 leaves
        ' the element out, while 25 is written as 25, and a negative number is not zero and is
        ' written too.
        If Val(MaxReturned) <> 0 Then sAns = sAns & "      <MaxReturned>" & Format$(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        ' ActiveStatus is written as given text; it is not checked against any fixed set of values
        ' here.
        If Len(ActiveStatus) > 0 Then sAns = sAns & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        ' ConvDate is called twice per date, once to test its result and once to write it. A date
        ' for which ConvDate returns an empty string leaves the element out entirely.
        If Len(ConvDate(FromModifiedDate)) > 0 Then sAns = sAns & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        ' The two dates are tested separately, so either end of the modified-date range may be
        ' given on its own.
        If Len(ConvDate(ToModifiedDate)) > 0 Then sAns = sAns & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        'get name filter (if any)
        sAns = sAns & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        'get name range filter (if any)
        sAns = sAns & NameRangeFilter(8, NameRangeFromName, NameRangeToName)

        'end request
        sAns = sAns & "    </ItemNonInventoryQueryRq>" & vbCrLf

        'retrun strin
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'ItemNonInventoryAdd Function
    '
    'Purpose:	Add a new QB Item Non Inventory
    '
    'Return:	String containing new Item Non Inventory
    '----------
    Public Function ItemNonInventoryAdd(ByRef RequestID As String, _
                ByRef Name As String, ByRef IsActive As Boolean, ByRef ParentRefListID As String, ByRef ParentRefFullName As String, _
                ByRef SalesTaxCodeRefListID As String, ByRef SalesTaxCodeRefFullName As String, ByRef SalesOrPurchaseDesc As String, _
                ByRef SalesOrPurchasePrice As Double, ByRef SalesOrPurchasePricePercent As Double, _
                ByRef SalesOrPurchaseAccountRefListID As String, ByRef SalesOrPurchaseAccountRefFullName As String, _
                ByRef SalesDesc As String, ByRef SalesPrice As Double, ByRef IncomeAccountRefListID As String, ByRef IncomeAccountRefFullName As String, _
                ByRef PurchaseDesc As String, ByRef PurchaseCost As Double, _
                ByRef ExpenseAccountRefListID As String, ByRef ExpenseAccountRefFullName As String, _
                ByRef PrefVendorRefListID As String, ByRef PrefVendorRefFullName As String) As String

        ' Collects the add request around the body produced by ItemNonInventory.
        Dim sAns As String = ""

        'start request
        sAns = "    <ItemNonInventoryAddRq requestID = """ & RequestID & """>" & vbCrLf
        ' The inner add element is indented six spaces, one level deeper than the request element.
        sAns = sAns & "      <ItemNonInventoryAdd>" & vbCrLf
        ' Passes False for ModRq and empty ListID and EditSeq, so neither identifier is written.
        ' The price and account blocks then take their add names, SalesOrPurchase and
        ' SalesAndPurchase.
        sAns = sAns & ItemNonInventory(False, "", "", Name, IsActive, ParentRefListID, ParentRefFullName, _
                SalesTaxCodeRefListID, SalesTaxCodeRefFullName, SalesOrPurchaseDesc, SalesOrPurchasePrice, SalesOrPurchasePricePercent, _
                SalesOrPurchaseAccountRefListID, SalesOrPurchaseAccountRefFullName, _
                SalesDesc, SalesPrice, IncomeAccountRefListID, IncomeAccountRefFullName, PurchaseDesc, PurchaseCost, _
                ExpenseAccountRefListID, ExpenseAccountRefFullName, PrefVendorRefListID, PrefVendorRefFullName)
        ' Closing tags are appended in the reverse order of the opening ones, inner first.
        sAns = sAns & "      </ItemNonInventoryAdd>" & vbCrLf
        'end request
        sAns = sAns & "    </ItemNonInventoryAddRq>" & vbCrLf

        'return string
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'ItemNonInventoryMod Function
    '
    'Purpose:	Modify a new QB Item Non Inventory
    '
    'Return:	String containing modified Non Item Inventory
    '----------
    Public Function ItemNonInventoryMod(ByRef RequestID As String, ByRef ListID As String, _
            ByRef EditSeq As String, ByRef Name As String, ByRef IsActive As Boolean, _
            ByRef ParentRefListID As String, ByRef ParentRefFullName As String, _
            ByRef SalesTaxCodeRefListID As String, ByRef SalesTaxCodeRefFullName As String, ByRef SalesOrPurchaseDesc As String, _
            ByRef SalesOrPurchasePrice As Double, ByRef SalesOrPurchasePricePercent As Double, _
            ByRef SalesOrPurchaseAccountRefListID As String, ByRef SalesOrPurchaseAccountRefFullName As String, _
            ByRef SalesDesc As String, ByRef SalesPrice As Double, ByRef IncomeAccountRefListID As String, ByRef IncomeAccountRefFullName As String, _
            ByRef PurchaseDesc As String, ByRef PurchaseCost As Double, ByRef ExpenseAccountRefListID As String, ByRef ExpenseAccountRefFullName As String, _
            ByRef PrefVendorRefListID As String, ByRef PrefVendorRefFullName As String) As String

        ' Mirrors ItemNonInventoryAdd except for the element names and the identifiers it passes
        ' on.
        Dim sAns As String = ""

        'start request
        sAns = "    <ItemNonInventoryModRq requestID = """ & RequestID & """>" & vbCrLf
        ' Opens the mod element that holds the identifiers and changed fields.
        sAns = sAns & "      <ItemNonInventoryMod>" & vbCrLf
        ' Passes True for ModRq together with ListID and EditSeq, so the body starts with the
        ' identifiers and the nested blocks take their Mod names. An empty ListID or EditSeq is
        ' simply left out by ItemNonInventory.
        sAns = sAns & ItemNonInventory(True, ListID, EditSeq, Name, IsActive, ParentRefListID, ParentRefFullName, _
                SalesTaxCodeRefListID, SalesTaxCodeRefFullName, SalesOrPurchaseDesc, SalesOrPurchasePrice, SalesOrPurchasePricePercent, _
                SalesOrPurchaseAccountRefListID, SalesOrPurchaseAccountRefFullName, _
                SalesDesc, SalesPrice, IncomeAccountRefListID, IncomeAccountRefFullName, PurchaseDesc, PurchaseCost, _
                ExpenseAccountRefListID, ExpenseAccountRefFullName, PrefVendorRefListID, PrefVendorRefFullName)
        ' Closes the mod element before the request element, keeping the nesting balanced.
        sAns = sAns & "      </ItemNonInventoryMod>" & vbCrLf
        'end request
        sAns = sAns & "    </ItemNonInventoryModRq>" & vbCrLf

        'return string
        Return sAns
    End Function

    '----------------------------------------------------------------------------
    'ItemNonInventory Function
    '
    'Purpose:	Add/Mod a new QB Item Non Inventory
    '
    'Return:	String containing new/modified Item Non Inventory
    '----------
    Public Function ItemNonInventory(ByRef ModRq As Boolean, ByRef ListID As String, _
            ByRef EditSeq As String, ByRef Name As String, ByRef IsActive As Boolean, _
            ByRef ParentRefListID As String, ByRef ParentRefFullName As String, _
            ByRef SalesTaxCodeRefListID As String, ByRef SalesTaxCodeRefFullName As String, _
            ByRef SalesOrPurchaseDesc As String, ByRef SalesOrPurchasePrice As Double, ByRef SalesOrPurchasePricePercent As Double, _
            ByRef SalesOrPurchaseAccountRefListID As String, ByRef SalesOrPurchaseAccountRefFullName As String, _
            ByRef SalesDesc As String, ByRef SalesPrice As Double, ByRef IncomeAccountRefListID As String, ByRef IncomeAccountRefFullName As String, _
            ByRef PurchaseDesc As String, ByRef PurchaseCost As Double, ByRef ExpenseAccountRefListID As String, ByRef ExpenseAccountRefFullName As String, _
            ByRef PrefVendorRefListID As String, ByRef PrefVendorRefFullName As String) As String

        ' Builds the item body shared by add and mod. Identifiers, name, active flag and
        ' references come first, then the SalesOrPurchase block, then the SalesAndPurchase block.
        Dim sAns As String = ""

        'add or mod standard fields
        If Len(ListID) > 0 Then sAns = sAns & "        <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        ' EditSequence is written only when supplied; the add path passes an empty string, so it
        ' never appears there.
        If Len(EditSeq) > 0 Then sAns = sAns & "        <EditSequence>" & XMLCode(EditSeq) & "</EditSequence>" & vbCrLf
        ' An empty name leaves the element out, so a mod request can be built without a Name
        ' element.
        If Len(Name) > 0 Then sAns = sAns & "        <Name>" & XMLCode(Name) & "</Name>" & vbCrLf
        ' Len applied to a Boolean gives the size of the type rather than a text length, so this
        ' test is always true. IsActive is therefore written on every add and mod, including when
        ' it is False.
        If Len(IsActive) > 0 Then sAns = sAns & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf
        ' ObjRef gets an indent of 8 here, matching the item-level siblings, instead of the 10
        ' used inside nested blocks.
        If Len(ParentRefListID) > 0 Or Len(ParentRefFullName) > 0 Then sAns = sAns & ObjRef(8, "ParentRef", ParentRefListID, ParentRefFullName)
        ' Both blocks below are always requested, and each returns an empty string when none of
        ' its fields are set. An item with no price, description or account fields gets neither
        ' block, and an item with fields for both gets both.
        If Len(SalesTaxCodeRefListID) > 0 Or Len(SalesTaxCodeRefFullName) > 0 Then sAns = sAns & ObjRef(8, "SalesTaxCodeRef", SalesTaxCodeRefListID, SalesTaxCodeRefFullName)
        'either add/mod SalesOrPurchase
        sAns = sAns & SalesOrPurchase(ModRq, SalesOrPurchaseDesc, SalesOrPurchasePrice, SalesOrPurchasePricePercent, SalesOrPurchaseAccountRefListID, SalesOrPurchaseAccountRefFullName)
        'either add/mod SalesAndPurchase
        sAns = sAns & SalesAndPurchase(ModRq, SalesDesc, SalesPrice, IncomeAccountRefListID, IncomeAccountRefFullName, PurchaseDesc, _
            PurchaseCost, ExpenseAccountRefListID, ExpenseAccountRefFullName, PrefVendorRefListID, PrefVendorRefFullName)

        'return TxnAdd or TxnMod
        Return sAns

    End Function

#End Region

#Region "Item Inventory"

    '----------------------------------------------------------------------------
    'ItemInventoryQuery Function
    '
    'Purpose:	Query a QB Item Inventory List
    '
    'Return:	String containing existing Item Inventory
    '----------
    Public Function ItemInventoryQuery(ByRef RequestID As String, ByRef ListID As String, ByRef FullName As String, _
                    ByRef MaxReturned As Integer, ByRef ActiveStatus As String, _
                    ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, _
                    ByRef NameFilterMatchCriterion As String, ByRef NameFilterName As String, _
                    ByRef NameRangeFromName As String, ByRef NameRangeToName As String) As String

        ' Same structure as the non-inventory item query; only the request element name differs.
        Dim sAns As String = ""

        'start request
        sAns = "    <ItemInventoryQueryRq requestID = """ & RequestID & """>" & vbCrLf
        'set query criteria
        If Len(ListID) > 0 Then sAns = sAns & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        If Len(FullName) > 0 Then sAns = sAns & "      <FullName>" & XMLCode(FullName) & "</FullName>" & vbCrLf
        ' Zero means no limit element, exactly as in the other queries.
        If Val(MaxReturned) <> 0 Then sAns = sAns & "      <MaxReturned>" & Format$(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        If Len(ActiveStatus) > 0 Then sAns = sAns & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        ' The same double ConvDate call decides whether the from-date element appears at all.
        If Len(ConvDate(FromModifiedDate)) > 0 Then sAns = sAns & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        ' The to-date is independent of the from-date and may be sent alone.
        If Len(ConvDate(ToModifiedDate)) > 0 Then sAns = sAns & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        'get name filter (if any)
        sAns = sAns & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        'get name range filter (if any)
        sAns = sAns & NameRangeFilter(8, NameRangeFromName, NameRangeToName)

        'end request
        sAns = sAns & "    </ItemInventoryQueryRq>" & vbCrLf

        'retrun strin
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'SalesAndPurchase Function
    '
    'Purpose:	Add/Mod QB Item SalesAndPurchase
    '
    'Return:	String containing SalesAndPurchase
    '----------
    Private Function SalesAndPurchase(ByRef ModRq As Boolean, ByRef SalesDesc As String, _
            ByRef SalesPrice As Double, ByRef IncomeAccountRefListID As String, ByRef IncomeAccountRefFullName As String, _
            ByRef PurchaseDesc As String, ByRef PurchaseCost As Double, ByRef ExpenseAccountRefListID As String, ByRef ExpenseAccountRefFullName As String, _
            ByRef PrefVendorRefListID As String, ByRef PrefVendorRefFullName As String) As String

        ' Builds the sales-and-purchase block: the sales side (description, price, income account)
        ' comes before the purchase side (description, cost, expense account, preferred vendor).
        Dim sAns As String = ""

        'add or mod SalesAndPurchase
        If Len(SalesDesc) > 0 Then sAns = sAns & "          <SalesDesc>" & XMLCode(SalesDesc) & "</SalesDesc>" & vbCrLf
        ' A price of exactly zero counts as absent, so 0 cannot be sent through this builder. A
        ' price of 19.999 is written as 20.00.
        If SalesPrice <> 0 Then sAns = sAns & "          <SalesPrice>" & Format$(SalesPrice, "######0.00") & "</SalesPrice>" & vbCrLf
        ' The income account reference uses an indent of 10 to match the other children of this
        ' block.
        If Len(IncomeAccountRefListID) > 0 Or Len(IncomeAccountRefFullName) > 0 Then sAns = sAns & ObjRef(10, "IncomeAccountRef", IncomeAccountRefListID, IncomeAccountRefFullName)
        ' The purchase description is left out when empty, independent of the sales description.
        If Len(PurchaseDesc) > 0 Then sAns = sAns & "          <PurchaseDesc>" & XMLCode(PurchaseDesc) & "</PurchaseDesc>" & vbCrLf
        ' The same zero-means-absent rule applies to PurchaseCost; 3.5 becomes 3.50.
        If PurchaseCost <> 0 Then sAns = sAns & "          <PurchaseCost>" & Format$(PurchaseCost, "######0.00") & "</PurchaseCost>" & vbCrLf
        ' The expense account is written when either its ListID or its FullName is given.
        If Len(ExpenseAccountRefListID) > 0 Or Len(ExpenseAccountRefFullName) > 0 Then sAns = sAns & ObjRef(10, "ExpenseAccountRef", ExpenseAccountRefListID, ExpenseAccountRefFullName)
        ' The preferred vendor reference is the last child, so it closes the purchase side of the
        ' block.
        If Len(PrefVendorRefListID) > 0 Or Len(PrefVendorRefFullName) > 0 Then sAns = sAns & ObjRef(10, "PrefVendorRef", PrefVendorRefListID, PrefVendorRefFullName)


        ' ModRq only changes the wrapper name; the children are the same either way.
        If ModRq Then
            ' When every field is empty or zero, sAns stays empty and no wrapper is written, so
            ' the caller appends nothing. With only PurchaseCost 3.5 and ModRq True, the result is
            ' a SalesAndPurchaseMod containing a PurchaseCost of 3.50.
            If Len(sAns) > 0 Then sAns = "        <SalesAndPurchaseMod>" & vbCrLf & sAns & "        </SalesAndPurchaseMod>" & vbCrLf
        Else
            ' The add form uses the same eight-space wrapper indentation around ten-space
            ' children.
            If Len(sAns) > 0 Then sAns = "        <SalesAndPurchase>" & vbCrLf & sAns & "        </SalesAndPurchase>" & vbCrLf
        End If

        'return string
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'SalesOrPurchase Function
    '
    'Purpose:	Add/Mod QB Item SalesOrPurchase
    '
    'Return:	String containing SalesOrPurchase
    '----------
    Private Function SalesOrPurchase(ByRef ModRq As Boolean, ByRef Desc As String, ByRef Price As Double, _
            ByRef PricePercent As Double, ByRef AccountRefListID As String, ByRef AccountRefFullName As String) As String

        ' Builds the SalesOrPurchase block from one description, one price, one price percentage
        ' and one account reference.
        Dim sAns As String = ""

        'add or mod SalesOrPurchase
        If Len(Desc) > 0 Then sAns = sAns & "          <Desc>" & XMLCode(Desc) & "</Desc>" & vbCrLf
        ' Price and PricePercent are tested separately, so both are written when both are
        ' non-zero; neither is checked against the other.
        If Price <> 0 Then sAns = sAns & "          <Price>" & Format$(Price, "######0.00") & "</Price>" & vbCrLf
        ' PricePercent uses the same two-decimal format, so 7.5 is written as 7.50.
        If PricePercent <> 0 Then sAns = sAns & "          <PricePercent>" & Format$(PricePercent, "######0.00") & "</PricePercent>" & vbCrLf
        ' The account reference is written when either its ListID or its FullName is given.
        If Len(AccountRefListID) > 0 Or Len(AccountRefFullName) > 0 Then sAns = sAns & ObjRef(10, "AccountRef", AccountRefListID, AccountRefFullName)

        ' The same wrapping rule as SalesAndPurchase applies: an empty body gives an empty result,
        ' so no empty block reaches the item body.
        If ModRq Then
            ' The Mod wrapper is chosen whenever ModRq is True, which ItemNonInventoryMod always
            ' passes.
            If Len(sAns) > 0 Then sAns = "        <SalesOrPurchaseMod>" & vbCrLf & sAns & "        </SalesOrPurchaseMod>" & vbCrLf
        Else
            If Len(sAns) > 0 Then sAns = "        <SalesOrPurchase>" & vbCrLf & sAns & "        </SalesOrPurchase>" & vbCrLf
        End If

        'return string
        Return sAns

    End Function


#End Region

#Region "Account"

    '----------------------------------------------------------------------------
    'AccountQuery Function
    '
    'Purpose:	Query a QB Account List
    '
    'Return:	String containing existing Account
    '----------
    Public Function AccountQuery(ByRef RequestID As String, ByRef ListID As String, ByRef FullName As String, _
                    ByRef MaxReturned As Integer, ByRef ActiveStatus As String, _
                    ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, _
                    ByRef NameFilterMatchCriterion As String, ByRef NameFilterName As String, _
                    ByRef NameRangeFromName As String, ByRef NameRangeToName As String, _
                    ByRef AccountType As String, Optional ByVal IncludeRetElement As String = "") As String

        ' Beyond the shared query criteria, this adds an AccountType filter and, at SDK version 4
        ' or higher, a list of IncludeRetElement names.
        Dim sAns As String = ""
        ' Holds the pieces of IncludeRetElement after splitting on semicolons.
        Dim aryString As String()
        ' Holds each piece in turn while the loop writes the elements.
        Dim sTemp As String

        'start request
        sAns = "    <AccountQueryRq requestID = """ & RequestID & """>" & vbCrLf
        'set query criteria
        If Len(ListID) > 0 Then sAns = sAns & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        ' FullName is written only when non-empty, like ListID above it.
        If Len(FullName) > 0 Then sAns = sAns & "      <FullName>" & XMLCode(FullName) & "</FullName>" & vbCrLf
        ' A MaxReturned of 0 leaves the element out.
        If Val(MaxReturned) <> 0 Then sAns = sAns & "      <MaxReturned>" & Format$(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf
        If Len(ActiveStatus) > 0 Then sAns = sAns & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        ' The from-date element is left out whenever ConvDate gives an empty result.
        If Len(ConvDate(FromModifiedDate)) > 0 Then sAns = sAns & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        If Len(ConvDate(ToModifiedDate)) > 0 Then sAns = sAns & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        'get name filter (if any)
        sAns = sAns & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        'get name range filter (if any)
        sAns = sAns & NameRangeFilter(8, NameRangeFromName, NameRangeToName)
        ' AccountType is written after the name filters, and element order in the output follows
        ' the order of these statements.
        If Len(AccountType) > 0 Then sAns = sAns & "      <AccountType>" & XMLCode(AccountType) & "</AccountType>" & vbCrLf
        'handle includRetElement on SDK 4.0+
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            ' This block runs only when m_SDKVersion is 4 or more; below that the
            ' IncludeRetElement argument is ignored. For example, "Name;;FullName;" splits into
            ' "Name", "", "FullName" and "", and only the two non-empty pieces become elements.
            ' Spaces are not trimmed, so " Name" keeps its leading space.
            aryString = IncludeRetElement.Split(New Char() {";"c})
            sTemp = ""
            For Each sTemp In aryString
                ' Skips the empty pieces made by doubled, leading or trailing semicolons.
                If sTemp.Length > 0 Then
                    ' Each name goes through XMLCode and gets its own element, in the order given.
                    sAns = sAns & "      <IncludeRetElement>" & XMLCode(sTemp) & "</IncludeRetElement>" & vbCrLf
                End If
            Next sTemp
        End If

        'end request
        sAns = sAns & "    </AccountQueryRq>" & vbCrLf

        'return string
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'AccountAdd Function
    '
    'Purpose:	Add a new QB Account
    '
    'Return:	String containing new Account
    '----------
    Public Function AccountAdd(ByRef RequestID As String, ByRef Name As String, ByRef ParentRefListID As String, ByRef ParentRefFullName As String, ByRef AccountType As String, ByRef DetailAccountType As String, ByRef AccountNumber As String, ByRef BankNumber As String, ByRef Desc As String, ByRef OpenBalance As Double, ByRef OpenBalanceDate As String) As String

        ' The add path supplies no identifiers, so Account writes no ListID or EditSequence.
        Dim sAns As String = ""

        'start request
        sAns = "    <AccountAddRq requestID = """ & RequestID & """>" & vbCrLf
        ' Opens the add element, one level inside the request element.
        sAns = sAns & "      <AccountAdd>" & vbCrLf
        ' Empty strings fill the ListID and EditSeq positions; all other arguments pass straight
        ' through in Account's parameter order.
        sAns = sAns & Account("", "", Name, ParentRefListID, ParentRefFullName, AccountType, DetailAccountType, AccountNumber, BankNumber, Desc, OpenBalance, OpenBalanceDate)
        ' Closes the add element before the request element.
        sAns = sAns & "      </AccountAdd>" & vbCrLf
        'end request
        sAns = sAns & "    </AccountAddRq>" & vbCrLf

        'return string
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'AccountMod Function
    '
    'Purpose:	Modify a QB Account
    '
    'Return:	String containing modified Account
    '----------
    Public Function AccountMod(ByRef RequestID As String, ByRef ListID As String, ByRef EditSeq As String, ByRef Name As String, ByRef ParentRefListID As String, ByRef ParentRefFullName As String, ByRef AccountType As String, ByRef DetailAccountType As String, ByRef AccountNumber As String, ByRef BankNumber As String, ByRef Desc As String, ByRef OpenBalance As Double, ByRef OpenBalanceDate As String) As String

        ' Differs from AccountAdd only in the element names and in passing ListID and EditSeq.
        Dim sAns As String = ""

        'start request
        sAns = "    <AccountModRq requestID = """ & RequestID & """>" & vbCrLf
        ' Opens the mod element inside the request element.
        sAns = sAns & "      <AccountMod>" & vbCrLf
        ' ListID and EditSeq take the first two positions, so Account writes them ahead of every
        ' other field.
        sAns = sAns & Account(ListID, EditSeq, Name, ParentRefListID, ParentRefFullName, AccountType, DetailAccountType, AccountNumber, BankNumber, Desc, OpenBalance, OpenBalanceDate)
        ' Closes the mod element before the request element.
        sAns = sAns & "      </AccountMod>" & vbCrLf
        'end request
        sAns = sAns & "    </AccountModRq>" & vbCrLf

        'return string
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'Account Function
    '
    'Purpose:	Add a new QB Account
    '
    'Return:	String containing new Account
    '----------
    Private Function Account(ByRef ListID As String, ByRef EditSeq As String, ByRef Name As String, ByRef ParentRefListID As String, ByRef ParentRefFullName As String, ByRef AccountType As String, ByRef DetailAccountType As String, ByRef AccountNumber As String, ByRef BankNumber As String, ByRef Desc As String, ByRef OpenBalance As Double, ByRef OpenBalanceDate As String) As String

        ' Builds the account body for both add and mod. With no mod flag, the only difference
        ' between the two is whether ListID and EditSeq are non-empty.
        Dim sAns As String = ""

        'add or mod standard fields
        If Len(ListID) > 0 Then sAns = sAns & "        <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        ' EditSequence is written only when given, which the add path never does.
        If Len(EditSeq) > 0 Then sAns = sAns & "        <EditSequence>" & XMLCode(EditSeq) & "</EditSequence>" & vbCrLf
        ' The name is left out when empty.
        If Len(Name) > 0 Then sAns = sAns & "        <Name>" & XMLCode(Name) & "</Name>" & vbCrLf
        ' ObjRef gets an indent of 8, matching the other account-level children.
        If Len(ParentRefListID) > 0 Or Len(ParentRefFullName) > 0 Then sAns = sAns & ObjRef(8, "ParentRef", ParentRefListID, ParentRefFullName)
        ' AccountType is written as given text after the parent reference.
        If Len(AccountType) > 0 Then sAns = sAns & "        <AccountType>" & XMLCode(AccountType) & "</AccountType>" & vbCrLf
        ' AccountNumber is treated as text, so leading zeros are kept as typed.
        If Len(AccountNumber) > 0 Then sAns = sAns & "        <AccountNumber>" & XMLCode(AccountNumber) & "</AccountNumber>" & vbCrLf
        ' BankNumber follows the same text rule and is left out when empty.
        If Len(BankNumber) > 0 Then sAns = sAns & "        <BankNumber>" & XMLCode(BankNumber) & "</BankNumber>" & vbCrLf
        ' The description is written after the numbers, only when non-empty.
        If Len(Desc) > 0 Then sAns = sAns & "        <Desc>" & XMLCode(Desc) & "</Desc>" & vbCrLf
        ' A zero opening balance is left out. Negative balances are written with a minus sign, so
        ' -250 becomes -250.00.
        If OpenBalance <> 0 Then sAns = sAns & "        <OpenBalance>" & Format$(OpenBalance, "######0.00") & "</OpenBalance>" & vbCrLf
        ' The test is on the raw OpenBalanceDate string, while the written value is what ConvDate
        ' returns for it.
        If Len(OpenBalanceDate) > 0 Then sAns = sAns & "        <OpenBalanceDate>" & ConvDate(OpenBalanceDate) & "</OpenBalanceDate>" & vbCrLf

        'return string
        Return sAns

    End Function

#End Region

#Region "Customer"

    '----------------------------------------------------------------------------
    'CustomerQuery Function
    '
    'Purpose:	Query a QB Customer List
    '
    'Return:	String containing existing Customer
    '----------
    Public Function CustomerQuery(ByRef RequestID As String, ByRef ListID As String, ByRef FullName As String, _
                    ByRef ActiveStatus As String, _
                    ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, _
                    ByRef FromName As String, ByRef ToName As String, _
                    Optional ByVal IncludeRetElement As String = "") As String

        ' This query differs from the others here: it takes no MaxReturned and no match-criterion
        ' name filter, and writes its name range inline instead of through NameRangeFilter.
        Dim sAns As String = ""
        ' Holds the pieces of IncludeRetElement after splitting.
        Dim aryString As String()
        ' Holds each piece in turn inside the loop.
        Dim sTemp As String

        'start request
        sAns = "    <CustomerQueryRq requestID = """ & RequestID & """>" & vbCrLf
        'set query criteria
        If Len(ListID) > 0 Then sAns = sAns & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        ' FullName is written only when non-empty.
        If Len(FullName) > 0 Then sAns = sAns & "      <FullName>" & XMLCode(FullName) & "</FullName>" & vbCrLf
        ' ActiveStatus is written as given text when supplied.
        If Len(ActiveStatus) > 0 Then sAns = sAns & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf
        ' The from-date is left out when ConvDate returns an empty string.
        If Len(ConvDate(FromModifiedDate)) > 0 Then sAns = sAns & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf
        ' The to-date follows the same rule, independent of the from-date.
        If Len(ConvDate(ToModifiedDate)) > 0 Then sAns = sAns & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf
        ' The range element is opened only when at least one bound is given, so it never appears
        ' empty. With only FromName "M", it holds just a FromName element.
        If Len(FromName) > 0 Or Len(ToName) > 0 Then
            sAns = sAns & "      <NameRangeFilter>" & vbCrLf
            ' The lower bound is written at eight spaces, inside the range element.
            If Len(FromName) > 0 Then sAns = sAns & "        <FromName>" & XMLCode(FromName) & "</FromName>" & vbCrLf
            ' The upper bound is written only when given, so a range may be open at either end.
            If Len(ToName) > 0 Then sAns = sAns & "        <ToName>" & XMLCode(ToName) & "</ToName>" & vbCrLf
            ' The closing tag is inside the same test as the opening one, keeping them paired.
            sAns = sAns & "      </NameRangeFilter>" & vbCrLf
        End If
        'handle includRetElement on SDK 4.0+
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            ' Splitting follows the same semicolon rule as AccountQuery, and runs only at SDK
            ' version 4 or higher.
            aryString = IncludeRetElement.Split(New Char() {";"c})
            sTemp = ""
            For Each sTemp In aryString
                ' Empty pieces from stray semicolons are skipped.
                If sTemp.Length > 0 Then
                    ' Each non-empty name becomes one element, in input order.
                    sAns = sAns & "      <IncludeRetElement>" & XMLCode(sTemp) & "</IncludeRetElement>" & vbCrLf
                End If
            Next sTemp
        End If

        'end request
        sAns = sAns & "    </CustomerQueryRq>" & vbCrLf

        'return string
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'CustomerAdd Function
    '
    'Purpose:	Add a new QB Customer
    '
    'Return:	String containing new Customer
    '----------
    Public Function CustomerAdd(ByRef RequestID As String, ByRef CustName As String, _
            ByRef IsActive As Boolean, ByRef ParentListID As String, ByRef ParentFullName As String, _
            ByRef CompanyName As String, ByRef Salutation As String, ByRef FirstName As String, _
            ByRef MiddleName As String, ByRef LastName As String, ByRef Suffix As String, _
            ByRef BAddr1 As String, ByRef BAddr2 As String, _
            ByRef BAddr3 As String, ByRef BCity As String, ByRef BState As String, ByRef BZip As String, ByRef BCountry As String, _
            ByRef SAddr1 As String, ByRef SAddr2 As String, _
            ByRef SAddr3 As String, ByRef SCity As String, ByRef SState As String, ByRef SZip As String, ByRef SCountry As String, _
            ByRef printAs As String, ByRef Phone As String, ByRef Mobile As String, ByRef Pager As String, ByRef AltPhone As String, _
            ByRef Fax As String, ByRef Email As String, ByRef Contact As String, ByRef AltContact As String, _
            ByRef CustType As String, ByRef Terms As String, ByRef SalesRep As String, ByRef TaxCode As String, _
            ByRef JobStart As String, ByRef JobProjEnd As String, ByRef JobDesc As String, ByRef JobType As String, _
            ByRef Notes As String) As String

        ' Passes empty ListID and EditSeq to Customer, so the add body starts without identifiers.
        Dim sAns As String = ""

        'start request
        sAns = "    <CustomerAddRq requestID = """ & RequestID & """>" & vbCrLf
        ' Opens the add element inside the request element.
        sAns = sAns & "      <CustomerAdd>" & vbCrLf
        ' All arguments are positional, so their order must match Customer's parameter list
        ' exactly; a swap would put values under the wrong elements.
        sAns = sAns & Customer("", "", CustName, IsActive, ParentListID, ParentFullName, _
                        CompanyName, Salutation, FirstName, MiddleName, LastName, Suffix, _
                        BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry, _
                        SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry, _
                        printAs, Phone, Mobile, Pager, AltPhone, _
                        Fax, Email, Contact, AltContact, _
                        CustType, Terms, SalesRep, TaxCode, _
                        JobStart, JobProjEnd, JobDesc, JobType, _
                        Notes)
        ' Closes the add element before the request element.
        sAns = sAns & "      </CustomerAdd>" & vbCrLf
        'end request
        sAns = sAns & "    </CustomerAddRq>" & vbCrLf

        'return string
        Return sAns

    End Function

    '----------------------------------------------------------------------------
    'CustomerMod Function
    '
    'Purpose:	Modify a QB Customer
    '
    'Return:	String containing modified Customer
    '----------
    Public Function CustomerMod(ByRef RequestID As String, ByRef ListID As String, _
            ByRef EditSeq As String, ByRef CustName As String, ByRef IsActive As Boolean, _
            ByRef CompanyName As String, ByRef Salutation As String, ByRef FirstName As String, _
            ByRef MiddleName As String, ByRef LastName As String, ByRef Suffix As String, _
            ByRef BAddr1 As String, ByRef BAddr2 As String, _
            ByRef BAddr3 As String, ByRef BCity As String, ByRef BState As String, ByRef BZip As String, ByRef BCountry As String, _
            ByRef SAddr1 As String, ByRef SAddr2 As String, _
            ByRef SAddr3 As String, ByRef SCity As String, ByRef SState As String, ByRef SZip As String, ByRef SCountry As String, _
            ByRef printAs As String, ByRef Phone As String, ByRef Mobile As String, ByRef Pager As String, ByRef AltPhone As String, _
            ByRef Fax As String, ByRef Email As String, ByRef Contact As String, ByRef AltContact As String, _
            ByRef CustType As String, _
            ByRef SalesRep As String, ByRef TaxCode As String, _
            ByRef JobStart As String, ByRef JobProjEnd As String, ByRef JobDesc As String, ByRef JobType As String, _
            ByRef Notes As String) As String

        ' This mod signature has no parent or terms parameters, unlike CustomerAdd.
        Dim sAns As String = ""

        'start request
        sAns = "    <CustomerModRq requestID = """ & RequestID & """>" & vbCrLf
        ' Opens the mod element inside the request element.
        sAns = sAns & "      <CustomerMod>" & vbCrLf
        ' Empty strings go in the parent ListID, parent FullName and terms positions, while ListID
        ' and EditSeq fill the identifier positions. Any change to Customer's parameters must be
        ' matched in this call and in CustomerAdd's.
        sAns = sAns & Customer(ListID, EditSeq, CustName, IsActive, "", "", _
                        CompanyName, Salutation, FirstName, MiddleName, LastName, Suffix, _
                        BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry, _
                        SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry, _
                        printAs, Phone, Mobile, Pager, AltPhone, _
                        Fax, Email, Contact, AltContact, _
                        CustType, "", SalesRep, TaxCode, _
                        JobStart, JobProjEnd, JobDesc, JobType, _
                        Notes)
        ' Closes the mod element before the request element, matching the add request's structure.
        sAns = sAns & "      </CustomerMod>" & vbCrLf
        'end request
        sAns = sAns & "    </CustomerModRq>" & vbCrLf

        'return string
        Return sAns

    End Function


#End Region

End Class
