Imports ADODB
Imports SolveTia.modADOLib


Partial Friend Class frmPurchaseOrderReceive
    Inherits clsFormBase


    ''' <summary>
    ''' Produces the bill or credit from the grid rows in one call; the user must hold the "Enter
    ''' Bills" privilege. Any failure shows a message box and returns without raising, so callers
    ''' get no status back.
    ''' </summary>
    Private Sub CreateBill()

        Dim rsItems As SolveTia.Recordset
        Dim AcctObj As IJournalEntry
        Dim NameValue As AccountValidator
        ' NetDue, DiscountDate and DiscountAmount are passed to CalcTerms and read back afterwards
        ' as due date, discount date and discount amount.
        Dim NetDue As Date
        Dim DiscountDate As Date
        Dim DiscountAmount As Double
        ' Holds the cost type of the row being processed in the package-6 loop and is passed to
        ' each AddJournalLine call.
        Dim CostTypeID As IJournalEntry.CostTypeEnum


        ' Returns before any recordset is opened, so no cleanup is needed on this exit.
        If Not CheckPrivilege(m_Conn, m_szUser, "Enter Bills", False) Then Exit Sub

        NameValue = New AccountValidator
        NameValue.SetConnection(m_Conn)

        ' Inven is read once, ordered by ItemID and read-only; each grid row later sets .Filter on
        ' it rather than querying again. CostCR and Type choose cost accounts in every branch,
        ' while Part, Desc, PriceA-C and RUnits are read only by the package-5 branch.
        rsItems = New SolveTia.Recordset
        With rsItems
            .Open("SELECT ItemID, Part, CostCR, " & _
                  "[Desc], PriceA, PriceB, PriceC, RUnits, " & _
                  "[Type] FROM Inven ORDER BY ItemID", _
            m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
        End With

        ' Package value 6 builds the bill as an internal journal entry rather than posting to an
        ' outside package.
        If m_Properties.Value(eProperties.propAcctPackageInt) = 6 Then

            AcctObj = New JournalEntry
            With AcctObj
                Dim szAccount As String
                Dim szDept As String
                Dim iRow As Integer

                Dim Amt As Double

                .SetConnection(m_Conn)
                .SetProperties(m_Properties)
                .Source = ILedger.GLSourceEnum.eSourcePayables
                .CurrentUser = m_szUser
                ' AddTransaction opens the entry; the header fields below are set on it
                ' afterwards.
                .AddTransaction()

                .HeaderTransDesc = cbVendor.Text
                .HeaderTransDate = Me.dtpDate.Value
                ' PeriodFromDate reads HeaderTransDate, so the date must be assigned on the line
                ' before.
                .HeaderPeriodID = .PeriodFromDate(.HeaderTransDate)
                ' The sign of the form's total picks the type: "-25.00" gives eAPCredit, while
                ' zero or any positive total gives eAPBill.
                If Val(lblTotal.Text) >= 0 Then
                    .HeaderTransType = IJournalEntry.TransTypeEnum.eAPBill
                Else
                    .HeaderTransType = IJournalEntry.TransTypeEnum.eAPCredit
                End If
                .HeaderReference = m_PO
                .HeaderDeliveryDate = .HeaderTransDate
                .HeaderTermID = cbTerms.Value
                .HeaderContact = ""
                .HeaderActive = True

                Dim szItemId As String
                Dim szItem As String
                Dim Vendor As String
                Dim szNote As String
                Dim Dept As String, szClass As String


                Dim szJob As String, strMemo As String
                Dim dblUnits As Double, dblQty As Double, dblCost As Double, VendAdd As String
                Dim eTypeID As IPurchaseOrder.EntryType

                Dim rsBatch As SolveTia.Recordset

                szItemId = ""
                szItem = ""
                Vendor = cbVendor.Value
                Dept = ""
                szAccount = .IDFromAccount(m_Properties.Value(eProperties.propInvPurchCR))
                Amt = 0
                strMemo = ""
                szNote = ""

                szDept = ""
                szJob = ""
                szClass = ""

                dblUnits = 0
                VendAdd = ""

                rsBatch = New SolveTia.Recordset
                With rsBatch
                    ' Builds a multi-line vendor address: Add1, a newline, Add2 and a newline only
                    ' when Add2 is not empty, then "City, State  Zip" with two spaces before the
                    ' zip. A missing vendor leaves VendAdd empty.
                    .Open("SELECT * FROM Vendor WHERE Vendor = '" & SQLStr(cbVendor.Value) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        VendAdd = .Fields("Add1").Value & vbNewLine
                        If Len(.Fields("Add2").Value) > 0 Then VendAdd = VendAdd & .Fields("Add2").Value & vbNewLine
                        VendAdd = VendAdd & .Fields("City").Value & ", " & .Fields("State").Value & "  " & .Fields("Zip").Value
                    End If
                    .Close()
                End With
                .AddJournalLine(Dept, szAccount, Amt, szDept, szJob, szClass, CostTypeID, strMemo, dblUnits, IJournalEntry.ClearedEnum.eClearedOpen, szNote, IJournalEntry.AccrualTypeEnum.eNone, "", VendAdd, #1/1/1962#, "", 0, "", #1/1/1962#, "", 0, 0, "", "")
                .ValueString(IJournalEntry.JournalFieldsEnum.eAccrualVendor, 0) = Vendor
                .ValueInt(IJournalEntry.JournalFieldsEnum.eAccrualType, 0) = IJournalEntry.AccrualTypeEnum.eAccountsPayable
                'NOW ADD THE ITEMS TO THE BILL

                Dim dblTotal As Double = 0
                ' Grid rows are read from index 1 upward; index 0 is skipped.
                For iRow = 1 To fgJournal.Rows.Count - 1
                    With fgJournal.Rows(iRow)

                        ' Quantity is rounded to 2 places and cost to 5, both away from zero: a
                        ' quantity of 0.125 becomes 0.13.
                        dblQty = Math.Round(.Item("Quantity"), 2, System.MidpointRounding.AwayFromZero)
                        eTypeID = CType(.Item("TypeID"), IPurchaseOrder.EntryType)
                        dblCost = Math.Round(.Item("Cost"), 5, System.MidpointRounding.AwayFromZero)
                        ' In credit mode the quantity turns negative, so the row amounts and the
                        ' total below become negative as well.
                        If m_Mode = IPurchaseOrder.TransType.eVendorCredit Then dblQty = -dblQty
                        CostTypeID = CType(.Item("CostTypeID"), IJournalEntry.CostTypeEnum)
                        ' The journal line gets the unrounded product, while the total adds the
                        ' product rounded to cents: 3 x 1.33335 = 4.00005 is posted on the line,
                        ' but only 4.00 is added to dblTotal.
                        Amt = (dblQty * dblCost)
                        dblTotal = dblTotal + Math.Round(Amt, 2, System.MidpointRounding.AwayFromZero)
                        dblUnits = dblQty
                        ' szItemId is only replaced when the cell holds a value, so a row with no
                        ' ItemID keeps the previous row's ID.
                        If .Item("ItemID") IsNot Nothing Then szItemId = .Item("ItemID")
                        If .Item("JobID") IsNot Nothing Then szJob = .Item("JobID") Else szJob = ""
                        If .Item("JobClassID") IsNot Nothing Then szClass = .Item("JobClassID") Else szClass = ""
                        If .Item("DeptID") IsNot Nothing Then szDept = .Item("DeptID") Else szDept = ""
                        If .Item("Item") IsNot Nothing Then szItem = .Item("Item") Else szItem = ""
                        ' On account rows ItemID already holds the account ID. Item rows look up
                        ' the cost account through the filtered Inven record.
                        If eTypeID = IPurchaseOrder.EntryType.eAccount Then
                            szAccount = szItemId
                        Else
                            With rsItems
                                ' The filter narrows rsItems to the matching item. EOF means there
                                ' is no inventory record, and the default cost account from
                                ' propInvCostCR is used instead.
                                .Filter = "ItemID = '" & szItemId & "'"
                                If Not .EOF Then
                                    Dim szCost As String = ""
                                    Dim szDept2 As String = AcctObj.NameValue.DeptFromID(fgJournal.Rows(iRow).Item("DeptID"))
                                    ' Account rule: use the item's own CostCR if it is set;
                                    ' otherwise Type "I" takes propInvCostCR and any other type
                                    ' takes propInvCostDB.
                                    If Len(.Fields("CostCR").Value) > 0 Then
                                        szCost = .Fields("CostCR").Value
                                    Else
                                        If .Fields("Type").Value = "I" Then
                                            szCost = CStr(m_Properties.Value(eProperties.propInvCostCR))
                                        Else
                                            szCost = CStr(m_Properties.Value(eProperties.propInvCostDB))
                                        End If
                                    End If
                                    ' szCost is passed both as the base account and as the result,
                                    ' so on success it holds the account combined with the row's
                                    ' department. On failure the whole bill is abandoned, and
                                    ' AcctObj is disposed before any dialog is shown.
                                    If Not NameValue.ValidateAccount(szCost, True, szDept2, szCost) Then
                                        ShowMessageBox("Could not create a good account number using " & .Fields("CostCR").Value & " and department " & szDept2 & ".  The bill will need to be manually entered.", MsgBoxStyle.Critical, "Error")
                                        rsItems.Close()
                                        AcctObj.Dispose()
                                        Exit Sub
                                    Else
                                        ' AddJournalLine takes account IDs, so the validated
                                        ' account number is converted here.
                                        szAccount = AcctObj.IDFromAccount(szCost)
                                    End If
                                Else
                                    szAccount = AcctObj.IDFromAccount(m_Properties.Value(eProperties.propInvCostCR))
                                End If
                            End With
                        End If
                        CostTypeID = CostTypeID
                        If .Item("Memo") IsNot Nothing Then strMemo = .Item("Memo") Else strMemo = ""
                        ' A serial number is appended to the memo: memo "Blue pump" with serial
                        ' "A1" becomes "Blue pump SN A1".
                        If Len(.Item("Serial")) > 0 Then
                            strMemo = strMemo & " SN " & .Item("Serial")
                        End If
                        ' A row gets no journal line when it has no account or a zero quantity,
                        ' but its rounded amount has already been added to dblTotal.
                        If Len(szAccount) > 0 And Not dblQty = 0 Then
                            Dim sDescr As String = ""
                            ' Item rows are described as "item - memo"; account rows use the memo
                            ' alone.
                            If eTypeID = IPurchaseOrder.EntryType.eItem Then
                                sDescr = szItem & " - " & strMemo
                            Else
                                sDescr = strMemo
                            End If
                            AcctObj.AddJournalLine(Dept, szAccount, Amt, szDept, szJob, szClass, CostTypeID, sDescr, dblUnits, IJournalEntry.ClearedEnum.eClearedOpen, "", IJournalEntry.AccrualTypeEnum.eNone, "", "", #1/1/1962#, "", 0, "", #1/1/1962#, "", 0, 0, "", "")
                        End If
                    End With
                Next iRow
                ' Terms are calculated from the form date and the summed total. For a credit the
                ' total passed is negative.
                CalcTerms(CDate(dtpDate.Value), dblTotal, NetDue, DiscountDate, DiscountAmount)
                .ValueDouble(IJournalEntry.JournalFieldsEnum.eAmount, 0) = -dblTotal
                .ValueDate(IJournalEntry.JournalFieldsEnum.eDueDate, 0) = NetDue
                .ValueDouble(IJournalEntry.JournalFieldsEnum.eDiscountAmount, 0) = DiscountAmount
                .ValueDate(IJournalEntry.JournalFieldsEnum.eDiscountDate, 0) = DiscountDate
            End With
            ' The filled journal object is handed to the bill dialog, where the user completes the
            ' bill. AcctObj is disposed only after the dialog closes.
            Dim BillObj As PayablesVendorBill
            BillObj = New PayablesVendorBill
            With BillObj
                .SetConnection(m_Conn)
                .SetProperties(m_Properties)
                .CurrentUser = m_szUser
                .LogonDate = LogonDate
                .SetJournalObject(AcctObj)
                Call .ShowDialog()
            End With
            AcctObj.Dispose()

        ElseIf m_Properties.Value(eProperties.propAcctPackageInt) = 4 Then
            ' Package value 4 posts the bill or credit directly through m_QB, with QBDB supplying
            ' local lookups and synchronization.
            Dim QBDB As QBDBInt
            Dim QBTermsID As String
            Dim QBTermsText As String
            Dim QBTermsInvoice As String
            Dim displayInvoice As Boolean
            Dim QBVendorID As String
            Dim QBItem As String
            Dim QBCustJob As String
            Dim QBClass As String
            Dim QBPostDept As String
            Dim dblAmount As Double
            Dim rs As SolveTia.Recordset
            Dim QBAcct As String
            Dim iRow As Integer
            Dim VendObj As VendorRecord

            QBTermsID = ""
            QBTermsText = ""
            QBTermsInvoice = ""
            QBVendorID = ""
            QBItem = ""
            QBCustJob = ""
            QBClass = ""
            QBPostDept = ""

            rs = New SolveTia.Recordset
            QBAcct = ""

            'Verify that QB is running
            If m_QB Is Nothing Then
                ShowMessageBox("The QuickBooks integration is not currently active.  If the QuickBooks integration was activated after entering this screen, please exit the screen and try again.", MsgBoxStyle.Exclamation, "Error")
                rsItems.Close()
                Exit Sub
            End If

            QBDB = New QBDBInt
            QBDB.SetConnection(m_Conn)
            QBDB.SetAccountingObject(m_QB)

            ' Asks for the vendor's invoice number and date, with the date defaulting to the form
            ' date. Cancel leaves before anything is sent to m_QB.
            Dim objInvoice As New frmPurchaseOrderReceiveCreateBill
            objInvoice.Invoice = ""
            objInvoice.DateOfInvoice = CDate(dtpDate.Value)
            If objInvoice.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                rsItems.Close()
                Exit Sub
            End If

            Dim QBInvoiceNo As String = objInvoice.Invoice
            Dim QBDTOI As Date = objInvoice.DateOfInvoice

            ' Departments are synchronized before the vendor or any line is posted; a failure
            ' aborts with QBDB's error text.
            If Not QBDB.SyncDepartments() Then
                ShowMessageBox(QBDB.ErrorDescription, MsgBoxStyle.Critical, "Error")
                rsItems.Close()
                Exit Sub
            End If

            ' When the vendor record loads, blank terms are set to "COD" before posting. Its
            ' ListID becomes the bill's vendor reference and the record is saved. If it does not
            ' load, QBVendorID stays empty and the bill still goes ahead.
            VendObj = VendorRecord.Load(m_Properties.ConnectionObject, cbVendor.Value)
            If VendObj IsNot Nothing Then
                If Len(VendObj.Terms) = 0 Then VendObj.Terms = "COD"
                If Not QBDB.PostVendorByClass(VendObj) Then
                    ShowMessageBox("Could not post vendor to QuickBooks - bill will not be created." & vbCrLf & vbCrLf & m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    rsItems.Close()
                    Exit Sub
                Else
                    QBVendorID = VendObj.ListID
                    VendObj.Save()
                End If
            End If

            ' Terms are only sent when one is selected. Terms of Type 0 are treated as
            ' invoice-displayed terms; any other type is not.
            If Len(cbTerms.Value) > 0 Then
                QBTermsID = cbTerms.Value
                QBTermsText = cbTerms.Text
                QBTermsInvoice = ""

                'Check if this is Date Driven terms
                With rs
                    .Open("SELECT * FROM Terms WHERE TermID = '" & SQLStr(QBTermsID) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then

                        If .Fields("Type").Value = 0 Then
                            displayInvoice = True
                        Else
                            displayInvoice = False
                        End If

                        'Verify that the terms exist
                        If Not m_QB.ValidateTerms(displayInvoice, QBTermsInvoice, QBTermsText) Then
                            If Not m_QB.TermsPost(QBTermsInvoice, displayInvoice, QBTermsText, True, .Fields("NetDue").Value, .Fields("PaidWithin").Value, .Fields("Discount").Value, .Fields("NetDueDay").Value, .Fields("NxtMoDay").Value, .Fields("DiscDay").Value) Then
                                QBTermsInvoice = ""
                            End If
                        End If

                    End If
                    .Close()
                End With
            End If


            ' The amount is 0 here because this branch only uses NetDue; the discount outputs are
            ' not sent to m_QB.
            CalcTerms(QBDTOI, 0, NetDue, DiscountDate, DiscountAmount)

            With m_QB
                Dim QBDesc As String = ""
                ' Only purchase-order mode makes a bill, with due date and terms; every other mode
                ' makes a vendor credit without them. The description reads "Purchase Order PO" or
                ' "Credit PO", and stays empty when m_PO is empty.
                If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                    If m_PO.Length > 0 Then
                        QBDesc = "Purchase Order " & m_PO
                    End If
                    .BillAdd(QBVendorID, "", QBDTOI.ToShortDateString(), NetDue.ToShortDateString(), QBInvoiceNo, QBTermsInvoice, "", QBDesc)
                Else
                    If m_PO.Length > 0 Then
                        QBDesc = "Credit " & m_PO
                    End If
                    .VendorCreditAdd(QBVendorID, "", QBDTOI.ToShortDateString(), QBInvoiceNo, QBDesc)
                End If

                For iRow = 1 To fgJournal.Rows.Count - 1
                    With fgJournal.Rows(iRow)
                        Dim dblQty As Double = Math.Round(.Item("Quantity"), 2, System.MidpointRounding.AwayFromZero)
                        Dim dblCost As Double = Math.Round(.Item("Cost"), 5, System.MidpointRounding.AwayFromZero)
                        Dim sAcct As String = ""
                        Dim lngTypeID As IPurchaseOrder.EntryType = CType(.Item("TypeID"), IPurchaseOrder.EntryType)
                        Dim sItmID As String = ""
                        Dim QBJob As String = ""
                        Dim rstSo As New SolveTia.Recordset
                        Dim sDesc As String = ""

                        If .Item("Memo") IsNot Nothing Then sDesc = .Item("Memo")
                        If .Item("ItemID") IsNot Nothing Then sItmID = .Item("ItemID")
                        If .Item("JobID") IsNot Nothing Then QBJob = .Item("JobID")

                        ' Quantity is not negated here for credits; the credit comes from using
                        ' the VendorCredit calls instead of the Bill calls.
                        dblAmount = dblQty * dblCost
                        If lngTypeID = IPurchaseOrder.EntryType.eAccount Then
                            ' Account rows convert the ID to an account number through
                            ' m_NameValue. Item rows follow the same CostCR, then type-based
                            ' default rule as the journal branch.
                            sAcct = m_NameValue.AccountFromID(.Item("ItemID"))
                        Else

                            With rsItems
                                .Filter = "ItemID = '" & sItmID & "'"
                                If Not .EOF Then

                                    Dim sDept As String = m_NameValue.DeptFromID(fgJournal.Rows(iRow).Item("DeptID"))
                                    If Len(.Fields("CostCR").Value) > 0 Then
                                        sAcct = .Fields("CostCR").Value
                                    Else
                                        If .Fields("Type").Value = "I" Then
                                            sAcct = CStr(m_Properties.Value(eProperties.propInvCostCR))
                                        Else
                                            sAcct = CStr(m_Properties.Value(eProperties.propInvCostDB))
                                        End If
                                    End If

                                    ' sAcct is passed as both the base account and the result. On
                                    ' failure the method returns before posting, so the header
                                    ' already added to m_QB is never posted.
                                    If Not NameValue.ValidateAccount(sAcct, True, sDept, sAcct) Then
                                        ShowMessageBox("Could not create a good account number using " & .Fields("CostCR").Value & " and department " & sDept & ".  The bill will need to be manually entered.", MsgBoxStyle.Critical, "Error")
                                        rsItems.Close()
                                        Exit Sub
                                    End If

                                Else
                                    sAcct = CStr(m_Properties.Value(eProperties.propInvCostCR))
                                End If
                            End With
                        End If

                        If Len(sAcct) > 0 And Not dblQty = 0 Then

                            'Check that the GL account exists in QBs and save the list id.
                            With rstSo
                                ' The account must exist in the local chart of accounts before
                                ' AccountVerify checks it against m_QB. A verify failure stops the
                                ' whole bill.
                                .Open("SELECT AcctListID, [Desc] FROM COA WHERE Account = '" & SQLStr(sAcct) & "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                                If Not .EOF Then
                                    If Not QBDB.AccountVerify(rstSo) Then
                                        ShowMessageBox("Could not find account " & sAcct & " in QuickBooks.  The bill will not be created.", MsgBoxStyle.Critical, "Error")
                                        .Close()
                                        rsItems.Close()
                                        m_NameValue.Dispose()
                                        Exit Sub
                                    Else
                                        ' QBPostDept actually holds the account's list ID, and
                                        ' that list ID is the account reference for the expense
                                        ' line.
                                        QBPostDept = .Fields("AcctListID").Value
                                    End If
                                End If
                                .Close()
                            End With

                            'Get this Customer = :Job code for the item being billed
                            QBItem = ""
                            ' Builds the "Customer:Job" full name, for example customer "Cust"
                            ' with job "Roof" gives "Cust:Roof", and ValidateCustomer fills QBItem
                            ' with the reference. Each failure only warns, and the line is posted
                            ' without a job.
                            If Len(QBJob) > 0 Then
                                With rstSo
                                    .Open("SELECT ListID, [Name] FROM Jobs INNER JOIN Customer ON Jobs.CustNo = Customer.CustNo WHERE JobID = '" & SQLStr(QBJob) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                                    If .EOF Then
                                        ShowMessageBox("Could not find customer attached to job " & QBJob & ". The bill will not have the job attached in QuickBooks.", MsgBoxStyle.Critical, "Error")
                                    Else
                                        QBCustJob = m_QB.CustomerFullNameFromId(.Fields("ListID").Value)
                                        If Len(QBCustJob) = 0 Then
                                            ShowMessageBox("Could not find customer in QuickBooks.  Try loading the job in the job entry screen and re-saving.  The bill will not have the job attached in QuickBooks.", MsgBoxStyle.Critical, "Error")
                                        Else
                                            QBCustJob = QBCustJob & ":" & .Fields("Name").Value

                                            If Not m_QB.ValidateCustomer(QBItem, QBCustJob) Then
                                                ShowMessageBox("Could not find job in QuickBooks.  Try loading the job in the job entry screen and re-saving.  The bill will not have the job attached in QuickBooks.", MsgBoxStyle.Critical, "Error")
                                            End If
                                        End If
                                    End If
                                    .Close()
                                End With
                            End If


                            'Get this Class code for the item being billed
                            Dim dept As String = ""
                            ' The class comes from the department description in SlDept. A missing
                            ' department only warns, and QBClass stays empty.
                            If Not .Item("DeptID") Is Nothing Then dept = .Item("DeptID") Else dept = ""
                            QBClass = ""
                            If dept.Length > 0 Then
                                With rstSo
                                    .Open("SELECT [Desc] FROM SlDept WHERE DeptID = '" & SQLStr(dept) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                                    If .EOF Then
                                        ShowMessageBox("Could not find sales department", MsgBoxStyle.Critical, "Error")
                                    Else
                                        m_QB.ValidateClass(QBClass, .Fields("Desc").Value)
                                    End If
                                    .Close()
                                End With
                            End If

                            ' The expense amount is qty x cost without rounding, and the mode
                            ' picks the bill or the credit line call to match the header.
                            If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                                m_QB.BillAddExpenseLine(QBPostDept, "", dblAmount, sDesc, QBItem, "", QBClass, "")
                            Else
                                m_QB.VendorCreditAddExpenseLine(QBPostDept, "", dblAmount, sDesc, QBItem, "", QBClass, "")
                            End If
                        End If
                    End With
                Next iRow
                ' A post failure only shows m_QB's error text. Execution still reaches the final
                ' close of rsItems.
                If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                    If Not m_QB.BillPost() Then ShowMessageBox("Error posting bill to QuickBooks: " & vbCrLf & m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
                Else
                    If Not m_QB.VendorCreditPost() Then ShowMessageBox("Error posting vendor credit to QuickBooks: " & vbCrLf & m_QB.ErrorDescription, MsgBoxStyle.Critical, "Error")
                End If

            End With


        ElseIf m_Properties.Value(eProperties.propAcctPackageInt) = 5 Then
            ' Package value 5 posts through m_PT in two passes over the grid.
            Dim PT As PTDBInt
            Dim sItem As String
            Dim accountID As String
            Dim iRow As Integer = 0
            Dim dblQty As Double
            Dim dblCost As Double
            Dim eTypeID As IPurchaseOrder.EntryType
            Dim iCount As Integer = 0
            Dim dblTotal As Double = 0

            Dim dblAmount As Double = 0
            Dim VendAccountID As String

            Dim FrmBC As frmPurchaseOrderReceiveCreateBill
            Dim sInvoiceNo As String
            Dim dInvoiceDate As Date
            Dim VenBoVendor As VendorRecord
            Dim poHeaderMemo As String

            If m_PT Is Nothing Then
                ShowMessageBox("The Peachtree integration is not currently active.  If the Peachtree integration was activated after entering this screen, please exit the screen and try again.", MsgBoxStyle.Exclamation, "Error")
                rsItems.Close()
                Exit Sub
            End If


            ' Collects the invoice number and date. Cancel returns before the vendor or any parts
            ' are posted.
            FrmBC = New frmPurchaseOrderReceiveCreateBill
            FrmBC.Invoice = ""
            FrmBC.DateOfInvoice = CDate(dtpDate.Value)

            If FrmBC.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                m_NameValue.Dispose()
                rsItems.Close()
                Exit Sub
            Else
                sInvoiceNo = FrmBC.Invoice
                dInvoiceDate = FrmBC.DateOfInvoice
            End If

            PT = New PTDBInt
            PT.SetConnection(m_Conn)
            PT.SetAccountingObject(m_PT)

            ' Vendors are matched by AcctKey. A vendor not yet known to m_PT is posted and then
            ' saved, and failing to post stops the bill.
            VenBoVendor = VendorRecord.Load(m_Properties.ConnectionObject, cbVendor.Value)
            If Not m_PT.ValidateVendor(VenBoVendor.AcctKey) Then
                If Not PT.PostVendorByClass(VenBoVendor) Then
                    ShowMessageBox("Could not post vendor to Peachtree - bill will not be created." & vbCrLf & vbCrLf & m_PT.ErrDescription, MsgBoxStyle.Critical, "Error")
                    rsItems.Close()
                    Exit Sub
                Else
                    VenBoVendor.Save()
                End If
            End If
            VendAccountID = VenBoVendor.AcctKey

            With m_PT
                ' First pass: counts the rows with a nonzero quantity into iCount, which every
                ' BillAddLine later receives. It also sums the amount for the terms and registers
                ' each inventory part under an "S_" prefix.
                For iRow = 1 To fgJournal.Rows.Count - 1
                    With fgJournal.Rows(iRow)
                        dblQty = Math.Round(.Item("Quantity"), 2, System.MidpointRounding.AwayFromZero)
                        dblCost = Math.Round(.Item("Cost"), 5, System.MidpointRounding.AwayFromZero)
                        eTypeID = CType(.Item("TypeID"), IPurchaseOrder.EntryType)
                        sItem = ""
                        accountID = ""
                        ' The sum uses the unrounded product and includes rows with a zero
                        ' quantity, which add nothing: rows of 2 x 5 and 1 x 3.5 sum to 13.5.
                        dblAmount = dblAmount + (dblQty * dblCost)
                        If dblQty <> 0 Then
                            iCount = iCount + 1
                            If eTypeID = IPurchaseOrder.EntryType.eItem Then
                                If Not .Item("ItemID") Is Nothing Then
                                    accountID = CType(.Item("ItemID"), String)
                                End If
                                With rsItems
                                    .Filter = "ItemID = '" & accountID & "'"
                                    If .EOF = False Then
                                        sItem = .Fields("Part").Value
                                    Else
                                        sItem = ""
                                    End If
                                End With
                                If Len(sItem) > 0 Then
                                    If rsItems.EOF = False Then
                                        If Not m_PT.ItemPost("S_" & sItem, rsItems.Fields("Desc").Value, rsItems.Fields("PriceA").Value, rsItems.Fields("PriceB").Value, rsItems.Fields("PriceC").Value, rsItems.Fields("RUnits").Value, "", "", "", 0, 0) Then
                                            ' Posting errors whose text contains this field-name
                                            ' phrase are not shown. Any other part error is shown,
                                            ' and the loop continues with the next row.
                                            If InStr(m_PT.ErrDescription, "This happened for Field Name: Item ID") = 0 Then
                                                ShowMessageBox("Error posting part: " & m_PT.ErrDescription, MsgBoxStyle.Critical, "Error")
                                                sItem = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next iRow
                ' For credits the whole sum is negated once here, since the first pass does not
                ' negate quantities: 13.5 becomes -13.5 before CalcTerms.
                If m_Mode = IPurchaseOrder.TransType.eVendorCredit Then
                    dblAmount = -dblAmount
                End If
                CalcTerms(dInvoiceDate, dblAmount, NetDue, DiscountDate, DiscountAmount)
                ' Every bill line below is added between TransactionStart and the BillPost call at
                ' the end.
                .TransactionStart()
                'NOW ADD THE ITEMS TO THE BILL
                For iRow = 1 To fgJournal.Rows.Count - 1
                    With fgJournal.Rows(iRow)
                        Dim qty As Double = Math.Round(.Item("Quantity"), 2, System.MidpointRounding.AwayFromZero)
                        Dim cost As Double = Math.Round(.Item("Cost"), 5, System.MidpointRounding.AwayFromZero)
                        Dim sAccount As String = ""
                        Dim eType As IPurchaseOrder.EntryType = CType(.Item("TypeID"), IPurchaseOrder.EntryType)
                        Dim itemID As String = ""
                        Dim JobId As String = ""
                        Dim rstInven As New SolveTia.Recordset
                        Dim memo As String = ""
                        Dim Part As String = ""
                        Dim Project As String = ""
                        Dim sClass As String = ""

                        ' This pass negates each credit quantity, so line quantities and amounts
                        ' are negative and agree with the negated sum used for the terms.
                        If m_Mode = IPurchaseOrder.TransType.eVendorCredit Then
                            qty = -qty
                        End If

                        If Not .Item("Memo") Is Nothing Then memo = .Item("Memo")
                        If Not .Item("ItemID") Is Nothing Then itemID = .Item("ItemID")
                        If Not .Item("Job") Is Nothing Then JobId = .Item("JobID")
                        If Not .Item("JobClassExt") Is Nothing Then sClass = .Item("JobClassExt")
                        dblTotal = (qty * cost)

                        If eType = IPurchaseOrder.EntryType.eAccount Then
                            sAccount = m_NameValue.AccountFromID(.Item("ItemID"))
                        Else
                            With rsItems
                                .Filter = "ItemID = '" & itemID & "'"
                                If Not .EOF Then
                                    Dim szDept2 As String = m_NameValue.DeptFromID(fgJournal.Rows(iRow).Item("DeptID"))
                                    If Len(.Fields("CostCR").Value) > 0 Then
                                        sAccount = .Fields("CostCR").Value
                                    Else
                                        If .Fields("Type").Value = "I" Then
                                            sAccount = m_Properties.Value(eProperties.propInvCostCR)
                                        Else
                                            sAccount = m_Properties.Value(eProperties.propInvCostDB)
                                        End If
                                    End If
                                    If Not NameValue.ValidateAccount(sAccount, True, szDept2, sAccount) Then
                                        ShowMessageBox("Could not create a good account number using " & .Fields("CostCR").Value & " and department " & szDept2 & ".  The bill will need to be manually entered.", MsgBoxStyle.Critical, "Error")
                                        rsItems.Close()
                                        Exit Sub
                                    End If
                                    ' Part is only set when the item has an inventory record. It
                                    ' is later prefixed "S_" so it matches the ID registered in
                                    ' the first pass.
                                    Part = .Fields("Part").Value
                                Else
                                    sAccount = m_Properties.Value(eProperties.propInvCostCR)
                                End If
                            End With
                        End If

                        If qty <> 0 Then
                            Dim journalLine As String = ""
                            Dim isPO As Boolean = False
                            ' isPO is False in purchase-order mode and True otherwise, and only
                            ' the non-purchase-order mode passes the PO header memo as
                            ' journalLine.
                            If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                                isPO = False
                                journalLine = ""
                            Else
                                isPO = True
                                If Not m_objPO Is Nothing Then
                                    journalLine = m_objPO.HeaderMemo
                                Else
                                    journalLine = ""
                                End If
                            End If
                            If Len(Part) > 0 Then
                                Part = "S_" & Part
                            End If

                            ' Project is the upper-cased job name, with the class appended after a
                            ' comma when present: job "roof" and class "labor" give "ROOF,labor".
                            If Len(JobId) > 0 Then
                                Project = UCase(m_NameValue.JobFromID(JobId))
                                If Len(sClass) > 0 Then
                                    Project = Project & "," & sClass
                                End If
                            Else
                                Project = ""
                            End If

                            If m_objPO Is Nothing Then
                                poHeaderMemo = ""
                            Else
                                poHeaderMemo = m_objPO.HeaderMemo
                            End If

                            ' Each line repeats the vendor, invoice, dates formatted MM/dd/yyyy,
                            ' discount and terms, together with the nonzero-row count. The line
                            ' amount is cost x qty rounded to cents, and the cost is rounded to 5
                            ' places.
                            m_PT.BillAddLine(iCount, VendAccountID, sInvoiceNo, dInvoiceDate, "", "", "", "", "", "", "", Format(NetDue, "MM/dd/yyyy"), Format(DiscountDate, "MM/dd/yyyy"), DiscountAmount, m_Properties.Value(eProperties.propInvPurchCR), "", qty, Part, memo, sAccount, Math.Round(cost, 5, MidpointRounding.AwayFromZero), Math.Round((cost * qty), 2, MidpointRounding.AwayFromZero), Project, isPO, cbTerms.Text, poHeaderMemo, journalLine)

                        End If

                    End With

                Next iRow


                ' A post failure only shows a message asking for manual entry; no further step is
                ' taken here.
                If Not m_PT.BillPost() Then ShowMessageBox("Error posting bill to Peachtree: " & vbCrLf & m_PT.ErrDescription & vbCrLf & vbCrLf & "The bill will need to be manually entered into Peachtree.", MsgBoxStyle.Critical, "Error")
            End With


        End If
        ' Reached after any branch finishes normally, or after nothing at all when the package
        ' value is not 4, 5 or 6.
        rsItems.Close()

    End Sub


End Class
