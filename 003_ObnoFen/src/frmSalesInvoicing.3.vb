' Turns a saved quote into a new invoice on the form. Bill first offers to save the current
' invoice and clears the fields. It then loads the quote into a separate SalesRecord, wired to
' tax, payment, salesperson and equipment helpers that share the form's properties object.
' Accepted quote lines are copied into m_Invoice, which is put in add mode, and the header,
' prepayment, technicians, equipment, attachments and totals are then refreshed.
Imports SolveTia

Partial Public Class frmSalesInvoicing
    Inherits clsFormBase

#Region "Private Member Variables"

#End Region
#Region "Functions"
    ''' <summary>
    ''' Returns False if the save check or field clearing fails or the quote cannot be loaded;
    ''' otherwise it returns True, even when some lines could not be added.
    ''' </summary>
    Private Function Bill(ByVal Quote As String) As Boolean


        If CheckToSaveInvoice() = False Then
            Return False
        End If


        If Clearfields() = False Then
            Return False
        End If


        Dim tax As New TaxCode()
        tax.SetConnection(m_Prop.ConnectionObject)
        tax.SetProperties(m_Prop)

        Dim Payments As New TenderPayments()
        With Payments
            .SetConnectionObject(m_Prop.ConnectionObject)
            .SetPropertiesObject(m_Prop)
            .SetLogonDate(m_LogonDate)
            .Init()
        End With


        Dim sRecord As New SalesEmp()
        sRecord.SetProperties(m_Prop)

        Dim Equip As New Equipment()
        Equip.SetProperties(m_Prop)


        ' The helpers, the job class list and the quote number are all set on the record before
        ' Load reads the quote.
        Dim SaleRecord As New SalesRecord
        With SaleRecord
            .CurrentUser = m_LogonName
            .LogonDate = m_LogonDate

            .SetPropertiesObject(m_Prop)
            .SetPeachtreeObject(m_PT)
            .SetQuickBooksObject(m_QB)

            .Tax = tax
            .PaymentsObject = Payments
            .SetSalesEmpObject(sRecord)
            .EquipmentObject = Equip

            .FillJobClassList()

            .Invoice = Quote
        End With
        ' The fields were already cleared above, so a failed load leaves the form empty.
        If SaleRecord.Load() = False Then
            ShowMessageBox(SaleRecord.ErrorDescription, MsgBoxStyle.Critical, "Error")

            Return False
        End If

        FillHeaderFieldsFromSalesRecord(SaleRecord, True)
        ' Load the grid

        m_Invoice.Mode = SalesRecord.SalesRecordStateEnum.ModeAdd

        ' Add the rows that were accepted
        Dim I As Integer = 1
        For Each Item As SalesLedRecord In SaleRecord.Items
            If Item.Accepted = True Then

                ' Use the quote line's own cost
                If Item.PartType = InventoryPartEnum.PartTypeEnum.Serial Then
                    ' Serial parts become one row per unit with quantity 1, so a quantity of 3
                    ' gives three rows sharing one QuoteRef; a quantity of zero adds no row.
                    For i1 As Integer = 1 To CInt(Item.Quantity)
                        If m_Invoice.ExtStoreRow(Item.Product, Item.Description, 1, Item.Price, Item.Amount, Item.Repair,
                                9999999.0, 9999999.0, 9999999.0, 9999999.0, 9999999.0, 9999999.0, "",
                                Item.DiscountPercentage, Item.Cost, Item.JobClass, Item.Warehouse, False, Item.Labor,
                                Item.Material, Item.Other, Item.PrintLine, False, Item.Taxed) Then
                            ' The new row is read as the invoice's last item.
                            Dim Row As SalesLedRecord = m_Invoice(m_Invoice.Items.Count - 1)
                            Row.QuoteRef = Format(I, "000")
                        Else
                            ' A failed row is reported, and the loop goes on with the remaining
                            ' units and lines.
                            ShowMessageBox(m_Invoice.ErrorDescription, MsgBoxStyle.Critical, "Error")
                        End If
                    Next
                Else
                    If m_Invoice.ExtStoreRow(Item.Product, Item.Description, Item.Quantity, Item.Price, Item.Amount, Item.Repair,
                            9999999.0, 9999999.0, 9999999.0, 9999999.0, 9999999.0, 9999999.0, "",
                            Item.DiscountPercentage, Item.Cost, Item.JobClass, Item.Warehouse, False, Item.Labor,
                            Item.Material, Item.Other, Item.PrintLine, False, Item.Taxed) Then
                        Dim Row As SalesLedRecord = m_Invoice(m_Invoice.Items.Count - 1)
                        Row.QuoteRef = Format(I, "000")
                    Else
                        ShowMessageBox(m_Invoice.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    End If
                End If

                ' Stock is checked once per accepted line, even if its row was not added. A
                ' shortage only warns and does not stop billing.
                If Not m_Invoice.VerifyQuantityInStock(Item.Product, Item.Warehouse) Then
                    ShowMessageBox("There is an insufficient quantity of item " & Item.Product & " in stock." & vbCrLf, MsgBoxStyle.Information, "OK")
                End If
            End If

            I += 1
        Next

        FillHeaderFields()
        m_Invoice.AutoApplyPrepaymentFromQuote()

        ctlTechs.Initialize()

        ctlEquipmentGrid.FillAttached()
        FillAttachedDocuments()
        ' The Apply Credits tool is shown only when the invoice reports credits available.
        tb.Tools("Apply Credits").SharedProps.Visible = m_Invoice.AppliedCreditsAvailable()


        ' Marks the invoice as changed before the totals are recalculated from the copied rows.
        m_Modified = True
        CalculateTotals()
        Return True
    End Function

#End Region
End Class
