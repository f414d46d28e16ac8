' Builds qbXML request text as plain strings for customer fields, vendors, vendor credits, bills
' and item group lines, with one function per request or per piece of a request. Each function
' starts from an empty string or an opening tag and appends one indented element for each input
' that is present. Values, references, addresses and filter blocks come from helper functions of
' the class such as XMLCode, ObjRef, Address, ConvDate, ConvBool and the various filter builders.
' VendorAdd and VendorMod share the Vendor body builder, and its first flag decides which fields
' may appear. Bill and vendor credit adds span several calls: the Add function opens the request
' and leaves it open, the expense-line functions append lines, and the Finalize function closes
' both tags, so callers must join the three results in that order.
Partial Public Class QBXML


    ''' <summary>
    ''' Returns only the inner elements of a customer record, with no request or record wrapper, so
    ''' a caller must place the result inside its own add or mod element. Text values are cut with
    ''' Left to fixed maximum lengths before XMLCode sees them; for example, a 50-character CustName
    ''' keeps only its first 41 characters. Empty strings produce no element, but IsActive is always
    ''' written.
    ''' </summary>
    Private Function Customer(ByRef ListID As String, _
                              ByRef EditSeq As String, _
                              ByRef CustName As String, _
                              ByRef IsActive As Boolean, _
                              ByRef ParentListID As String, _
                              ByRef ParentFullName As String, _
                              ByRef CompanyName As String, _
                              ByRef Salutation As String, _
                              ByRef FirstName As String, _
                              ByRef MiddleName As String, _
                              ByRef LastName As String, _
                              ByRef Suffix As String, _
                              ByRef BAddr1 As String, _
                              ByRef BAddr2 As String, _
                              ByRef BAddr3 As String, _
                              ByRef BCity As String, _
                              ByRef BState As String, _
                              ByRef BZip As String, _
                              ByRef BCountry As String, _
                              ByRef SAddr1 As String, _
                              ByRef SAddr2 As String, _
                              ByRef SAddr3 As String, _
                              ByRef SCity As String, _
                              ByRef SState As String, _
                              ByRef SZip As String, _
                              ByRef SCountry As String, _
                              ByRef printAs As String, _
                              ByRef Phone As String, _
                              ByRef Mobile As String, _
                              ByRef Pager As String, _
                              ByRef AltPhone As String, _
                              ByRef Fax As String, _
                              ByRef Email As String, _
                              ByRef Contact As String, _
                              ByRef AltContact As String, _
                              ByRef CustType As String, _
                              ByRef Terms As String, _
                              ByRef SalesRep As String, _
                              ByRef TaxCode As String, _
                              ByRef JobStart As String, _
                              ByRef JobProjEnd As String, _
                              ByRef JobDesc As String, _
                              ByRef JobType As String, _
                              ByRef Notes As String) As String

        ' Starts empty so that each conditional append below adds to it. If every optional input
        ' is empty, the result still holds the IsActive element.
        Dim RequestXML As String = ""

        ' ListID and EditSequence are passed whole, with no Left cap. The order of these appends
        ' is the order of the elements in the output, so moving a line also moves its tag in the
        ' XML.
        If Len(ListID) > 0 Then RequestXML = RequestXML & "        <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf

        If Len(EditSeq) > 0 Then RequestXML = RequestXML & "        <EditSequence>" & XMLCode(EditSeq) & "</EditSequence>" & vbCrLf

        ' The name is capped at 41 characters, the same cap used for CompanyName, Contact and
        ' AltContact below.
        If Len(CustName) > 0 Then RequestXML = RequestXML & "        <Name>" & XMLCode(Left(CustName, 41)) & "</Name>" & vbCrLf

        ' Written unconditionally, so a False value still yields an IsActive element and a caller
        ' cannot leave it out.
        RequestXML = RequestXML & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf

        ' ObjRef is called even when both parent values are empty, so ObjRef alone decides whether
        ' anything is emitted. The 8 matches the eight-space indent of the literal tags around it.
        RequestXML = RequestXML & ObjRef(8, "ParentRef", ParentListID, ParentFullName)

        If Len(CompanyName) > 0 Then RequestXML = RequestXML & "        <CompanyName>" & XMLCode(Left(CompanyName, 41)) & "</CompanyName>" & vbCrLf

        If Len(Salutation) > 0 Then RequestXML = RequestXML & "        <Salutation>" & XMLCode(Left(Salutation, 15)) & "</Salutation>" & vbCrLf

        If Len(FirstName) > 0 Then RequestXML = RequestXML & "        <FirstName>" & XMLCode(Left(FirstName, 25)) & "</FirstName>" & vbCrLf

        ' MiddleName has the shortest cap in this function, five characters, so 'Alexander' is
        ' sent as 'Alexa'.
        If Len(MiddleName) > 0 Then RequestXML = RequestXML & "        <MiddleName>" & XMLCode(Left(MiddleName, 5)) & "</MiddleName>" & vbCrLf

        If Len(LastName) > 0 Then RequestXML = RequestXML & "        <LastName>" & XMLCode(Left(LastName, 25)) & "</LastName>" & vbCrLf


        ' The bill and ship addresses reuse one Address call with different tag names. The seven
        ' parts are passed as three lines, then city, state, zip and country, and that order must
        ' match Address's parameters.
        RequestXML = RequestXML & Address(8, "BillAddress", BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry)
        RequestXML = RequestXML & Address(8, "ShipAddress", SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry)

        ' Phone, Pager, AltPhone and Fax share a 21-character cap.
        If Len(Phone) > 0 Then RequestXML = RequestXML & "        <Phone>" & XMLCode(Left(Phone, 21)) & "</Phone>" & vbCrLf


        If Len(Pager) > 0 Then RequestXML = RequestXML & "        <Pager>" & XMLCode(Left(Pager, 21)) & "</Pager>" & vbCrLf

        If Len(AltPhone) > 0 Then RequestXML = RequestXML & "        <AltPhone>" & XMLCode(Left(AltPhone, 21)) & "</AltPhone>" & vbCrLf

        If Len(Fax) > 0 Then RequestXML = RequestXML & "        <Fax>" & XMLCode(Left(Fax, 21)) & "</Fax>" & vbCrLf

        ' Email has a larger cap than the other contact fields, at 99 characters.
        If Len(Email) > 0 Then RequestXML = RequestXML & "        <Email>" & XMLCode(Left(Email, 99)) & "</Email>" & vbCrLf

        If Len(Contact) > 0 Then RequestXML = RequestXML & "        <Contact>" & XMLCode(Left(Contact, 41)) & "</Contact>" & vbCrLf

        If Len(AltContact) > 0 Then RequestXML = RequestXML & "        <AltContact>" & XMLCode(Left(AltContact, 41)) & "</AltContact>" & vbCrLf


        ' Each of these four references puts its value in the first ObjRef slot, the slot that
        ' ParentListID fills above, and passes an empty second slot.
        RequestXML = RequestXML & ObjRef(8, "CustomerTypeRef", CustType, "")
        RequestXML = RequestXML & ObjRef(8, "TermsRef", Terms, "")
        RequestXML = RequestXML & ObjRef(8, "SalesRepRef", SalesRep, "")
        RequestXML = RequestXML & ObjRef(8, "SalesTaxCodeRef", TaxCode, "")

        ' ConvDate runs twice, once in the test and once for the text. An input for which it
        ' returns an empty string drops the element entirely.
        If Len(ConvDate(JobStart)) > 0 Then RequestXML = RequestXML & "        <JobStartDate>" & ConvDate(JobStart) & "</JobStartDate>" & vbCrLf

        If Len(ConvDate(JobProjEnd)) > 0 Then RequestXML = RequestXML & "        <JobProjectedEndDate>" & ConvDate(JobProjEnd) & "</JobProjectedEndDate>" & vbCrLf

        ' JobDesc is the only text field here that has no Left cap.
        If Len(JobDesc) > 0 Then RequestXML = RequestXML & "        <JobDesc>" & XMLCode(JobDesc) & "</JobDesc>" & vbCrLf


        RequestXML = RequestXML & ObjRef(8, "JobTypeRef", JobType, "")

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Builds a complete VendorQueryRq, opening and closing it in one call. Empty strings, a zero
    ''' MaxReturned and dates for which ConvDate returns empty add nothing. The three filter helpers
    ''' are always called with their inputs, whatever those hold. IncludeRetElement takes several
    ''' element names in one string, separated by semicolons.
    ''' </summary>
    Public Function VendorQuery(ByRef RequestID As String, _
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
                              ByRef TotalBalanceFilterOperator As String, _
                              ByRef TotalBalanceFilterAmount As Double, _
                             Optional ByVal IncludeRetElement As String = "") As String
        Dim RequestXML As String

        ' RequestID is placed between literal double quotes exactly as given; it is the only value
        ' in this function that does not pass through XMLCode.
        RequestXML = "    <VendorQueryRq requestID = """ & RequestID & """>" & vbCrLf

        If Len(ListID) > 0 Then RequestXML = RequestXML & "      <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf

        ' FullName is cut to 41 characters before encoding.
        If Len(FullName) > 0 Then RequestXML = RequestXML & "      <FullName>" & XMLCode(Left(FullName, 41)) & "</FullName>" & vbCrLf

        ' Val turns the Integer back into its number, so 0 omits the tag. A negative count such as
        ' -5 passes the test and is written as -5 by the "######0" pattern.
        If Val(MaxReturned) <> 0 Then RequestXML = RequestXML & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf

        If Len(ActiveStatus) > 0 Then RequestXML = RequestXML & "      <ActiveStatus>" & XMLCode(ActiveStatus) & "</ActiveStatus>" & vbCrLf

        ' The modified-date bounds are independent, so either can appear without the other, and
        ' each is omitted when ConvDate yields an empty string.
        If Len(ConvDate(FromModifiedDate)) > 0 Then RequestXML = RequestXML & "      <FromModifiedDate>" & ConvDate(FromModifiedDate) & "</FromModifiedDate>" & vbCrLf

        If Len(ConvDate(ToModifiedDate)) > 0 Then RequestXML = RequestXML & "      <ToModifiedDate>" & ConvDate(ToModifiedDate) & "</ToModifiedDate>" & vbCrLf

        ' NameFilter and NameRangeFilter receive both halves of their pairs unconditionally, so
        ' whether empty inputs emit anything is decided inside those helpers.
        RequestXML = RequestXML & NameFilter(8, NameFilterMatchCriterion, NameFilterName)
        RequestXML = RequestXML & NameRangeFilter(8, NameRangeFromName, NameRangeToName)


        ' TotalBalanceFilter likewise receives the operator and amount as given, including a zero
        ' amount.
        RequestXML = RequestXML & TotalBalanceFilter(8, TotalBalanceFilterOperator, TotalBalanceFilterAmount)



        '------------- <IncludeRetElement> ---------------
        ' Support for this tag starts with 4.0 release of QuickBooks SDK
        '-------------------------------------------------
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            ' Reached only when m_SDKVersion is 4 or more and IncludeRetElement is non-empty. In
            ' every other case the requested return elements are dropped without notice.
            Dim strRetElem As String()
            Dim RetElem As String = ""
            ' Splitting on semicolons gives one piece per name: 'Name;;ListID;' yields four
            ' pieces, of which only Name and ListID survive the test below, and they are written
            ' in that order.
            strRetElem = IncludeRetElement.Split(";"c)
            For Each RetElem In strRetElem
                ' Skips the empty pieces left by doubled, leading or trailing semicolons.
                If RetElem.Length > 0 Then
                    RequestXML = RequestXML & "      <IncludeRetElement>" & XMLCode(RetElem) & "</IncludeRetElement>" & vbCrLf
                End If
            Next
        End If

        ' The closing tag comes after the return elements, so everything appended above stays
        ' inside the request.
        RequestXML = RequestXML & "    </VendorQueryRq>" & vbCrLf

        Return (RequestXML)
    End Function

    ''' <summary>
    ''' Wraps the shared Vendor body in VendorAddRq and VendorAdd tags and returns a whole request.
    ''' It passes False as the mod flag and empty ListID and EditSequence, so no identity tags
    ''' appear and the add-only fields (notes, type, terms, credit limit, tax ident, 1099 flag,
    ''' opening balance) are written.
    ''' </summary>
    Public Function VendorAdd(ByRef RequestID As String, _
                              ByRef Name As String, _
                              ByRef CompanyName As String, _
                              ByRef IsActive As Boolean, _
                              ByRef Salutation As String, _
                              ByRef FirstName As String, _
                              ByRef MiddleName As String, _
                              ByRef LastName As String, _
                              ByRef Suffix As String, _
                              ByRef VAddr1 As String, _
                              ByRef VAddr2 As String, _
                              ByRef VAddr3 As String, _
                              ByRef VCity As String, _
                              ByRef VState As String, _
                              ByRef VPostalCode As String, _
                              ByRef VCountry As String, _
                              ByRef Phone As String, _
                              ByRef Mobile As String, _
                              ByRef Pager As String, _
                              ByRef AltPhone As String, _
                              ByRef Fax As String, _
                              ByRef Email As String, _
                              ByRef Contact As String, _
                              ByRef AltContact As String, _
                              ByRef NameOnCheck As String, _
                              ByRef Notes As String, _
                              ByRef AccountNumber As String, _
                              ByRef VendorType As String, _
                              ByRef TermsRef As String, _
                              ByRef CreditLimit As Double, _
                              ByRef VendorTaxIdent As String, _
                              ByRef IsVendorEligibleFor1099 As Boolean, _
                              ByRef OpenBalance As Double, _
                              ByRef OpenBalanceDate As String) As String

        Dim RequestXML As String

        RequestXML = "    <VendorAddRq requestID = """ & RequestID & """>" & vbCrLf
        RequestXML = RequestXML & "      <VendorAdd>" & vbCrLf

        ' All arguments are positional and must match Vendor's parameter list one for one. Many
        ' neighbours share the String type, so a swapped pair would still compile and would put
        ' values under the wrong tags.
        RequestXML = RequestXML & Vendor(False, "", "", Name, CompanyName, IsActive, Salutation, FirstName, MiddleName,
                                        LastName, Suffix, VAddr1, VAddr2, VAddr3, VCity, VState, VPostalCode, VCountry,
                                        Phone, Mobile, Pager, AltPhone, Fax, Email, Contact, AltContact, NameOnCheck, Notes, AccountNumber,
                                        VendorType, TermsRef, CreditLimit, VendorTaxIdent, IsVendorEligibleFor1099, OpenBalance, OpenBalanceDate)

        RequestXML = RequestXML & "      </VendorAdd>" & vbCrLf
        RequestXML = RequestXML & "    </VendorAddRq>" & vbCrLf

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Uses the same wrapper shape as VendorAdd, but with VendorModRq and VendorMod tags and the
    ''' mod flag set to True. ListID and EditSeq are therefore written, and every add-only field is
    ''' dropped inside Vendor even when the caller fills it.
    ''' </summary>
    Public Function VendorMod(ByRef RequestID As String, _
                              ByRef ListID As String, _
                              ByRef EditSeq As String, _
                              ByRef Name As String, _
                              ByRef CompanyName As String, _
                              ByRef IsActive As Boolean, _
                              ByRef Salutation As String, _
                              ByRef FirstName As String, _
                              ByRef MiddleName As String, _
                              ByRef LastName As String, _
                              ByRef Suffix As String, _
                              ByRef VAddr1 As String, _
                              ByRef VAddr2 As String, _
                              ByRef VAddr3 As String, _
                              ByRef VCity As String, _
                              ByRef VState As String, _
                              ByRef VPostalCode As String, _
                              ByRef VCountry As String, _
                              ByRef Phone As String, _
                              ByRef Mobile As String, _
                              ByRef Pager As String, _
                              ByRef AltPhone As String, _
                              ByRef Fax As String, _
                              ByRef Email As String, _
                              ByRef Contact As String, _
                              ByRef AltContact As String, _
                              ByRef NameOnCheck As String, _
                              ByRef Notes As String, _
                              ByRef AccountNumber As String, _
                              ByRef VendorType As String, _
                              ByRef TermsRef As String, _
                              ByRef CreditLimit As Double, _
                              ByRef VendorTaxIdent As String, _
                              ByRef IsVendorEligibleFor1099 As Boolean, _
                              ByRef OpenBalance As Double, _
                              ByRef OpenBalanceDate As String) As String
        Dim RequestXML As String

        RequestXML = "    <VendorModRq requestID = """ & RequestID & """>" & vbCrLf
        RequestXML = RequestXML & "      <VendorMod>" & vbCrLf

        ' Notes, VendorType, TermsRef, CreditLimit, VendorTaxIdent, the 1099 flag and the opening
        ' balance are still passed, but Vendor ignores them because bMod is True.
        RequestXML = RequestXML & Vendor(True, ListID, EditSeq, Name, CompanyName, IsActive, Salutation, FirstName, MiddleName,
                                        LastName, Suffix, VAddr1, VAddr2, VAddr3, VCity, VState, VPostalCode, VCountry,
                                        Phone, Mobile, Pager, AltPhone, Fax, Email, Contact, AltContact, NameOnCheck, Notes, AccountNumber,
                                        VendorType, TermsRef, CreditLimit, VendorTaxIdent, IsVendorEligibleFor1099, OpenBalance, OpenBalanceDate)

        RequestXML = RequestXML & "      </VendorMod>" & vbCrLf
        RequestXML = RequestXML & "    </VendorModRq>" & vbCrLf

        Return (RequestXML)
    End Function

    ''' <summary>
    ''' Builds the body elements of a vendor record for both add and mod, with bMod choosing which
    ''' fields may appear. Text fields are cut to fixed lengths before encoding, and fields that
    ''' share a name with the customer builder get the same caps. Output order follows the order of
    ''' the appends. IsActive is always written, and on add IsVendorEligibleFor1099 is always
    ''' written as well.
    ''' </summary>
    Private Function Vendor(ByRef bMod As Boolean, _
                            ByRef ListID As String, _
                            ByRef EditSeq As String, _
                            ByRef Name As String, _
                            ByRef CompanyName As String, _
                            ByRef IsActive As Boolean, _
                            ByRef Salutation As String, _
                            ByRef FirstName As String, _
                            ByRef MiddleName As String, _
                            ByRef LastName As String, _
                            ByRef Suffix As String, _
                              ByRef VAddr1 As String, _
                              ByRef VAddr2 As String, _
                              ByRef VAddr3 As String, _
                              ByRef VCity As String, _
                              ByRef VState As String, _
                              ByRef VPostalCode As String, _
                              ByRef VCountry As String, _
                                 ByRef Phone As String, _
                              ByRef Mobile As String, _
                              ByRef Pager As String, _
                              ByRef AltPhone As String, _
                              ByRef Fax As String, _
                              ByRef Email As String, _
                              ByRef Contact As String, _
                              ByRef AltContact As String, _
                              ByRef NameOnCheck As String, _
                              ByRef Notes As String, _
                              ByRef AccountNumber As String, _
                              ByRef VendorType As String, _
                              ByRef TermsRef As String, _
                              ByRef CreditLimit As Double, _
                              ByRef VendorTaxIdent As String, _
                              ByRef IsVendorEligibleFor1099 As Boolean, _
                              ByRef OpenBalance As Double, _
                              ByRef OpenBalanceDate As String) As String


        ' Starts empty; with all optional inputs empty on a mod, the result still holds the
        ' IsActive element.
        Dim RequestXML As String = ""

        If Len(ListID) > 0 Then RequestXML = RequestXML & "        <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf

        If Len(EditSeq) > 0 Then RequestXML = RequestXML & "        <EditSequence>" & XMLCode(EditSeq) & "</EditSequence>" & vbCrLf

        If Len(Name) > 0 Then RequestXML = RequestXML & "        <Name>" & XMLCode(Left(Name, 41)) & "</Name>" & vbCrLf

        ' IsActive is written whatever its value, for both add and mod.
        RequestXML = RequestXML & "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf

        If Len(CompanyName) > 0 Then RequestXML = RequestXML & "        <CompanyName>" & XMLCode(Left(CompanyName, 41)) & "</CompanyName>" & vbCrLf

        If Len(Salutation) > 0 Then RequestXML = RequestXML & "        <Salutation>" & XMLCode(Left(Salutation, 15)) & "</Salutation>" & vbCrLf

        If Len(FirstName) > 0 Then RequestXML = RequestXML & "        <FirstName>" & XMLCode(Left(FirstName, 25)) & "</FirstName>" & vbCrLf

        If Len(MiddleName) > 0 Then RequestXML = RequestXML & "        <MiddleName>" & XMLCode(Left(MiddleName, 5)) & "</MiddleName>" & vbCrLf

        If Len(LastName) > 0 Then RequestXML = RequestXML & "        <LastName>" & XMLCode(Left(LastName, 25)) & "</LastName>" & vbCrLf


        ' The vendor has a single address block under the VendorAddress tag, built by the same
        ' Address helper as the customer bill and ship addresses.
        RequestXML = RequestXML & Address(8, "VendorAddress", VAddr1, VAddr2, VAddr3, VCity, VState, VPostalCode, VCountry)


        If Len(Phone) > 0 Then RequestXML = RequestXML & "        <Phone>" & XMLCode(Left(Phone, 21)) & "</Phone>" & vbCrLf

        If Len(AltPhone) > 0 Then RequestXML = RequestXML & "        <AltPhone>" & XMLCode(Left(AltPhone, 21)) & "</AltPhone>" & vbCrLf

        If Len(Fax) > 0 Then RequestXML = RequestXML & "        <Fax>" & XMLCode(Left(Fax, 21)) & "</Fax>" & vbCrLf

        If Len(Email) > 0 Then RequestXML = RequestXML & "        <Email>" & XMLCode(Left(Email, 99)) & "</Email>" & vbCrLf

        If Len(Contact) > 0 Then RequestXML = RequestXML & "        <Contact>" & XMLCode(Left(Contact, 41)) & "</Contact>" & vbCrLf

        If Len(AltContact) > 0 Then RequestXML = RequestXML & "        <AltContact>" & XMLCode(Left(AltContact, 41)) & "</AltContact>" & vbCrLf

        ' NameOnCheck is capped at 41 characters, like Name and CompanyName.
        If Len(NameOnCheck) > 0 Then RequestXML = RequestXML & "        <NameOnCheck>" & XMLCode(Left(NameOnCheck, 41)) & "</NameOnCheck>" & vbCrLf

        ' Notes are written only on add, cut to 4095 characters; on mod they are left out whatever
        ' they hold.
        If bMod = False Then
            If Len(Notes) > 0 Then RequestXML = RequestXML & "        <Notes>" & XMLCode(Left(Notes, 4095)) & "</Notes>" & vbCrLf

        End If

        ' AccountNumber sits outside both add-only blocks, so it is written on add and mod alike,
        ' capped at 99 characters.
        If Len(AccountNumber) > 0 Then RequestXML = RequestXML & "        <AccountNumber>" & XMLCode(Left(AccountNumber, 99)) & "</AccountNumber>" & vbCrLf

        '---------------------------------------
        ' following are NOT supported for mod txn.  in fact, you cannot change any of these values post-add.
        ' you must specify these values during the add or else mod won't let you modify the data after that (as of QB SDK 4.0)
        '---------------------------------------
        If bMod = False Then
            ' The vendor type and terms references use only the first ObjRef slot, with an empty
            ' second slot.
            RequestXML = RequestXML & ObjRef(8, "VendorTypeRef", VendorType, "")

            RequestXML = RequestXML & ObjRef(8, "TermsRef", TermsRef, "")

            ' Written with two decimals, so 1234.5 becomes 1234.50. Zero omits the tag, and a
            ' negative limit passes the test and is written.
            If Val(CreditLimit) <> 0 Then RequestXML = RequestXML & "        <CreditLimit>" & Format(CreditLimit, "######0.00") & "</CreditLimit>" & vbCrLf

            ' VendorTaxIdent is cut to 15 characters before encoding.
            If Len(VendorTaxIdent) > 0 Then RequestXML = RequestXML & "        <VendorTaxIdent>" & XMLCode(Left(VendorTaxIdent, 15)) & "</VendorTaxIdent>" & vbCrLf

            ' Always present on add, so an unset flag is sent as False rather than omitted.
            RequestXML = RequestXML & "        <IsVendorEligibleFor1099>" & ConvBool(IsVendorEligibleFor1099) & "</IsVendorEligibleFor1099>" & vbCrLf

            ' Uses the same two-decimal format as CreditLimit; -250 is sent as -250.00, and only
            ' exactly zero is left out.
            If Val(OpenBalance) <> 0 Then RequestXML = RequestXML & "        <OpenBalance>" & Format(OpenBalance, "######0.00") & "</OpenBalance>" & vbCrLf

            ' OpenBalanceDate is omitted when ConvDate returns an empty string, whether or not
            ' OpenBalance was written.
            If Len(ConvDate(OpenBalanceDate)) > 0 Then RequestXML = RequestXML & "        <OpenBalanceDate>" & ConvDate(OpenBalanceDate) & "</OpenBalanceDate>" & vbCrLf

        End If


        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Builds a complete VendorCreditQueryRq. TxnID, RefNumber and PaidStatus are written directly,
    ''' while the date, entity, account and ref-number criteria are delegated to six filter helpers.
    ''' Each helper gets its inputs and an indent of 6, matching the six-space indent of the literal
    ''' child tags.
    ''' </summary>
    Public Function VendorCreditQuery(ByRef RequestID As String, _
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
                                     ByRef ToRefNumber As String, _
                                     ByRef PaidStatus As String) As String

        Dim RequestXML As String

        RequestXML = "    <VendorCreditQueryRq requestID = """ & RequestID & """>" & vbCrLf

        ' TxnID and RefNumber go in uncapped here, whereas BillQuery cuts RefNumber to
        ' SIZE_BILL_REFNUMBER.
        If Len(TxnID) > 0 Then RequestXML = RequestXML & "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        If Len(RefNumber) > 0 Then RequestXML = RequestXML & "      <RefNumber>" & XMLCode(RefNumber) & "</RefNumber>" & vbCrLf
        If Len(MaxReturned) > 0 Then RequestXML = RequestXML & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf

        ' The filter blocks are appended in a fixed order: modified dates, transaction dates,
        ' entity, account, ref-number match and ref-number range. The output follows the order of
        ' these calls.
        RequestXML = RequestXML & ModifiedDateRangeFilter(6, FromModifiedDate, ToModifiedDate)
        RequestXML = RequestXML & TxnDateRangeFilter(6, FromTxnDate, ToTxnDate, TxnDateMacro)

        RequestXML = RequestXML & EntityFilter(6, EntityFullName, EntityFullNameWithChildren)
        RequestXML = RequestXML & AccountFilter(6, AccountFullName, AccountFullNameWithChildren)

        ' The match filter pairs the criterion with RefNoFilter, and the range filter is built
        ' separately from the From and To numbers.
        RequestXML = RequestXML & RefNumberFilter(6, RefNumberMatchCriterion, RefNoFilter)
        RequestXML = RequestXML & RefNumberRangeFilter(6, FromRefNumber, ToRefNumber)

        ' PaidStatus is passed through XMLCode exactly as the caller spells it.
        If Len(PaidStatus) > 0 Then RequestXML = RequestXML & "      <PaidStatus>" & XMLCode(PaidStatus) & "</PaidStatus>" & vbCrLf

        If Len(IncludeLineItems) > 0 Then RequestXML = RequestXML & "      <IncludeLineItems>" & ConvBool(IncludeLineItems) & "</IncludeLineItems>" & vbCrLf

        RequestXML = RequestXML & "    </VendorCreditQueryRq>" & vbCrLf

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Opens VendorCreditAddRq and VendorCreditAdd, writes the header fields and returns with both
    ''' tags still open. The caller appends zero or more VendorCreditAddExpenseLine results and then
    ''' VendorCreditAddFinalize, which closes the two tags; this result on its own is unbalanced
    ''' XML.
    ''' </summary>
    Public Function VendorCreditAdd(ByRef RequestID As String, _
                                    ByRef VendorRefListID As String, _
                                    ByRef VendorRefFullName As String, _
                                    ByRef TxnDate As String, _
                                    ByRef RefNumber As String, _
                                    ByRef Memo As String) As String

        Dim RequestXML As String

        RequestXML = "    <VendorCreditAddRq requestID = """ & RequestID & """>" & vbCrLf
        RequestXML = RequestXML & "      <VendorCreditAdd>" & vbCrLf


        ' VendorRef is written when either the list ID or the full name is present and skipped
        ' when both are empty. The full name is passed without the 41-character cut that BillAdd
        ' applies.
        If Len(VendorRefListID) > 0 Or Len(VendorRefFullName) > 0 Then

            RequestXML = RequestXML & ObjRef(8, "VendorRef", VendorRefListID, VendorRefFullName)

        End If

        If Len(TxnDate) > 0 Then RequestXML = RequestXML & "        <TxnDate>" & ConvDate(TxnDate) & "</TxnDate>" & vbCrLf

        ' RefNumber and Memo are written uncapped, with XMLCode as their only processing.
        If Len(RefNumber) > 0 Then RequestXML = RequestXML & "        <RefNumber>" & XMLCode(RefNumber) & "</RefNumber>" & vbCrLf

        If Len(Memo) > 0 Then RequestXML = RequestXML & "        <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf


        Return (RequestXML)
    End Function

    ''' <summary>
    ''' Passes its eight arguments in the same order to ExpenseLineAdd and returns that fragment
    ''' unchanged. It belongs between VendorCreditAdd and VendorCreditAddFinalize and may be called
    ''' once per expense line.
    ''' </summary>
    Public Function VendorCreditAddExpenseLine(ByRef ExpenseLineAccountRefListID As String, _
                                       ByRef ExpenseLineAccountRefFullName As String, _
                                       ByRef ExpenseLineAmount As Double, _
                                       ByRef ExpenseLineMemo As String, _
                                       ByRef ExpenseLineCustomerRefListID As String, _
                                       ByRef ExpenseLineCustomerRefFullName As String, _
                                       ByRef ExpenseLineClassRefListID As String, _
                                       ByRef ExpenseLineClassRefFullName As String) As String
        Dim RequestXML As String

        RequestXML = ExpenseLineAdd(ExpenseLineAccountRefListID, _
                                    ExpenseLineAccountRefFullName, _
                                    ExpenseLineAmount, _
                                    ExpenseLineMemo, _
                                    ExpenseLineCustomerRefListID, _
                                    ExpenseLineCustomerRefFullName, _
                                    ExpenseLineClassRefListID, _
                                    ExpenseLineClassRefFullName)

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Returns only the two closing tags that VendorCreditAdd left open. It must follow the last
    ''' expense line; without a preceding VendorCreditAdd, the tags close nothing.
    ''' </summary>
    Public Function VendorCreditAddFinalize() As String

        Dim RequestXML As String

        RequestXML = ""

        RequestXML = RequestXML & "      </VendorCreditAdd>" & vbCrLf
        RequestXML = RequestXML & "    </VendorCreditAddRq>" & vbCrLf

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Has the same parameters and body structure as VendorCreditQuery, wrapped in BillQueryRq. The
    ''' only difference is that RefNumber is cut to SIZE_BILL_REFNUMBER characters.
    ''' </summary>
    Public Function BillQuery(ByRef RequestID As String, _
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
                             ByRef ToRefNumber As String, _
                             ByRef PaidStatus As String) As String
        Dim RequestXML As String

        RequestXML = "    <BillQueryRq requestID = """ & RequestID & """>" & vbCrLf

        If Len(TxnID) > 0 Then RequestXML = RequestXML & "      <TxnID>" & XMLCode(TxnID) & "</TxnID>" & vbCrLf
        ' RefNumber is cut with Left to the class constant SIZE_BILL_REFNUMBER before encoding.
        If Len(RefNumber) > 0 Then RequestXML = RequestXML & "      <RefNumber>" & XMLCode(Left(RefNumber, SIZE_BILL_REFNUMBER)) & "</RefNumber>" & vbCrLf
        If Len(MaxReturned) > 0 Then RequestXML = RequestXML & "      <MaxReturned>" & Format(MaxReturned, "######0") & "</MaxReturned>" & vbCrLf

        RequestXML = RequestXML & ModifiedDateRangeFilter(6, FromModifiedDate, ToModifiedDate)
        RequestXML = RequestXML & TxnDateRangeFilter(6, FromTxnDate, ToTxnDate, TxnDateMacro)

        RequestXML = RequestXML & EntityFilter(6, EntityFullName, EntityFullNameWithChildren)
        RequestXML = RequestXML & AccountFilter(6, AccountFullName, AccountFullNameWithChildren)

        RequestXML = RequestXML & RefNumberFilter(6, RefNumberMatchCriterion, RefNoFilter)
        RequestXML = RequestXML & RefNumberRangeFilter(6, FromRefNumber, ToRefNumber)

        If Len(PaidStatus) > 0 Then RequestXML = RequestXML & "      <PaidStatus>" & XMLCode(PaidStatus) & "</PaidStatus>" & vbCrLf

        If Len(IncludeLineItems) > 0 Then RequestXML = RequestXML & "      <IncludeLineItems>" & ConvBool(IncludeLineItems) & "</IncludeLineItems>" & vbCrLf

        RequestXML = RequestXML & "    </BillQueryRq>" & vbCrLf

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Opens BillAddRq and BillAdd and writes the bill header, leaving both tags open. As with
    ''' VendorCreditAdd, the caller appends BillAddExpenseLine results and then BillAddFinalize.
    ''' Compared with the vendor credit header, it adds DueDate and TermsRef.
    ''' </summary>
    Public Function BillAdd(ByRef RequestID As String, _
                          ByRef VendorRefListID As String, _
                            ByRef VendorRefFullName As String, _
                          ByRef TxnDate As String, _
                          ByRef DueDate As String, _
                          ByRef RefNumber As String, _
                          ByRef TermsRefListID As String, _
                          ByRef TermsRefFullName As String, _
                          ByRef Memo As String) As String

        Dim RequestXML As String

        RequestXML = "    <BillAddRq requestID = """ & RequestID & """>" & vbCrLf
        RequestXML = RequestXML & "      <BillAdd>" & vbCrLf


        If Len(VendorRefListID) > 0 Or Len(VendorRefFullName) > 0 Then
            ' Only the full name is cut, to 41 characters; the list ID passes whole.
            RequestXML = RequestXML & ObjRef(8, "VendorRef", VendorRefListID, Left(VendorRefFullName, 41))
        End If

        If Len(TxnDate) > 0 Then RequestXML = RequestXML & "        <TxnDate>" & ConvDate(TxnDate) & "</TxnDate>" & vbCrLf

        ' DueDate is tested on the raw string and written through ConvDate, just as TxnDate is.
        If Len(DueDate) > 0 Then RequestXML = RequestXML & "        <DueDate>" & ConvDate(DueDate) & "</DueDate>" & vbCrLf

        ' RefNumber is cut at 4095 characters here, a different limit from the SIZE_BILL_REFNUMBER
        ' cut in BillQuery.
        If Len(RefNumber) > 0 Then RequestXML = RequestXML & "        <RefNumber>" & XMLCode(Left(RefNumber, 4095)) & "</RefNumber>" & vbCrLf


        ' TermsRef follows the same either-or rule as VendorRef: either half is enough, and with
        ' both empty no reference is written.
        If Len(TermsRefListID) > 0 Or Len(TermsRefFullName) > 0 Then
            RequestXML = RequestXML & ObjRef(8, "TermsRef", TermsRefListID, TermsRefFullName)
        End If

        If Len(Memo) > 0 Then RequestXML = RequestXML & "        <Memo>" & XMLCode(Memo) & "</Memo>" & vbCrLf

        Return (RequestXML)
    End Function

    ''' <summary>
    ''' Passes its arguments straight to ExpenseLineAdd, exactly as VendorCreditAddExpenseLine does,
    ''' so identical inputs give identical fragments for bills and vendor credits.
    ''' </summary>
    Public Function BillAddExpenseLine(ByRef ExpenseLineAccountRefListID As String, _
                                       ByRef ExpenseLineAccountRefFullName As String, _
                                       ByRef ExpenseLineAmount As Double, _
                                       ByRef ExpenseLineMemo As String, _
                                       ByRef ExpenseLineCustomerRefListID As String, _
                                       ByRef ExpenseLineCustomerRefFullName As String, _
                                       ByRef ExpenseLineClassRefListID As String, _
                                       ByRef ExpenseLineClassRefFullName As String) As String
        Dim RequestXML As String

        RequestXML = ExpenseLineAdd(ExpenseLineAccountRefListID, _
                                    ExpenseLineAccountRefFullName, _
                                    ExpenseLineAmount, _
                                    ExpenseLineMemo, _
                                    ExpenseLineCustomerRefListID, _
                                    ExpenseLineCustomerRefFullName, _
                                    ExpenseLineClassRefListID, _
                                    ExpenseLineClassRefFullName)

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Closes the BillAdd and BillAddRq tags that BillAdd opened. It must be the last piece added
    ''' to that request.
    ''' </summary>
    Public Function BillAddFinalize() As String

        Dim RequestXML As String

        RequestXML = ""

        RequestXML = RequestXML & "      </BillAdd>" & vbCrLf
        RequestXML = RequestXML & "    </BillAddRq>" & vbCrLf

        Return (RequestXML)
    End Function


    ''' <summary>
    ''' Builds one ItemGroupLineAdd block, with child tags indented ten spaces and the wrapper
    ''' eight, one level below header fields. The children are gathered first and the wrapper is
    ''' added around them afterwards. An all-empty call (no reference, no description and a zero
    ''' quantity) therefore returns an empty string rather than an empty element.
    ''' </summary>
    Private Function ItemGroupLineAdd(ByRef ItemGroupItemGroupRefListID As String, _
                         ByRef ItemGroupItemGroupRefFullName As String, _
                         ByRef ItemGroupDesc As String, _
                         ByRef ItemGroupQuantity As Integer) As String

        Dim RequestXML As String

        RequestXML = ""

        If Len(ItemGroupItemGroupRefListID) > 0 Or _
            Len(ItemGroupItemGroupRefFullName) > 0 Then
            ' The group's full name is cut to 31 characters, while the list ID passes whole;
            ' either one alone is enough to write the reference.
            RequestXML = RequestXML & ObjRef(10, "ItemGroupRef", ItemGroupItemGroupRefListID, Left(ItemGroupItemGroupRefFullName, 31))
        End If

        If Len(ItemGroupDesc) > 0 Then RequestXML = RequestXML & "          <Desc>" & XMLCode(ItemGroupDesc) & "</Desc>" & vbCrLf

        ' A zero quantity is omitted, and a quantity of 3 is written as 3 by the "######0"
        ' pattern.
        If Val(ItemGroupQuantity) <> 0 Then RequestXML = RequestXML & "          <Quantity>" & Format(ItemGroupQuantity, "######0") & "</Quantity>" & vbCrLf

        ' Wrapping only when something was gathered is what lets an empty line vanish. Moving the
        ' opening tag to the start would always emit the element.
        If Len(RequestXML) > 0 Then
            RequestXML = "        <ItemGroupLineAdd>" & vbCrLf & RequestXML & "        </ItemGroupLineAdd>" & vbCrLf
        End If

        Return (RequestXML)
    End Function
End Class
