' Copies a mobile dispatch's recorded lines, notes, signatures and payments into an existing or
' new sales invoice object, and reports problems as accumulated text rather than failing outright.
' The caller hands over the invoice with SetInvoice, sets Dispatch and optionally FormName, then
' calls Import and reads Notification. Import loads the matching invoice or starts a fresh one,
' adds each part row, adds the distinct notes as note rows, and recalculates totals. It then calls
' StorePayments to rebuild the payments from the mobile payment record, and finally checks the
' dispatch for an open purchase order.
Option Explicit On

Imports SolveTia
''' <summary>
''' Pulls Mobile Dispatch data into the current Invoice
''' </summary>
Public Class InvoiceMobileImportNew
    Inherits ObjectBase
    ''' <summary>
    ''' Target invoice, set only through SetInvoice; Import dereferences it on every path, including
    ''' the one where no rows are found, so SetInvoice must be called first.
    ''' </summary>
    Dim m_Invoice As SalesRecord = Nothing
    Dim m_FormName As String = ""
    Dim m_Dispatch As String = ""
    ''' <summary>
    ''' Accumulates one line per non-fatal problem from Import and StorePayments; nothing here
    ''' clears it, so messages from repeated calls on the same instance keep piling up.
    ''' </summary>
    Dim m_Notification As String = ""
    ''' <summary>
    ''' Mobile payment settings loaded at the start of Import; StorePayments reads the payment
    ''' methods from it, so it relies on Import having run first.
    ''' </summary>
    Dim m_MobProp As SolveTia.Models.MobilePropertiesModel = Nothing

    ''' <summary>
    ''' Gets notification messages for the purposes of importing the invoice
    ''' </summary>
    Public ReadOnly Property Notification() As String
        Get
            Return m_Notification
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets which dispatch to be imported
    ''' </summary>
    Public Property Dispatch() As String
        Get
            Return m_Dispatch
        End Get
        Set(ByVal Value As String)
            m_Dispatch = Value
        End Set
    End Property

    ''' <summary>
    ''' Property is set by the import form, to apply the form to a newly imported invoice
    ''' </summary>
    Public Property FormName() As String
        Get
            Return m_FormName
        End Get
        Set(ByVal Value As String)
            m_FormName = Value
        End Set
    End Property

    ''' <summary>
    ''' Allows the invoice to be set directly and not be dependent on the Invoice variable
    ''' </summary>
    ''' <param name="InvoiceObject">Pointer to the Invoice to be imported into</param>
    Public Sub SetInvoice(ByRef InvoiceObject As SalesRecord)
        ' Keeps a reference to the caller's object, so every change Import makes appears on the
        ' caller's invoice.
        m_Invoice = InvoiceObject
    End Sub
    ''' <summary>
    ''' Import the mobile dispatch into the temp_Invoice table
    ''' </summary>
    ''' <returns>True if imported, false otherwise</returns>
    Public Function [Import]() As Boolean
        ' The result is True unless the query returns no rows; per-item, note, total and payment
        ' failures only add to Notification.
        Import = True

        ' Fallback for the invoice and cash or card payment date; it is replaced below by the
        ' dispatch's completion date or today's date.
        Dim dtComplete As Date = CDate(Nothing)

        ' Must be loaded before StorePayments runs, because the payment method for each tender
        ' type comes from these properties.
        m_MobProp = SQLControllers.MobilePropertiesController.Load()

        Dim aNotes() As String
        Dim rsItems As New Recordset

        ' The inner join to Customer means a dispatch whose customer row is missing returns no
        ' rows, which gives the same error as a missing dispatch. Ordering by Counter keeps the
        ' lines in the order they were recorded on the mobile device.
        rsItems.Open("SELECT Dispatch.CustNo, Dispatch.LocNo, MobInv.Dispatch, MobInv.WH, Invoice, Part, [Desc], Repair, Price, Quan, Amount, Serial, Tax1, Tax2, Tax3, Tax4, Tax5, Tax6, InvType, " & _
                    "FRPLab, FRPMat, FRPOther, " & _
                    "MobInv.Notes AS InvNotes, " & _
                    "Dispatch.Notes AS Notes, " & _
                    "MobInv.Taxed, MobInv.NoPrint, " & _
                    "MobInv.Tech, MobInv.JobClass, MobInv.AuthorizeID, MobInv.AcceptanceID" & _
                    " FROM (MobInv" & _
                    " INNER JOIN Dispatch ON MobInv.Dispatch = Dispatch.Dispatch)" & _
                    " INNER JOIN Customer ON Dispatch.CustNo = Customer.CustNo" & _
                    " WHERE MobInv.Dispatch = '" & modADOLib.SQLStr(m_Dispatch) & "'" & _
                    " ORDER BY [Counter]", _
                 m_objProperties.ConnectionObject, _
                 ADODB.CursorTypeEnum.adOpenKeyset, _
                 ADODB.LockTypeEnum.adLockOptimistic)

        ' No rows means nothing is imported and the invoice is left untouched apart from
        ' RemoteControl being reset at the end.
        If rsItems.EOF Then
            ErrorMessage = "Either the dispatch or the related customer record for the invoice you selected could not be located."
            Import = False
        Else

            ' The notes array always keeps one empty spare slot at its end. Stored notes occupy
            ' indexes 0 to UBound-1, so after two distinct notes the array has three slots with
            ' index 2 empty.
            ReDim aNotes(0)

            Dim rsDC As New Recordset

            ' Uses the dispatch's completion date as the invoice date; a missing dispatch row or a
            ' null Complete falls back to today's date.
            rsDC.Open("SELECT [Complete] FROM [Dispatch] WHERE [Dispatch] = '" & modADOLib.SQLStr(CStr(rsItems.Fields("Dispatch").Value)) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rsDC.EOF Then
                dtComplete = Now().Date
            Else
                If rsDC.Fields("Complete").Value Is System.DBNull.Value Then
                    dtComplete = Now().Date
                Else
                    dtComplete = CDate(rsDC.Fields("Complete").Value)
                End If
            End If
            rsDC.Close()
            rsDC = Nothing

            With m_Invoice
                ' RemoteControl stays True for the whole import and is set back to False just
                ' before Import returns.
                .RemoteControl = True
                .DispatchNotesImported = True
                .DispatchPartsImported = True

                ' Looking up by dispatch with a blank invoice number reuses an invoice already
                ' made from this dispatch. When Load fails, a new invoice is started with no items
                ' and the default department.
                .Dispatch = CStr(rsItems.Fields("Dispatch").Value)
                .Invoice = ""
                If Not .Load() Then
                    .Items.Clear()
                    .DispatchNotesImported = False
                    .DispatchPartsImported = True

                    ' make sure the invoice is stored in the default department
                    If .Department.Length = 0 Then
                        .Department = CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefNormalDept))
                    End If
                End If
                ' now fill out the dispatch notes
                .FillDispatchNotes(False)


                Try
                    ' Form and date assignments are each wrapped in their own Try, so a rejected
                    ' value is reported and the import carries on.
                    .FormName = FormName
                Catch ex As Exception
                    m_Notification &= "Could not assign invoice form." + vbNewLine
                End Try
                Try
                    .InvoiceDate = dtComplete
                Catch ex As Exception
                    m_Notification &= "Could not set invoice date." + vbNewLine
                End Try
                ' Warehouse and signature IDs are read while the recordset is still on its first
                ' row, so that row's values apply to the whole invoice. An unknown warehouse
                ' leaves the invoice's warehouse unchanged.
                If (ValidateWarehouse(rsItems.Fields("WH").Value)) Then
                    .Warehouse = CStr(rsItems.Fields("WH").Value)
                Else
                    m_Notification &= "Could not assign to warehouse specified in the mobile invoice - warehouse " & _
                        rsItems.Fields("WH").Value & " is not a valid warehouse." & vbNewLine
                End If
                ' A signature is loaded only when its ID is non-empty; otherwise any signature
                ' already on the invoice is kept.
                If Not String.IsNullOrEmpty(rsItems.Fields("AuthorizeID").Value) Then
                    .AuthorizeSignature = SQLControllers.SignatureController.Load(rsItems.Fields("AuthorizeID").Value)
                End If
                If Not String.IsNullOrEmpty(rsItems.Fields("AcceptanceID").Value) Then
                    .AcceptanceSignature = SQLControllers.SignatureController.Load(rsItems.Fields("AcceptanceID").Value)
                End If

                ' Each row contributes its note once to aNotes and, when it has a part, one
                ' invoice line.
                While Not rsItems.EOF

                    ' add notes if we haven't stored that note already
                    Dim bNotesExists As Boolean = True
                    Dim i As Integer
                    ' Scans every slot, including the empty spare one. The flag is cleared when a
                    ' match is found, so it ends up True only for a note not yet stored.
                    For i = 0 To UBound(aNotes)
                        If aNotes(i) = rsItems.Fields("InvNotes").Value Then
                            bNotesExists = False
                        End If
                    Next

                    ' Writes the new note into the spare slot and then grows the array by one,
                    ' which restores the empty spare slot at the end.
                    If bNotesExists Then
                        aNotes(UBound(aNotes)) = rsItems.Fields("InvNotes").Value
                        ReDim Preserve aNotes(UBound(aNotes) + 1)
                    End If

                    ' Rows without a part carry only a note and add no line.
                    If (Len(rsItems.Fields("Part").Value) > 0) Then


                        Dim sPrint As String
                        ' The printing flag goes to ExtStoreRow as the string "0" or "-1", not as
                        ' a Boolean.
                        If rsItems.Fields("NoPrint").Value Then
                            sPrint = "0" ' don't print
                        Else
                            sPrint = "-1" ' do print
                        End If

                        Dim bTechLocked As Boolean
                        ' Any non-empty technician value marks the line as locked to a technician.
                        If Len(rsItems.Fields("Tech").Value) > 0 Then
                            bTechLocked = True
                        Else
                            bTechLocked = False
                        End If

                        Dim sItem As String
                        Dim sDesc As String
                        Dim sRepair As String
                        Dim dblQuan As Double
                        Dim dblPrice As Double
                        Dim dblAmount As Double
                        Dim dblTax1 As Double
                        Dim dblTax2 As Double
                        Dim dblTax3 As Double
                        Dim dblTax4 As Double
                        Dim dblTax5 As Double
                        Dim dblTax6 As Double
                        Dim sSerial As String
                        Dim sWH As String
                        Dim bTaxed As Boolean
                        Dim dblLabor As Double
                        Dim dblMaterial As Double
                        Dim dblOther As Double
                        Dim sJobClass As String

                        sItem = rsItems.Fields("Part").Value
                        sDesc = rsItems.Fields("Desc").Value
                        dblQuan = rsItems.Fields("Quan").Value
                        dblPrice = rsItems.Fields("Price").Value
                        dblAmount = rsItems.Fields("Amount").Value
                        sRepair = rsItems.Fields("Repair").Value
                        dblTax1 = rsItems.Fields("Tax1").Value
                        dblTax2 = rsItems.Fields("Tax2").Value
                        dblTax3 = rsItems.Fields("Tax3").Value
                        dblTax4 = rsItems.Fields("Tax4").Value
                        dblTax5 = rsItems.Fields("Tax5").Value
                        dblTax6 = rsItems.Fields("Tax6").Value
                        sSerial = rsItems.Fields("Serial").Value
                        sWH = rsItems.Fields("WH").Value
                        bTaxed = rsItems.Fields("Taxed").Value
                        dblLabor = rsItems.Fields("FRPLab").Value
                        dblMaterial = rsItems.Fields("FRPMat").Value
                        dblOther = rsItems.Fields("FRPOther").Value
                        sJobClass = rsItems.Fields("JobClass").Value


                        'bug 18413
                        If sRepair.Length > 0 Then
                            ' For repair lines, the price is recomputed from the per-unit labor,
                            ' material and other charges, and each charge is scaled by quantity.
                            ' With labor 40, material 7.5, other 2.5 and quantity 3, price becomes
                            ' 50, the charges become 120, 22.5 and 7.5, and the amount becomes
                            ' 150. The imported Price and Amount are ignored.
                            dblPrice = Math.Abs(dblLabor + dblMaterial + dblOther)

                            ' Each scaled charge is rounded to cents before summing, so the amount
                            ' equals the sum of the stored charges.
                            dblLabor = Math.Round(dblLabor * dblQuan, 2)
                            dblMaterial = Math.Round(dblMaterial * dblQuan, 2)
                            dblOther = Math.Round(dblOther * dblQuan, 2)

                            dblAmount = FinRound(dblLabor + dblMaterial + dblOther, 2)
                        End If


                        ' Discount rows pass zero quantity and zero price, with the row's price in
                        ' the position where ordinary lines pass the amount. They also pass zero
                        ' labor, material and other charges.
                        If rsItems.Fields("InvType").Value = "D" Then
                            Try

                                ' Bug 19119, Do not import ExSales category after-effects as part of the discount line; bAffectsUDTax should be 0 not false.
                                .ExtStoreRow(sItem, sDesc, 0, 0, dblPrice,
                                             "", dblTax1,
                                             dblTax2, dblTax3, dblTax4, dblTax5,
                                             dblTax6, sSerial, "", 0,
                                             sJobClass, sWH, True, 0, 0, 0, sPrint, bTechLocked, bTaxed)

                            Catch ex As Exception
                                m_Notification &= "There was an error attempting to import discount item '" & rsItems.Fields("Part").Value & "' into the invoice:" + vbNewLine + ex.Message & vbNewLine
                            End Try
                        Else
                            Try
                                ' Ordinary lines are stored with their quantity, price, amount and
                                ' scaled charges. A failure here is reported per part, and the
                                ' loop moves on to the next row.
                                .ExtStoreRow(sItem, sDesc, dblQuan, dblPrice, dblAmount,
                                    sRepair, dblTax1, dblTax2, dblTax3, dblTax4, dblTax5,
                                    dblTax6, sSerial, "", 0, sJobClass,
                                    sWH, True, dblLabor, dblMaterial, dblOther, sPrint, bTechLocked, bTaxed)

                                ' Verify that quantity in stock is sufficient for this part.
                                If .VerifyQuantityInStock(sItem, sWH) = False Then
                                    ' A short stock level only adds a warning; the line stays on
                                    ' the invoice.
                                    m_Notification &= "There is an insufficient quantity of item " & sItem & " in stock." + vbNewLine
                                End If

                            Catch ex As Exception
                                m_Notification &= "There was an error attempting to import item '" & rsItems.Fields("Part").Value & "' into the invoice:" + vbNewLine + ex.Message & vbNewLine
                            End Try
                        End If

                    End If

                    rsItems.MoveNext()
                End While
            End With

            ' store the notes from the aNotes array

            Dim rl As New JournalRelationalNameValue
            rl.SetConnection(m_objProperties.ConnectionObject, "InvoiceMobileInvoiceNew.Import")
            ' Note rows are stored under the part resolved from the configured dispatch notes
            ' item.
            Dim sDispatchNotes As String = rl.PartFromID(m_objProperties.Value(ESCPropertiesBase.eProperties.propDispatchNotesItem))

            Try
                Dim ii As Integer
                ' Stops before the last index so the empty spare slot is skipped; empty notes are
                ' also skipped. A failure stops the remaining notes but not the import.
                For ii = 0 To UBound(aNotes) - 1
                    If Len(aNotes(ii)) > 0 Then
                        ' Each distinct note becomes its own row, with zero quantity, price and
                        ' amount, and the note text in the description position.
                        m_Invoice.ExtStoreRow(sDispatchNotes, aNotes(ii), 0, 0, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", False, 0, 0, 0, "", True, "")
                    End If
                Next
            Catch ex As Exception
                m_Notification &= "There was an error attempting to store notes into the invoice:" + vbNewLine + ex.Message & vbNewLine
            End Try
            rl.Dispose()

            Try
                With m_Invoice
                    ' Totals are recalculated after all lines and notes are in place, and before
                    ' payments and prepayments are applied.
                    .CalculateTotals()
                End With
            Catch ex As Exception
                m_Notification &= "There was an error attempting to calculate sales totals in the invoice:" + vbNewLine + ex.Message & vbNewLine
            End Try

            ' ...and deposits

            Dim bPaymentsStored As Boolean = StorePayments(m_Dispatch, m_Invoice.PaymentsObject, dtComplete)

            ' Runs after StorePayments, so any quote prepayment is applied on top of the rebuilt
            ' mobile payments.
            m_Invoice.AutoApplyPrepaymentFromQuote()

            If Len(Dispatch) > 0 Then
                Dim rsPL As Recordset = New Recordset
                ' An uncleared purchase order linked to the dispatch only produces a warning.
                rsPL.Open("SELECT * FROM POLed WHERE DispatchNo = '" + modADOLib.SQLStr(m_Dispatch) + "' and Cleared = 0", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rsPL.EOF Then
                    rsPL.Close()
                    m_Notification &= "The dispatch for this invoice has an open purchase order." + vbNewLine

                End If
                rsPL.Close()
            End If
        End If

        rsItems.Close()
        ' Runs on both the found and not-found paths, which is why m_Invoice must be set before
        ' Import.
        m_Invoice.RemoteControl = False
    End Function
    Public Function StorePayments(ByVal szDispatch As String, ByRef objPayStore As TenderPayments, ByVal payDate As Date) As Boolean
        ' Used only to decrypt the stored card number.
        Dim iEncrypt As IEncryptString = New EncryptString
        Dim rs As Recordset = New Recordset
        With rs
            .Open("SELECT * FROM MobPay WHERE Dispatch = '" & modADOLib.SQLStr(szDispatch) & "'", m_objProperties.ConnectionObject, 0, 1)
            ' Reads only the first payment row for the dispatch. When one exists, the invoice's
            ' existing payments are cleared first, so a repeated import replaces the payments
            ' instead of adding them again.
            If Not .EOF Then
                'HACK to prevent duplication
                objPayStore.Payments.Clear()

                'Bug #16866 - got rid of the extra real websync tables
                Try
                    ' Cash, check and card are each handled in their own Try, so a failure in one
                    ' is reported and the other two are still attempted. A zero amount adds no
                    ' payment of that type.
                    If .Fields("Cash").Value <> 0 Then
                        Dim p As New Tender
                        p.Amount = CDbl(.Fields("Cash").Value)
                        p.PayType = "Cash"
                        '8818 - php mobile pulls paymentmethod from fields
                        p.PayMethod = m_MobProp.PaymentMethodCash
                        p.Source = "S"

                        'Bug #16987 - php mobile populates account from payMethod
                        Dim rs2 As Recordset = New Recordset

                        ' The payment's account comes from the payment method's row in PayMethd;
                        ' if no row exists, the account is left unset.
                        rs2.Open("SELECT Account FROM PayMethd WHERE PayMethod = '" & modADOLib.SQLStr(m_MobProp.PaymentMethodCash) & "'", m_objProperties.ConnectionObject, 0, 1)

                        If rs2.EOF = False Then
                            p.Account = rs2.Fields("Account").Value
                        End If
                        rs2.Close()

                        p.Check = "Cash"
                        p.CheckDate = payDate
                        p.DepositNum = RecGetDeposit()
                        objPayStore.Payments.Add(p)
                    End If
                Catch ex As Exception
                    m_Notification &= "There was an error attempting to store the cash payment into the invoice:" + vbNewLine + ex.Message & vbNewLine
                End Try

                Try
                    If .Fields("Check").Value <> 0 Then
                        Dim p As New Tender
                        p.Amount = CDbl(.Fields("Check").Value)
                        p.PayType = "Check"
                        '8818 - php mobile pulls paymentmethod from fields
                        p.PayMethod = m_MobProp.PaymentMethodCheck
                        p.Source = "S"

                        'Bug #16987 - php mobile populates account from payMethod
                        Dim rs2 As Recordset = New Recordset

                        rs2.Open("SELECT Account FROM PayMethd WHERE PayMethod = '" & modADOLib.SQLStr(m_MobProp.PaymentMethodCheck) & "'", m_objProperties.ConnectionObject, 0, 1)

                        If rs2.EOF = False Then
                            p.Account = rs2.Fields("Account").Value
                        End If
                        rs2.Close()

                        ' Unlike cash, a check payment takes its date from the mobile record,
                        ' falling back to LogonDate when CheckDate is null.
                        p.Check = .Fields("CheckNum").Value

                        If Not (.Fields("CheckDate").Value Is System.DBNull.Value) Then
                            p.CheckDate = .Fields("CheckDate").Value
                        Else
                            p.CheckDate = LogonDate
                        End If

                        p.DepositNum = RecGetDeposit()
                        objPayStore.Payments.Add(p)
                    End If
                Catch ex As Exception
                    m_Notification &= "There was an error attempting to store the check payment into the invoice:" + vbNewLine + ex.Message & vbNewLine
                End Try

                Try
                    If .Fields("CreditCard").Value <> 0 Then
                        Dim p As New Tender

                        p.NameCard = .Fields("name").Value
                        p.Amount = CDbl(.Fields("CreditCard").Value)
                        p.PayType = "Credit Card"
                        'Bug #16862
                        Select Case CStr(.Fields("CardType").Value)
                            ' Card type text chooses the configured payment method; any type not
                            ' listed uses the general credit card method.
                            Case "Master Card", "MasterCard"
                                p.PayMethod = m_MobProp.PaymentMethodMasterCard
                            Case "Visa"
                                p.PayMethod = m_MobProp.PaymentMethodVisa
                            Case "Discover"
                                p.PayMethod = m_MobProp.PaymentMethodDiscover
                            Case "AMEX"
                                p.PayMethod = m_MobProp.PaymentMethodAMEX
                            Case Else
                                p.PayMethod = m_MobProp.PaymentMethodCreditCard ' Bug #8818; no default card field in php mobile
                        End Select
                        p.Source = "S"

                        'Bug #16987 - php mobile populates account from payMethod
                        Dim rs2 As Recordset = New Recordset

                        rs2.Open("SELECT Account FROM PayMethd WHERE PayMethod = '" & modADOLib.SQLStr(p.PayMethod) & "'", m_objProperties.ConnectionObject, 0, 1)

                        If rs2.EOF = False Then
                            p.Account = rs2.Fields("Account").Value
                        End If
                        p.Check = p.PayMethod
                        p.CardType = .Fields("CardType").Value

                        'If auth failed, comment out
                        If .Fields("Auth").Value = "Failed" Then
                            ' A failed authorization is stored as a blank authorization code, and
                            ' the user is told to charge again; the payment itself is still added.
                            p.Auth = ""
                            m_Notification &= "The credit card charge failed for this transaction.  You may need to charge this transaction again." + vbNewLine
                        Else
                            p.Auth = .Fields("Auth").Value
                        End If

                        p.TransID = .Fields("TransId").Value

                        p.CheckDate = payDate

                        ' The card number is stored encrypted and is decrypted only when
                        ' non-empty, so an empty value passes through unchanged.
                        Dim sTemp As String = .Fields("CardNum").Value
                        If Len(sTemp) > 0 Then
                            sTemp = iEncrypt.Decrypt(sTemp)

                        End If
                        p.CardNumber = sTemp

                        ' Turns a two-digit expiry year and month into the first day of that
                        ' month, stored as DepositDate; this is done only when both parts are
                        ' present.
                        If Len(.Fields("CardMo").Value) > 0 And Len(.Fields("CardYr").Value) > 0 Then
                            Dim nMonth As Integer = CInt(.Fields("CardMo").Value)
                            Dim nYear As Integer
                            ' Years above 80 are read as 1900s and the rest as 2000s, so 27
                            ' becomes 2027 and 95 becomes 1995.
                            nYear = CInt(IIf(.Fields("CardYr").Value > 80, 1900 + .Fields("CardYr").Value, 2000 + .Fields("CardYr").Value))
                            Dim dt As New Date(nYear, nMonth, 1)
                            p.DepositDate = dt
                        End If
                        rs2.Close()
                        objPayStore.Payments.Add(p)
                    End If
                Catch ex As Exception
                    m_Notification &= "There was an error attempting to store the credit card payment into the invoice:" + vbNewLine + ex.Message & vbNewLine
                End Try
            End If
        End With
        rs.Close()
        rs = Nothing
    End Function

    Private Function RecGetDeposit() As String
        ' A deposit number is fetched from Receivables only when the accounting package setting is
        ' 0; otherwise the payment gets an empty deposit number.
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 0 Then
            Dim g As New Receivables
            With g
                .SetProperties(m_objProperties)
                .SetConnection(m_objProperties.ConnectionObject)
                .LogonDate = m_LogonDate
                Return .RecGetDeposit()
            End With
        End If
        Return ""
    End Function

    Private Function ValidateWarehouse(ByVal WH As String) As Boolean
        ' Returns True only when a Warehous row with exactly this code exists.
        Dim rs As Recordset = New Recordset
        Dim bStatus As Boolean = True
        With rs
            .Open("SELECT WH FROM Warehous WHERE WH = '" & modADOLib.SQLStr(WH) & "'", _
                m_objProperties.ConnectionObject, _
                ADODB.CursorTypeEnum.adOpenForwardOnly, _
                ADODB.LockTypeEnum.adLockReadOnly)
            If .EOF Then
                bStatus = False
            End If
            .Close()
        End With
        ValidateWarehouse = bStatus
    End Function
End Class
