' Turns the purchase order grid into a vendor bill or vendor credit, with the accounting-package
' setting choosing one of three paths: 6, 4 or 5. For any other value nothing is built, and the
' method only closes what it opened. Each path first passes the "Enter Bills" privilege check and
' shares one inventory recordset, the name-value helper and the account validator. Each walks the
' fgJournal rows from index 1, rounding units to 2 places and price to 5. Each resolves a row's
' account either from the row itself or from the item's CostCR, falling back to inventory-cost
' properties, and calls CalcTerms for the due and discount dates. Path 6 builds an IJournalEntry
' and hands it to a PayablesVendorBill dialog, while paths 4 and 5 post the vendor, the terms and
' the lines through the m_QB or m_PT accounting objects after asking for an invoice number and
' date.
Partial Public Class frmPurchaseOrder
    Inherits clsFormBase

    ' create an accounts payable bill
    Private Sub CreateBill()

        ' local variables
        Dim sDesc As String
        Dim sAccount As String
        Dim sDeptID As String
        Dim sJobID As String
        Dim sJobClassID As String
        Dim sItem As String
        Dim dBase As Double
        Dim dAmount As Double
        Dim dUnits As Double
        Dim dPrice As Double
        Dim dDisc As Double
        Dim dDueDate As Date
        Dim dDiscDate As Date
        Dim eCostType As IJournalEntry.CostTypeEnum
        Dim oNV As JournalRelationalNameValue
        Dim oFunc As AccountValidator
        Dim rs As SolveTia.Recordset
        Dim sAcct As String
        Dim sName As String
        Dim lJournalV As Boolean

        ' make sure user has access
        If (modSecurity.CheckPrivilege(m_Conn, m_szUser, "Enter Bills", False) = False) Then
            Exit Sub
        End If

        ' setup the name value object
        oNV = New JournalRelationalNameValue
        ' oNV is released at the end of the method and on most early returns in the 4 and 5 paths.
        ' It turns grid IDs into account numbers, department descriptions and job names in those
        ' paths.
        oNV.SetConnection(m_Conn, "Purchase Order")

        ' create the functions class
        oFunc = New AccountValidator
        ' ValidateAccount receives the raw account and a department description, and writes the
        ' adjusted account back into the same variable through its last argument. Its Boolean
        ' result decides whether the bill goes on.
        oFunc.SetConnection(m_Conn)

        ' grab item list so we can grab costs
        rs = New SolveTia.Recordset
        ' Opened once and reused for every row by setting rs.Filter to a single ItemID. After
        ' filtering, EOF is True when the item is not in Inven, which sends the row to the default
        ' cost account instead.
        rs.Open("SELECT [Part], ItemID, CostCR, [Desc], PriceA, PriceB, PriceC, RUnits, [Type] FROM Inven ORDER BY ItemID", m_Conn)

        ' create an accounts payable bill
        lJournalV = (m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6)

        If lJournalV Then
            ' create a journal entry object
            Dim oJournalEntry As IJournalEntry = New JournalEntry
            With oJournalEntry

                ' setup the journal entry
                .SetConnection(m_Conn)
                ' These calls and AddTransaction come before the header fields, and the header
                ' fields come before any journal line is added.
                .SetProperties(m_Properties)
                .Source = ILedger.GLSourceEnum.eSourcePayables
                .CurrentUser = m_szUser
                .AddTransaction()

                ' create transaction
                .HeaderTransDesc = cbVendor.Text
                .HeaderTransDate = LogonDate
                ' The posting period follows the logon date, the same date used for the
                ' transaction and delivery dates and later for CalcTerms.
                .HeaderPeriodID = .PeriodFromDate(.HeaderTransDate)
                ' The sign of the displayed total picks the transaction type. "125.40" or "0"
                ' gives an AP bill, and "-12.50" gives an AP credit. Text that Val cannot read as
                ' a number yields 0 and so a bill.
                lJournalV = (Val(lblTotal.Text) >= 0.0#)
                If lJournalV Then
                    .HeaderTransType = IJournalEntry.TransTypeEnum.eAPBill
                Else
                    .HeaderTransType = IJournalEntry.TransTypeEnum.eAPCredit
                End If
                .HeaderReference = tbPO.Text
                .HeaderDeliveryDate = .HeaderTransDate
                ' The selected terms ID is stored on the header, while the dates that depend on it
                ' are computed after the loop by CalcTerms.
                .HeaderTermID = cbTerms.Value
                .HeaderContact = ""
                .HeaderActive = True

                ' create a string to write the items to the vendor record
                'Vendor record won't get items at this point as we don't want to increase the usage count.
                Dim szItem As String
                ' szItem is never assigned again, so the header line carries an empty item.
                szItem = ""
                Dim szItemDesc As String
                szItemDesc = ""

                ' add a header account and vendor for this account track
                Dim szVendor As String
                szVendor = cbVendor.Value
                Dim szAcct As String
                szAcct = ""
                Dim szAP As String
                ' The payable side of the bill uses the propInvPurchCR account converted to a
                ' journal account ID. The remaining header values start empty or zero, and the
                ' amount is filled in after the loop.
                szAP = .IDFromAccount(m_Properties.Value(ESCPropertiesBase.eProperties.propInvPurchCR))
                Dim szBase As Double
                szBase = 0.0#
                Dim szMemo As String
                szMemo = ""
                Dim szDepartment As String
                szDepartment = ""
                Dim szJob As String
                szJob = ""
                Dim szJobClass As String
                szJobClass = ""
                Dim Units As Double
                Units = 0.0#
                Dim szAddress As String
                szAddress = ""

                'Get the address so can add to memo field of journal entries.
                Dim VendorRS As New SolveTia.Recordset
                With VendorRS
                    ' The address is built as Add1, an optional Add2, then "City, State  Zip",
                    ' with CR LF between them. An Add1 of "12 Main St" with an empty Add2 gives
                    ' two lines. When no vendor row matches, szAddress stays empty.
                    .Open("SELECT * FROM Vendor WHERE Vendor = '" & modADOLib.SQLStr(cbVendor.Value) & "'", m_Conn)
                    If Not .EOF Then
                        'Vendor exists
                        'Related a nasty bug in the 3 lines below, where not all lines in address were going into journal entry.
                        szAddress = .Fields("Add1").Value & ChrW(13) & ChrW(10)
                        If Len(.Fields("Add2").Value) > 0 Then
                            szAddress = szAddress & .Fields("Add2").Value & ChrW(13) & ChrW(10)
                        End If
                        szAddress = szAddress & .Fields("City").Value & ", " & .Fields("State").Value & "  " & .Fields("Zip").Value
                    End If
                    .Close()
                End With

                ' add a line
                .AddJournalLine(szAcct, szAP, szBase, szDepartment, szJob, szJobClass, eCostType, szMemo, Units, IJournalEntry.ClearedEnum.eClearedOpen, szItem, IJournalEntry.AccrualTypeEnum.eNone, "", szAddress, #1/1/1962#, "", 0, "", #1/1/1962#, "", 0, 0, "", "")
                .ValueString(IJournalEntry.JournalFieldsEnum.eAccrualVendor, 0) = szVendor
                .ValueInt(IJournalEntry.JournalFieldsEnum.eAccrualType, 0) = 100

                ' total billable
                Dim dTotal As Double
                ' Every row adds its rounded amount here, including a row that later gets no
                ' journal line because its account comes out empty.
                dTotal = 0.0#

                ' loop through grid creating the lines
                Dim lRow As Integer
                Dim rRow As C1.Win.C1FlexGrid.Row
                ' Grid row 0 holds the column captions, so data rows run from 1 to Count - 1, and
                ' an empty grid skips the loop entirely.
                For lRow = 1 To (fgJournal.Rows.Count - 1)
                    rRow = fgJournal.Rows(lRow)
                    ' Units are rounded before multiplying and the product is rounded again to
                    ' cents. For example, 1.125 units become 1.13, and at a price of 4 the amount
                    ' is 4.52, not 4.50.
                    dUnits = Math.Round(rRow("Units"), 2, MidpointRounding.AwayFromZero)   'Round to max of 2 decimal places.
                    Dim iType As IPurchaseOrder.EntryType = rRow("TypeID")
                    dPrice = Math.Round(rRow("Price"), 5, MidpointRounding.AwayFromZero)    'Round to max of 5 decimal places.

                    ' see if this is a credit
                    If (m_Mode = IPurchaseOrder.TransType.eVendorCredit) Then
                        ' In vendor-credit mode the units are negated after rounding, so dAmount,
                        ' dBase and dTotal all become negative for that row.
                        dUnits = -dUnits
                    End If

                    ' pull the entry
                    eCostType = rRow("CostTypeID")

                    ' calculate the amount
                    dAmount = Math.Round(dUnits * dPrice, 2, MidpointRounding.AwayFromZero)
                    dTotal = dTotal + dAmount

                    ' assign the base
                    dBase = dUnits

                    ' find the item id
                    If (rRow("ItemID") IsNot Nothing) Then
                        sItem = rRow("ItemID")
                    End If

                    ' find the job
                    If (rRow("JobID") IsNot Nothing) Then
                        sJobID = rRow("JobID")
                    Else
                        sJobID = ""
                    End If

                    ' find the class 
                    If (rRow("JobClassID") IsNot Nothing) Then
                        sJobClassID = rRow("JobClassID")
                    Else
                        sJobClassID = ""
                    End If

                    ' find the dept
                    If (rRow("DeptID") IsNot Nothing) Then
                        sDeptID = rRow("DeptID")
                    Else
                        sDeptID = ""
                    End If

                    ' get the item
                    If (rRow("Item") IsNot Nothing) Then
                        szItemDesc = rRow("Item")
                    Else
                        szItemDesc = ""
                    End If

                    ' select the account
                    If (iType = IPurchaseOrder.EntryType.eAccount) Then

                        sAccount = sItem
                    Else

                        ' lookup the item
                        rs.Filter = "ItemID = '" & sItem & "'"
                        If (rs.EOF = False) Then

                            ' setup vars
                            sAcct = ""
                            ' The department description comes from the journal entry's NameValue
                            ' and is handed to the validator, so the final account can depend on
                            ' the row's department.
                            sName = .NameValue.DeptFromID(rRow("DeptID"))

                            ' build the account
                            If (Len(rs.Fields("CostCR").Value) > 0) Then
                                sAcct = rs.Fields("CostCR").Value
                            Else
                                If (rs.Fields("Type").Value = "I") Then
                                    sAcct = m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostCR)
                                Else
                                    sAcct = m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostDB)
                                End If
                            End If

                            ' fix up the account
                            lJournalV = oFunc.ValidateAccount(sAcct, True, sName, sAcct)

                            ' get the id
                            If lJournalV Then
                                sAccount = .IDFromAccount(sAcct)
                            Else
                                ' error!
                                ShowMessageBox("Could not create a good account number using " & rs.Fields("CostCR").Value & " and department " & sName & ".  The bill will need to be manually entered.", MsgBoxStyle.Critical, "Error")
                                rs.Close()
                                .Dispose()
                                Exit Sub
                            End If
                        Else

                            ' just use the default
                            sAccount = .IDFromAccount(CStr(m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostCR)))

                        End If
                    End If

                    ' flag the type
                    eCostType = eCostType

                    ' flag the description
                    If (rRow("Memo") IsNot Nothing) Then
                        ' The row memo becomes the line description, or the second half of it for
                        ' item rows.
                        sDesc = rRow("Memo")
                    Else
                        sDesc = ""
                    End If

                    ' save the entry
                    If (Len(sAccount) > 0 And dUnits <> 0.0#) Then

                        Dim sDescription As String
                        sDescription = ""
                        ' Item rows prefix the memo with the grid's Item text. Item "Bolt" with
                        ' memo "rush" gives "Bolt - rush", and an empty memo still leaves "Bolt -
                        ' ".
                        If iType = IPurchaseOrder.EntryType.eItem Then
                            sDescription = szItemDesc & " - " & sDesc
                        Else
                            sDescription = sDesc
                        End If

                        ' create the transaction
                        .AddJournalLine(szAcct, sAccount, dAmount, sDeptID, sJobID, sJobClassID, eCostType, sDescription, dBase, _
                            IJournalEntry.ClearedEnum.eClearedOpen, "", IJournalEntry.AccrualTypeEnum.eNone, "", "", #1/1/1962#, "", 0, "", #1/1/1962#, "", 0, 0, "", "")

                    End If
                Next

                ' calculate the due date
                CalcTerms(LogonDate, dTotal, dDueDate, dDiscDate, dDisc)

                ' create the total line
                .ValueDouble(IJournalEntry.JournalFieldsEnum.eAmount, 0) = Math.Round(-dTotal, 2, MidpointRounding.AwayFromZero)
                .ValueDate(IJournalEntry.JournalFieldsEnum.eDueDate, 0) = dDueDate
                .ValueDouble(IJournalEntry.JournalFieldsEnum.eDiscountAmount, 0) = dDisc
                .ValueDate(IJournalEntry.JournalFieldsEnum.eDiscountDate, 0) = dDiscDate

            End With

            ' create the accounts payable screen
            Dim oBill As PayablesVendorBill = New PayablesVendorBill
            ' The journal entry is passed to the bill screen before it is shown modally. The entry
            ' is disposed once the dialog closes, whatever the dialog returned.
            With oBill

                ' setup the object
                .SetConnection(m_Conn)
                .SetProperties(m_Properties)
                .CurrentUser = m_szUser
                .LogonDate = LogonDate
                .SetJournalObject(oJournalEntry)

                ' show it
                .ShowDialog()
            End With

            ' close the forms
            oJournalEntry.Dispose()

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''''' QUICKBOOKS BILLS '''''''''''''''''''''''

        ElseIf (m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4) Then

            ' local variables
            Dim szTermsListID As String
            Dim szTermsFullName As String
            Dim szCustomerFullName As String
            Dim lResult As Boolean
            Dim szVendorListID As String
            Dim szCustomerListID As String
            Dim szCustomerName As String
            Dim szClassListID As String
            Dim szAccountListID As String
            Dim oQBI As QBDBInt
            Dim szExpenseLineMemo As String
            Dim rsTerms As SolveTia.Recordset

            ' preinstatiate
            szTermsListID = ""
            szTermsFullName = ""
            szCustomerFullName = ""
            szVendorListID = ""
            szCustomerListID = ""
            szCustomerName = ""
            szClassListID = ""
            szAccountListID = ""
            rsTerms = New SolveTia.Recordset
            Dim sInvoiceNo As String = ""

            ' make sure account exists
            If m_QB Is Nothing Then
                ShowMessageBox("The QuickBooks integration is not currently active.  If the QuickBooks integration was activated after entering this screen, please exit the screen and try again.", MsgBoxStyle.Exclamation, "Error")
                oNV.Dispose()
                rs.Close()
                Exit Sub
            End If

            ' oQBI shares the connection and m_QB. It handles department sync, vendor posting and
            ' account verification, while m_QB itself builds and posts the bill or credit.
            oQBI = New QBDBInt
            oQBI.SetConnection(m_Conn)
            oQBI.SetAccountingObject(m_QB)

            'Get invoice and bill dates.
            Dim frm As New frmPurchaseOrderReceiveCreateBill
            frm.Invoice = ""
            frm.DateOfInvoice = dtpDate.Value
            If frm.ShowDialog = DialogResult.Cancel Then
                oNV.Dispose()
                rs.Close()
                Exit Sub
            End If
            Dim sOutReference As String
            sOutReference = frm.Invoice
            Dim dOutReference As Date
            dOutReference = frm.DateOfInvoice

            'Sync up departments
            If Not oQBI.SyncDepartments() Then
                ShowMessageBox(oQBI.ErrorDescription, MsgBoxStyle.Critical, "Error")
                oNV.Dispose()
                rs.Close()
                Exit Sub
            End If

            ' post the vendor
            Dim oVen As VendorRecord
            'You have to load the vendor object if it is to be saved correctly.
            oVen = VendorRecord.Load(m_Properties.ConnectionObject, cbVendor.Value)
            If oVen IsNot Nothing Then
                ' A vendor without terms is given "COD" before posting, and that value is kept
                ' when the record is saved below.
                If (Len(oVen.Terms) = 0) Then
                    oVen.Terms = "COD"
                End If
                If Not oQBI.PostVendorByClass(oVen) Then
                    ShowMessageBox("Could not post vendor to QuickBooks - bill will not be created." & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    oNV.Dispose()
                    rs.Close()
                    Exit Sub
                Else
                    ' The ListID read from the vendor after posting becomes the vendor reference
                    ' for BillAdd or VendorCreditAdd.
                    szVendorListID = oVen.ListID

                End If
                oVen.Save()
            End If

            ' post the term
            If (Len(cbTerms.Value) > 0) Then
                szTermsListID = cbTerms.Value
                szTermsFullName = cbTerms.Text
                szCustomerFullName = ""
                rsTerms.Open("SELECT * FROM Terms WHERE TermID = '" & modADOLib.SQLStr(szTermsListID) & "'", m_Conn)
                If (rsTerms.EOF = False) Then

                    ' determine type
                    If (rsTerms.Fields("Type").Value = 0) Then
                        lResult = True
                    Else
                        lResult = False
                    End If

                    ' validate terms exist
                    If (m_QB.ValidateTerms(lResult, szCustomerFullName, szTermsFullName) = False) Then
                        If (m_QB.TermsPost(szCustomerFullName, lResult, szTermsFullName, True, rsTerms.Fields("NetDue").Value, rsTerms.Fields("PaidWithin").Value, rsTerms.Fields("Discount").Value, rsTerms.Fields("NetDueDay").Value, rsTerms.Fields("NxtMoDay").Value, rsTerms.Fields("DiscDay").Value) = False) Then
                            szCustomerFullName = ""
                        End If
                    End If
                End If
                rsTerms.Close()
            End If

            ' calculate the due date
            CalcTerms(dOutReference, 0.0#, dDueDate, dDiscDate, dDisc)

            ' add in the transaction
            With m_QB
                Dim sMemo As String = ""
                ' Purchase-order mode starts a bill dated from the invoice date, with a memo such
                ' as "Purchase Order 1234". Any other mode starts a vendor credit dated from
                ' LogonDate, whose memo argument is "Purchase Order " plus sMemo: PO 1234 gives
                ' "Purchase Order Credit 1234", and an empty PO number gives "Purchase Order ".
                If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                    If tbPO.TextLength > 0 Then
                        sMemo = "Purchase Order " & tbPO.Text
                    End If
                    .BillAdd(szVendorListID, "", dOutReference.ToShortDateString, dDueDate.ToShortDateString, sOutReference, szCustomerFullName, "", sMemo)
                Else
                    If tbPO.TextLength > 0 Then
                        sMemo = "Credit " & tbPO.Text
                    End If
                    .VendorCreditAdd(szVendorListID, "", LogonDate.ToShortDateString, sOutReference, "Purchase Order " & sMemo)
                End If

                ' loop for expense items
                Dim lRows As Integer
                Dim rRow As C1.Win.C1FlexGrid.Row
                ' Each row resets its memo, item and job. Account resolution mirrors the journal
                ' path but yields an account number, which is then mapped to its AcctListID
                ' through COA.
                For lRows = 1 To (fgJournal.Rows.Count - 1)

                    ' pull the row
                    rRow = fgJournal.Rows(lRows)
                    ' Unlike the journal path, credit mode does not negate units and the amount is
                    ' not rounded to cents. For example, 1.13 units at 4.12345 give 4.6594985, and
                    ' the credit nature comes only from VendorCreditAdd.
                    dUnits = Math.Round(rRow("Units"), 2, MidpointRounding.AwayFromZero)    'Round to max of 2 decimal places.
                    dPrice = Math.Round(rRow("Price"), 5, MidpointRounding.AwayFromZero)    'Round to max of 5 decimal places.
                    sAccount = ""
                    Dim iType As IPurchaseOrder.EntryType = rRow("TypeID")

                    sItem = ""
                    sJobID = ""
                    ' rsLookup serves three lookups in turn (COA, job customer, department), and
                    ' each is closed before the next Open.
                    Dim rsLookup As New SolveTia.Recordset
                    szExpenseLineMemo = ""

                    ' lookup details
                    If (rRow("Memo") IsNot Nothing) Then
                        szExpenseLineMemo = rRow("Memo")
                    End If
                    If (rRow("ItemID") IsNot Nothing) Then
                        sItem = rRow("ItemID")
                    End If
                    If (rRow("JobID") IsNot Nothing) Then
                        sJobID = rRow("JobID")
                    End If

                    ' ajust the set to the amount
                    dAmount = dUnits * dPrice

                    ' lookup the item
                    If iType = IPurchaseOrder.EntryType.eAccount Then
                        ' Account-type rows turn the grid's ItemID into an account number through
                        ' oNV.
                        sAccount = oNV.AccountFromID(rRow("ItemID"))
                    Else
                        rs.Filter = "ItemID = '" & sItem & "'"
                        If (rs.EOF = False) Then

                            ' set up variables
                            sName = oNV.DeptFromID(rRow("DeptID"))

                            ' build the account
                            If (Len(rs.Fields("CostCR").Value) > 0) Then
                                sAccount = rs.Fields("CostCR").Value
                            Else
                                If (rs.Fields("Type").Value = "I") Then
                                    sAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostCR)
                                Else
                                    sAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostDB)
                                End If
                            End If

                            ' fix up the account
                            If oFunc.ValidateAccount(sAccount, True, sName, sAccount) = False Then
                                oNV.Dispose()
                                ShowMessageBox("Could not create a good account number using " & rs.Fields("CostCR").Value & " and department " & sName & ".  The bill will need to be manually entered.", MsgBoxStyle.Critical, "Error")
                                rs.Close()
                                Exit Sub
                            End If
                        Else

                            ' just use the default
                            sAccount = CStr(m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostCR))
                        End If
                    End If

                    ' save the entry
                    If (Len(sAccount) > 0 And dUnits <> 0.0#) Then

                        ' get the account list id
                        rsLookup.Open("SELECT AcctListID, [Desc] FROM COA WHERE Account = '" & modADOLib.SQLStr(sAccount) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If (rsLookup.EOF = False) Then
                            If (oQBI.AccountVerify(rsLookup) = False) Then

                                ShowMessageBox("Could not find account " & sAccount & " in QuickBooks.  The bill will not be created.", MsgBoxStyle.Critical, "Error")
                                rsLookup.Close()
                                rs.Close()
                                oNV.Dispose()
                                Exit Sub
                            End If
                            szAccountListID = rsLookup.Fields("AcctListID").Value
                        End If
                        rsLookup.Close()

                        ' lookup the job
                        szCustomerListID = ""
                        If (Len(sJobID) > 0) Then

                            ' get the full customer name
                            rsLookup.Open("SELECT ListID, [Name] FROM Jobs INNER JOIN Customer ON Jobs.CustNo = Customer.CustNo WHERE JobID = '" & modADOLib.SQLStr(sJobID) & "'", m_Conn)
                            If (rsLookup.EOF = True) Then

                                ' invalid
                                ShowMessageBox("Could not find customer attached to job " & sJobID & ". The bill will not have the job attached in QuickBooks.", MsgBoxStyle.Critical, "Error")
                            Else

                                ' lookup the customer as it exists in QB
                                szCustomerName = m_QB.CustomerFullNameFromId(rsLookup.Fields("ListID").Value)
                                If (Len(szCustomerName) = 0) Then

                                    ' invalid
                                    ShowMessageBox("Could not find customer in QuickBooks.  Try loading the job in the job entry screen and re-saving.  The bill will not have the job attached in QuickBooks.", MsgBoxStyle.Critical, "Error")
                                Else

                                    ' build the customer string
                                    szCustomerName = szCustomerName & ":" & rsLookup.Fields("Name").Value

                                    ' verify the customer exists
                                    If (m_QB.ValidateCustomer(szCustomerListID, szCustomerName) = False) Then

                                        ' invalid
                                        ShowMessageBox("Could not find job in QuickBooks.  Try loading the job in the job entry screen and re-saving.  The bill will not have the job attached in QuickBooks.", MsgBoxStyle.Critical, "Error")
                                    End If
                                End If
                            End If
                            rsLookup.Close()
                        End If

                        ' get the current department
                        Dim sCurrentDept As String
                        sCurrentDept = ""
                        If (rRow("DeptID") IsNot Nothing) Then
                            sCurrentDept = rRow("DeptID")
                        Else
                            sCurrentDept = ""
                        End If

                        ' lookup the class id
                        szClassListID = ""
                        If (sCurrentDept.Length > 0) Then
                            rsLookup.Open("SELECT [Desc] FROM SlDept WHERE DeptID = '" & modADOLib.SQLStr(sCurrentDept) & "'", m_Conn)

                            If (rsLookup.EOF = True) Then
                                ShowMessageBox("Could not find sales department", MsgBoxStyle.Critical, "Error")
                            Else
                                Dim sTmp As String
                                sTmp = rsLookup.Fields("Desc").Value
                                m_QB.ValidateClass(szClassListID, sTmp)
                            End If
                            rsLookup.Close()
                        End If

                        ' add the line
                        If (m_Mode = IPurchaseOrder.TransType.ePurchaseOrder) Then
                            .BillAddExpenseLine(szAccountListID, "", dAmount, szExpenseLineMemo, szCustomerListID, "", szClassListID, "")

                        Else
                            .VendorCreditAddExpenseLine(szAccountListID, "", dAmount, szExpenseLineMemo, szCustomerListID, "", szClassListID, "")

                        End If
                    End If

                Next

                ' post the bill
                If (m_Mode = IPurchaseOrder.TransType.ePurchaseOrder) Then
                    ' There is one post per document. A failure only shows m_QB.ErrorDescription,
                    ' then the method falls through to the shared cleanup.
                    If (m_QB.BillPost = False) Then
                        ShowMessageBox("Error posting bill to QuickBooks: " & ChrW(13) & ChrW(10) & m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    End If

                Else
                    If (m_QB.VendorCreditPost = False) Then
                        ShowMessageBox("Error posting vendor credit to QuickBooks: " & ChrW(13) & ChrW(10) & m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    End If
                End If
            End With

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''''' PEACHTREE BILLS ''''''''''''''''''''''''
        ElseIf (m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5) Then
            Dim oPT As PTDBInt
            Dim dTotal2 As Double = 0
            Dim dTotal As Double = 0
            Dim sUnits As Double
            Dim lRows As Integer
            Dim rRow As C1.Win.C1FlexGrid.Row
            Dim sOutReference As String
            Dim dOutReference As Date
            Dim sRemoveS_Item As String

            ' check if connected
            If (m_PT Is Nothing) Then
                ShowMessageBox("The Peachtree integration is not currently active.  If the Peachtree integration was activated after entering this screen, please exit the screen and try again.", MsgBoxStyle.Exclamation, "Error")
                rs.Close()
                Exit Sub
            End If


            'Get invoice and bill dates.
            Dim frm As New frmPurchaseOrderReceiveCreateBill
            frm.Invoice = ""
            frm.DateOfInvoice = dtpDate.Value
            If frm.ShowDialog = DialogResult.Cancel Then
                oNV.Dispose()
                rs.Close()
                Exit Sub
            Else
                ' The invoice number is used as the reference on every line, and the invoice date
                ' starts CalcTerms.
                sOutReference = frm.Invoice
                dOutReference = frm.DateOfInvoice
            End If

            oPT = New PTDBInt
            oPT.SetConnection(m_Conn)
            oPT.SetAccountingObject(m_PT)


            Dim VendorKey As String
            ' The vendor is posted only when its AcctKey is not already valid in m_PT, and is
            ' saved after a successful post. VendorKey is read from AcctKey afterwards.
            Dim ven As VendorRecord = VendorRecord.Load(m_Properties.ConnectionObject, cbVendor.Value)
            If Not m_PT.ValidateVendor(ven.AcctKey) Then
                ' create the vendor
                If Not oPT.PostVendorByClass(ven) Then
                    ShowMessageBox("Could not post vendor to Peachtree - bill will not be created." & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & m_PT.ErrDescription, MsgBoxStyle.Critical, "Error")
                    oNV.Dispose()
                    rs.Close()
                    Exit Sub
                End If
                ven.Save()
            End If
            VendorKey = ven.AcctKey


            ' prepare for rounding!-----------------------------------------------------------------
            With m_PT
                ' The first pass counts rows with nonzero rounded units, sums units times price
                ' without per-line rounding, and posts each item row's part as "S_" plus its Part
                ' value so the items exist before the lines are added.
                Dim LineCounter As Integer = 0
                For lRows = 1 To (fgJournal.Rows.Count - 1)

                    ' pull the row
                    rRow = fgJournal.Rows(lRows)
                    sUnits = Math.Round(rRow("Units"), 2, MidpointRounding.AwayFromZero)    'Round to max of 2 decimal places.
                    dPrice = Math.Round(rRow("Price"), 5, MidpointRounding.AwayFromZero)    'Round to max of 5 decimal places.
                    Dim itype As IPurchaseOrder.EntryType = rRow("TypeID")

                    sRemoveS_Item = ""
                    sItem = ""
                    ' Get each line's total
                    dTotal = dTotal + (sUnits * dPrice)

                    ' LineCounter ends as the count of rows with nonzero units. The second pass
                    ' never changes it, so every BillAddLine call receives this same total.
                    If (sUnits <> 0) Then
                        LineCounter = LineCounter + 1

                        ' Add the SlInven stuff
                        If itype = IPurchaseOrder.EntryType.eItem Then 'If it's an item
                            If (rRow("ItemID") IsNot Nothing) Then
                                sItem = rRow("ItemID")
                            End If
                            rs.Filter = "ItemID = '" & sItem & "'"
                            If (rs.EOF = False) Then
                                sRemoveS_Item = rs.Fields("Part").Value
                            Else
                                sRemoveS_Item = ""
                            End If

                            If Len(sRemoveS_Item) > 0 Then   'If there is line
                                If rs.EOF = False Then
                                    If Not m_PT.ItemPost("S_" & sRemoveS_Item, rs.Fields("Desc").Value, rs.Fields("PriceA").Value, rs.Fields("PriceB").Value, rs.Fields("PriceC").Value, rs.Fields("RUnits").Value, "", "", "", 0, 0) Then
                                        ' An ItemPost failure whose error text contains the "Item
                                        ' ID" field message is passed over silently. Any other
                                        ' failure shows the error.
                                        If InStr(m_PT.ErrDescription, "This happened for Field Name: Item ID") = 0 Then
                                            ShowMessageBox("Error posting part: " & m_PT.ErrDescription, MsgBoxStyle.Critical, "Error")
                                            sRemoveS_Item = ""
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' For a credit the total is negated before CalcTerms. Rows of 2 at 10 and 1 at 5.5
                ' give 25.5, or -25.5 for a credit.
                If m_Mode = IPurchaseOrder.TransType.eVendorCredit Then
                    dTotal = -dTotal
                End If
                ' Start the transaction
                CalcTerms(dOutReference, CDbl(dTotal), dDueDate, dDiscDate, dDisc)

                'Get a transaction key
                .TransactionStart()

                ' loop for expense items
                For lRows = 1 To (fgJournal.Rows.Count - 1)

                    ' pull the row
                    rRow = fgJournal.Rows(lRows)
                    sUnits = Math.Round(rRow("Units"), 2, MidpointRounding.AwayFromZero)     'Round to max of 2 decimal places.
                    dPrice = Math.Round(rRow("Price"), 5, MidpointRounding.AwayFromZero)    'Round to max of 5 decimal places.
                    sAccount = ""
                    Dim itype As IPurchaseOrder.EntryType = rRow("TypeID")

                    sItem = ""
                    sJobID = ""
                    ' get the description
                    Dim rsDesc As New SolveTia.Recordset
                    Dim szTransDesc As String = ""
                    sRemoveS_Item = ""
                    sDeptID = ""

                    ' see if this is a credit
                    If (m_Mode = IPurchaseOrder.TransType.eVendorCredit) Then
                        ' Credit mode negates units here, so both the quantity and the line amount
                        ' passed to BillAddLine are negative.
                        sUnits = -sUnits
                    End If
                    If (rRow("Memo") IsNot Nothing) Then
                        szTransDesc = rRow("Memo")
                    End If
                    If (rRow("ItemID") IsNot Nothing) Then
                        sItem = rRow("ItemID")
                    End If
                    If (rRow("Job") IsNot Nothing) Then
                        sJobID = rRow("JobID")
                    End If
                    If (rRow("JobClassExt") IsNot Nothing) Then
                        ' The JobClassExt value is kept in sDeptID and is used only as a suffix to
                        ' the job account below.
                        sDeptID = rRow("JobClassExt")
                    End If

                    ' ajust the set to the amount
                    dTotal2 = (sUnits * dPrice)

                    ' lookup the item
                    If itype = IPurchaseOrder.EntryType.eAccount Then
                        ' Account-type rows convert ItemID to an account number through oNV, as in
                        ' the other integration path.
                        sAccount = oNV.AccountFromID(rRow("ItemID"))
                    Else
                        rs.Filter = "ItemID = '" & sItem & "'"
                        If (rs.EOF = False) Then

                            ' set up variables
                            sName = oNV.DeptFromID(rRow("DeptID"))


                            ' build the account
                            If (Len(rs.Fields("CostCR").Value) > 0) Then
                                sAccount = rs.Fields("CostCR").Value
                            Else
                                If (rs.Fields("Type").Value = "I") Then
                                    sAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostCR)
                                Else
                                    sAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostDB)
                                End If
                            End If

                            ' fix up the account
                            If oFunc.ValidateAccount(sAccount, True, sName, sAccount) = False Then
                                oNV.Dispose()
                                ShowMessageBox("Could not create a good account number using " & rs.Fields("CostCR").Value & " and department " & sName & ".  The bill will need to be manually entered.", MsgBoxStyle.Critical, "Error")
                                rs.Close()
                                Exit Sub
                            End If

                            ' lookup the description if it's blank
                            sRemoveS_Item = rs.Fields("Part").Value
                        Else

                            ' just use the default
                            sAccount = CStr(m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostCR))
                        End If
                    End If
                    ' save the entry
                    If (sUnits <> 0) Then

                        Dim sTranMemo As String = ""
                        Dim lAllowDup As Boolean = False
                        ' Purchase-order mode disallows duplicates and sends an empty transaction
                        ' memo. Credit mode allows duplicates and sends txtMemo as the transaction
                        ' memo.
                        If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                            lAllowDup = False
                            sTranMemo = ""
                        Else
                            lAllowDup = True
                            sTranMemo = txtMemo.Text
                        End If

                        ' add the prefix to the item part
                        If (Len(sRemoveS_Item) > 0) Then
                            sRemoveS_Item = "S_" & sRemoveS_Item
                        End If
                        'Get the job name.
                        Dim szJobAcct As String = ""

                        ' The job account is the upper-cased job name from oNV, followed by a
                        ' comma and the JobClassExt value when one exists. Job "roof" with "A1"
                        ' gives "ROOF,A1", and no job gives an empty string.
                        If Len(sJobID) > 0 Then
                            szJobAcct = UCase(oNV.JobFromID(sJobID))
                            If Len(sDeptID) > 0 Then
                                szJobAcct = szJobAcct & "," & sDeptID
                            End If
                        Else
                            szJobAcct = ""
                        End If

                        ' The due and discount dates are formatted MM/dd/yyyy, and propInvPurchCR
                        ' is the payable account. The price is rounded to 5 places and the line
                        ' amount to 2, so -1.13 units at 4 give -4.52.
                        .BillAddLine(LineCounter, VendorKey, sOutReference, dOutReference.ToShortDateString, "", "", "", "", "", "", "", Format(dDueDate, "MM/dd/yyyy"), Format(dDiscDate, "MM/dd/yyyy"), dDisc, m_Properties.Value(ESCPropertiesBase.eProperties.propInvPurchCR), "", sUnits, sRemoveS_Item, szTransDesc, sAccount, Math.Round(CDbl(dPrice), 5, MidpointRounding.AwayFromZero), Math.Round(CDbl(dPrice * sUnits), 2, MidpointRounding.AwayFromZero), szJobAcct, lAllowDup, cbTerms.Text, txtMemo.Text, sTranMemo)
                    End If
                Next

                ' post the bill
                If Not .BillPost Then
                    ShowMessageBox("Error posting bill to Peachtree: " & ChrW(13) & ChrW(10) & .ErrDescription & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & "The bill will need to be manually entered into Peachtree.", MsgBoxStyle.Critical, "Error")
                End If
            End With
        End If

        ' cleanup
        oNV.Dispose()
        rs.Close()

    End Sub

End Class
