' Posts unposted, non-held sales from the local database into QuickBooks through a QBInterface
' session, and records what was posted back in the local tables. Post runs in a fixed order: it
' checks that a period or invoice range was chosen, opens the session, reconciles
' chart-of-accounts rows and tax groups with QuickBooks (creating missing items and groups), syncs
' departments, posts the payments recorded on quotes, and then posts each invoice or credit memo
' with its payments, prepayment applications and a cost journal entry. Fatal problems set
' ErrorMessage, close the session and return False, while recoverable ones raise Notify and
' posting goes on. The QBInterface object must be supplied through SetQuickbooksObject before Post
' or PostVendor runs, and m_QBDB works through that same object once Post has handed it over. Each
' posted sale is marked with Post = 'P' and the list of QuickBooks transaction IDs created for it,
' which is also the list deleted when a later step for that sale fails.
Imports ADODB
Imports SolveTia

''' <summary>
''' Holds the posting criteria (period and invoice range) and the two integration objects;
''' ErrorMessage and m_objProperties are used here but not declared in this class, and carry the
''' failure text and the connection and settings respectively.
''' </summary>
Public Class QBPost
    Inherits ObjectBase

    ''' <summary>
    ''' Signature of the Notify event: one message string describing a problem that does not stop
    ''' posting.
    ''' </summary>
    Public Delegate Sub NotifyEventHandler(ByVal Msg As String)
    ''' <summary>
    ''' Raised when a new phase starts, such as "Verifying tax groups" or "Posting sales", so a
    ''' caller can relabel its progress display before the ProgressReport values of that phase
    ''' arrive.
    ''' </summary>
    Public Event ProgressCaption(ByVal Message As String)
    ''' <summary>
    ''' Despite the parameter name, the value is a fraction rather than a percentage: record i of n
    ''' reports i / n, so the 3rd of 12 rows reports 0.25 and the last row reports 1.
    ''' </summary>
    Public Event ProgressReport(ByVal Percent As Double)
    ''' <summary>
    ''' Raised for non-fatal problems such as a customer that could not be updated, a payment or
    ''' check that did not apply, a missing flat-rate detail row, an unknown sales rep or a tax
    ''' difference; the run continues after each one.
    ''' </summary>
    Public Event Notify As NotifyEventHandler

    ''' <summary>
    ''' Financial period filter; Post reads the first two characters and everything from the fourth
    ''' onward, so a value written as AB/CDEF is matched against a Period column value of 'CDEFAB'.
    ''' </summary>
    Private m_Finperiod As String = ""
    ''' <summary>
    ''' Start of the invoice range; a non-empty value alone turns on the BETWEEN filter, with
    ''' ToInvoice as the upper bound even when ToInvoice is empty.
    ''' </summary>
    Private m_FromInvoice As String = ""
    Private m_ToInvoice As String = ""
    ''' <summary>
    ''' QuickBooks session object shared with m_QBDB; it stays Nothing until SetQuickbooksObject
    ''' runs, and Post calls methods on it without checking for Nothing.
    ''' </summary>
    Private m_QB As QBInterface = Nothing
    ''' <summary>
    ''' Helper used for department sync and for posting customers and vendors; it only works after
    ''' Post has passed it the QuickBooks object and the database connection.
    ''' </summary>
    Private m_QBDB As QBDBInt

    Public Sub New()

        ' Only the helper is created here; it receives its QuickBooks object and connection later
        ' inside Post, so calling PostVendor before Post has run leaves it without them.
        m_QBDB = New QBDBInt

    End Sub

    ''' <summary>
    ''' Keeps the caller's QBInterface instance; Post later hands the same instance to m_QBDB, so
    ''' both objects act on one session and one connection.
    ''' </summary>
    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub

    ''' <summary>
    ''' Looks the account up through a new AccountValidator bound to the current connection; the
    ''' resolved account comes back through ReturnAcct and the Boolean reports success. Post calls
    ''' this with xxok True and the sale's department, and treats a False result as an empty
    ''' account, which the COA lookup right after it then has to resolve.
    ''' </summary>
    Private Function ValidateAccount(ByVal Account As String, ByVal xxok As Boolean, ByVal Dept As String, ByRef ReturnAcct As String) As Boolean

        Dim obj As New AccountValidator

        obj.SetConnection(m_objProperties.ConnectionObject)
        Return obj.ValidateAccount(Account, xxok, Dept, ReturnAcct)

    End Function

    ''' <summary>
    ''' Returns True without touching m_QB when the configured accounting package is not QuickBooks.
    ''' Otherwise a session that is already open is reused as it is; a new one is opened under the
    ''' connection name "ESC" and begun in multi-user mode with the QuickBooksPath from local
    ''' properties. On False, m_QB.ErrorDescription holds the reason, which Post shows to the user.
    ''' </summary>
    Private Function QBOpen() As Boolean

        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.QB Then
            'Make sure QuickBooks is open
            With m_QB
                If Not .Opened Then
                    If Not .OpenConnection("ESC") Then
                        Return False
                    End If
                    If Not .BeginSession(SolveTia.ESCBase.ESCBase.LocalProperties.QuickBooksPath, QBInterface.OpenMode.qbmOpenMultiUser) Then
                        ' BeginSession failed after OpenConnection succeeded, so the connection
                        ' opened just above is closed again and not left behind when False is
                        ' returned.
                        .CloseConnection()
                        Return False
                    End If
                End If
            End With

        End If

        Return True

    End Function

    ''' <summary>
    ''' Closes the connection whenever the package is QuickBooks and m_QB reports it open, including
    ''' a connection that was already open before Post started; Post calls it on its fatal exits
    ''' after the session is in use and at its normal end.
    ''' </summary>
    Private Sub QBClose()
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.QB Then
            If m_QB.Opened Then m_QB.CloseConnection()
        End If
    End Sub

    'return due date based on terms
    Private Function GetDueDate(ByVal Terms As String, ByVal dt As DateTime) As DateTime

        ' The due date comes from TermsCalculate for the named terms applied to the transaction
        ' date. When no terms object is created, or Calculate fails, the transaction date itself
        ' is returned and a Notify carrying the terms and date is raised, so the invoice still
        ' posts and is simply due on its invoice date.
        Dim term As TermsCalculate

        term = TermsCalculate.Create(m_objProperties.ConnectionObject, Terms)
        If Not term Is Nothing Then
            term.TransactionDate = dt
            If term.Calculate Then
                GetDueDate = term.DueDate
            Else
                GetDueDate = dt
                RaiseEvent Notify("An error has occurred while calculating the due date.  Please provide the following information to your support technician:" & modUtilsBase.crlf & _
                    "  Terms: " & Terms & modUtilsBase.crlf & _
                    "  Date:  " & dt.ToShortDateString & modUtilsBase.crlf)
            End If
        Else
            ' Same fallback as a failed Calculate, taken when Create returns Nothing, for example
            ' for terms text that matches no terms definition.
            GetDueDate = dt
            RaiseEvent Notify("An error has occurred while calculating the due date.  Please provide the following information to your support technician:" & modUtilsBase.crlf & _
            "  Terms: " & Terms & modUtilsBase.crlf & _
            "  Date:  " & dt.ToShortDateString & modUtilsBase.crlf)
        End If

    End Function

    ''' <summary>
    ''' Either this or FromInvoice must be non-empty or Post fails at once; when both are set, a
    ''' sale must satisfy both the period condition and the invoice range.
    ''' </summary>
    Public Property FinPeriod() As String
        Get
            Return m_Finperiod
        End Get
        Set(value As String)
            m_Finperiod = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this alone passes the first check in Post; the invoice range then runs from this
    ''' value to ToInvoice inclusive.
    ''' </summary>
    Public Property FromInvoice() As String
        Get
            Return m_FromInvoice
        End Get
        Set(value As String)
            m_FromInvoice = value
        End Set
    End Property

    ''' <summary>
    ''' Only read when FromInvoice is non-empty; it becomes the inclusive upper bound of the BETWEEN
    ''' condition on Sales.Invoice.
    ''' </summary>
    Public Property ToInvoice() As String
        Get
            Return m_ToInvoice
        End Get
        Set(value As String)
            m_ToInvoice = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when every phase reaches its end; an individual invoice or credit memo
    ''' that QuickBooks rejects does not make it False, it is reported through Notify and left
    ''' unposted for a later run. Sales marked posted before a fatal error stay marked, because each
    ''' sale is sent to QuickBooks and marked on its own.
    ''' </summary>
    Public Function Post() As Boolean

        ' The recordsets are reused across phases and inside loops, so each one has to be closed
        ' before the same object is opened again, which is why the exits below close the ones
        ' still open.
        Dim rs_sales As New SolveTia.Recordset
        Dim rs_item As New SolveTia.Recordset
        Dim rs_taxcode As New SolveTia.Recordset
        Dim rs_vendor As New SolveTia.Recordset
        Dim rs_dept As New SolveTia.Recordset
        Dim rs_terms As New SolveTia.Recordset
        Dim rs_customer As New SolveTia.Recordset
        Dim rs_Location As New SolveTia.Recordset
        Dim rs_Recled As New SolveTia.Recordset
        Dim rs_ccard As New SolveTia.Recordset
        Dim rs_sales2 As New SolveTia.Recordset
        Dim rs_sales3 As New SolveTia.Recordset

        Dim strFilter As String = ""
        Dim lngCount As Long
        Dim strESCCustNo As String = ""
        Dim strQBCustName As String = ""
        Dim strQBCustNo As String = ""
        Dim strNonTaxCode As String = ""
        Dim strTaxCode As String = ""
        ' Grows one slot past the number of accounts read, leaving its last slot empty; the search
        ' further down relies on that layout.
        Dim strSalesCodeList() As String

        Dim i As Integer, j As Integer, k As Integer
        Dim intRow As Integer
        Dim intVendor As Integer
        Dim intPos As Integer
        Dim intTax As Integer
        Dim blnSalesAccount As Boolean
        Dim blnFound As Boolean
        Dim blnTaxBased As Boolean
        Dim blnCostTax As Boolean
        Dim bReturn As Boolean

        Dim strCustName As String = ""
        Dim strCustFirst As String = ""
        Dim strCustLast As String = ""
        Dim strSalesCode As String = ""
        Dim strSalesCode2 As String = ""
        Dim strTaxSign As String = ""
        Dim strTaxSign2 As String = ""
        Dim strNonSalesCode As String = ""
        Dim strNonSalesCode2 As String = ""
        Dim strAdd1 As String = ""
        Dim strAdd2 As String = ""
        Dim strCity As String = ""
        Dim strState As String = ""
        Dim strZip As String = ""
        Dim strShipCSZ As String = ""
        Dim strShipCity As String = ""
        Dim strShipState As String = ""
        Dim strShipZip As String = ""
        Dim strCredAcct As String = ""
        Dim strCredListId As String = ""
        Dim strCredListId2 As String = ""
        Dim strDescr As String = ""
        Dim strTaxItemName As String = ""
        ' Progress fraction shared by every progress loop; it is recomputed from i and lngCount on
        ' each record.
        Dim Pct As Double = 0
        Dim dblGroupRate As Double
        Dim strClass As String = ""
        Dim strTaxCode1 As String = ""
        Dim strTrxnId As String = ""
        Dim strTempAcct As String = ""
        Dim strPOnum As String = ""
        Dim strInvoice As String = ""
        Dim strInvoiceNum As String = ""
        Dim strShipName As String = ""
        Dim strShipAddr1 As String = ""
        Dim strShipAddr2 As String = ""
        Dim dblTaxRate1 As Double
        Dim sErr As String = ""

        Dim strScredProd As String = ""
        Dim strScredItemID As String = ""
        ' Sized by ReDim(6) for each sale and indexed 1 to 6 to match the Tax1 to Tax6 columns;
        ' index 0 is never used.
        Dim dblSalesTax() As Double
        Dim strTaxNames() As String
        Dim strDefARAcct As String = ""
        Dim strDefARAcctListID As String = ""
        Dim strSalesDeptDesc As String = ""
        Dim intMatTax As Integer
        Dim intLaborTax As Integer
        Dim intOtherTax As Integer
        Dim intServAgrTax As Integer
        Dim Costtax1 As Double
        Dim Costtax2 As Double
        Dim Costtax3 As Double
        Dim Costtax4 As Double
        Dim Costtax5 As Double
        Dim Costtax6 As Double
        Dim strCostAcct As String = ""
        Dim strCostVend1 As String = ""
        Dim strCostVend2 As String = ""
        Dim strCostVend3 As String = ""
        Dim strCostVend4 As String = ""
        Dim strCostVend5 As String = ""
        Dim strCostVend6 As String = ""
        Dim strCostAcct1 As String = ""
        Dim strCostAcct2 As String = ""
        Dim strCostAcct3 As String = ""
        Dim strCostAcct4 As String = ""
        Dim strCostAcct5 As String = ""
        Dim strCostAcct6 As String = ""
        Dim strVendName As String = ""
        Dim strVendListID As String = ""
        ' Sum of the six line tax columns over all lines of the current sale; it is compared with
        ' the tax QuickBooks computed after the document posts.
        Dim dblTotalTax As Double
        Dim strSalesRepName As String = ""     'COM-548
        Dim strSalesRepRef As String = ""
        Dim strSlTerms As String = ""
        Dim strTermCode2 As String = ""
        Dim dtInvDate As Date
        Dim dtDueDate As Date
        Dim strDueDate As String = ""
        Dim strMemo As String = ""
        Dim dblQty As Double
        Dim dblRate As Double
        Dim dblAmt As Double
        Dim strDebitAcctListID As String = ""
        Dim strCreditAcctListID As String = ""
        Dim dblLineTotal As Double
        Dim strProd As String = ""


        ' Uses And, so the check needs both values empty; with only ToInvoice set the method stops
        ' here, since FromInvoice decides whether the range applies.
        If Len(Me.FinPeriod) = 0 And Len(Me.FromInvoice) = 0 Then
            ErrorMessage = "You must select either a financial period OR an invoice range."
            Return False
        End If

        'find Non Tax Code
        With rs_taxcode
            ' The EXEMPT code's ListID is the header tax code for non-taxable sales outside
            ' propQuickBooksCanada2008 and for every sale under that setting, so posting cannot
            ' start without it.
            .Open("SELECT * FROM TaxCodes WHERE Code = 'EXEMPT'", _
                  m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If .EOF Then
                ErrorMessage = "The 'EXEMPT' Tax Code could not be found in ESC.  It is required to post invoices into QuickBooks."
                Return False
            Else
                strNonTaxCode = .Fields("ListID").Value
            End If
            .Close()
        End With

        ' Builds one extra condition appended after each sales query's fixed terms; for period
        ' AB/CDEF and invoices 100 to 200 it ends up as " and Period = 'CDEFAB' and Sales.Invoice
        ' BETWEEN '100' and '200'", with SQLStr applied to each value before it is quoted.
        strFilter = ""
        If Len(Me.FinPeriod) > 0 Then
            strFilter = "Period = '" & modADOLib.SQLStr(Mid$(Me.FinPeriod, 4) & Left$(Me.FinPeriod, 2)) & "'"
        End If
        If Len(Me.FromInvoice) > 0 Then
            If Len(strFilter) > 0 Then
                strFilter = strFilter & " and "
            End If

            strFilter = strFilter & "Sales.Invoice BETWEEN '" & modADOLib.SQLStr(Me.FromInvoice) & "' and '" & modADOLib.SQLStr(Me.ToInvoice) & "'"
        End If

        If Len(strFilter) > 0 Then
            ' The leading " and " lets the filter be concatenated straight after the fixed WHERE
            ' conditions of the queries below without further checks.
            strFilter = " and " & strFilter
        End If

        'open QB
        If Not QBOpen() Then
            ' QBOpen has already closed any connection it opened on failure, so only the message
            ' needs to be shown before returning.
            modUtilsBase.ShowMessageBox(m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Return False
        End If


        'check to see if they are connected to the right company
        If Len(m_QB.Preferences()) = 0 Then
            ' An empty preferences response is treated as an error whose text is in
            ' ErrorDescription; this check and the two m_QBDB setup calls after it must come
            ' before SyncDepartments and any customer or vendor post, which all go through m_QBDB.
            modUtilsBase.ShowMessageBox(m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Return False
        End If

        'Set accounting package object
        m_QBDB.SetAccountingObject(m_QB)
        'Set connection
        m_QBDB.SetConnection(m_objProperties.ConnectionObject)

        ' Starts the list with one empty slot; each account read fills the current slot and then
        ' adds one more, so three accounts give UBound 3 with slot 3 left empty, and no accounts
        ' give UBound 0.
        ReDim strSalesCodeList(0)
        j = 0

        'IC-278 verify the chart of accounts
        With rs_sales
            ' Collects, from the lines of the sales about to post (not held, not yet posted, not
            ' quotes, within the filter), each distinct sales credit account; these are the
            ' accounts that also have to exist as non-inventory items so invoice lines can use
            ' them.
            .Open("SELECT DISTINCT SCredit FROM SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice WHERE" & _
                " [Hold] = 0 and [Post] = '' and [InvType] <> 'Quote'" & strFilter & " ORDER BY SCredit", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do While Not .EOF
                strSalesCodeList(j) = .Fields("SCredit").Value
                j = j + 1
                ReDim Preserve strSalesCodeList(j)
                .MoveNext()
            Loop
            .Close()
        End With
        'get shared chart of accounts
        RaiseEvent ProgressCaption("Verifying chart of accounts")
        ' Walks every COA row, not only the ones the selected sales use, checking each against
        ' QuickBooks and writing corrected IDs back; the keyset, optimistic cursor supplies
        ' RecordCount for the progress fraction and permits the Edit and Update below.
        With rs_item
            .Open("SELECT Account, [Desc], AcctListID, ItemListID FROM COA ORDER BY Account", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            lngCount = .RecordCount
            i = 0
            Do While Not .EOF
                i = i + 1
                Pct = i / lngCount
                RaiseEvent ProgressReport(Pct)

                strCredListId = .Fields("AcctListID").Value
                strCredAcct = .Fields("Desc").Value
                strScredItemID = .Fields("ItemListID").Value
                ' The item name is the account number, a space and the description, cut to 30
                ' characters and then at the first colon, so "4000 Parts:Resale" becomes "4000
                ' Parts".
                strDescr = Left$(CStr(.Fields("Account").Value & Chr(32) & .Fields("Desc").Value), 30)
                If InStr(strDescr, ":") > 0 Then strDescr = Left$(strDescr, InStr(strDescr, ":") - 1)  'COM-4110

                'Check accounts by ID
                If Len(strCredListId) > 0 Then
                    ' A stored account ID that no longer validates is cleared, so the check below
                    ' runs again with an empty ID and the description alone.
                    If Not m_QB.ValidateAccount(strCredListId, strCredAcct, strSalesCode) Then strCredListId = ""
                End If

                ' Reached when the row had no ID or its ID failed; if the account still cannot be
                ' validated the whole post stops, naming the description that has to be added in
                ' QuickBooks.
                If Len(strCredListId) = 0 Then
                    'account doesn't exist
                    If Not m_QB.ValidateAccount(strCredListId, strCredAcct, strSalesCode) Then
                        ErrorMessage = "The following account needs to be entered into QuickBooks:" & modUtilsBase.crlf & .Fields("Desc").Value
                        .Close()
                        QBClose()
                        Return False
                    End If
                End If

                ' Linear search over the collected sales credit accounts; the bound UBound - 1
                ' skips the empty last slot, and when nothing was collected the bound is -1 and
                ' the body never runs.
                blnSalesAccount = False
                For j = 0 To UBound(strSalesCodeList) - 1
                    If .Fields("Account").Value = strSalesCodeList(j) Then
                        blnSalesAccount = True
                        Exit For
                    End If
                Next j

                If blnSalesAccount Then
                    'account exists and is part of sales tax
                    'make sure it's an item in QB
                    If Len(strScredItemID) > 0 Then
                        ' Same two-step pattern as for accounts: a stored item ID that fails is
                        ' cleared and the item is looked up again by the built name.
                        If Not m_QB.ValidateItemNonInventory(strScredItemID, strDescr) Then strScredItemID = ""
                    End If
                    If Len(strScredItemID) = 0 Then
                        If Not m_QB.ValidateItemNonInventory(strScredItemID, strDescr) Then
                            ' Trying to create the item instead of just disallowing the post
                            If Not m_QB.ItemNonInventoryPost(strScredItemID, strDescr, True, "", "", "", "", strDescr, 0, 0, strCredListId, "", "", 0, "", "", "", 0, "", "", "", "") Then
                                If m_QB.ErrorCode <> 3180 Then
                                    ErrorMessage = "Could not post account as an item:" & vbNewLine & strDescr & vbNewLine & m_QB.ErrorDescription
                                    .Close()
                                    QBClose()
                                    Return False
                                End If
                            End If
                        End If
                    End If

                End If

                'make sure the account number in ESC matches QB
                ' in case we were using a clone client file before
                If strCredListId <> .Fields("AcctListID").Value Or _
                    strCredAcct <> .Fields("Desc").Value Or _
                    strScredItemID <> .Fields("ItemListID").Value Then

                    ' Writes back only when the account ID, the description or the item ID now
                    ' differs from the row; the description is cut to 40 characters on the way in.
                    .Edit()
                    .Fields("AcctListID").Value = strCredListId
                    .Fields("Desc").Value = Mid$(strCredAcct, 1, 40)
                    .Fields("ItemListID").Value = strScredItemID
                    .Update()
                End If

                .MoveNext()
            Loop
            .Close()
        End With

        'verify the tax codes
        RaiseEvent ProgressCaption("Verifying tax codes")
        'make sure NON sales tax code exists
        If Not m_QB.ValidateSalesTaxCode("", "Non") Then
            'else need to add it
            If Not m_QB.SalesTaxCodePost("Non", True, False, "Non-taxable") Then
                ' Reached only when the 'Non' code was missing and could not be created; the
                ' non-taxable line code looked up for each sale later depends on it.
                ErrorMessage = "Error adding Sales Tax Code 'Non':" & vbNewLine & m_QB.ErrorDescription
                QBClose()
                Return False
            End If
        End If

        'post tax items and groups into QuickBooks
        RaiseEvent ProgressCaption("Loading tax groups")
        ' TaxRates and TaxVendors are both keyed by a tax item's ListID, holding its rate and its
        ' vendor's ListID; the group check below looks each group component up in both.
        Dim TaxRates As New Collection
        Dim TaxVendors As New Collection
        Dim Response As String = ""
        Dim Answer As String = ""

        ' The reader is first loaded with every sales tax item to fill the two collections, then
        ' replaced by a reader over every tax group, which stays in use until the tax code loop
        ' has finished.
        Dim x As IXMLTools = New XMLTools

        ' Requests only the ListID, Name, TaxRate and TaxVendorRef fields; each ItemSalesTaxRet
        ' record then adds one entry to each collection under its ListID.
        Response = m_QB.ItemSalesTaxQuery("", "", 0, "All", "", "", "", "", "", "ListID;Name;TaxRate;TaxVendorRef", "")
        x.Doc = Response
        x.TagName = "ItemSalesTaxRet"
        For k = 1 To x.Records
            TaxRates.Add(x(k, "TaxRate"), x(k, "ListID"))
            TaxVendors.Add(x(k, "TaxVendorRef.ListID"), x(k, "ListID"))
        Next

        x.Dispose()

        x = New XMLTools

        ' Group records carry their component references as ItemSalesTaxRef fields, which the code
        ' loop below reads by position rather than by name.
        Response = m_QB.ItemSalesTaxGroupQuery("", "", 0, "All", "", "", "", "", "", "", "ListID;Name;ItemSalesTaxRef")
        x.Doc = Response
        x.TagName = "ItemSalesTaxGroupRet"

        ' Vendor names with their ListIDs; the loop below filters this recordset by a component's
        ' vendor ListID to compare it with the vendor named on the local tax code.
        rs_vendor.Open("SELECT Vendor, ListID FROM Vendor ORDER BY Vendor", m_objProperties.ConnectionObject)

        RaiseEvent ProgressCaption("Verifying tax groups")
        With rs_taxcode
            ' Each tax code with a non-zero Sales flag must exist in QuickBooks as a tax group of
            ' the same name, with matching vendors and combined rate; a code without a ListID
            ' whose name already belongs to a tax item stops the post, and a missing group is
            ' created from the code's six name, rate and vendor slots.
            .Open("SELECT * FROM TaxCodes ORDER BY [Code]", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            lngCount = .RecordCount
            i = 0
            Do While Not .EOF
                i = i + 1
                Pct = i / lngCount
                RaiseEvent ProgressReport(Pct)

                'only send if a flag is set
                If .Fields("Sales").Value <> 0 Then
                    strTaxCode = .Fields("ListID").Value
                    strDescr = .Fields("Code").Value

                    'see if it is in QB
                    If Len(strTaxCode) = 0 Then
                        'check it by name now
                        If m_QB.ValidateItemSalesTax(strTaxCode, strDescr, "", 0, "") Then
                            'a different item exists
                            ErrorMessage = "There is a tax item in QuickBooks named '" & strDescr & "'.  ESC needs to post a tax group into QuickBooks by this same name.  Therefore, the tax item name in QuickBooks will need to be changed."
                            .Close()
                            rs_vendor.Close()
                            QBClose()
                            Return False
                        End If
                    End If

                    ' Searches the group records by ListID or by name; after Exit For, intRow
                    ' still points at the matching record, which the component loop below depends
                    ' on.
                    blnFound = False
                    'is tax group in QB already?
                    For intRow = 1 To x.Records
                        If x(intRow, "ListID") = strTaxCode Or x(intRow, "ListName") = strDescr Then
                            blnFound = True
                            Exit For
                        End If
                    Next

                    If blnFound Then
                        'verify the details and the vendor
                        dblGroupRate = 0
                        intVendor = 0
                        ' Scans fields 0 to 20 of the matched group record; each field named
                        ' ItemSalesTaxRef.ListID is one component and advances intVendor, so the
                        ' second component found is checked against Vendor2, the third against
                        ' Vendor3 and so on.
                        For k = 0 To 20

                            ' Each call yields a field value in Response, and Answer is compared
                            ' with the field name; for a component field the value is the tax item
                            ' ListID used as the key into both collections.
                            Response = x.FieldByNum(intRow, k, Answer)
                            If Answer = "ItemSalesTaxRef.ListID" Then

                                Try
                                    ' intVendor advances before the lookups, so a component whose
                                    ' ListID is not a key in TaxRates throws, is skipped by the
                                    ' Catch, and still uses up a vendor position for the
                                    ' components after it.
                                    intVendor = intVendor + 1
                                    ' IC-6702 get the tax item list ID
                                    ' separately to validate the vendor from QB
                                    Dim decTaxRate As Decimal = Val(TaxRates.Item(Response))
                                    ' dblGroupRate adds up the component rates for the whole-group
                                    ' comparison after this loop; Val converts the stored rate to
                                    ' a number and yields 0 for text that does not start with a
                                    ' number.
                                    dblGroupRate = dblGroupRate + decTaxRate

                                    ' Zero-rate components skip the vendor check; for the others
                                    ' the vendor must be found in rs_vendor by ListID and its name
                                    ' must equal the local VendorN field, and not finding it at
                                    ' all is reported the same way as a mismatch.
                                    If decTaxRate <> 0 Then
                                        'check the vendor
                                        rs_vendor.Filter = "ListID = '" & modADOLib.SQLStr(CStr(TaxVendors.Item(Response))) & "'"
                                        If Not rs_vendor.EOF Then
                                            If rs_vendor.Fields("Vendor").Value <> .Fields("Vendor" & intVendor).Value Then
                                                ErrorMessage = "Tax vendors are different in QuickBooks for tax group:" & vbNewLine & strDescr
                                                .Close()
                                                rs_vendor.Close()
                                                QBClose()
                                                Return False
                                            End If
                                        Else
                                            ErrorMessage = "Tax vendors are different in QuickBooks for tax group:" & vbNewLine & strDescr
                                            .Close()
                                            rs_vendor.Close()
                                            QBClose()
                                            Return False
                                        End If
                                    End If

                                Catch EX As Exception
                                    'ignore this row
                                End Try

                            End If
                        Next k

                        'COM-4067 changed from if to try
                        'test tax rates
                        Try
                            ' Rates are compared as whole numbers after scaling by 100000, so
                            ' differences below the fifth decimal place round away; a group total
                            ' of 7.25 against local rates 6 and 1.25 gives 725000 on both sides
                            ' and passes. Any exception raised by the comparison is swallowed and
                            ' the group is accepted.
                            If CLng(dblGroupRate * 100000) <> CLng((.Fields("Rate1").Value + _
                                                              .Fields("Rate2").Value + _
                                                              .Fields("Rate3").Value + _
                                                              .Fields("Rate4").Value + _
                                                              .Fields("Rate5").Value + _
                                                              .Fields("Rate6").Value) * 100000) Then
                                ErrorMessage = "Tax rates are different in QuickBooks for tax group:" & vbNewLine & strDescr
                                .Close()
                                rs_vendor.Close()
                                QBClose()
                                Return False
                            End If
                        Catch EX As Exception
                        End Try
                    Else
                        'need to post the taxes and group for the first time
                        If Len(.Fields("Vendor1").Value) = 0 Or _
                            (Len(.Fields("Vendor2").Value) = 0 And .Fields("Rate2").Value <> 0) Or _
                            (Len(.Fields("Vendor3").Value) = 0 And .Fields("Rate3").Value <> 0) Or _
                            (Len(.Fields("Vendor4").Value) = 0 And .Fields("Rate4").Value <> 0) Then
                            ' Creation requires a vendor in slot 1, and in slots 2 to 4 wherever
                            ' that slot has a non-zero rate, before anything is sent to
                            ' QuickBooks.
                            ErrorMessage = "There is a rate with no vendor for tax code " & strDescr
                            .Close()
                            rs_vendor.Close()
                            QBClose()
                            Return False
                        End If

                        ' Slot 1 is always sent, the other slots only when their rate is non-zero;
                        ' each slot's vendor is posted or updated first so its ListID can be
                        ' attached to the tax item of that slot.
                        For j = 1 To 6
                            If j = 1 Or .Fields("Rate" & j).Value <> 0 Then
                                'get the vendor account
                                If Not PostVendor(CStr(rs_taxcode.Fields("Vendor" & j).Value), strVendName, strVendListID) Then
                                    .Close()
                                    QBClose()
                                    Return False
                                End If

                                'get the tax item name
                                strTaxItemName = CStr(.Fields("Name" & j).Value)
                                dblTaxRate1 = CDbl(.Fields("Rate" & j).Value)

                                'post the tax item
                                m_QB.ItemSalesTaxPost("", strTaxItemName, True, "Sales Tax", dblTaxRate1, strVendListID, "")

                            End If
                        Next j

                        'post the ESC tax group into QB, first create the group
                        strTaxCode = ""
                        ' strTaxCode is cleared before the group is built; the master, the
                        ' component adds and the post run as one sequence on m_QB, and
                        ' ValidateItemSalesTaxGroup afterwards is used to fill strTaxCode from the
                        ' new group found by its name.
                        m_QB.ItemSalesTaxGroupMaster(strTaxCode, strDescr, True, "Sales Tax")

                        'add items to the group
                        For j = 1 To 6
                            If j = 1 Or .Fields("Rate" & j).Value <> 0 Then
                                strTaxItemName = CStr(.Fields("Name" & CStr(j)).Value)
                                m_QB.ItemSalesTaxGroupAdd("", strTaxItemName)
                            End If
                        Next j

                        'post the group
                        If Not m_QB.ItemSalesTaxGroupPost() Then
                            ErrorMessage = "Error posting tax group " & strDescr & " to QuickBooks: " & vbNewLine & m_QB.ErrorDescription
                            .Close()
                            rs_vendor.Close()
                            QBClose()
                            Return False
                        End If

                        'update the ListID field
                        m_QB.ValidateItemSalesTaxGroup(strTaxCode, strDescr)


                    End If

                    ' Stores the group's ListID on the local tax code whenever it differs, so
                    ' later runs and the per-sale header tax code lookup use the QuickBooks ID
                    ' directly.
                    If .Fields("ListID").Value <> strTaxCode Then
                        'set the ESC list id tax code field
                        .Edit()
                        .Fields("ListID").Value = strTaxCode
                        .Update()
                    End If

                End If

                .MoveNext()

            Loop
            .Close()
        End With


        ' Both the vendor list and the group reader are released only after the whole tax code
        ' loop, because every code is matched against the same group list.
        rs_vendor.Close()
        x.Dispose()

        'sync departments
        RaiseEvent ProgressCaption("Verifying classes")
        ' Runs through m_QBDB, which was given the session and connection earlier in this method;
        ' its own error text becomes ErrorMessage when the sync fails.
        If Not m_QBDB.SyncDepartments Then
            ErrorMessage = m_QBDB.ErrorDescription
            QBClose()
            Return False
        End If

        'Parent transaction
        Try
            ' Quotes are not posted as documents; only the payments recorded against them are
            ' sent, with auto-apply turned off, and their transaction IDs are saved so the invoice
            ' created from the quote can use them later.
            RaiseEvent ProgressCaption("Posting prepayments")

            With rs_sales
                ' Selects unposted, non-held quotes within the same filter; the static, optimistic
                ' cursor provides RecordCount for progress and allows the Edit that marks a quote
                ' posted.
                .Open("SELECT Sales.* FROM Sales WHERE [Hold] = 0 and [Post] = '' and [InvType] = 'Quote'" & strFilter & " ORDER BY Invoice", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not .EOF Then
                    lngCount = .RecordCount
                    i = 0
                    Do While Not .EOF
                        i = i + 1
                        Pct = i / lngCount
                        RaiseEvent ProgressReport(Pct)

                        strTrxnId = ""

                        Dim customer As CustomerRecord
                        ' A customer missing from the local database stops the whole post, since
                        ' the customer's QuickBooks ListID is needed as the reference for every
                        ' payment.
                        customer = CustomerRecord.Load(m_objProperties, CStr(rs_sales.Fields("CustNo").Value), "00001")
                        If customer Is Nothing Then
                            ErrorMessage = "Could not locate customer '" & rs_sales.Fields("CustNo").Value & "'.  Customer is used in an invoice, but has been deleted.  The customer will need to be re-entered into ESC before you can post."
                            .Close()
                            rs_sales.Close()
                            QBClose()
                            Return False
                        Else
                            'post/update this customer
                            'Post using elements from QBDBInt function PostCustomerByClass which include COM-661 COM-999
                            If Not m_QBDB.PostCustomerByClass(customer) Then
                                If m_QB.ErrorCode <> 1000 Then  'COM-4321 Generate error if any error except Existing item error
                                    ErrorMessage = "Error Posting Customer " & customer.Customer & ": " & vbNewLine & m_QB.ErrorDescription
                                    QBClose()
                                    Return False
                                Else
                                    RaiseEvent Notify("The customer " & .Fields("CustNo").Value & " could not be updated.  Sometimes customers are locked from editing by QuickBooks when using on-line merchant features." & vbNewLine & vbNewLine & "ESC will attempt to post the invoice and financial information.")
                                    'for update errors we will continue posting with the customer as-is
                                End If
                            End If

                            ' The ListID read here is the reference for the payments. When
                            ' FirstName is empty the last name is passed as the single customer
                            ' name and the first and last name fields are left blank; otherwise
                            ' first and last name go separately. These values feed the job post
                            ' below.
                            strQBCustNo = customer.QuickBooksListID
                            strESCCustNo = customer.AcctKey
                            If Len(customer.FirstName) = 0 Then
                                strQBCustName = customer.LastName
                                strCustFirst = ""
                                strCustLast = ""
                            Else
                                strQBCustName = ""
                                strCustFirst = customer.FirstName
                                strCustLast = customer.LastName
                            End If

                            customer.Save()

                        End If

                        ' A job number makes the transaction belong to a job under the customer:
                        ' the job is posted with its start and projected end dates when the Jobs
                        ' row has them, and whatever strJobID holds afterwards replaces
                        ' strQBCustNo.
                        If Len(RTrim(CStr(.Fields("JobNumber").Value))) > 0 Then
                            'this customer is working on a job, so post the job
                            Dim strJobName As String
                            Dim strJobID As String
                            Dim strStart As String
                            Dim strEnd As String
                            Dim rsJ As New SolveTia.Recordset

                            strJobName = ""
                            strJobID = ""
                            strStart = ""
                            strEnd = ""
                            strJobName = RTrim(CStr(.Fields("JobNumber").Value))
                            strJobID = ""

                            ' Dates stay empty when no Jobs row has that name or the column is
                            ' null; otherwise they are passed as short date strings.
                            rsJ.Open("SELECT [Start], [ProjEnd] FROM Jobs Where [Name] = '" & modADOLib.SQLStr(strJobName) & "'", m_objProperties.ConnectionObject, 0, 1)

                            If Not rsJ.EOF Then
                                If Not rsJ.Fields("Start").Value Is DBNull.Value Then
                                    strStart = CDate(rsJ.Fields("Start").Value).ToShortDateString
                                Else
                                    strStart = ""
                                End If

                                If Not rsJ.Fields("ProjEnd").Value Is DBNull.Value Then
                                    strEnd = CDate(rsJ.Fields("ProjEnd").Value).ToShortDateString
                                Else
                                    strEnd = ""
                                End If
                            End If

                            rsJ.Close()

                            'post the job under the customer
                            If Not m_QB.CustomerPost(strJobID, strJobName, True, strQBCustNo, "", strQBCustName, "", strCustFirst, "", strCustLast, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", strStart, strEnd, "", "", "") Then
                                ErrorMessage = "Error Posting Job " & strJobName & ": " & vbNewLine & m_QB.ErrorDescription
                                .Close()
                                QBClose()
                                Return False
                            End If

                            ' From here on the payments are recorded against the job reference
                            ' left in strJobID rather than against the parent customer.
                            strQBCustNo = strJobID
                        End If


                        'default deposit account
                        strDefARAcct = ""
                        ' The default receivable account comes from the propDefRecAccount setting
                        ' resolved for the quote's department; its COA ListID is passed as the
                        ' account argument of every payment master call for this quote.
                        strDefARAcctListID = ""

                        'Validate Deposit account
                        If Not ValidateAccount(CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefRecAccount)), True, CStr(.Fields("Dept").Value), strDefARAcct) Then
                            strDefARAcct = ""
                        End If

                        'get listid of default AR account
                        With rs_item
                            .Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strDefARAcct) & "'", m_objProperties.ConnectionObject, 0, 1)
                            If .EOF Then
                                ErrorMessage = "Could not locate account '" & CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefRecAccount)) & "'.  It will need to be entered into ESC before you can post."
                                .Close()
                                rs_sales.Close()
                                QBClose()
                                Return False
                            End If

                            strDefARAcctListID = .Fields("AcctListID").Value
                            .Close()
                        End With

                        'loop: Each payment
                        Dim strID(3) As String
                        ' Up to four payments per sale are handled; the arrays are sized 3, giving
                        ' indices 0 to 3, and are cleared explicitly for each sale so nothing
                        ' carries over from the previous one.
                        Dim strRefnum(3) As String
                        Dim strCkdate(3) As String
                        Dim strPayMeth(3) As String
                        Dim strPayMethID(3) As String
                        Dim strDebit(3) As String
                        Dim strDebitID(3) As String
                        Dim dblApplied(3) As Double
                        Dim strCCNum(3) As String
                        Dim strCCExp(3) As String

                        For j = 0 To 3
                            'init values
                            strID(j) = ""
                            strRefnum(j) = ""
                            strCkdate(j) = ""
                            strPayMeth(j) = ""
                            strPayMethID(j) = ""
                            strDebit(j) = ""
                            strDebitID(j) = ""
                            dblApplied(j) = 0
                            strCCNum(j) = ""
                            strCCExp(j) = ""
                        Next j

                        'COM-4374
                        rs_Recled.Open("SELECT CustNo, [Counter], CkNo, CkDate, DepNo, PayMethod, Debit, Amount, CrSerial FROM RecLed WHERE CustNo = '" & modADOLib.SQLStr(CStr(.Fields("CustNo").Value)) & "' and Invoice = '" & modADOLib.SQLStr(CStr(.Fields("Invoice").Value)) & "' and Amount > 0 ORDER BY [Counter]", m_objProperties.ConnectionObject, 0, 1)
                        ' Reads at most the first four RecLed rows with a positive amount for this
                        ' customer and quote, in Counter order; further rows are not sent for this
                        ' quote.
                        For j = 0 To 3
                            If rs_Recled.EOF Or j = 4 Then
                                Exit For
                            Else
                                strID(j) = rs_Recled.Fields("Counter").Value
                                strRefnum(j) = rs_Recled.Fields("ckno").Value
                                ' Dates are kept as short-date strings, the form in which the
                                ' payment calls below receive them.
                                strCkdate(j) = Format(rs_Recled.Fields("ckdate").Value, "short date")
                                strPayMeth(j) = rs_Recled.Fields("PayMethod").Value
                                strDebit(j) = rs_Recled.Fields("Debit").Value
                                dblApplied(j) = rs_Recled.Fields("Amount").Value

                                'see if there is a credit card
                                If Len(rs_Recled.Fields("crSerial").Value) > 0 Then
                                    ' A credit card serial links the payment to a stored card; its
                                    ' number is decrypted and all but the last four characters
                                    ' masked before being passed on, and the expiry is formatted
                                    ' MM/dd/yyyy when it is not null.
                                    rs_ccard.Open("SELECT [Name], [Number], [Expire] FROM CredCard WHERE [CustNo] = '" & modADOLib.SQLStr(CStr(rs_Recled.Fields("CustNo").Value)) & "' and [Serial] = '" & modADOLib.SQLStr(CStr(rs_Recled.Fields("crSerial").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If Not rs_ccard.EOF Then
                                        strCCNum(j) = rs_ccard.Fields("Number").Value
                                        If Not rs_ccard.Fields("Expire").Value Is DBNull.Value Then strCCExp(j) = Format(rs_ccard.Fields("Expire").Value, "MM/dd/yyyy")

                                        If Len(strCCNum(j)) > 0 Then
                                            With New SolveTia.EncryptString

                                                'decrypt
                                                strCCNum(j) = .Decrypt(strCCNum(j))

                                                'mask, leaving last 4 characters visible
                                                For intPos = 1 To Len(strCCNum(j)) - 4
                                                    ' Only digits are replaced, so separators survive:
                                                    ' "12-3456" has length 7, the loop covers characters
                                                    ' 1 to 3, and the result is "XX-3456".
                                                    If IsNumeric(Mid$(strCCNum(j), intPos, 1)) Then Mid$(strCCNum(j), intPos, 1) = "X"
                                                Next intPos
                                            End With
                                        End If
                                    End If
                                    rs_ccard.Close()
                                End If
                            End If
                            rs_Recled.MoveNext()
                        Next j
                        rs_Recled.Close()


                        'loop index j: Each Payment.  Validates and posts the payment method and the deposit account
                        For j = 0 To 3
                            ' A payment needs both a reference number and a payment method; its
                            ' method is validated or created in QuickBooks, the only place
                            ' strPayMethID(j) gets a value, and its debit account must have a COA
                            ' ListID or the post stops.
                            If Len(strRefnum(j)) > 0 And Len(strPayMeth(j)) > 0 Then
                                'if payment, make sure the payment method needs to be posted first
                                If Not m_QB.ValidatePaymentMethod(strPayMethID(j), strPayMeth(j)) Then
                                    If Not m_QB.PaymentMethodPost(strPayMethID(j), strPayMeth(j), True) Then
                                        ErrorMessage = "Error Posting Payment Method " & strPayMeth(j) & ": " & vbNewLine & m_QB.ErrorDescription
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                End If

                                'get the listid of the account
                                rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strDebit(j)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                If rs_item.EOF Then
                                    ErrorMessage = "Could not locate account '" & strDebit(j) & "'.  It will need to be entered into ESC before you can post."
                                    rs_item.Close()
                                    rs_sales.Close()
                                    QBClose()
                                    Return False
                                Else
                                    strDebitID(j) = rs_item.Fields("AcctListID").Value
                                End If
                                rs_item.Close()

                            End If
                        Next j   'loop Each payment index j


                        'payment
                        If Len(strPayMethID(0)) > 0 Then
                            ' A quote is only handled when its first payment resolved a method ID;
                            ' each resolved payment is posted as its own transaction with
                            ' auto-apply off, and a rejected one only raises Notify.
                            For j = 0 To 3
                                If Len(strPayMethID(j)) > 0 Then
                                    'make sure advance is created
                                    m_QB.ReceivePaymentMaster(strQBCustNo, "", strDefARAcctListID, "", strCkdate(j), strRefnum(j), System.Math.Round(dblApplied(j), 2), strPayMethID(j), "", strCCNum(j), strCCExp(j), "", strDebitID(j), "")
                                    m_QB.ReceivePaymentInsertAutoApply(False)
                                    'Post
                                    If Not m_QB.ReceivePaymentPost() Then
                                        RaiseEvent Notify("A prepayment for quote '" & .Fields("Invoice").Value & "' could not be applied in QuickBooks:" & modUtilsBase.crlf & m_QB.ErrorDescription & modUtilsBase.crlf & modUtilsBase.crlf & "Posting will continue, but you may need to manually apply the payment in QuickBooks.")
                                    Else
                                        ' Each accepted payment adds "ReceivePayment:<id>;" to the
                                        ' quote's transaction list and stores the ID on its RecLed
                                        ' row, matched by customer, invoice and Counter, where the
                                        ' prepayment step of the invoice later reads it.
                                        strTrxnId = strTrxnId & "ReceivePayment:" & m_QB.TxnID & ";"
                                        m_objProperties.ConnectionObject.Execute("UPDATE RecLed SET QBCreditTxnID = '" & modADOLib.SQLStr(m_QB.TxnID) & "' WHERE CustNo = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("CustNo").Value)) & "' and Invoice = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("Invoice").Value)) & "' and Counter = '" & modADOLib.SQLStr(strID(j)) & "'")
                                    End If
                                End If
                            Next j
                            ' Marks the quote posted even if some of its payments were rejected;
                            ' quotes whose first payment has no method ID are left unposted and
                            ' are selected again on the next run.
                            .Edit()
                            .Fields("Post").Value = "P"
                            .Fields("TxnID").Value = strTrxnId
                            .Fields("Modified").Value = Now
                            .Update()
                        End If

                        .MoveNext()
                    Loop
                End If
                .Close()
            End With

        Catch ex As Exception
            ' Any exception in the prepayment phase stops the whole post; quotes marked before it
            ' keep their status, and their QuickBooks payments remain.
            ErrorMessage = "The following error occurred: " & ex.Message
            If rs_sales.State Then
                rs_sales.Close()
            End If

            QBClose()
            Return False
        End Try

        Try
            'COM-548
            RaiseEvent ProgressCaption("Posting sales")

            'Parent transaction
            With rs_sales
                ' The LEFT JOIN brings in the salesperson's QuickBooks rep name, null when no
                ' employee matches; quotes are excluded because their payments were handled above.
                .Open("SELECT Sales.*, Employee.QBSalesRepName FROM Sales" & _
                      " LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo" & _
                      " WHERE [Hold] = 0 and [Post] = '' and [InvType] <> 'Quote'" & _
                      strFilter & " ORDER BY Invoice", _
                      m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not .EOF Then
                    lngCount = .RecordCount
                    i = 0
                    Do While Not .EOF
                        i = i + 1
                        Pct = i / lngCount
                        RaiseEvent ProgressReport(Pct)

                        strTrxnId = ""

                        Dim customer As CustomerRecord
                        ' Customer and job handling repeat the prepayment phase step for step, so
                        ' the sale posts against the job's reference when it has a job number.
                        customer = CustomerRecord.Load(m_objProperties, CStr(rs_sales.Fields("CustNo").Value), "00001")
                        If customer Is Nothing Then
                            ErrorMessage = "Could not locate customer '" & rs_sales.Fields("CustNo").Value & "'.  Customer is used in an invoice, but has been deleted.  The customer will need to be re-entered into ESC before you can post."
                            .Close()
                            rs_sales.Close()
                            QBClose()
                            Return False
                        Else
                            'post/update this customer
                            'Post using elements from QBDBInt function PostCustomerByClass which include COM-661 COM-999
                            If Not m_QBDB.PostCustomerByClass(customer) Then
                                If m_QB.ErrorCode <> 1000 Then  'COM-4321 Generate error if any error except Existing item error
                                    ErrorMessage = "Error Posting Customer " & customer.Customer & ": " & vbNewLine & m_QB.ErrorDescription
                                    QBClose()
                                    Return False
                                Else
                                    RaiseEvent Notify("The customer " & .Fields("CustNo").Value & " could not be updated.  Sometimes customers are locked from editing by QuickBooks when using on-line merchant features." & vbNewLine & vbNewLine & "ESC will attempt to post the invoice and financial information.")
                                    'for update errors we will continue posting with the customer as-is
                                End If
                            End If

                            strQBCustNo = customer.QuickBooksListID
                            strESCCustNo = customer.AcctKey
                            If Len(customer.FirstName) = 0 Then
                                strQBCustName = customer.LastName
                                strCustFirst = ""
                                strCustLast = ""
                            Else
                                strQBCustName = ""
                                strCustFirst = customer.FirstName
                                strCustLast = customer.LastName
                            End If

                            customer.Save()

                        End If

                        If Len(RTrim(CStr(.Fields("JobNumber").Value))) > 0 Then
                            'this customer is working on a job, so post the job
                            Dim strJobName As String
                            Dim strJobID As String
                            Dim strStart As String
                            Dim strEnd As String
                            Dim rsJ As New SolveTia.Recordset

                            strJobName = ""
                            strJobID = ""
                            strStart = ""
                            strEnd = ""
                            strJobName = RTrim(CStr(.Fields("JobNumber").Value))
                            strJobID = ""

                            rsJ.Open("SELECT [Start], [ProjEnd] FROM Jobs Where [Name] = '" & modADOLib.SQLStr(strJobName) & "'", m_objProperties.ConnectionObject, 0, 1)

                            If Not rsJ.EOF Then
                                If Not rsJ.Fields("Start").Value Is DBNull.Value Then
                                    strStart = CDate(rsJ.Fields("Start").Value).ToShortDateString
                                Else
                                    strStart = ""
                                End If

                                If Not rsJ.Fields("ProjEnd").Value Is DBNull.Value Then
                                    strEnd = CDate(rsJ.Fields("ProjEnd").Value).ToShortDateString
                                Else
                                    strEnd = ""
                                End If
                            End If

                            rsJ.Close()

                            'post the job under the customer
                            If Not m_QB.CustomerPost(strJobID, strJobName, True, strQBCustNo, "", strQBCustName, "", strCustFirst, "", strCustLast, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", strStart, strEnd, "", "", "") Then
                                ErrorMessage = "Error Posting Job " & strJobName & ": " & vbNewLine & m_QB.ErrorDescription
                                .Close()
                                QBClose()
                                Return False
                            End If

                            strQBCustNo = strJobID
                        End If

                        'COM-999
                        If Len(.Fields("SlTerms").Value) > 0 Then 'COM-974
                            ' Terms are resolved in QuickBooks by name: existing terms give their
                            ' ID in strTermCode2, missing ones are created from the local Terms
                            ' row, and a failed creation clears the ID so the due date falls back
                            ' to the invoice date.
                            strSlTerms = CStr(.Fields("SlTerms").Value)

                            'If the terms are defined then the terms' list id in QuickBooks is used for posting
                            strTermCode2 = ""

                            With rs_terms

                                .Open("SELECT * FROM Terms WHERE Term = '" & modADOLib.SQLStr(strSlTerms) & "'", m_objProperties.ConnectionObject, 0, 1)

                                If Not .EOF Then

                                    'Assign terms type based on ESC terms type
                                    If .Fields("Type").Value = 0 Then
                                        ' Type 0 is passed on as blnTaxBased True and every other
                                        ' type as False, both for the lookup and for creating the
                                        ' terms.
                                        blnTaxBased = True
                                    Else
                                        blnTaxBased = False
                                    End If

                                    If Not m_QB.ValidateTerms(blnTaxBased, strTermCode2, strSlTerms) Then
                                        If Not m_QB.TermsPost(strTermCode2, blnTaxBased, strSlTerms, True, .Fields("NetDue").Value, .Fields("PaidWithin").Value, .Fields("Discount").Value, .Fields("NetDueDay").Value, .Fields("NxtMoDay").Value, .Fields("DiscDay").Value) Then
                                            strTermCode2 = ""
                                        End If
                                    End If

                                Else
                                    'When valid terms are not found, terms are left blank
                                    strSlTerms = ""
                                End If
                                .Close()

                            End With

                        Else
                            ' The sale has no terms, so both name and ID are cleared; these
                            ' variables are declared at method scope and would otherwise keep the
                            ' previous sale's terms.
                            strSlTerms = ""
                            strTermCode2 = ""
                        End If

                        'loop: Each payment
                        Dim strRefnum(3) As String
                        Dim strCkdate(3) As String
                        Dim strPayMeth(3) As String
                        Dim strPayMethID(3) As String
                        Dim strDebit(3) As String
                        Dim strDebitID(3) As String
                        Dim dblApplied(3) As Double
                        Dim strCCNum(3) As String
                        Dim strCCExp(3) As String

                        For j = 0 To 3
                            'init values
                            strRefnum(j) = ""
                            strCkdate(j) = ""
                            strPayMeth(j) = ""
                            strPayMethID(j) = ""
                            strDebit(j) = ""
                            strDebitID(j) = ""
                            dblApplied(j) = 0
                            strCCNum(j) = ""
                            strCCExp(j) = ""
                        Next j

                        'Populate each payment line of the RecLed, max up to 4
                        rs_Recled.Open("SELECT CustNo, CkNo, CkDate, DepNo, PayMethod, Debit, Amount, CrSerial FROM RecLed WHERE CustNo = '" & modADOLib.SQLStr(CStr(.Fields("CustNo").Value)) & "' and Invoice = '" & modADOLib.SQLStr(CStr(.Fields("Invoice").Value)) & "' and AppliedFromID = '' ORDER BY [Counter]", m_objProperties.ConnectionObject, 0, 1)
                        ' Direct payments are the RecLed rows with an empty AppliedFromID, read up
                        ' to four in Counter order; unlike the quote query, zero and negative
                        ' amounts are included here, and rows with a non-empty AppliedFromID are
                        ' left to the prepayment step after the invoice posts.
                        For j = 0 To 3
                            If rs_Recled.EOF Or j = 4 Then
                                Exit For
                            Else
                                strRefnum(j) = rs_Recled.Fields("ckno").Value
                                strCkdate(j) = Format(rs_Recled.Fields("ckdate").Value, "short date")
                                strPayMeth(j) = rs_Recled.Fields("PayMethod").Value
                                strDebit(j) = rs_Recled.Fields("Debit").Value
                                dblApplied(j) = rs_Recled.Fields("Amount").Value

                                'see if there is a credit card
                                If Len(rs_Recled.Fields("crSerial").Value) > 0 Then
                                    rs_ccard.Open("SELECT [Name], [Number], [Expire] FROM CredCard WHERE [CustNo] = '" & modADOLib.SQLStr(CStr(rs_Recled.Fields("CustNo").Value)) & "' and [Serial] = '" & modADOLib.SQLStr(CStr(rs_Recled.Fields("crSerial").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If Not rs_ccard.EOF Then
                                        strCCNum(j) = rs_ccard.Fields("Number").Value
                                        If Not rs_ccard.Fields("Expire").Value Is DBNull.Value Then strCCExp(j) = Format(rs_ccard.Fields("Expire").Value, "MM/dd/yyyy")

                                        If Len(strCCNum(j)) > 0 Then
                                            With New SolveTia.EncryptString

                                                'decrypt
                                                strCCNum(j) = .Decrypt(strCCNum(j))

                                                'mask, leaving last 4 characters visible
                                                For intPos = 1 To Len(strCCNum(j)) - 4
                                                    If IsNumeric(Mid$(strCCNum(j), intPos, 1)) Then Mid$(strCCNum(j), intPos, 1) = "X"
                                                Next intPos
                                            End With
                                        End If
                                    End If
                                    rs_ccard.Close()
                                End If
                            End If
                            rs_Recled.MoveNext()
                        Next j
                        rs_Recled.Close()


                        'loop index j: Each Payment.  Validates and posts the payment method and the deposit account
                        For j = 0 To 3
                            If Len(strRefnum(j)) > 0 And Len(strPayMeth(j)) > 0 Then
                                'if payment, make sure the payment method needs to be posted first
                                If Not m_QB.ValidatePaymentMethod(strPayMethID(j), strPayMeth(j)) Then
                                    If Not m_QB.PaymentMethodPost(strPayMethID(j), strPayMeth(j), True) Then
                                        ErrorMessage = "Error Posting Payment Method " & strPayMeth(j) & ": " & vbNewLine & m_QB.ErrorDescription
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                End If

                                'get the listid of the account
                                rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strDebit(j)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                If rs_item.EOF Then
                                    ErrorMessage = "Could not locate account '" & strDebit(j) & "'.  It will need to be entered into ESC before you can post."
                                    rs_item.Close()
                                    rs_sales.Close()
                                    QBClose()
                                    Return False
                                Else
                                    strDebitID(j) = rs_item.Fields("AcctListID").Value
                                End If
                                rs_item.Close()

                            End If
                        Next j   'loop Each payment index j

                        ' Per-sale values are reset because they are declared once at method scope
                        ' and would otherwise carry over from the previous sale; the two ReDim
                        ' calls also clear the tax name and tax amount arrays.
                        strDefARAcctListID = ""
                        strTaxCode1 = ""
                        strCostAcct = ""
                        strCostVend1 = ""
                        strCostVend2 = ""
                        strCostVend3 = ""
                        strCostVend4 = ""
                        strCostVend5 = ""
                        strCostVend6 = ""
                        strCostAcct1 = ""
                        strCostAcct2 = ""
                        strCostAcct3 = ""
                        strCostAcct4 = ""
                        strCostAcct5 = ""
                        strCostAcct6 = ""
                        strCredListId2 = ""
                        strCredListId = ""
                        strShipCity = ""
                        strShipState = ""
                        strShipZip = ""
                        strCustName = ""
                        strAdd1 = ""
                        strAdd2 = ""
                        strCity = ""
                        strState = ""
                        strZip = ""
                        ReDim dblSalesTax(6)
                        ReDim strTaxNames(6)

                        'Assign sales rep if exists
                        strSalesRepName = ""
                        ' A null rep name from the LEFT JOIN leaves the rep empty, and no rep
                        ' lookup happens further down.
                        If Not .Fields("QBSalesRepName").Value Is DBNull.Value Then
                            strSalesRepName = CStr(.Fields("QBSalesRepName").Value) 'COM-548
                        End If

                        'retrieve strClass from Dept Name from ESC invoice.  Bug 33478
                        rs_dept.Open("SELECT [Desc], Debit FROM SlDept WHERE Dept = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("Dept").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                        If rs_dept.EOF Then
                            ErrorMessage = "Could not find sales department " & rs_sales.Fields("Dept").Value & "in ESC.  It was used in an invoice and was deleted.  It will need to be re-entered into ESC before posting."
                            rs_dept.Close()
                            rs_sales.Close()
                            QBClose()
                            Return False
                        End If
                        strSalesDeptDesc = rs_dept.Fields("Desc").Value
                        strClass = ""
                        m_QB.ValidateClass(strClass, strSalesDeptDesc)

                        'default deposit account
                        strDefARAcct = ""

                        ' Same default receivable account resolution as in the prepayment phase,
                        ' using this sale's department; its ListID goes on the document header and
                        ' on every payment and check.
                        If Not ValidateAccount(CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefRecAccount)), True, CStr(rs_sales.Fields("Dept").Value), strDefARAcct) Then
                            strDefARAcct = ""
                        End If

                        'get listid of default AR account
                        With rs_item
                            .Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strDefARAcct) & "'", m_objProperties.ConnectionObject, 0, 1)
                            If .EOF Then
                                ErrorMessage = "Could not locate account '" & CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefRecAccount)) & "'.  It will need to be entered into ESC before you can post."
                                .Close()
                                rs_sales.Close()
                                QBClose()
                                Return False
                            End If
                            strDefARAcctListID = .Fields("AcctListID").Value
                            .Close()
                        End With

                        rs_dept.Close()

                        'get the tax code
                        If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False Then
                            rs_taxcode.Open("SELECT * FROM TaxCodes WHERE Code = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("TaxCode").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                            strTaxCode1 = rs_taxcode.Fields("ListID").Value
                            intMatTax = rs_taxcode.Fields("Material1").Value
                            intLaborTax = rs_taxcode.Fields("Labor1").Value
                            intOtherTax = rs_taxcode.Fields("Other1").Value
                            intServAgrTax = rs_taxcode.Fields("ServAgr1").Value
                        Else
                            strTaxCode1 = strNonTaxCode
                            intMatTax = 0
                            intLaborTax = 0
                            intOtherTax = 0
                            intServAgrTax = 0
                            rs_taxcode.Open("SELECT * FROM TaxCodes WHERE Code = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("TaxCode").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                        End If

                        ' is it taxable
                        If rs_taxcode.Fields("Sales").Value <> 0 Then
                            strTaxNames(1) = rs_taxcode.Fields("Name1").Value
                            strTaxNames(2) = rs_taxcode.Fields("Name2").Value
                            strTaxNames(3) = rs_taxcode.Fields("Name3").Value
                            strTaxNames(4) = rs_taxcode.Fields("Name4").Value
                            strTaxNames(5) = rs_taxcode.Fields("Name5").Value
                            strTaxNames(6) = rs_taxcode.Fields("Name6").Value
                            blnCostTax = False
                        Else
                            'tax exempt is indicated by a lack of a tax rate
                            If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False Then
                                strTaxCode1 = strNonTaxCode
                            Else
                                strTaxCode1 = ""
                            End If

                            strTaxNames(1) = ""
                            strTaxNames(2) = ""
                            strTaxNames(3) = ""
                            strTaxNames(4) = ""
                            strTaxNames(5) = ""
                            strTaxNames(6) = ""
                            blnCostTax = True
                            strCostAcct = rs_taxcode.Fields("CostAcct").Value
                            strCostVend1 = rs_taxcode.Fields("Vendor1").Value
                            strCostVend2 = rs_taxcode.Fields("Vendor2").Value
                            strCostVend3 = rs_taxcode.Fields("Vendor3").Value
                            strCostVend4 = rs_taxcode.Fields("Vendor4").Value
                            strCostVend5 = rs_taxcode.Fields("Vendor5").Value
                            strCostVend6 = rs_taxcode.Fields("Vendor6").Value
                            strCostAcct1 = rs_taxcode.Fields("Acct1").Value
                            strCostAcct2 = rs_taxcode.Fields("Acct2").Value
                            strCostAcct3 = rs_taxcode.Fields("Acct3").Value
                            strCostAcct4 = rs_taxcode.Fields("Acct4").Value
                            strCostAcct5 = rs_taxcode.Fields("Acct5").Value
                            strCostAcct6 = rs_taxcode.Fields("Acct6").Value
                            ' A cost account containing "XX" is passed through ValidateAccount
                            ' with the sale's department, which writes the account to use back
                            ' into strCostAcct; if that fails the post stops.
                            If Len(strCostAcct) > 0 And InStr(strCostAcct, "XX") > 0 Then
                                If Not ValidateAccount(strCostAcct, True, CStr(rs_sales.Fields("Dept").Value), strCostAcct) Then
                                    ErrorMessage = "Could not find cost tax account for tax code " & rs_sales.Fields("TaxCode").Value & " using sales department " & rs_sales.Fields("Dept").Value & " in ESC."
                                    rs_taxcode.Close()
                                    rs_sales.Close()
                                    QBClose()
                                    Return False
                                End If
                            End If
                        End If
                        rs_taxcode.Close()

                        'get the ship city, state and zip
                        strShipCSZ = .Fields("ShipCSZ").Value
                        ' Splits the single ship city, state and zip text into the three separate
                        ' ship fields used on the document header.
                        StringFormatVB.ReturnCSZ(strShipCSZ, strShipCity, strShipState, strShipZip)

                        'invoice address for customers
                        rs_customer.Open("SELECT FirstName, LastName, Add1, Add2, City, State, Zip FROM Customer WHERE CustNo = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("CustNo").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                        ' The bill-to name is first and last name joined by a space with leading
                        ' spaces trimmed, so a customer with only a last name gets just that name.
                        strCustName = LTrim(CStr(rs_customer.Fields("FirstName").Value & " " & rs_customer.Fields("LastName").Value))
                        strAdd1 = rs_customer.Fields("Add1").Value
                        strAdd2 = rs_customer.Fields("Add2").Value
                        strCity = rs_customer.Fields("City").Value
                        strState = rs_customer.Fields("State").Value
                        strZip = rs_customer.Fields("Zip").Value
                        rs_customer.Close()


                        ' A billing location replaces the customer's own address lines; the
                        ' bill-to name still comes from the customer row.
                        If Len(.Fields("BillLoc").Value) > 0 Then
                            rs_Location.Open("SELECT Add1, Add2, City, State, Zip FROM Location WHERE CustNo = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("CustNo").Value)) & "' and LocNo = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("BillLoc").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                            strAdd1 = rs_Location.Fields("Add1").Value
                            strAdd2 = rs_Location.Fields("Add2").Value
                            strCity = rs_Location.Fields("City").Value
                            strState = rs_Location.Fields("State").Value
                            strZip = rs_Location.Fields("Zip").Value
                            rs_Location.Close()
                        End If

                        'get the taxable and non taxable sales tax codes from QuickBooks
                        If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False Then
                            ' The taxable ("Tax") and non-taxable ("Non") code IDs are looked up
                            ' once per sale and reused for every line; the second-code variables
                            ' are always passed empty.
                            m_QB.ValidateSalesTaxCode(strTaxSign, "Tax") 'COM-976
                            m_QB.ValidateSalesTaxCode(strNonSalesCode, "Non") 'COM-976
                            strTaxSign2 = ""
                            strNonSalesCode2 = ""
                        Else
                            strTaxSign = ""
                            m_QB.ValidateSalesTaxCode(strNonSalesCode, "Non")
                            strTaxSign2 = ""
                            strNonSalesCode2 = ""
                        End If

                        'COM-999
                        ' If no terms then Due date is invoice date
                        If Len(strSlTerms) > 0 And Len(strTermCode2) > 0 Then
                            ' Calculate due date based on terms
                            dtDueDate = GetDueDate(strSlTerms, CDate(.Fields("InvDate").Value))
                            ' Reached when both a terms name and its QuickBooks ID are known;
                            ' GetDueDate can still fall back to the invoice date after raising
                            ' Notify.
                            strDueDate = dtDueDate.ToShortDateString
                        Else
                            ' Without a usable terms ID the invoice date also serves as the due
                            ' date.
                            dtDueDate = CDate(.Fields("InvDate").Value)
                            strDueDate = dtDueDate.ToShortDateString
                        End If

                        strSalesRepRef = "" 'COM-4440
                        'COM-4479
                        If strSalesRepName.Length > 0 Then
                            ' A rep unknown to QuickBooks leaves strSalesRepRef empty and only
                            ' raises Notify, so the document posts without a rep.
                            If Not m_QB.ValidateSalesRep(strSalesRepRef, strSalesRepName) Then
                                RaiseEvent Notify("The sales rep '" & strSalesRepName & "' does not exist in QuickBooks.  This sales rep is specified on invoice '" & .Fields("Invoice").Value & "'.  The invoice will post, but you will need to manually set the sales rep in QuickBooks.")
                                'Do Not return False.  Nothing more to do.
                            End If
                        End If


                        strInvoiceNum = .Fields("Invoice").Value
                        strShipName = .Fields("ShipName").Value
                        strShipAddr1 = .Fields("ShipAddr1").Value
                        strShipAddr2 = .Fields("ShipAddr2").Value
                        strPOnum = .Fields("PONum").Value
                        dtInvDate = .Fields("InvDate").Value

                        'COM-4467
                        If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada) = True Then
                            strTaxCode1 = "" 'QB Canada does not need the tax code
                        End If

                        ' Credit Memo and Credit POS types become credit memos, everything else an
                        ' invoice; both headers take the same arguments, must be started before
                        ' any lines are added, and are finished by the matching Post call further
                        ' down.
                        If .Fields("InvType").Value = "Credit Memo" Or .Fields("InvType").Value = "Credit POS" Then
                            m_QB.CreditMemoMaster(strQBCustNo, strClass, strDefARAcctListID, dtInvDate.ToShortDateString, strInvoiceNum, strCustName, strAdd1, strAdd2, strCity, strState, strZip, "", strShipName, strShipAddr1, strShipAddr2, strShipCity, strShipState, strShipZip, "", False, strPOnum, strTermCode2, strDueDate, strSalesRepRef, "", "", "", strTaxCode1, "", "", False, "")
                        Else
                            m_QB.InvoiceMaster(strQBCustNo, strClass, strDefARAcctListID, dtInvDate.ToShortDateString, strInvoiceNum, strCustName, strAdd1, strAdd2, strCity, strState, strZip, "", strShipName, strShipAddr1, strShipAddr2, strShipCity, strShipState, strShipZip, "", False, strPOnum, strTermCode2, strDueDate, strSalesRepRef, "", "", "", strTaxCode1, "", "", False, "")
                        End If

                        'loop: Each line item
                        strScredItemID = ""
                        ' Line items are read in Count order with product 'SUB' excluded; the tax
                        ' total and the per-slot tax sums restart at zero for each sale.
                        rs_sales2.Open("SELECT * FROM SalesLed WHERE Invoice = '" & modADOLib.SQLStr(strInvoiceNum) & "' and Prod <> 'SUB' ORDER BY [Count]", m_objProperties.ConnectionObject, 0, 1)
                        dblTotalTax = 0 ' Totaling Taxes such as Tax 1, 2, 3, 4, 5, 6
                        dblSalesTax(1) = 0
                        dblSalesTax(2) = 0
                        dblSalesTax(3) = 0
                        dblSalesTax(4) = 0
                        dblSalesTax(5) = 0
                        dblSalesTax(6) = 0
                        Do While Not rs_sales2.EOF
                            strScredProd = ""
                            strSalesCode = ""
                            strSalesCode2 = ""
                            strScredItemID = ""

                            ' A line without a sales credit account is text only: it posts as a
                            ' description line unless propQBDontPostMemos is set, and on invoices
                            ' a line with no product posts the fixed text "** No line item **"
                            ' instead of its description.
                            If Len(rs_sales2.Fields("SCredit").Value) = 0 Then
                                'post only memo lines
                                strMemo = rs_sales2.Fields("Desc").Value
                                If m_objProperties.Value(ESCPropertiesBase.eProperties.propQBDontPostMemos) = False Then

                                    If rs_sales.Fields("InvType").Value = "Credit Memo" Or rs_sales.Fields("InvType").Value = "Credit POS" Then
                                        'credit memo
                                        m_QB.CreditMemoAddLine("", "", strMemo, 0, 0, strClass, 0, "", "", "")
                                    Else
                                        'invoice
                                        If Len(rs_sales2.Fields("Prod").Value) > 0 Then
                                            m_QB.InvoiceAddLine("", "", strMemo, 0, 0, strClass, 0, "", "", "")
                                        Else
                                            'memos post
                                            m_QB.InvoiceAddLine("", "", "** No line item **", 0, 0, strClass, 0, "", "", "")
                                        End If
                                    End If

                                End If

                            Else
                                'COM-1404 Invalid Sales Credit Account post in QB
                                If rs_sales2.Fields("Desc").Value <> "SUB" Then
                                    ' Lines whose description is 'SUB' post nothing, although
                                    ' their taxes are still added to the totals after this block.
                                    rs_item.Open("SELECT ItemListID FROM COA WHERE Account = '" & modADOLib.SQLStr(CStr(rs_sales2.Fields("SCredit").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If rs_item.EOF Then
                                        ErrorMessage = "Could not locate account '" & rs_sales2.Fields("SCredit").Value & "'.  It will need to be entered into ESC before you can post."
                                        rs_sales2.Close()
                                        rs_sales.Close()
                                        rs_item.Close()
                                        QBClose()
                                        Return False
                                    End If
                                    strScredItemID = rs_item.Fields("ItemListID").Value

                                    rs_item.Close()
                                    ' An account whose COA row has no item ID cannot be sent as a
                                    ' document line, so the post stops and names the account and
                                    ' invoice.
                                    If Len(strScredItemID) = 0 Then
                                        ErrorMessage = "Account number " & rs_sales2.Fields("SCredit").Value & " in invoice " & rs_sales2.Fields("Invoice").Value & " cannot be used an a sales credit account in Quickbooks."
                                        rs_sales2.Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If

                                    strScredProd = rs_sales2.Fields("Desc").Value
                                    dblQty = rs_sales2.Fields("quan").Value

                                    'takes care of separate material, labor and other flat rate lines
                                    If rs_sales2.Fields("pType").Value = "F" Then
                                        With rs_sales3
                                            'COM-3555
                                            .Open("SELECT * FROM SalesFRP WHERE Invoice = '" & modADOLib.SQLStr(CStr(rs_sales2.Fields("Invoice").Value)) & "' and [Count] = '" & modADOLib.SQLStr(CStr(rs_sales2.Fields("count").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                            If Not .EOF Then
                                                'materials line
                                                If .Fields("Mat").Value <> 0 Then
                                                    If dblQty = 0 Then
                                                        dblRate = 0
                                                        dblAmt = 0
                                                    Else
                                                        ' Each component is spread over the line quantity
                                                        ' with the rate rounded to cents, so the amount can
                                                        ' differ from the component: material 100 over
                                                        ' quantity 3 gives rate 33.33 and amount 99.99.
                                                        dblRate = System.Math.Round(.Fields("Mat").Value / dblQty, 2)
                                                        dblAmt = dblRate * dblQty
                                                    End If
                                                    'COM-983
                                                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False Then
                                                        ' A component is taxable only when its category flag
                                                        ' on the tax code is set and the line carries tax in
                                                        ' any of its six columns; otherwise, and always
                                                        ' under propQuickBooksCanada2008, it gets the
                                                        ' non-taxable code.
                                                        If intMatTax <> 0 And rs_sales2.Fields("Tax1").Value + rs_sales2.Fields("Tax2").Value + rs_sales2.Fields("Tax3").Value + rs_sales2.Fields("Tax4").Value + rs_sales2.Fields("Tax5").Value + rs_sales2.Fields("Tax6").Value <> 0 Then
                                                            strSalesCode = strTaxSign
                                                            strSalesCode2 = strTaxSign2
                                                        Else
                                                            strSalesCode = strNonSalesCode
                                                            strSalesCode2 = strNonSalesCode2
                                                        End If
                                                    Else
                                                        strSalesCode = strNonSalesCode
                                                        strSalesCode2 = strNonSalesCode2
                                                    End If

                                                    ' Credit memo lines have their signs reversed: the
                                                    ' amount is always negated and exactly one of
                                                    ' quantity or rate changes sign, so quantity times
                                                    ' rate still matches it; quantity -2, rate 10,
                                                    ' amount -20 becomes quantity 2, rate 10, amount 20,
                                                    ' and quantity 2, rate 10, amount 20 becomes rate
                                                    ' -10, amount -20.
                                                    If rs_sales.Fields("InvType").Value = "Credit Memo" Or rs_sales.Fields("InvType").Value = "Credit POS" Then
                                                        'reverse the totals if this is a "Return"
                                                        If dblAmt < 0 Then
                                                            If dblQty < 0 And dblRate > 0 Then
                                                                dblQty = -dblQty
                                                            Else
                                                                dblRate = -dblRate
                                                            End If
                                                            dblAmt = -dblAmt
                                                        Else    'Positive
                                                            If dblQty < 0 And dblRate < 0 Then
                                                                dblQty = -dblQty
                                                            Else
                                                                dblRate = -dblRate
                                                            End If
                                                            dblAmt = -dblAmt
                                                        End If

                                                        m_QB.CreditMemoAddLine(strScredItemID, "", strScredProd & " - Material", dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)
                                                    Else
                                                        'invoice
                                                        m_QB.InvoiceAddLine(strScredItemID, "", strScredProd & " - Material", dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)
                                                    End If
                                                End If

                                                'labor line
                                                If .Fields("Labor").Value <> 0 Then
                                                    ' Same rate rounding, tax test and credit memo sign
                                                    ' handling as the material line, using the labor
                                                    ' flag and the Labor component.
                                                    If dblQty = 0 Then
                                                        dblRate = 0
                                                        dblAmt = 0
                                                    Else
                                                        dblRate = System.Math.Round(.Fields("Labor").Value / dblQty, 2)
                                                        dblAmt = dblRate * dblQty
                                                    End If

                                                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False Then
                                                        If intLaborTax <> 0 And rs_sales2.Fields("Tax1").Value + rs_sales2.Fields("Tax2").Value + rs_sales2.Fields("Tax3").Value + rs_sales2.Fields("Tax4").Value + rs_sales2.Fields("Tax5").Value + rs_sales2.Fields("Tax6").Value <> 0 Then
                                                            strSalesCode = strTaxSign
                                                            strSalesCode2 = strTaxSign2
                                                        Else
                                                            strSalesCode = strNonSalesCode
                                                            strSalesCode2 = strNonSalesCode2
                                                        End If
                                                    Else
                                                        strSalesCode = strNonSalesCode
                                                        strSalesCode2 = strNonSalesCode2
                                                    End If

                                                    If rs_sales.Fields("InvType").Value = "Credit Memo" Or rs_sales.Fields("InvType").Value = "Credit POS" Then
                                                        'reverse the totals if this is a "Return"
                                                        If dblAmt < 0 Then
                                                            If dblQty < 0 And dblRate > 0 Then
                                                                dblQty = -dblQty
                                                            Else
                                                                dblRate = -dblRate
                                                            End If
                                                            dblAmt = -dblAmt
                                                        Else
                                                            If dblQty < 0 And dblRate < 0 Then
                                                                dblQty = -dblQty
                                                            Else
                                                                dblRate = -dblRate
                                                            End If
                                                            dblAmt = -dblAmt
                                                        End If

                                                        m_QB.CreditMemoAddLine(strScredItemID, "", strScredProd & " - Labor", dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)
                                                    Else 'invoice
                                                        m_QB.InvoiceAddLine(strScredItemID, "", strScredProd & " - Labor", dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)
                                                    End If
                                                End If


                                                'other line
                                                If .Fields("Other").Value <> 0 Then
                                                    ' Same pattern again for the other component, using
                                                    ' the other-category flag and the Other amount.
                                                    If dblQty = 0 Then
                                                        dblRate = 0
                                                        dblAmt = 0
                                                    Else
                                                        dblRate = System.Math.Round(.Fields("Other").Value / dblQty, 2)
                                                        dblAmt = dblRate * dblQty
                                                    End If

                                                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False Then
                                                        If intOtherTax <> 0 And rs_sales2.Fields("Tax1").Value + rs_sales2.Fields("Tax2").Value + rs_sales2.Fields("Tax3").Value + rs_sales2.Fields("Tax4").Value + rs_sales2.Fields("Tax5").Value + rs_sales2.Fields("Tax6").Value <> 0 Then
                                                            strSalesCode = strTaxSign     'REF COM-955
                                                            strSalesCode2 = strTaxSign2
                                                        Else
                                                            strSalesCode = strNonSalesCode
                                                            strSalesCode2 = strNonSalesCode2
                                                        End If
                                                    Else
                                                        strSalesCode = strNonSalesCode
                                                        strSalesCode2 = strNonSalesCode2
                                                    End If

                                                    If rs_sales.Fields("InvType").Value = "Credit Memo" Or rs_sales.Fields("InvType").Value = "Credit POS" Then
                                                        'reverse the totals if this is a "Return"
                                                        If dblAmt < 0 Then
                                                            If dblQty < 0 And dblRate > 0 Then
                                                                dblQty = -dblQty
                                                            Else
                                                                dblRate = -dblRate
                                                            End If
                                                            dblAmt = -dblAmt
                                                        Else
                                                            If dblQty < 0 And dblRate < 0 Then
                                                                dblQty = -dblQty
                                                            Else
                                                                dblRate = -dblRate
                                                            End If
                                                            dblAmt = -dblAmt
                                                        End If

                                                        m_QB.CreditMemoAddLine(strScredItemID, "", strScredProd & " - Other", dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)
                                                    Else
                                                        'invoice
                                                        m_QB.InvoiceAddLine(strScredItemID, "", strScredProd & " - Other", dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)
                                                    End If

                                                End If
                                            Else
                                                RaiseEvent Notify("Could not find flat rate line item for line " & rs_sales2.Fields("count").Value & " in invoice " & rs_sales2.Fields("Invoice").Value & ". This line item will not be posted.")
                                            End If

                                            'COM-4115
                                            .Close()

                                        End With
                                    Else
                                        ' Non-flat lines take the rate from Price and the amount
                                        ' from Amount directly rather than multiplying; with
                                        ' quantity 0 both are forced to 0, so a zero-quantity line
                                        ' posts with no value.
                                        If dblQty = 0 Then
                                            dblRate = 0
                                            dblAmt = 0
                                        Else
                                            dblRate = rs_sales2.Fields("Price").Value

                                            'COM-969 QB syncing to correct tax logic ESC 7.5.4+
                                            dblAmt = rs_sales2.Fields("Amount").Value
                                        End If

                                        ' The tax code follows the line type: M and E use the
                                        ' material flag, L labor, O, C and D other, A the service
                                        ' agreement flag; any other type keeps the empty code set
                                        ' at the top of the line. A line with no tax in any column
                                        ' is then forced to the non-taxable code whatever its
                                        ' type.
                                        If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False Then
                                            If rs_sales2.Fields("pType").Value = "M" Or rs_sales2.Fields("pType").Value = "E" Then
                                                If intMatTax <> 0 Then
                                                    strSalesCode = strTaxSign
                                                    strSalesCode2 = strTaxSign2
                                                Else
                                                    strSalesCode = strNonSalesCode
                                                    strSalesCode2 = strNonSalesCode2
                                                End If
                                            End If

                                            If rs_sales2.Fields("pType").Value = "L" Then
                                                If intLaborTax <> 0 Then
                                                    strSalesCode = strTaxSign
                                                    strSalesCode2 = strTaxSign2
                                                Else
                                                    strSalesCode = strNonSalesCode
                                                    strSalesCode2 = strNonSalesCode2
                                                End If
                                            End If

                                            If rs_sales2.Fields("pType").Value = "O" Or rs_sales2.Fields("pType").Value = "C" Or rs_sales2.Fields("pType").Value = "D" Then
                                                If intOtherTax <> 0 Then
                                                    strSalesCode = strTaxSign
                                                    strSalesCode2 = strTaxSign2
                                                Else
                                                    strSalesCode = strNonSalesCode
                                                    strSalesCode2 = strNonSalesCode2
                                                End If
                                            End If

                                            If rs_sales2.Fields("pType").Value = "A" Then
                                                If intServAgrTax <> 0 Then
                                                    strSalesCode = strTaxSign
                                                    strSalesCode2 = strTaxSign2
                                                Else
                                                    strSalesCode = strNonSalesCode
                                                    strSalesCode2 = strNonSalesCode2
                                                End If
                                            End If

                                            If rs_sales2.Fields("Tax1").Value + rs_sales2.Fields("Tax2").Value + rs_sales2.Fields("Tax3").Value + rs_sales2.Fields("Tax4").Value + rs_sales2.Fields("Tax5").Value + rs_sales2.Fields("Tax6").Value = 0 Then
                                                strSalesCode = strNonSalesCode
                                                strSalesCode2 = strNonSalesCode2
                                            End If
                                        Else
                                            strSalesCode = strNonSalesCode
                                            strSalesCode2 = strNonSalesCode2
                                        End If

                                        'Credit memo if not flat rate line (COM-544)
                                        If rs_sales.Fields("InvType").Value = "Credit Memo" Or rs_sales.Fields("InvType").Value = "Credit POS" Then
                                            'reverse the totals if this is a "Return"
                                            If dblAmt < 0 Then
                                                ' Same sign reversal as for the flat-rate
                                                ' components: the amount is negated and exactly one
                                                ' of quantity or rate flips.
                                                If dblQty < 0 And dblRate > 0 Then
                                                    dblQty = -dblQty
                                                Else
                                                    dblRate = -dblRate
                                                End If
                                                dblAmt = -dblAmt
                                            Else
                                                If dblQty < 0 And dblRate < 0 Then
                                                    dblQty = -dblQty
                                                Else
                                                    dblRate = -dblRate
                                                End If
                                                dblAmt = -dblAmt
                                            End If

                                            m_QB.CreditMemoAddLine(strScredItemID, "", strScredProd, dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)

                                        Else 'invoice
                                            m_QB.InvoiceAddLine(strScredItemID, "", strScredProd, dblQty, dblRate, strClass, dblAmt, "", strSalesCode, strSalesCode2)

                                        End If
                                    End If

                                End If
                            End If
                            'total the line taxes
                            dblTotalTax = dblTotalTax + (rs_sales2.Fields("Tax1").Value + rs_sales2.Fields("Tax2").Value + rs_sales2.Fields("Tax3").Value + rs_sales2.Fields("Tax4").Value + rs_sales2.Fields("Tax5").Value + rs_sales2.Fields("Tax6").Value)

                            'Split Tax across QB fields
                            dblSalesTax(1) += rs_sales2.Fields("Tax1").Value
                            ' The per-slot sums feed the propQuickBooksCanada2008 tax lines and
                            ' dblTotalTax feeds the balance check; both include memo lines and
                            ' lines described 'SUB'.
                            dblSalesTax(2) += rs_sales2.Fields("Tax2").Value
                            dblSalesTax(3) += rs_sales2.Fields("Tax3").Value
                            dblSalesTax(4) += rs_sales2.Fields("Tax4").Value
                            dblSalesTax(5) += rs_sales2.Fields("Tax5").Value
                            dblSalesTax(6) += rs_sales2.Fields("Tax6").Value

                            rs_sales2.MoveNext()
                        Loop

                        rs_sales2.Close()

                        'Quickbooks CA need to plug in all the taxes
                        If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = True Then
                            ' Only under propQuickBooksCanada2008 and only when the sale has tax:
                            ' a zero-value line with the last line's item is added first when that
                            ' item ID is set (it is reset for each line, so a trailing memo line
                            ' leaves it empty), then one line per named slot with a non-zero sum,
                            ' passing the tax name in the second argument.
                            If dblTotalTax <> 0 Then
                                If Len(strScredItemID) > 0 Then
                                    If rs_sales.Fields("InvType").Value = "Credit Memo" Or rs_sales.Fields("InvType").Value = "Credit POS" Then
                                        m_QB.CreditMemoAddLine(strScredItemID, "", "", 1, 0, strClass, 0, "", strNonSalesCode, strNonSalesCode2)
                                    Else
                                        'invoice
                                        m_QB.InvoiceAddLine(strScredItemID, "", "", 1, 0, strClass, 0, "", strNonSalesCode, strNonSalesCode2)
                                    End If
                                End If

                                For intTax = 1 To 6
                                    If Len(strTaxNames(intTax)) > 0 And dblSalesTax(intTax) <> 0 Then
                                        If rs_sales.Fields("InvType").Value = "Credit Memo" Or rs_sales.Fields("InvType").Value = "Credit POS" Then
                                            m_QB.CreditMemoAddLine("", strTaxNames(intTax), "", 0, 0, strClass, dblSalesTax(intTax), "", "", "")
                                        Else
                                            m_QB.InvoiceAddLine("", strTaxNames(intTax), "", 0, 0, strClass, dblSalesTax(intTax), "", "", "")
                                        End If
                                    End If
                                Next intTax
                            End If
                        End If

                        ' bReturn records whether the document itself posted; False skips the
                        ' journal entry and leaves the sale unposted for a later run, while the
                        ' loop carries on with the next sale.
                        bReturn = True

                        If .Fields("InvType").Value = "Credit Memo" Or .Fields("InvType").Value = "Credit POS" Then
                            'check to see that it posts
                            If Not m_QB.CreditMemoPost() Then

                                'just notify the user that this credit memo could not post.
                                If InStr(LCase(m_QB.ErrorDescription), "does not have any line items") = 0 Then
                                    ' Only rejections whose text does not contain "does not have
                                    ' any line items" reach this Notify; that one is dropped
                                    ' silently, though the credit memo still counts as not posted.
                                    RaiseEvent Notify("Could not post credit memo '" & .Fields("Invoice").Value & "'" & modUtilsBase.crlf & m_QB.ErrorDescription)
                                End If
                                bReturn = False

                            Else
                                'update the transaction list
                                strTrxnId = strTrxnId & "CreditMemo:" & m_QB.TxnID & ";"

                                'balance check
                                If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False And Not blnCostTax And -System.Math.Round(dblTotalTax, 2) <> System.Math.Round(m_QB.TaxAmount(), 2) Then
                                    ' Credit memo tax is compared with the local total negated and
                                    ' both sides rounded to cents, so a local 5.004 gives -5.00
                                    ' against the QuickBooks figure; mismatches are collected in
                                    ' sErr and shown together after all sales, and the check is
                                    ' skipped for cost-tax sales and under
                                    ' propQuickBooksCanada2008.
                                    If Len(sErr) > 0 Then sErr = sErr & vbNewLine
                                    sErr = sErr & "Invoice " & .Fields("Invoice").Value & " ESC: " & Format(-dblTotalTax, "######0.00") & " QuickBooks: " & Format(m_QB.TaxAmount(), "######0.00")
                                End If

                                'refund each payment with a check
                                If Len(strPayMethID(0)) > 0 Then
                                    For j = 0 To 3
                                        If Len(strPayMethID(j)) > 0 Then
                                            ' Each resolved payment gets one check built from its
                                            ' debit account ID, the customer or job reference, its
                                            ' reference number and date and the billing address,
                                            ' with one expense line on the default account for the
                                            ' negated rounded amount, so an applied -25.004 gives
                                            ' 25.00; a rejected check only raises Notify.
                                            m_QB.CheckMaster(strDebitID(j), "", strQBCustNo, "", strRefnum(j), strCkdate(j), "", strCustName, strAdd1, strAdd2, strCity, strState, strZip, "", False)
                                            m_QB.CheckExpenseLineAdd(strDefARAcctListID, "", -System.Math.Round(dblApplied(j), 2), "", "", "", "", "")

                                            If Not m_QB.CheckPost() Then
                                                RaiseEvent Notify("A check for credit memo '" & .Fields("Invoice").Value & "' could not be applied in QuickBooks:" & modUtilsBase.crlf & m_QB.ErrorDescription & modUtilsBase.crlf & modUtilsBase.crlf & "Posting will continue, but you may need to manually apply the check in QuickBooks.")
                                            Else
                                                'add to transaction list
                                                strTrxnId = strTrxnId & "Check:" & m_QB.TxnID & ";"
                                            End If
                                        End If
                                    Next j
                                End If

                            End If
                        Else


                            ' On success m_QB.TxnID is the new invoice's ID, which both the direct
                            ' payments and the prepayment applications below are applied to.
                            If Not m_QB.InvoicePost() Then
                                'just notify the user that this invoice could not post.
                                If InStr(LCase(m_QB.ErrorDescription), "does not have any line items") = 0 Then
                                    RaiseEvent Notify("Could not post invoice '" & .Fields("Invoice").Value & "'" & modUtilsBase.crlf & m_QB.ErrorDescription)
                                End If
                                bReturn = False
                            Else
                                'get the invoice number
                                strInvoice = m_QB.TxnID

                                'update the transaction list
                                strTrxnId = strTrxnId & "Invoice:" & strInvoice & ";"

                                'balance check
                                If m_objProperties.Value(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = False And Not blnCostTax And System.Math.Round(dblTotalTax, 2) <> System.Math.Round(m_QB.TaxAmount(), 2) Then
                                    ' Invoice tax mismatches raise Notify straight away, unlike
                                    ' credit memo mismatches, which are collected and shown once
                                    ' at the end.
                                    RaiseEvent Notify("Tax amount was figured differently in QuickBooks for invoice " & .Fields("Invoice").Value & "." & modUtilsBase.crlf & modUtilsBase.crlf & "Tax in ESC was " & Format(dblTotalTax, "######0.00") & modUtilsBase.crlf & "Tax in QuickBooks was " & Format(m_QB.TaxAmount(), "######0.00") & modUtilsBase.crlf & modUtilsBase.crlf & "An adjustment will have to be made in QuickBooks for the difference.")
                                End If

                                'you have to have a separate payment for each payment line
                                If Len(strPayMethID(0)) > 0 Then
                                    For j = 0 To 3
                                        If Len(strPayMethID(j)) > 0 Then
                                            ' Each direct payment becomes its own payment
                                            ' transaction applied to the new invoice for its
                                            ' amount rounded to cents; a rejected one only raises
                                            ' Notify and is left out of the transaction list.
                                            m_QB.ReceivePaymentMaster(strQBCustNo, "", strDefARAcctListID, "", strCkdate(j), strRefnum(j), System.Math.Round(dblApplied(j), 2), strPayMethID(j), "", strCCNum(j), strCCExp(j), "", strDebitID(j), "")
                                            m_QB.ReceivePaymentAdd(strInvoice, System.Math.Round(dblApplied(j), 2), "", 0, "", "", 0, 0, "", "")
                                            If Not m_QB.ReceivePaymentPost() Then
                                                RaiseEvent Notify("A payment for invoice '" & .Fields("Invoice").Value & "' could not be applied in QuickBooks:" & modUtilsBase.crlf & m_QB.ErrorDescription & modUtilsBase.crlf & modUtilsBase.crlf & "Posting will continue, but you may need to manually apply the payment in QuickBooks.")
                                            Else
                                                'add to transaction list
                                                strTrxnId = strTrxnId & "ReceivePayment:" & m_QB.TxnID & ";"
                                            End If
                                        End If
                                    Next j
                                End If

                                'apply the prepayments
                                strTempAcct = CStr(rs_sales.Fields("TransID").Value)

                                ' The stored procedure receives this sale's TransID as
                                ' AppliedFromID; each row it returns supplies a QuickBooks payment
                                ' ID saved during the quote phase and the amount to apply from it
                                ' to this invoice.
                                Dim cmd As New ADODB.Command
                                Dim rs As New ADODB.Recordset
                                With cmd
                                    .ActiveConnection = m_objProperties.ConnectionObject.BaseConnection
                                    .CommandType = CommandTypeEnum.adCmdStoredProc
                                    .CommandText = "QuickBooksIntegration_ListPrepayments"
                                    .Parameters.Append(.CreateParameter("AppliedFromID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, strTempAcct))
                                    rs = .Execute
                                    Do Until rs.EOF
                                        Dim idQB As String = rs.Fields("QBCreditTxnID").Value
                                        Dim dblPrepayAmount As Double = rs.Fields("Amount").Value
                                        ' Each prepayment is applied through a payment with no
                                        ' amount, method or deposit account of its own, whose
                                        ' single application links the invoice to the earlier
                                        ' payment ID with the prepayment amount rounded to cents.
                                        m_QB.ReceivePaymentMaster(strQBCustNo, "", strDefARAcctListID, "", "", "", 0, "", "", "", "", "", "", "")         'IC-278
                                        m_QB.ReceivePaymentAdd(strInvoice, 0, "", 0, idQB, "", System.Math.Round(dblPrepayAmount, 2), 0, "", "")         'COM-999
                                        If Not m_QB.ReceivePaymentPost() Then
                                            RaiseEvent Notify("A payment for invoice '" & rs_sales.Fields("Invoice").Value & "' could not be applied in QuickBooks:" & modUtilsBase.crlf & m_QB.ErrorDescription & modUtilsBase.crlf & modUtilsBase.crlf & "Posting will continue, but you may need to manually apply the payment in QuickBooks.")
                                        Else
                                            strTrxnId = strTrxnId & "ReceivePayment:" & m_QB.TxnID & ";"
                                        End If
                                        rs.MoveNext()
                                    Loop
                                    rs.Close()
                                End With

                            End If
                        End If

                        'now post the journal entry for the cost tax and the costs of each transaction
                        If bReturn Then
                            ' One journal entry dated with the invoice date collects the cost-tax
                            ' lines and the per-line cost lines, and is posted once after all of
                            ' them are added.
                            m_QB.JournalEntryMaster(CStr(rs_sales.Fields("InvDate").Value), "")

                            If blnCostTax = True Then
                                'get the total line level sales taxes for the invoice
                                rs_sales2.Open("SELECT SUM(Tax1) as TotTax1, SUM(Tax2) as TotTax2, SUM(Tax3) as TotTax3, SUM(Tax4) as TotTax4, SUM(Tax5) as TotTax5, SUM(Tax6) as TotTax6 FROM SalesLed WHERE Invoice = '" & modADOLib.SQLStr(CStr(rs_sales.Fields("Invoice").Value)) & "' and Prod <> 'SUB' GROUP BY Invoice", m_objProperties.ConnectionObject, 0, 1)
                                ' Cost tax totals are recomputed per column from SalesLed with SQL
                                ' sums and rounded to cents; all six are zero when the query
                                ' returns no row.
                                If Not rs_sales2.EOF Then
                                    Costtax1 = System.Math.Round(rs_sales2.Fields("TotTax1").Value, 2)
                                    Costtax2 = System.Math.Round(rs_sales2.Fields("TotTax2").Value, 2)
                                    Costtax3 = System.Math.Round(rs_sales2.Fields("TotTax3").Value, 2)
                                    Costtax4 = System.Math.Round(rs_sales2.Fields("TotTax4").Value, 2)
                                    Costtax5 = System.Math.Round(rs_sales2.Fields("TotTax5").Value, 2)
                                    Costtax6 = System.Math.Round(rs_sales2.Fields("TotTax6").Value, 2)
                                Else
                                    Costtax1 = 0
                                    Costtax2 = 0
                                    Costtax3 = 0
                                    Costtax4 = 0
                                    Costtax5 = 0
                                    Costtax6 = 0
                                End If
                                rs_sales2.Close()

                                'there are only 6 fields and a lot of duplicated code here, for ease of maintenance later.
                                '
                                'get only one debit account due to QuickBooks UI requirements
                                rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strCostAcct) & "'", m_objProperties.ConnectionObject, 0, 1)
                                ' Every cost tax line uses the tax code's single cost account,
                                ' resolved once here; a missing account deletes this sale's
                                ' QuickBooks transactions through DeleteTransactions before the
                                ' post stops, so the sale is not left half posted.
                                If rs_item.EOF Then
                                    ErrorMessage = "Could not locate account '" & strCostAcct & "'.  It will need to be entered into ESC before you can post."
                                    m_QB.DeleteTransactions(strTrxnId)
                                    rs_item.Close()
                                    rs_sales.Close()
                                    QBClose()
                                    Return False
                                End If
                                strCredListId2 = rs_item.Fields("AcctListID").Value
                                rs_item.Close()

                                ' Each non-zero cost tax slot posts its vendor, looks up its own
                                ' account and adds one line where the cost account and the slot
                                ' account receive the same amount, the first tagged with the
                                ' customer or job and the second with the slot's vendor.
                                If Costtax1 <> 0 Then
                                    ' PostVendor sets ErrorMessage itself when it fails; the
                                    ' sale's transactions already in QuickBooks are deleted before
                                    ' returning.
                                    If Not PostVendor(strCostVend1, strVendName, strVendListID) Then
                                        m_QB.DeleteTransactions(strTrxnId)
                                        .Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If

                                    'get the account to post to
                                    rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strCostAcct1) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If rs_item.EOF Then
                                        ErrorMessage = "Could not locate account '" & strCostAcct1 & "'.  It will need to be entered into ESC before you can post."
                                        m_QB.DeleteTransactions(strTrxnId)
                                        rs_item.Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                    strCredListId = rs_item.Fields("AcctListID").Value

                                    rs_item.Close()
                                    'post the item
                                    m_QB.JournalEntryAddLine(strCredListId2, "", Costtax1, "Cost Tax for Invoice " & strInvoiceNum, strQBCustNo, "", strClass, "", strCredListId, "", Costtax1, "Cost Tax for Invoice " & strInvoiceNum, strVendListID, "", strClass, "")
                                End If

                                ' Slot 2, handled exactly like slot 1 with Vendor2, Acct2 and the
                                ' second cost tax total.
                                If Costtax2 <> 0 Then
                                    If Not PostVendor(strCostVend2, strVendName, strVendListID) Then
                                        m_QB.DeleteTransactions(strTrxnId)
                                        .Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If

                                    'get the account to post to
                                    rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strCostAcct2) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If rs_item.EOF Then
                                        ErrorMessage = "Could not locate account '" & strCostAcct2 & "'.  It will need to be entered into ESC before you can post."
                                        m_QB.DeleteTransactions(strTrxnId)
                                        rs_item.Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                    strCredListId = rs_item.Fields("AcctListID").Value

                                    rs_item.Close()
                                    'post the item
                                    m_QB.JournalEntryAddLine(strCredListId2, "", Costtax2, "Cost Tax for Invoice " & strInvoiceNum, strQBCustNo, "", strClass, "", strCredListId, "", Costtax2, "Cost Tax for Invoice " & strInvoiceNum, strVendListID, "", strClass, "")
                                End If

                                ' Slot 3, handled exactly like slot 1 with Vendor3, Acct3 and the
                                ' third cost tax total.
                                If Costtax3 <> 0 Then
                                    If Not PostVendor(strCostVend3, strVendName, strVendListID) Then
                                        m_QB.DeleteTransactions(strTrxnId)
                                        .Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If

                                    'get the account to post to
                                    rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strCostAcct3) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If rs_item.EOF Then
                                        ErrorMessage = "Could not locate account '" & strCostAcct3 & "'.  It will need to be entered into ESC before you can post."
                                        m_QB.DeleteTransactions(strTrxnId)
                                        rs_item.Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                    strCredListId = rs_item.Fields("AcctListID").Value

                                    rs_item.Close()
                                    'post the item
                                    m_QB.JournalEntryAddLine(strCredListId2, "", Costtax3, "Cost Tax for Invoice " & strInvoiceNum, strQBCustNo, "", strClass, "", strCredListId, "", Costtax3, "Cost Tax for Invoice " & strInvoiceNum, strVendListID, "", strClass, "")
                                End If

                                ' Slot 4, handled exactly like slot 1 with Vendor4, Acct4 and the
                                ' fourth cost tax total.
                                If Costtax4 <> 0 Then
                                    If Not PostVendor(strCostVend4, strVendName, strVendListID) Then
                                        m_QB.DeleteTransactions(strTrxnId)
                                        .Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If

                                    'get the account to post to
                                    rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strCostAcct4) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If rs_item.EOF Then
                                        ErrorMessage = "Could not locate account '" & strCostAcct4 & "'.  It will need to be entered into ESC before you can post."
                                        m_QB.DeleteTransactions(strTrxnId)
                                        rs_item.Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                    strCredListId = rs_item.Fields("AcctListID").Value

                                    rs_item.Close()
                                    'post the item
                                    m_QB.JournalEntryAddLine(strCredListId2, "", Costtax4, "Cost Tax for Invoice " & strInvoiceNum, strQBCustNo, "", strClass, "", strCredListId, "", Costtax4, "Cost Tax for Invoice " & strInvoiceNum, strVendListID, "", strClass, "")
                                End If

                                ' Slot 5, handled exactly like slot 1 with Vendor5, Acct5 and the
                                ' fifth cost tax total.
                                If Costtax5 <> 0 Then
                                    If Not PostVendor(strCostVend5, strVendName, strVendListID) Then
                                        m_QB.DeleteTransactions(strTrxnId)
                                        .Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If

                                    'get the account to post to
                                    rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strCostAcct5) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If rs_item.EOF Then
                                        ErrorMessage = "Could not locate account '" & strCostAcct5 & "'.  It will need to be entered into ESC before you can post."
                                        m_QB.DeleteTransactions(strTrxnId)
                                        rs_item.Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                    strCredListId = rs_item.Fields("AcctListID").Value

                                    rs_item.Close()
                                    'post the item
                                    m_QB.JournalEntryAddLine(strCredListId2, "", Costtax5, "Cost Tax for Invoice " & strInvoiceNum, strQBCustNo, "", strClass, "", strCredListId, "", Costtax5, "Cost Tax for Invoice " & strInvoiceNum, strVendListID, "", strClass, "")
                                End If

                                ' Slot 6, handled exactly like slot 1 with Vendor6, Acct6 and the
                                ' sixth cost tax total.
                                If Costtax6 <> 0 Then
                                    If Not PostVendor(strCostVend6, strVendName, strVendListID) Then
                                        m_QB.DeleteTransactions(strTrxnId)
                                        .Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If

                                    'get the account to post to
                                    rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(strCostAcct6) & "'", m_objProperties.ConnectionObject, 0, 1)
                                    If rs_item.EOF Then
                                        ErrorMessage = "Could not locate account '" & strCostAcct6 & "'.  It will need to be entered into ESC before you can post."
                                        m_QB.DeleteTransactions(strTrxnId)
                                        rs_item.Close()
                                        rs_sales.Close()
                                        QBClose()
                                        Return False
                                    End If
                                    strCredListId = rs_item.Fields("AcctListID").Value

                                    rs_item.Close()
                                    'post the item
                                    m_QB.JournalEntryAddLine(strCredListId2, "", Costtax6, "Cost Tax for Invoice " & strInvoiceNum, strQBCustNo, "", strClass, "", strCredListId, "", Costtax6, "Cost Tax for Invoice " & strInvoiceNum, strVendListID, "", strClass, "")
                                End If

                            End If

                            'loop lines
                            rs_sales2.Open("SELECT Prod, Quan, Cost, CDebit, CCredit FROM SalesLed WHERE Invoice = '" & modADOLib.SQLStr(strInvoiceNum) & "' and Cost <> 0 and Prod <> 'SUB' ORDER BY [Count]", m_objProperties.ConnectionObject, 0, 1)
                            ' Each SalesLed line with a non-zero cost, product 'SUB' excluded,
                            ' adds a line with the CDebit account first and the CCredit account
                            ' second, both for quantity times cost rounded to cents, so quantity 3
                            ' at cost 1.333 gives 4.00 on both sides.
                            Do Until rs_sales2.EOF
                                'determine the debit and credit
                                rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(CStr(rs_sales2.Fields("CDebit").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                If rs_item.EOF Then
                                    ErrorMessage = "Could not locate account '" & rs_sales2.Fields("CDebit").Value & "'.  It will need to be entered into ESC before you can post."
                                    m_QB.DeleteTransactions(strTrxnId)
                                    rs_sales2.Close()
                                    rs_sales.Close()
                                    QBClose()
                                    Return False
                                End If

                                strDebitAcctListID = rs_item.Fields("AcctListID").Value
                                rs_item.Close()

                                'get credit account
                                rs_item.Open("SELECT AcctListID FROM COA WHERE Account = '" & modADOLib.SQLStr(CStr(rs_sales2.Fields("CCredit").Value)) & "'", m_objProperties.ConnectionObject, 0, 1)
                                If rs_item.EOF Then
                                    ErrorMessage = "Could not locate account '" & rs_sales2.Fields("CCredit").Value & "'.  It will need to be entered into ESC before you can post."
                                    m_QB.DeleteTransactions(strTrxnId)
                                    rs_sales2.Close()
                                    rs_sales.Close()
                                    QBClose()
                                    Return False
                                End If

                                strCreditAcctListID = rs_item.Fields("AcctListID").Value
                                rs_item.Close()

                                dblLineTotal = System.Math.Round(rs_sales2.Fields("quan").Value * rs_sales2.Fields("Cost").Value, 2)
                                strProd = rs_sales2.Fields("Prod").Value
                                m_QB.JournalEntryAddLine(strDebitAcctListID, "", dblLineTotal, "Cost for Invoice " & strInvoiceNum & " " & strProd, strQBCustNo, "", strClass, "", strCreditAcctListID, "", dblLineTotal, "Cost for Invoice " & strInvoiceNum & " " & strProd, strQBCustNo, "", strClass, "")
                                rs_sales2.MoveNext()
                            Loop
                            rs_sales2.Close()

                            ' A failed journal post with error code -99 is let through: the sale
                            ' is still marked posted, just without a JournalEntry item in its
                            ' list; any other code deletes the sale's transactions and stops the
                            ' post.
                            If Not m_QB.JournalEntryPost() Then
                                If Not m_QB.ErrorCode = -99 Then
                                    ErrorMessage = "Could not post cost tax journal entry for invoice '" & strInvoiceNum & "':" & vbNewLine & m_QB.ErrorDescription

                                    m_QB.DeleteTransactions(strTrxnId)
                                    rs_sales.Close()
                                    QBClose()
                                    Return False
                                End If
                            Else
                                'add the journal entry to the posting list
                                strTrxnId = strTrxnId & "JournalEntry:" & m_QB.TxnID & ";"
                            End If
                            ' Marking the sale posted with its transaction list removes it from
                            ' the [Post] = '' selection of later runs; the list has the form
                            ' "Invoice:<id>;ReceivePayment:<id>;JournalEntry:<id>;".
                            .Edit()
                            .Fields("Post").Value = "P"
                            .Fields("TxnID").Value = strTrxnId
                            .Fields("Modified").Value = Now
                            .Update()
                        End If

                        .MoveNext() 'end of transaction
                    Loop

                End If
                .Close() 'end of parent
            End With

        Catch ex As Exception
            ' An exception can come between Edit and Update, so a pending edit is cancelled before
            ' the recordset is closed; sales already marked keep their status.
            ErrorMessage = "The following error occurred: " & ex.Message

            If rs_sales.State Then
                'clean up
                If rs_sales.EditMode Then
                    rs_sales.CancelUpdate()
                End If
                rs_sales.Close()
            End If

            QBClose()
            Return False
        End Try

        ' Credit memo tax mismatches collected during the run are shown together, once, after
        ' every sale has been processed.
        If Len(sErr) > 0 Then
            modUtilsBase.ShowMessageBox("Tax amount was figured differently in QuickBooks for some invoices.  An adjustment will have to be made in QuickBooks for the difference: " & modUtilsBase.crlf & modUtilsBase.crlf & sErr, MsgBoxStyle.Critical, "Error")
        End If

        ' Normal end: the session is closed after both posting phases, and True is returned even
        ' when Notify reported rejected documents, payments or checks.
        QBClose()

        Return True

    End Function


    ''' <summary>
    ''' Loads the vendor by number, posts or updates it through m_QBDB, and returns its AcctKey and
    ''' ListID through the ByRef arguments for tax items and journal lines; a missing vendor or a
    ''' failed post sets ErrorMessage and returns False. m_QBDB must already hold the QuickBooks
    ''' object and connection, which Post sets before its first call here.
    ''' </summary>
    Public Function PostVendor(ByVal VenNo As String, ByRef VenName As String, ByRef VenListID As String) As Boolean

        Dim tag As String = ""
        Dim Value As String = ""
        Dim Ref As String = ""
        Dim venInst As VendorRecord

        venInst = VendorRecord.Load(m_objProperties.ConnectionObject, VenNo)
        If Not venInst Is Nothing Then
            With venInst
                If Not m_QBDB.PostVendorByClass(venInst) Then
                    ErrorMessage = "Error posting vendor: " & vbNewLine & m_QB.ErrorDescription
                    Return False
                End If
                ' Name and ListID are read only after the vendor has been posted, and the record
                ' is saved afterwards.
                VenName = .AcctKey
                VenListID = .ListID
                .Save()
            End With
        Else
            ErrorMessage = "Could not find vendor " & VenNo
            Return False
        End If

        Return True
    End Function

End Class
