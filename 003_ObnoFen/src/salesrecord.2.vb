' Saves an invoice's header row to the Sales table. Payments are split into cash, check and card
' totals, and the balance becomes change or a charged amount. The authorize and acceptance
' signatures are added, modified or deleted, and then a single Sales row is inserted or edited
' through an optimistic-lock recordset. Before writing, the method refuses an invoice that already
' exists in receivables or in Sales while adding. It also refuses a row whose stored Modified time
' is newer than the one held in memory. Every False result leaves a message in m_ErrDesc.
Imports ADODB
Imports SolveTia
Imports SolveTia.SQLControllers
Imports SolveTia.Models

Partial Public Class SalesRecord
    Inherits SalesRecordBase


#Region "Private Member Variables"

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Signatures are written before any Sales row check, so a later refusal or exception still
    ''' leaves those signature changes stored.
    ''' </summary>
    Private Function SalesSaveMaster() As Boolean
        Dim rst As New SolveTia.Recordset
        Dim AmtCash As Double = 0
        Dim AmtCreditCard As Double = 0
        Dim AmtCheck As Double = 0
        Dim AmtCharge As Double = 0
        Dim AmtChange As Double = 0
        ' Negating the credits and then subtracting them means TotalDue is Totals.Total plus
        ' AppliedCredits.TotalPayments. Both are read before CalculateTotals runs below.
        Dim AmtAppliedCredits As Double = -AppliedCredits.TotalPayments
        Dim TotalDue As Double = Totals.Total - AmtAppliedCredits

        Try
            ' Recalculates the totals after TotalDue was taken. InvAmount further down reads
            ' Totals.SubTotal as it stands after this call.
            CalculateTotals()
            'Calc info for Sales.tender fields
            Dim PaySum As Double

            ' Only exact "Cash", "Check" and "Credit Card" types are tallied; any other pay type
            ' adds to no bucket and so to neither PaySum nor the stored amounts.
            For Each t As Tender In PaymentsObject.Payments
                Select Case t.PayType
                    Case "Cash"
                        AmtCash += t.Amount
                    Case "Check"
                        AmtCheck += t.Amount
                    Case "Credit Card"
                        AmtCreditCard += t.Amount
                    Case Else
                        'unknown payment type...?
                End Select
            Next

            ' Each bucket is rounded to cents before summing, so PaySum can differ slightly from
            ' rounding the raw total.
            PaySum = Math.Round(AmtCash, 2) + Math.Round(AmtCreditCard, 2) + Math.Round(AmtCheck, 2)

            ' Paying past the balance, in the direction of its sign, gives change; otherwise the
            ' shortfall is charged. Example: TotalDue 80 with 100 paid gives change 20, and 50
            ' paid gives charge 30. A refund of -40 with -50 paid gives change -10. An exact
            ' payment gives charge 0.
            If (TotalDue >= 0 And PaySum > TotalDue) Or (TotalDue < 0 And PaySum < TotalDue) Then
                AmtChange = PaySum - Math.Round(TotalDue, 2)
            Else
                AmtCharge = Math.Round(TotalDue, 2) - PaySum
            End If


            ' Saving a quote always clears OnHold, which is what the Hold field receives below.
            If InvoiceType = "Quote" Then 'we want it off hold
                OnHold = False
            End If

            If QuoteStatus <> QuoteStatusEnum.Rejected Then
                ' ReasonLostID survives only for rejected quotes; every other status stores it
                ' blank.
                ReasonLostID = "" ' we only record a reason lost on rejection
            End If

            'Save our signatures
            If Not String.IsNullOrEmpty(AuthorizeSignature.SignatureData) Then
                ' we have a signature
                If String.IsNullOrEmpty(AuthorizeSignature.ID) Then
                    ' save new
                    AuthorizeSignature.ID = Guid.NewGuid.ToString
                    ' The new GUID is assigned before Add, so the AuthorizeID written to Sales
                    ' matches the stored signature.
                    SignatureController.Add(AuthorizeSignature)
                Else
                    ' modify existing
                    SignatureController.Modify(AuthorizeSignature)
                End If
            Else
                ' no signature data, we should remove any existing ID
                If Not String.IsNullOrEmpty(AuthorizeSignature.ID) Then
                    ' With no signature data, any stored signature is deleted and the object
                    ' replaced. AuthorizeID then records the fresh model's ID.
                    SignatureController.Delete(AuthorizeSignature.ID)
                End If

                ' and clear the object out
                AuthorizeSignature = New SignatureModel
            End If

            ' The acceptance signature follows the same add, modify or delete rules as the
            ' authorize signature.
            If Not String.IsNullOrEmpty(AcceptanceSignature.SignatureData) Then
                ' we have a signature
                If String.IsNullOrEmpty(AcceptanceSignature.ID) Then
                    ' save new
                    AcceptanceSignature.ID = Guid.NewGuid.ToString
                    SignatureController.Add(AcceptanceSignature)
                Else
                    ' modify existing
                    SignatureController.Modify(AcceptanceSignature)
                End If
            Else
                ' no signature data, we should remove any existing ID
                If Not String.IsNullOrEmpty(AcceptanceSignature.ID) Then
                    SignatureController.Delete(AcceptanceSignature.ID)
                End If

                ' and clear the object out
                AcceptanceSignature = New SignatureModel
            End If

            Debug.Print("Writing invoice " & Invoice)
            With rst
                ' A static cursor with optimistic locking lets the same recordset either AddNew or
                ' Edit the row. The invoice value passes through SQLStr before being placed in the
                ' query text.
                .Open("SELECT * FROM Sales WHERE Invoice = '" & SQLStr(Invoice) & "'", _
                  m_Properties.ConnectionObject, _
                   CursorTypeEnum.adOpenStatic, _
                   LockTypeEnum.adLockOptimistic)

                ' No Sales row means this is an insert, even if Mode is not add.
                If .EOF Then
                    Dim tmpRecordset As New SolveTia.Recordset
                    Dim RecordExists As Boolean

                    ' Receivables is checked first, so an invoice already carried there is not
                    ' added again to Sales. The probe recordset is closed before either result is
                    ' acted on.
                    tmpRecordset.Open("SELECT Invoice FROM Receivab WHERE Invoice = '" & SQLStr(Invoice) & "'", m_Properties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    RecordExists = Not tmpRecordset.EOF
                    tmpRecordset.Close()
                    If RecordExists Then
                        m_ErrDesc = "The invoice you are attempting to add already exists in receivables."
                        .Close()
                        Return False
                    End If

                    Debug.Print("Add new")
                    .AddNew()
                    ' EntDate and Printed are set only on insert, so edits keep the original entry
                    ' date and printed flag.
                    .Fields("EntDate").Value = Now.Date
                    .Fields("Printed").Value = CInt(Printed)
                Else
                    ' do we modify?
                    If Me.Mode = SalesRecordStateEnum.ModeAdd Then
                        ' check if invoice already exists
                        Debug.Print("Record exists when adding")
                        ' While adding, a Sales row with this invoice means a duplicate, and
                        ' nothing is written.
                        m_ErrDesc = "The invoice you are attempting to add already exists."
                        .Close()
                        Return False
                    Else
                        ' In edit mode, check the modified date
                        Dim dateModified As Date = Nothing

                        ' A null Modified skips the check. Otherwise a stored time later than
                        ' ModifiedDate means another save happened after this object was read.
                        If Not .Fields("Modified").Value Is DBNull.Value Then
                            dateModified = CDate(.Fields("Modified").Value)
                            If ModifiedDate < dateModified Then
                                ' uh oh, invoice has been modified since last read, notify and return
                                m_ErrDesc = "This invoice has been modified by another user.  You began modifying the invoice on " & ModifiedDate.ToShortDateString & " at " & ModifiedDate.ToShortTimeString & ".  It was modified on " & dateModified.ToShortDateString & " at " & dateModified.ToShortTimeString & "."
                                .Close()
                                Return False
                            End If
                        End If
                        Debug.Print("Editing record")
                        .Edit()
                    End If
                End If

                ' The transaction ID is generated once and kept on the object, so later saves
                ' reuse it.
                If TransactionID.Length = 0 Then
                    TransactionID = System.Guid.NewGuid.ToString
                End If

                ' Set new TransID
                .Fields("TransID").Value = TransactionID

                .Fields("Invoice").Value = Invoice
                .Fields("RegID").Value = RegisterID
                .Fields("Clerk").Value = Clerk
                ' Dispatch is cut to its first 15 characters before storing.
                .Fields("Dispatch").Value = Mid(Dispatch, 1, 15)
                .Fields("CustNo").Value = Me.Customer
                .Fields("LocNo").Value = Me.Location
                .Fields("PriceCode").Value = PriceCode
                .Fields("Dept").Value = Me.Department
                .Fields("InvDate").Value = InvoiceDate
                .Fields("Period").Value = FinancialPeriod
                .Fields("BillLoc").Value = BillingLocation
                .Fields("ShipName").Value = ShippingName
                .Fields("ShipAddr1").Value = ShippingAddress1
                .Fields("ShipAddr2").Value = ShippingAddress2
                .Fields("ShipCSZ").Value = ShippingCityStateZip
                .Fields("InvType").Value = m_InvoiceType
                .Fields("FormName").Value = FormName
                .Fields("AgrmtNo").Value = AgreementNo
                .Fields("Salesman").Value = Salesman
                .Fields("WH").Value = Warehouse
                .Fields("JobNumber").Value = Job
                .Fields("SlTerms").Value = Terms

                .Fields("PONum").Value = PurchaseOrder
                .Fields("Sort").Value = SortCode
                .Fields("Hold").Value = OnHold


                ' tax
                .Fields("TaxCode").Value = Tax.Code
                ' Every money amount is rounded to two decimals as it is stored.
                .Fields("LaborCost").Value = Math.Round(LaborCost, 2)
                .Fields("AmtCash").Value = Math.Round(AmtCash, 2)
                .Fields("AmtCharge").Value = Math.Round(AmtCharge, 2)
                .Fields("AmtCheck").Value = Math.Round(AmtCheck, 2)
                .Fields("AmtCreditC").Value = Math.Round(AmtCreditCard, 2)
                .Fields("AmtChng").Value = Math.Round(AmtChange, 2)
                .Fields("AmtAppliedCredits").Value = Math.Round(AmtAppliedCredits, 2)
                .Fields("Exempt").Value = Math.Round(ExemptAmount, 2)
                .Fields("InvAmount").Value = Math.Round(Totals.SubTotal, 2)
                .Fields("BillAmount").Value = Math.Round(BilledAmount, 2)
                .Fields("MatCost").Value = Math.Round(MaterialCost, 2)
                .Fields("OtherCost").Value = Math.Round(OtherCost, 2)
                .Fields("QuoteStatus").Value = QuoteStatus
                .Fields("BillCompl").Value = BillingComplete
                .Fields("QuoteOrg").Value = OriginalQuote
                .Fields("DispNotes").Value = CInt(DispatchNotesImported)
                .Fields("DispParts").Value = CInt(DispatchPartsImported)


                .Fields("ARAccountID").Value = m_szARAccountID
                .Fields("DrawRequestNo").Value = DrawRequestNo

                ' Post holds "P" only for a posted quote; every other invoice type stores it blank
                ' whatever Posted says.
                If m_InvoiceType = "Quote" Then
                    'During config, there are troubles with this being switched to
                    'primitive bool instead of string, so it still has an object value 
                    'which it tries to pass the system DBNull type to.  This then tries
                    'to convert that to a boolean and hence the failure.
                    If Not Posted Then
                        .Fields("Post").Value = ""
                    Else
                        .Fields("Post").Value = "P"
                    End If
                Else
                    .Fields("Post").Value = ""
                End If

                .Fields("TxnID").Value = TransactionIDList

                'If we have dates, save, else return nulls
                .SetDateField(PTDateExported, .Fields("PTDateExported"))
                .Fields("ReasonLostID").Value = ReasonLostID

                .Fields("AuthorizeID").Value = AuthorizeSignature.ID
                .Fields("AcceptanceID").Value = AcceptanceSignature.ID

                ' now the Modified field
                ModifiedDate = Now()
                ' After the stored time is written, the in-memory copy is pushed one second ahead.
                ' Example: stored 10:00:00 leaves 10:00:01 in memory, so this object's next save
                ' passes the check while an older reader's save fails.
                .Fields("Modified").Value = ModifiedDate
                ModifiedDate = ModifiedDate.AddSeconds(1)

                .Fields("ReadOnly").Value = CInt(ReadOnlyInvoice)


                ' write out tax information
                .Fields("TaxRate1").Value = Tax.Items(0).Rate
                ' Six tax items are read by index, so fewer than six raises an error that the
                ' Catch turns into a False result.
                .Fields("TaxRate2").Value = Tax.Items(1).Rate
                .Fields("TaxRate3").Value = Tax.Items(2).Rate
                .Fields("TaxRate4").Value = Tax.Items(3).Rate
                .Fields("TaxRate5").Value = Tax.Items(4).Rate
                .Fields("TaxRate6").Value = Tax.Items(5).Rate

                ' Due Date 
                Dim tc As TermsCalculate = CType(TermsCalculate.Create(m_Properties.ConnectionObject, Terms), TermsCalculate)
                ' DueDate changes only when a terms calculator is created and Calculate returns
                ' True. Otherwise the field keeps its prior value.
                If tc IsNot Nothing Then
                    tc.TransactionDate = InvoiceDate
                    If tc.Calculate Then
                        DueDate = tc.DueDate
                        .Fields("DueDate").Value = DueDate
                    End If
                End If
                Debug.Print("Updating record")

                ' Update commits the insert or edit. The recordset is closed only on this path and
                ' the early-return paths above.
                .Update()
                .Close()
                Debug.Print("Updated and closed")
                rst = Nothing
            End With

            Return True
        Catch ex As Exception
            ' Any exception, including one from the signature controller or a missing field, is
            ' reported only through its message.
            m_ErrDesc = ex.Message
            Return False
        End Try

    End Function

#End Region

End Class
