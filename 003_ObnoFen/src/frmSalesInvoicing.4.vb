' Builds a progressive-billing (draw request) invoice from an existing quote. ProgressiveBill
' loads the quote into a SalesRecord and lists its eligible lines and type totals on an
' InvProgBillForm. It then reads every earlier invoice tied to the quote to find what was already
' billed and the next draw request number. After the user confirms, it writes a fixed sequence of
' rows into m_Invoice: contract and change-order lines, cumulative draw amounts, retainage, earned
' to date, deductions for earlier draws, extra charges, and the chosen quote lines as unprinted
' rows. The order of these ExtStoreRow calls sets the invoice layout and where each SUB row falls,
' so rows should not be reordered casually.
Imports SolveTia

Partial Public Class frmSalesInvoicing
    Inherits clsFormBase

    ''' <summary>
    ''' Returns True only when the user confirms the draw form and the invoice rows are written.
    ''' Returns False when fields can't be cleared, no labor draw code is set, the quote fails to
    ''' load, or the user cancels. Quote is the invoice number of the quote being billed.
    ''' </summary>
    Private Function ProgressiveBill(ByVal Quote As String) As Boolean

        Dim LineCount As Integer = 0
        Dim devLabBillAmount, devMatBillAmount, DevOtherBillAmount As Double
        Dim devRetainageBillAmount As Double
        Dim dblAdditionalCharges As Double
        Dim dblTotalAmount As Double
        ' These four accumulators are used twice. They first hold the quote's own totals by type,
        ' which are sent to the form. They are then reset and reused for amounts already billed on
        ' earlier draws, and the invoice rows below rely on that second meaning.
        Dim dblPrevInvAmount, dblPrevLabAmount, dblPrevMatAmount, dblPrevOtherAmount As Double
        Dim dblPrevRetainage As Double
        Dim ChangeOrderLabor, ChangeOrderMaterial, ChangeOrderOther As Double
        Dim rcLines As New Recordset
        Dim rcPrevInv As New Recordset
        Dim objSalesRec As SalesRecord
        Dim objTaxCode As TaxCode
        Dim objTenders As TenderPayments
        Dim objSalesEmp As SalesEmp
        Dim objEquip As Equipment
        Dim lngBillQty As Integer
        Dim objLed As SalesLedRecord
        ' Filled by the form with indices into objSalesRec.Items for the lines the user picked;
        ' the copy loop near the end reads only up to UBound - 1.
        Dim lngLines() As Integer
        Dim dblRetainagePercent, dblRetainageAmount As Double
        Dim frm As InvProgBillForm
        ' Stays False on every path except a confirmed form, so it doubles as the return value.
        Dim bolCreate As Boolean = False
        Dim lngRequestNo As Integer
        Dim strDescDraw As String

        ' Starts from an empty invoice; if the current fields can't be cleared, nothing else runs.
        If Not Clearfields() Then
            Return False
        End If

        ' Every draw invoice writes a labor row under this code, so the feature is refused without
        ' it.
        If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propLabDrawCode)) = 0 Then
            ShowMessageBox("You must have a 'Labor Draw Code' setup before you can use this feature.  This may be setup in Edit->System Setup", vbCritical, "Error")
            Return False
        End If

        'Need Accounting objects.

        objTaxCode = New TaxCode
        ' The tax, tender, employee and equipment objects are built here only to be handed to the
        ' SalesRecord below before it loads the quote.
        objTaxCode.SetConnection(m_Prop.ConnectionObject)
        objTaxCode.SetProperties(m_Prop)

        objTenders = New TenderPayments
        With objTenders
            .SetConnectionObject(CObj(m_Prop.ConnectionObject))
            .SetPropertiesObject(CObj(m_Prop))
            .SetLogonDate(m_LogonDate)
            .Init()
        End With

        objSalesEmp = New SalesEmp
        objSalesEmp.SetProperties(m_Prop)

        objEquip = New Equipment
        objEquip.SetProperties(m_Prop)

        'Create Sales Record Object.

        objSalesRec = New SalesRecord
        ' FillJobClassList runs and the quote number is assigned before Load is called, which then
        ' reads the quote named by Quote.
        With objSalesRec
            .CurrentUser = m_LogonName
            .LogonDate = m_LogonDate
            .SetPropertiesObject(CObj(m_Prop))
            .SetPeachtreeObject(m_PT)
            .SetQuickBooksObject(m_QB)
            .Tax = objTaxCode
            .PaymentsObject = objTenders
            .SetSalesEmpObject(objSalesEmp)
            .EquipmentObject = objEquip
            .FillJobClassList()

            .Invoice = Quote

        End With

        ' On a failed load the SalesRecord's own error text is shown and the method returns
        ' without touching m_Invoice.
        If Not objSalesRec.Load Then
            ShowMessageBox(objSalesRec.ErrorDescription, vbCritical, "Error")
            Return False
        End If

        '**********************************************************************
        'The Progress Bill Form will display and the user will enter the % or $

        frm = New InvProgBillForm
        With frm
            .SetPropertiesObject(m_Prop)
            ' The form works on the pre-tax total, e.g. a quote totaling 10,800 with 800 tax gives
            ' the form 10,000.
            .InvAmount = objSalesRec.Totals.Total - objSalesRec.Totals.Tax

        End With

        'Add all items from the sales record.  Lab records will be added to the
        'Labor section.  Materials records will be added to the material section.


        dblPrevLabAmount = 0 : dblPrevMatAmount = 0 : dblPrevOtherAmount = 0
        ' Change-order lines are kept apart from the type totals so they can be shown as their own
        ' row and later taken out of the contract amount.
        ChangeOrderLabor = 0 : ChangeOrderMaterial = 0 : ChangeOrderOther = 0

        With objSalesRec

            ' Each quote line is examined twice: once to decide whether the user may pick it on
            ' the form, and once to add its amount to the labor, material or other total.
            For LineCount = 0 To .Items.Count - 1
                Dim bolAddLine As Boolean
                ' A line is offered only if it is accepted and not costed. A nonzero cost rounded
                ' to three places makes it eligible outright; otherwise the inventory lookup
                ' decides.
                objLed = .Item(LineCount)
                'Only record the line if it was accepted by the customer.
                'If it has an amount always include the line.
                If objLed.Costed Or Not objLed.Accepted Then
                    'This line was a direct billing item not a Job Draw
                    bolAddLine = False
                ElseIf Math.Round(objLed.Cost, 3) <> 0 Then
                    bolAddLine = True
                Else
                    ' Zero-cost lines are looked up in Inven by product; a product not found there
                    ' is not offered.
                    Dim rcChk As New Recordset
                    With rcChk
                        .Open("SELECT [Type], [PartType] FROM Inven WHERE Part = '" & _
                        SQLStr(objLed.Product) & "'", m_Prop.ConnectionObject, _
                        ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                        If .EOF Then
                            bolAddLine = False
                        Else
                            If (.Fields("Type").Value = "I" And _
                                   .Fields("PartType").Value <> "Assembly") Then
                                bolAddLine = True
                            Else
                                bolAddLine = False
                            End If
                        End If
                        .Close()
                    End With
                End If

                If bolAddLine Then
                    ' LineCount is the line's index in objSalesRec.Items; the form hands these
                    ' same indices back through SelectedLines.
                    frm.AddInvoiceLine(objLed.Product & " - " & objLed.Description, LineCount)
                End If
                'Determine if this line item is a part or labor or
                'other or sum all labor, material and other to be included
                'in the FRP total.
                With objLed
                    'If the line was accepted by the customer then include it.
                    If .Accepted Then
                        ' A line whose product matches a configured change-order code goes only to
                        ' that change-order total, so it is never also counted by type below.
                        If .Product = m_Prop.Value(ESCPropertiesBase.eProperties.propChangeOrderLabCode) Then
                            ChangeOrderLabor += .Amount
                        ElseIf .Product = m_Prop.Value(ESCPropertiesBase.eProperties.propChangeOrderMatCode) Then
                            ChangeOrderMaterial += .Amount
                        ElseIf .Product = m_Prop.Value(ESCPropertiesBase.eProperties.propChangeOrderOtherCode) Then
                            ChangeOrderOther += .Amount
                        ' SUB lines and lines whose amount rounds to zero at two places add
                        ' nothing. Product types not listed in the Select below are ignored as
                        ' well.
                        ElseIf .Product <> "SUB" And _
                            Math.Round(.Amount, 2) <> 0 Then
                            Select Case .ProductType
                                Case "M", "E"
                                    dblPrevMatAmount += .Amount
                                Case "L", "H"
                                    dblPrevLabAmount += .Amount
                                Case "D", "O", "C", "A"
                                    dblPrevOtherAmount += .Amount
                                ' Type F lines split into material, labor and other parts, each
                                ' added to its own total; every other listed type sends its whole
                                ' amount to a single bucket.
                                Case "F"
                                    dblPrevMatAmount += .Material
                                    dblPrevLabAmount += .Labor
                                    dblPrevOtherAmount += .Other

                            End Select
                        End If
                    End If
                End With
            Next
        End With
        'Send the Draw Request Form the total invoice amount by type plus change orders
        frm.LabAmount = dblPrevLabAmount + ChangeOrderLabor
        ' Each type total sent to the form includes its change orders, e.g. labor lines of 4,000
        ' plus a 500 labor change order show as 4,500.
        frm.MatAmount = dblPrevMatAmount + ChangeOrderMaterial
        frm.OtherAmount = dblPrevOtherAmount + ChangeOrderOther

        'Get previously billed amounts by type and draw request
        dblPrevInvAmount = 0 : dblPrevLabAmount = 0 : dblPrevMatAmount = 0
        dblPrevOtherAmount = 0 : dblPrevRetainage = 0
        ' The first draw for a quote with no earlier invoices gets request number 1.
        lngRequestNo = 1

        With rcPrevInv
            ' Reads every ledger row of invoices whose QuoteOrg is this quote, joined to SalesFRP
            ' for the draw request number. Because the rows are ordered by DrawRequestNo, the last
            ' row read carries the highest number.
            .Open("SELECT Prod, PType, Amount, Labor, Mat, Other, Quan, DrawRequestNo " _
            & "FROM (SalesLed LEFT JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN SalesFRP " _
            & "ON SalesLed.Invoice = SalesFRP.Invoice and SalesLed.[Count] = SalesFRP.[Count] " _
            & "WHERE QuoteOrg = '" & SQLStr(objSalesRec.Invoice) & "' ORDER BY DrawRequestNo", m_Prop.ConnectionObject, _
            ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            Do Until .EOF
                ' Overwritten on each row, so after the loop it is one past the last request read,
                ' e.g. rows from requests 1 to 3 leave 4.
                lngRequestNo = .Fields("DrawRequestNo").Value + 1
                'Ignore change orders from previous invoices
                If .Fields("Prod").Value = m_Prop.Value(ESCPropertiesBase.eProperties.propRetainageDrawCode) Then
                    ' Retainage rows are written as negative amounts further down. Negating them
                    ' here gives a positive previous retainage, while the raw negative still
                    ' lowers the previous invoice total. For example, a row of -500 adds 500 to
                    ' dblPrevRetainage and -500 to dblPrevInvAmount.
                    dblPrevRetainage -= .Fields("Amount").Value
                    dblPrevInvAmount += .Fields("Amount").Value
                Else
                    ' Rows whose pType is not listed add to neither the previous invoice total nor
                    ' any type total.
                    Select Case .Fields("pType").Value
                        Case "M", "E"
                            dblPrevInvAmount += .Fields("Amount").Value
                            dblPrevMatAmount += .Fields("Amount").Value
                        Case "L", "H"
                            dblPrevInvAmount += .Fields("Amount").Value
                            dblPrevLabAmount += .Fields("Amount").Value
                        Case "D", "O", "C", "A"
                            dblPrevInvAmount += .Fields("Amount").Value
                            dblPrevOtherAmount += .Fields("Amount").Value
                        Case "F"
                            dblPrevInvAmount += .Fields("Amount").Value
                            ' The stored Mat, Labor and Other are multiplied by Quan, e.g. Labor
                            ' 50 with Quan 4 adds 200 to previous labor, while Amount goes to the
                            ' invoice total unchanged.
                            dblPrevMatAmount += .Fields("Mat").Value * .Fields("quan").Value
                            dblPrevLabAmount += .Fields("Labor").Value * .Fields("quan").Value
                            dblPrevOtherAmount += .Fields("Other").Value * .Fields("quan").Value
                    End Select
                End If
                .MoveNext()
            Loop
            .Close()
        End With

        frm.PrevInvAmount = dblPrevInvAmount
        frm.PrevLabAmount = dblPrevLabAmount
        frm.PrevMatAmount = dblPrevMatAmount
        frm.PrevOtherAmount = dblPrevOtherAmount
        frm.PrevRetainage = dblPrevRetainage
        ' The user may change the request number on the form; the value read back after
        ' confirmation is the one stored on the invoice.
        frm.Request = lngRequestNo

        frm.ShowForm()

        ' Canceled is read after ShowForm returns. On cancel the invoice is cleared again in the
        ' Else branch and False is returned.
        If Not frm.Canceled Then
            lngRequestNo = frm.Request
            devLabBillAmount = frm.LabBillAmount
            devMatBillAmount = frm.MatBillAmount
            DevOtherBillAmount = frm.OtherBillAmount
            devRetainageBillAmount = frm.RetainageBillAmount
            dblRetainageAmount = frm.RetainageAmount
            dblRetainagePercent = frm.RetainagePercent
            dblAdditionalCharges = frm.AdditionalCharges
            ' The array is reset to one slot before SelectedLines fills it.
            ReDim lngLines(0)
            frm.SelectedLines(lngLines)
            'Calculate the contract amount less change orders
            dblTotalAmount = objSalesRec.Totals.Total - (ChangeOrderLabor + ChangeOrderMaterial + ChangeOrderOther)

            With m_Invoice
                ' The draw number is set before the header fields are copied from the quote, and
                ' the record is switched to ModeAdd after that copy.
                .DrawRequestNo = lngRequestNo
                FillHeaderFieldsFromSalesRecord(objSalesRec, True)
                .Mode = SalesRecord.SalesRecordStateEnum.ModeAdd

                strDescDraw = m_Prop.Value(ESCPropertiesBase.eProperties.propDescDraw)
                ' Without a contract draw code, the contract amount appears only in the text of a
                ' row stored under the draw description code. With a contract code, it is a priced
                ' row.
                If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode)) = 0 Then
                    .ExtStoreRow(strDescDraw, "Contract Amount: " & _
                    Format(dblTotalAmount, "######0.00"), 0, 9999999, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                Else
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode), "Contract Amount", 1, _
                    dblTotalAmount, dblTotalAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                End If

                ' When any change-order code is set, the contract and change orders are shown and
                ' subtotaled. They are then cancelled by one negative row of their sum and
                ' subtotaled again. For example, 8,500 plus 1,500 is offset by -10,000, so these
                ' rows add nothing to what is billed.
                If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propChangeOrderLabCode)) > 0 _
                    Or Len(m_Prop.Value(ESCPropertiesBase.eProperties.propChangeOrderMatCode)) > 0 _
                    Or Len(m_Prop.Value(ESCPropertiesBase.eProperties.propChangeOrderOtherCode)) > 0 Then

                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode), "Change Orders", 1, _
                    ChangeOrderLabor + ChangeOrderMaterial + ChangeOrderOther, ChangeOrderLabor + ChangeOrderMaterial + ChangeOrderOther, _
                    "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                    .ExtStoreRow(strDescDraw, "----------------------------------------", 0, 0, 0, _
                    "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                    .ExtStoreRow("SUB", "Total Revised Contract", 1, 9999999, 0, _
                    "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                    'Cancel out contract and change orders based on total.
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode), "Cancel out contract and change orders", 1, _
                    -(dblTotalAmount + ChangeOrderLabor + ChangeOrderMaterial + ChangeOrderOther), -(dblTotalAmount + ChangeOrderLabor + ChangeOrderMaterial + ChangeOrderOther), _
                    "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, _
                    "", "", True, 0, 0, 0, CStr(0), True, "")
                    .ExtStoreRow("SUB", "Total Revised Contract", 1, 9999999, 0, _
                    "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, _
                    "", "", True, 0, 0, 0, CStr(0), True, "")

                ElseIf Len(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode)) > 0 Then
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode), "Cancel out contract", 1, _
                    -dblTotalAmount, -dblTotalAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, _
                    "", "", True, 0, 0, 0, CStr(0), True, "")
                    .ExtStoreRow("SUB", "Total Revised Contract", 1, 9999999, 0, _
                    "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", _
                    True, 0, 0, 0, CStr(0), True, "")
                End If

                ' When invoice detail is enabled, each earlier invoice from this quote is listed
                ' as a text row with its number, date and total including taxes.
                If m_Prop.Value(ESCPropertiesBase.eProperties.propJobDrawInvDetail) = True Then
                    'Retrieve the previously billed invoices and store them in invoice comments
                    With rcPrevInv
                        ' Sums Amount plus the six tax columns per invoice and leaves out SUB
                        ' rows. rcPrevInv is reused here after being closed above.
                        .Open("SELECT DISTINCT Sales.Invoice, Sales.InvDate, SUM(Amount + Tax1 + Tax2 + Tax3 + Tax4 + Tax5 + Tax6) AS InvAmount" _
                        & " FROM SALES INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice" _
                        & " WHERE QuoteOrg = '" & SQLStr(objSalesRec.Invoice) & "' and Prod <> 'SUB'" _
                        & " GROUP BY Sales.Invoice, Sales.InvDate", m_Prop.ConnectionObject, _
                        ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                        ' The heading row is written only when at least one earlier invoice
                        ' exists.
                        If Not .EOF Then
                            m_Invoice.ExtStoreRow(strDescDraw, "Previous Invoices:", 0, 9999999, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                            "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                            Do Until .EOF
                                m_Invoice.ExtStoreRow(strDescDraw, "   Invoice " & .Fields("Invoice").Value & " on " & CDate(.Fields("InvDate").Value).ToShortDateString & " for $" & Format(.Fields("InvAmount").Value, "######0.00"), 0, 9999999, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                                "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                                .MoveNext()
                            Loop
                        End If
                        .Close()
                    End With
                End If
                ' Blank spacer row before the draw amounts.
                .ExtStoreRow(strDescDraw, "", 0, 0, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                ' Labor and material rows are cumulative: previous billed plus this draw, e.g.
                ' 3,000 already billed and 2,000 now gives 5,000. The earlier part is taken back
                ' by the Less Previous rows below. These two rows are always written, even at
                ' zero.
                .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propLabDrawCode), "", 1, dblPrevLabAmount + devLabBillAmount, _
                dblPrevLabAmount + devLabBillAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propMatDrawCode), "", 1, dblPrevMatAmount + devMatBillAmount, _
                dblPrevMatAmount + devMatBillAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                ' Unlike labor and material, the other row is skipped when its cumulative amount
                ' is zero.
                If dblPrevOtherAmount + DevOtherBillAmount <> 0 Then
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propOtherDrawCode), "", 1, dblPrevOtherAmount + DevOtherBillAmount, _
                    dblPrevOtherAmount + DevOtherBillAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                End If
                .ExtStoreRow(strDescDraw, "----------------------------------------", 0, 0, 0, _
                "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                .ExtStoreRow("SUB", "TOTAL", 1, 9999999, 0, _
                "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "", True, "")

                'Display the retainage line
                .ExtStoreRow(strDescDraw, "", 0, 0, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                ' Retainage rows appear only when a retainage draw code is set. The amount shown
                ' covers this draw plus all earlier retainage, e.g. 300 now and 500 before gives
                ' -800.
                If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propRetainageDrawCode)) > 0 Then
                    .ExtStoreRow(strDescDraw, "LESS", 0, 0, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propRetainageDrawCode), _
                    "    " & Format(dblRetainagePercent, "##0.00") & " % Retainage", 1, _
                    -(dblRetainageAmount + dblPrevRetainage), -(dblRetainageAmount + dblPrevRetainage), "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")

                End If

                Dim dblEarnedToDate As Double
                ' Example: labor 2,000, material 1,000, other 0, previous invoices 5,000 and
                ' retainage 300 give 7,700. dblPrevInvAmount already holds earlier retainage as
                ' negative amounts.
                dblEarnedToDate = devLabBillAmount + devMatBillAmount + DevOtherBillAmount + dblPrevInvAmount - dblRetainageAmount
                ' The earned-to-date row is paired with its negative, so the figure is shown
                ' without changing the invoice total. It uses the contract code when one is set
                ' and the other draw code otherwise.
                If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode)) > 0 Then
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode), "Amount Earned to Date", 1, _
                    dblEarnedToDate, dblEarnedToDate, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propContractDrawCode), "Cancel Out Amount Earned to Date", 1, _
                     -dblEarnedToDate, -dblEarnedToDate, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                     "", "", 0, "", "", True, 0, 0, 0, "0", True, "")
                Else
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propOtherDrawCode), "Amount Earned to Date", 1, _
                    dblEarnedToDate, dblEarnedToDate, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propOtherDrawCode), "Cancel Out Amount Earned to Date", 1, _
                     -dblEarnedToDate, -dblEarnedToDate, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                     "", "", 0, "", "", True, 0, 0, 0, "0", True, "")
                End If

                ' A SUB row closes the cumulative section before the deductions for earlier draws.
                .ExtStoreRow("SUB", "", 1, 9999999, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                "", "", 0, "", "", True, 0, 0, 0, "0", True, "")

                ' The deduction block is written only when something was billed before. Each
                ' nonzero previous amount is taken back with a negative row, so the cumulative
                ' rows above net to this draw's amounts.
                If dblPrevLabAmount + dblPrevMatAmount + dblPrevOtherAmount + dblPrevRetainage <> 0 Then
                    If dblPrevMatAmount <> 0 Then
                        .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propMatDrawCode), "Less Previous Material", 1, -1 * dblPrevMatAmount, _
                                     -1 * dblPrevMatAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, _
                                     0, 0, "0", True, "")
                    End If
                    If dblPrevLabAmount <> 0 Then
                        .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propLabDrawCode), "Less Previous Labor", 1, -1 * dblPrevLabAmount, _
                                     -1 * dblPrevLabAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "0", True, "")
                    End If
                    If dblPrevOtherAmount <> 0 Then
                        .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propOtherDrawCode), "Less Previous Other", 1, -1 * dblPrevOtherAmount, _
                                     -1 * dblPrevOtherAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "0", True, "")
                    End If
                    If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propRetainageDrawCode)) > 0 Then
                        If dblPrevRetainage <> 0 Then
                            ' Previous retainage is added back as a positive amount. This cancels
                            ' the earlier part of the cumulative retainage row and leaves only
                            ' this draw's retainage negative, e.g. -800 + 500 = -300.
                            .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propRetainageDrawCode), "Less Previous Retainage", 1, dblPrevRetainage, _
                                         dblPrevRetainage, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, "", "", True, 0, 0, 0, "0", True, "")
                        End If
                    End If
                    .ExtStoreRow("SUB", "Less Previous Draw Request", 1, 9999999, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                End If

                ' Extra charges from the form are billed under the other draw code only when
                ' nonzero. Billed retainage below follows the same rule under the retainage code.
                If dblAdditionalCharges <> 0 Then
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propOtherDrawCode), "Additional Charges", 1, dblAdditionalCharges, dblAdditionalCharges, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                End If

                If devRetainageBillAmount <> 0 Then
                    .ExtStoreRow(m_Prop.Value(ESCPropertiesBase.eProperties.propRetainageDrawCode), "Billed Retainage", 1, devRetainageBillAmount, devRetainageBillAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                    "", "", 0, "", "", True, 0, 0, 0, "", True, "")
                End If

                .ExtStoreRow(strDescDraw, "----------------------------------------", 0, 0, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, _
                "", "", 0, "", "", True, 0, 0, 0, "", True, "")

                ' Each selected quote line is copied onto the invoice with its cost, job class and
                ' warehouse, and with zeros where the draw rows pass amounts. It is marked not to
                ' print and tagged in QuoteRef with its one-based quote line number, e.g. index 4
                ' becomes 005.
                For LineCount = 0 To UBound(lngLines) - 1
                    objLed = objSalesRec.Item(lngLines(LineCount))
                    ' Serial items are stored one row per unit with a quantity of 1, e.g. a
                    ' quantity of 3 gives three rows.
                    If objLed.PartType = InventoryPartEnum.PartTypeEnum.Serial Then
                        For lngBillQty = 1 To objLed.Quantity
                            If .ExtStoreRow(objLed.Product, objLed.Description, 1, 0, 0, _
                            "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", objLed.Cost, objLed.JobClass, _
                            objLed.Warehouse, False, 0, 0, 0, "", True, "") Then
                                Dim objNewLed As SalesLedRecord
                                ' The row just stored is the last item of m_Invoice, so it is
                                ' fetched at Count - 1 to adjust it. A failed store only shows the
                                ' error, and the loop moves on.
                                objNewLed = .Item(.Items.Count - 1)
                                objNewLed.PrintLine = False
                                objNewLed.QuoteRef = Format((lngLines(LineCount) + 1), "000")
                            Else
                                ShowMessageBox(.ErrorDescription, vbCritical, "Error")
                            End If
                        Next
                    Else
                        If .ExtStoreRow(objLed.Product, objLed.Description, objLed.Quantity, _
                        0, 0, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", objLed.Cost, objLed.JobClass, objLed.Warehouse, _
                        False, 0, 0, 0, "", True, "") Then
                            Dim objNewLed As SalesLedRecord
                            objNewLed = .Item(.Items.Count - 1)
                            objNewLed.PrintLine = False
                            objNewLed.QuoteRef = Format((lngLines(LineCount) + 1), "000")
                        Else
                            ShowMessageBox(.ErrorDescription, vbCritical, "Error")
                        End If
                    End If
                    ' The stock check only warns; the line stays on the invoice either way.
                    If Not .VerifyQuantityInStock(objLed.Product, objLed.Warehouse) Then
                        ShowMessageBox("There is an insufficient quantity of item " & objLed.Product & " in stock." & vbNewLine, vbInformation, "OK")
                    End If
                Next
            End With

            ' Header fields are refreshed after all rows exist. Prepayments from the quote are
            ' then applied, and the technician, equipment and document views are reloaded.
            FillHeaderFields()

            'Apply prepayment amount.

            m_Invoice.AutoApplyPrepaymentFromQuote()

            ctlTechs.Initialize()
            ctlEquipmentGrid.FillAttached()
            FillAttachedDocuments()
            m_Modified = True
            bolCreate = True
        Else
            Clearfields()
        End If

        ' The form is disposed on both the confirmed and the cancelled paths.
        frm.Dispose()

        Return bolCreate
    End Function

End Class
