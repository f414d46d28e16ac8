' Saves a sales invoice's lines to inventory, the sales ledger, equipment and customer history.
' SalesSaveLedger sells stock for positive-quantity lines and purchases back negative-quantity
' credit lines through InventoryControl. It then rewrites the invoice's SalesLed and SalesFRP
' rows, calling AddEquipment for each line when equipment posting is on. SalesSaveHistory rebuilds
' the customer history items for the invoice from qualifying lines, or calls SalesRemoveHistory
' when none qualify. All three record failure text in m_ErrDesc and return False, and all use the
' shared m_Properties connection. In edit mode the old ledger rows are deleted before the new ones
' are inserted.
Option Strict Off
Option Explicit On

Imports SolveTia.modADOLib
Imports ObnoFen.SalesRecordEvents
Imports System.Xml.Serialization

Partial Public Class SalesRecord
    Inherits SalesRecordBase

    '2-28-12
    Private Function SalesSaveLedger() As Boolean
        Dim objItem As SalesLedRecord
        Dim objTempItem As SalesLedRecord
        Dim InvCtrlObject As InventoryControl
        Dim rstPendItem As SolveTia.Recordset
        Dim i As Integer
        Dim PartCtr As Integer
        Dim intRet As Integer
        Dim intRetReturn As Short
        Dim EquipmentItems As EquipmentItem
        Dim ValidEquipment As Boolean
        Dim blnAddEquipment As Boolean
        Dim EquipCounter As String
        Dim objEquipItem As SalesLedRecord
        Dim objFrp As SolveTia.Recordset

        ' The result starts True, and an inventory failure on one line only sets it False while
        ' the loop goes on, so every line is still written and m_ErrDesc keeps the last error.
        SalesSaveLedger = True
        Try

            ' Returns before any database work when no job class collection has been set.
            If m_objJobClass Is Nothing Then
                m_ErrDesc = "Job class collection object was not set"
                Return False
            End If

            'check for inventory control
            InvCtrlObject = New InventoryControl
            rstPendItem = New SolveTia.Recordset

            With InvCtrlObject
                .SetProperties(m_Properties)
                .TransactionDate = Me.InvoiceDate
                .TransactionTime = Format(Now, "HH:mm:ss")
                ' Takes characters 5-6, then "/", then characters 1-4 of FinancialPeriod, so
                ' "abcdef" becomes "ef/abcd".
                .TransactionPeriod = Mid(Me.FinancialPeriod, 5, 2) & "/" & Mid(Me.FinancialPeriod, 1, 4)
            End With

            ' Only lines with an empty OrgKey are posted to inventory, so lines that already
            ' existed are not posted a second time when an invoice is edited.
            For Each objTempItem In Me.Items
                'Modify1 12-13-99
                'if this is a new item then mark it for update
                If objTempItem.OrgKey.Length = 0 Then objTempItem.UpdateToInventory = True Else objTempItem.UpdateToInventory = False
            Next

            'RemoveInven
            '    If the invoices that are being credited were posted to inventory then
            'reverse the ivoices out of the serialized inventory file
            If CheckRemoveInven() Then
                ' When CheckRemoveInven is true, every line is posted again.
                For Each objTempItem In Me.Items
                    objTempItem.UpdateToInventory = True
                Next
                '        If the sale is being modified then reverse the originial sale
                If (Me.Mode = SalesRecordStateEnum.ModeEdit) Then
                    With InvCtrlObject
                        intRet = .Reverse("S", Invoice)
                        If intRet = -1 Then
                            m_ErrDesc = "Error reversing invoice: " & .ErrorDescription
                            Return False
                        End If
                    End With
                End If
            End If

            'if this is an edit then remove previous records
            If (Me.Mode = SalesRecordStateEnum.ModeEdit) Then
                ' Edit mode deletes all existing SalesLed and SalesFRP rows for the invoice, so
                ' the loop below re-inserts every line with counts starting again at 001.
                m_Properties.ConnectionObject.Execute("DELETE FROM SalesLed WHERE Invoice = '" & SQLStr(Invoice) & "';")
                m_Properties.ConnectionObject.Execute("DELETE FROM SalesFRP WHERE Invoice = '" & SQLStr(Invoice) & "';")
            End If

            ' Opened for update over the invoice's ledger rows and used only as the target for
            ' AddNew.
            rstPendItem.Open("SELECT * FROM SalesLed WHERE Invoice = '" & SQLStr(Invoice) & "'", m_Properties.ConnectionObject, 3, 3)

            ' An invoice with no lines still gets a single placeholder ledger row with count "001"
            ' and blank or zero values.
            If Me.Items.Count = 0 Then
                With rstPendItem
                    .AddNew()
                    .Fields("EntryID").Value = Guid.NewGuid.ToString()
                    .Fields("Invoice").Value = Me.Invoice
                    .Fields("count").Value = "001"
                    .Fields("Prod").Value = ""
                    .Fields("Desc").Value = ""
                    .Fields("quan").Value = 0
                    .Fields("Price").Value = 0
                    .Fields("Amount").Value = 0
                    .Fields("WH").Value = ""
                    .Fields("pType").Value = ""
                    .Fields("JBClass").Value = ""
                    .Fields("Serial").Value = ""
                    .Fields("Warranty").Value = System.DBNull.Value
                    .Fields("SDebit").Value = ""
                    .Fields("SCredit").Value = ""
                    .Fields("Cost").Value = 0
                    .Fields("CDebit").Value = ""
                    .Fields("CCredit").Value = ""
                    .Fields("Tax1").Value = 0
                    .Fields("Tax2").Value = 0
                    .Fields("Tax3").Value = 0
                    .Fields("Tax4").Value = 0
                    .Fields("Tax5").Value = 0
                    .Fields("Tax6").Value = 0
                    .Fields("EPA").Value = 0
                    .Fields("MiscNum").Value = 0
                    .Fields("Taxed").Value = 0
                    .Fields("NoPrint").Value = 0
                    .Fields("Costed").Value = 0
                    .Fields("EqCounter").Value = ""
                    .Fields("MarkupValue").Value = 0
                    .Update()
                End With
                rstPendItem.Close()
            End If

            MarkupsCalculate()

            'InvoiceRecordLine:
            PartCtr = 0

            ' PartCtr counts every line from 1, including lines with no product that are never
            ' written. Lines A, blank, B therefore store counts 001 and 003.
            For i = 0 To Me.Items.Count - 1 Step 1
                objItem = Me.Item(i)
                '  Code to post to inventory
                PartCtr = PartCtr + 1
                With objItem
                    ' A blank line warehouse takes the invoice's Warehouse before posting, so the
                    ' inventory call and the ledger row both use it.
                    If Len(RTrim(objItem.Warehouse)) = 0 Then objItem.Warehouse = Warehouse
                    ' Quotes never touch inventory, and only lines flagged for update above are
                    ' posted.
                    If m_InvoiceType <> "Quote" And .UpdateToInventory Then
                        ' A positive quantity is sold only for Serial or Stock part types. A
                        ' negative quantity of any type is purchased back with its sign flipped,
                        ' so -2 returns 2 to stock. A zero quantity posts nothing.
                        If .Quantity > 0 And (objItem.PartType = InventoryPartEnum.PartTypeEnum.Serial Or objItem.PartType = InventoryPartEnum.PartTypeEnum.Stock) Then
                            ' The cost passes through a local variable, and whatever Sell leaves
                            ' there is copied back to the line and later stored in the ledger Cost
                            ' field.
                            Dim blah As Double = objItem.Cost
                            With InvCtrlObject
                                intRet = .Sell(objItem.Product, objItem.Warehouse, objItem.Quantity, objItem.Serial, "S", Me.Invoice, blah, Me.Job, "", False, "", objItem.CostDebit, False, "", 0, "", "", 9999999.0#, "", "")

                                'To prevent the price/cost from being changed by dealer sell line
                                objItem.Cost = blah
                            End With
                            ' 0 is success. -500, -400 and -300 map to serialized-part messages,
                            ' while -1 and any other code include the inventory object's
                            ' ErrorDescription.
                            Select Case intRet
                                Case 0
                                Case -500
                                    m_ErrDesc = "Error selling part " & objItem.Product & ": " & vbCrLf & "Tried to sell serialized part with a quantity greater than 1"
                                    SalesSaveLedger = False

                                Case -400
                                    m_ErrDesc = "Error selling part " & objItem.Product & ": " & vbCrLf & "Tried to sell a serialized part that is not in inventory"
                                    SalesSaveLedger = False

                                Case -300
                                    m_ErrDesc = "Error selling part " & objItem.Product & ": " & vbCrLf & "Tried to sell a serialized part without a serial number"
                                    SalesSaveLedger = False

                                Case -1
                                    m_ErrDesc = "Error selling part " & objItem.Product & ": " & vbCrLf & "Unknown error. " & InvCtrlObject.ErrorDescription
                                    SalesSaveLedger = False

                                Case Else
                                    m_ErrDesc = "Error selling part " & objItem.Product & ": " & vbCrLf & InvCtrlObject.ErrorDescription
                                    SalesSaveLedger = False
                            End Select
                        ElseIf .Quantity < 0 Then
                            'this is a credit memo.  Add items to inventory.
                            With InvCtrlObject
                                intRet = .Purchase(objItem.Product, objItem.Description, objItem.Warehouse, -objItem.Quantity, objItem.Cost, objItem.Serial, "", "S", Me.Invoice, _
                                "", "", Me.FinancialPeriod, objItem.CostDebit, objItem.CostCredit, Me.Job, "", "Credit Memo", "")
                            End With
                            ' For Purchase, 0 and any code not listed leave the result unchanged.
                            ' -500, -400, -300 and -1 set a message and mark the save failed.
                            Select Case intRet
                                Case 0
                                Case -500
                                    m_ErrDesc = "Error purchasing part " & objItem.Product & ": " & vbCrLf & "Inventory account is missing"
                                    SalesSaveLedger = False

                                Case -400
                                    m_ErrDesc = "Error purchasing part " & objItem.Product & ": " & vbCrLf & "Attempted to purchase a stock part with a serial number"
                                    SalesSaveLedger = False

                                Case -300
                                    m_ErrDesc = "Error purchasing part " & objItem.Product & ": " & vbCrLf & "Attempted to purchase a serialized part without a serial number"
                                    SalesSaveLedger = False

                                Case -1
                                    m_ErrDesc = "Error purchasing part " & objItem.Product & ": " & vbCrLf & "Unknown error: " & m_ErrDesc
                                    SalesSaveLedger = False
                            End Select
                        End If
                    End If

                    ' Mark this item as payed for if needed
                    ' and save amount to ledger
                    If m_PostEquipmentOnSave Then
                        If AddEquipment(objItem) Then
                            EquipmentObject.Update()
                        End If
                    End If

                    ' Save item to ledger
                    If Len(.Product) > 0 Then

                        ' Flat-rate lines with no repair become type "M" and those with a repair
                        ' become "F". Only "F" lines get a SalesFRP row below.
                        If .IsFlatRate() Then
                            If String.IsNullOrEmpty(objItem.Repair) Then
                                .ProductType = "M"
                            Else
                                .ProductType = "F"
                            End If
                        End If
                        With rstPendItem
                            .AddNew()
                            ' A line keeps its EntryID across saves, and a new line gets a fresh
                            ' GUID written back to the item.
                            If Len(objItem.EntryID) = 0 Then
                                objItem.EntryID = Guid.NewGuid.ToString()
                            End If
                            .Fields("EntryID").Value = objItem.EntryID
                            ' A line with cost or amount but zero quantity becomes quantity 1, so
                            ' the division below never divides by zero. Amount 10 with quantity 3
                            ' and price 0 gives price 3.33. Price 4 with quantity 3 and amount 0
                            ' gives amount 12.
                            If (objItem.Cost <> 0.0# Or objItem.Amount <> 0.0#) And objItem.Quantity = 0.0# Then objItem.Quantity = 1

                            If objItem.Amount <> 0.0# And objItem.Price = 0.0# Then
                                objItem.Price = Math.Round(objItem.Amount / objItem.Quantity, 2)
                            ElseIf objItem.Price <> 0.0# And objItem.Amount = 0.0# Then
                                objItem.Amount = Math.Round(objItem.Price * objItem.Quantity, 2)
                            End If

                            .Fields("Invoice").Value = Invoice
                            ' Formats the line number to three digits, so 7 becomes "007". The
                            ' same value keys the SalesFRP row and is what QuoteRef is matched
                            ' against.
                            .Fields("count").Value = Format(PartCtr, "000")
                            .Fields("Prod").Value = objItem.Product
                            .Fields("Desc").Value = objItem.Description
                            .Fields("quan").Value = Math.Round(objItem.Quantity, 2)
                            ' The price is stored to 2 decimals normally and to 5 when
                            ' propInvExtPriceDecBool is set, so 1.234567 becomes 1.23 or 1.23457.
                            If m_Properties.Value(RENBEDORPropertiesBase.eProperties.propInvExtPriceDecBool) = False Then
                                .Fields("Price").Value = Math.Round(objItem.Price, 2)
                            Else
                                .Fields("Price").Value = Math.Round(objItem.Price, 5)
                            End If

                            .Fields("Amount").Value = Math.Round(objItem.Amount, 2)
                            .Fields("WH").Value = objItem.Warehouse
                            .Fields("pType").Value = objItem.ProductType
                            ' The job class is stored only when the invoice has a job.
                            If Len(Job) > 0 Then
                                .Fields("JBClass").Value = objItem.JobClass
                            Else
                                .Fields("JBClass").Value = ""
                            End If
                            If Len(objItem.Serial) > 0 Then
                                .Fields("Serial").Value = objItem.Serial
                            Else
                                .Fields("Serial").Value = ""
                            End If
                            ' An unset expiry, or one before 1900, is stored as a database null.
                            If objItem.EquipExpire = Nothing Or objItem.EquipExpire < #1/1/1900# Then
                                .Fields("Warranty").Value = System.DBNull.Value
                            Else
                                .Fields("Warranty").Value = objItem.EquipExpire
                            End If
                            ' Every ledger row is debited to the invoice's m_szARAccount.
                            .Fields("SDebit").Value = m_szARAccount
                            .Fields("SCredit").Value = objItem.SalesCredit
                            .Fields("Cost").Value = Math.Round(objItem.Cost, 5)
                            .Fields("CDebit").Value = objItem.CostDebit
                            .Fields("CCredit").Value = objItem.CostCredit
                            .Fields("Tax1").Value = Math.Round(objItem.Tax1, 2)
                            .Fields("Tax2").Value = Math.Round(objItem.Tax2, 2)
                            .Fields("Tax3").Value = Math.Round(objItem.Tax3, 2)
                            .Fields("Tax4").Value = Math.Round(objItem.Tax4, 2)
                            .Fields("Tax5").Value = Math.Round(objItem.Tax5, 2)
                            .Fields("Tax6").Value = Math.Round(objItem.Tax6, 2)
                            .Fields("EPA").Value = objItem.Usage
                            .Fields("MiscNum").Value = objItem.DiscountPercentage
                            .Fields("MarkupValue").Value = objItem.MarkupValue
                            .Fields("Taxed").Value = objItem.Taxed
                            ' NoPrint stores the inverse of PrintLine, and Accepted is stored as
                            ' -1 or 0.
                            If objItem.PrintLine = False Then
                                .Fields("NoPrint").Value = True
                            Else
                                .Fields("NoPrint").Value = False
                            End If
                            If Not objItem.Accepted Then
                                .Fields("Accepted").Value = 0
                            Else
                                .Fields("Accepted").Value = -1
                            End If

                            .Fields("Costed").Value = objItem.Costed
                            ' OrgEquipCounter may have just been set by AddEquipment above, which
                            ' links this ledger row to its equipment record.
                            .Fields("EqCounter").Value = objItem.OrgEquipCounter
                            .Fields("AssemblyID").Value = objItem.AssemblyID
                            .Fields("AssemblyQuan").Value = objItem.AssemblyQuantity
                            .Fields("Spiff").Value = objItem.Spiff
                            .Update()
                        End With
                        ' A SalesFRP recordset is opened and closed for each saved line, but a row
                        ' is added only for type "F". That row stores the rounded labor, material
                        ' and other split under the same count.
                        objFrp = New SolveTia.Recordset
                        With objFrp
                            .Open("SELECT * FROM SalesFRP WHERE Invoice = '" & SQLStr(Invoice) & "'", m_Properties.ConnectionObject, 3, 3)
                            If objItem.ProductType = "F" Then
                                .AddNew()
                                .Fields("Invoice").Value = Invoice
                                .Fields("count").Value = Format(PartCtr, "000")
                                .Fields("Labor").Value = Math.Round(objItem.Labor, 2)
                                .Fields("Mat").Value = Math.Round(objItem.Material, 2)
                                .Fields("Other").Value = Math.Round(objItem.Other, 2)
                                .Fields("FRPRepair").Value = objItem.Repair
                                .Update()
                            End If
                            .Close()
                        End With
                    End If
                End With
            Next
            rstPendItem.Close()
            ' When the invoice came from a quote, each line carrying a QuoteRef marks the matching
            ' quote ledger row as Costed = -1. PartCtr is reused here as a 0-based index.
            For PartCtr = 0 To Me.Items.Count - 1 Step 1
                If Len(Me.OriginalQuote) > 0 And Len(Me.Item(PartCtr).QuoteRef) > 0 Then
                    m_Properties.ConnectionObject.Execute("UPDATE SalesLed SET Costed = -1 WHERE Invoice = '" & SQLStr(Me.OriginalQuote) & "' and [Count] = '" & SQLStr(Me.Item(PartCtr).QuoteRef) & "'")
                End If
            Next
            'save any equip that is no longer referenced
            For i = 0 To m_OriginInv.Count - 1
                objEquipItem = m_OriginInv(i)
                If Len(objEquipItem.OrgEquipCounter) > 0 Then
                    Dim bFound As Boolean = False
                    For PartCtr = 0 To Me.Items.Count - 1 Step 1
                        If objEquipItem.OrgEquipCounter = Me.Item(PartCtr).OrgEquipCounter Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If bFound = False Then
                        Notification = "Line item(s) have been removed from the invoice that posted equipment.  If you no longer want this equipment, it will need to be manually removed."
                    End If
                End If
                objEquipItem = Nothing
            Next

        Catch objException As Exception
            ' Any exception ends the save with its message in m_ErrDesc. Rows and inventory
            ' postings made before it are not undone here.
            m_ErrDesc = objException.Message
            SalesSaveLedger = False
        End Try
        Return SalesSaveLedger
    End Function

    ''' <summary>
    ''' Returns True only when the line's part has EquipPost set and an equipment record was filled
    ''' in, even if an event handler then removes it.
    ''' </summary>
    Public Function AddEquipment(ByRef objItem As SalesLedRecord) As Boolean
        Dim EquipmentItems As EquipmentItem
        Dim ValidEquipment As Boolean
        Dim rstPendItem As SolveTia.Recordset

        AddEquipment = False
        m_InvoiceType = Me.InvoiceType 'can get deleted if the object is expired
        With objItem
            ' Credit memos, credit POS invoices and quotes never post equipment, and neither do
            ' lines without a product.
            If Len(.Product) <> 0 And m_InvoiceType <> "Credit Memo" And m_InvoiceType <> "Credit POS" And m_InvoiceType <> "Quote" Then
                Dim objEquip As EquipmentBase

                objEquip = Me.EquipmentObject
                rstPendItem = New SolveTia.Recordset
                ' Read-only lookup of the line's part; when the part is not found, nothing is
                ' posted.
                rstPendItem.Open("SELECT EquipPost, Mfg, Model, EqType FROM Inven WHERE Part = '" & SQLStr(objItem.Product) & "'", m_Properties.ConnectionObject, 0, 1)
                If rstPendItem.EOF = False Then
                    If rstPendItem.Fields("EquipPost").Value = True Then
                        ' The equipment list is loaded only when it is empty. It uses the service
                        ' customer and location when one is set, otherwise the invoice customer,
                        ' plus equipment attached to the dispatch and invoice.
                        If objEquip.RecCount = 0 Then
                            If Len(ServiceCustomer) > 0 Then
                                objEquip.Load(ServiceCustomer, ServiceLocation)
                            Else
                                objEquip.Load(Me.Customer, Me.Location)
                            End If
                            objEquip.LoadAttached(Me.Dispatch, Invoice)
                        End If
                        ' When the line's counter is found, the fields below overwrite that
                        ' record; otherwise a new record is added.
                        If Len(objItem.OrgEquipCounter) = 0 Or objEquip.FindCounter(objItem.OrgEquipCounter) = False Then
                            objEquip.AddNew()
                        End If
                        objEquip.Fields("Invoice") = Invoice
                        objEquip.Fields("Selected") = "True" 'equip is "billed" on the sale directly
                        objEquip.Fields("Mfg") = rstPendItem.Fields("Mfg").Value
                        objEquip.Fields("Model") = rstPendItem.Fields("Model").Value
                        objEquip.Fields("EqType") = rstPendItem.Fields("EqType").Value
                        ' Warranty and serial are written only when the line has them, so an
                        ' existing record keeps its old values otherwise.
                        If objItem.EquipExpire > #1/1/1900# Then
                            objEquip.Fields("Warranty") = objItem.EquipExpire
                        End If
                        If Len(objItem.Serial) > 0 Then
                            objEquip.Fields("Serial") = objItem.Serial
                        End If
                        objEquip.Fields("Install") = InvoiceDate
                        objEquip.Fields("SerAgrNo") = AgreementNo
                        objEquip.Fields("Source") = "S"
                        ' A quantity above 1 still makes one record, and the count goes into
                        ' Notes, so 3 gives "Quantity of 3".
                        If objItem.Quantity > 1 Then objEquip.Fields("Notes") = "Quantity of " & objItem.Quantity
                        objEquip.SelectedItem().OperationState = EquipmentItem.OperationStateEnum.Added
                        ' The counter is copied back to the line, so the ledger's EqCounter and
                        ' later saves find this same record.
                        objItem.OrgEquipCounter = objEquip.Fields("Counter")

                        ' Handlers of EditEquipmentRecord see the item with its Counter blanked,
                        ' and the counter is restored afterwards. Cancel starts True; a handler
                        ' that sets it False causes the record to be removed.
                        Dim Cancel As Boolean = True
                        Dim EquipCounter As String = objEquip.Fields("Counter")
                        objEquip.Fields("Counter") = ""
                        RaiseEvent EditEquipmentRecord(objEquip.SelectedItem(), Cancel)
                        objEquip.Fields("Counter") = EquipCounter
                        If Cancel Then
                        Else
                            objEquip.Remove()
                        End If
                        AddEquipment = True
                    End If
                End If

                ' The lookup is closed whether or not the part was found.
                rstPendItem.Close()
                objEquip = Nothing
            End If
        End With
    End Function

    '********************************************************************
    '
    '  This code saves the sale items to the customer history file
    '
    '********************************************************************
    Public Function SalesSaveHistory() As Boolean
        Dim objItem As SalesLedRecord
        Dim objTempItem As CustomerHistoryRecord.CustomerHistoryRecordItem
        Dim rstPendItem As SolveTia.Recordset
        Dim rstInven As SolveTia.Recordset
        Dim SalesCtr As Integer
        Dim ValidInven As Boolean
        Dim HistoryName As String = ""
        Dim Reference As String = ""
        Dim HistoryCode As String = ""
        Dim rsTemp As SolveTia.Recordset
        Dim dblAutoUsage As Double
        Dim blnValidToSave As Boolean
        Dim intCount As Integer
        Dim objHistory As CustomerHistoryRecord
        Dim szCust, szLoc As String

        Try
            ' Customer "0000000" skips history entirely and reports success.
            If Me.Customer = "0000000" Then
                SalesSaveHistory = True
                Exit Function
            End If

            ValidInven = False

            'Check to see if needed
            For intCount = 0 To Me.Items.Count - 1
                objItem = Me.Item(intCount)
                If objItem.ProductType = "H" Then
                    ValidInven = True
                    Exit For
                End If
                'Added to check flag in inven file as well.
                rstInven = New SolveTia.Recordset
                rstInven.Open("SELECT PostHist FROM Inven WHERE Part = '" & SQLStr(objItem.Product) & "'", m_Properties.ConnectionObject, 0, 1)
                If rstInven.EOF = False Then
                    If rstInven.Fields("PostHist").Value = True Then
                        rstInven.Close()
                        ValidInven = True
                        Exit For
                    End If
                End If
                rstInven.Close()
                rstInven = Nothing
            Next

            ' With no qualifying line, earlier history for this invoice is removed (unless it was
            ' entered manually) and the save still succeeds.
            If Not ValidInven Then
                SalesRemoveHistory(1)
                SalesSaveHistory = True
                GoTo Cleanup
            End If

            'Check if we should be saving service history or maintentance

            ' This code will need to be changed to handle writing history for the service customer
            If Len(ServiceCustomer) > 0 Then
                ' History goes to the service customer and location when one is set, otherwise to
                ' the invoice customer.
                szCust = ServiceCustomer
                szLoc = ServiceLocation
            Else
                szCust = Customer
                szLoc = Location
            End If
            ' Loads existing history for this invoice or creates one tagged as Sales. It refuses
            ' to overwrite history whose source is manual History entry.
            objHistory = CustomerHistoryRecord.Load(m_Properties, szCust, szLoc, Me.Invoice)
            If objHistory Is Nothing Then
                objHistory = CustomerHistoryRecord.Create(m_Properties, szCust, szLoc, Me.Invoice)
                objHistory.Source = CustomerHistoryRecord.SourceEnum.Sales
            Else
                If objHistory.Source = CustomerHistoryRecord.SourceEnum.History Then
                    m_ErrDesc = "An attempt was made to save service history from the invoice when history was already entered manually."
                    Return False
                End If
            End If
            With objHistory
                .Department = Me.Department
                .InvoiceDate = Me.InvoiceDate
                If m_SalesEmp.RecCount() > 0 Then
                    ' The employee recorded is the last entry in the sales employee list, or blank
                    ' when the list is empty.
                    .EmployeeID = m_SalesEmp(m_SalesEmp.RecCount() - 1)
                Else
                    .EmployeeID = ""
                End If
                .InvoiceAmount = Me.Totals.Total
                .Cost = Me.MaterialCost + Me.LaborCost + Me.OtherCost
                .Agreement = Me.AgreementNo
            End With

            ' Clear items if the user is modifying the invoice
            objHistory.Items.Clear()

            ' Loop to determine if history should be posted for the part.
            For SalesCtr = 0 To Me.Items.Count - 1
                'loop through items
                objItem = Me.Item(SalesCtr)

                blnValidToSave = False
                ' "H" lines use their own product, description and usage with no reference.
                If objItem.ProductType = "H" Then
                    HistoryCode = objItem.Product
                    Reference = ""
                    HistoryName = objItem.Description
                    blnValidToSave = True
                    dblAutoUsage = objItem.Usage
                Else
                    'get cust history information
                    rstInven = New SolveTia.Recordset
                    ' Inventory lines with PostHist use their HistCode, with the part as reference
                    ' and usage 0. When HistCode is empty, the name falls back to the line
                    ' description and the code stays blank.
                    rstInven.Open("SELECT Part, PostHist, HistCode, [Desc] FROM Inven WHERE Part = '" & SQLStr(objItem.Product) & "'", m_Properties.ConnectionObject, 0, 1)
                    If rstInven.EOF = False Then
                        If rstInven.Fields("PostHist").Value = True Then
                            HistoryCode = rstInven.Fields("HistCode").Value
                            If Len(HistoryCode) = 0 Then
                                HistoryName = objItem.Description
                            Else
                                rstInven.Close()
                                ' The history name comes from the inventory row of the history
                                ' code. A missing code aborts the whole save with an error.
                                rstInven.Open("SELECT [Desc] FROM Inven WHERE Part = '" & SQLStr(HistoryCode) & "'", m_Properties.ConnectionObject, 0, 1)
                                If rstInven.EOF = False Then
                                    HistoryName = rstInven.Fields("Desc").Value
                                Else
                                    m_ErrDesc = "Error saving history: Could not find history code " & HistoryCode
                                    rstInven.Close()
                                    Return False
                                End If
                            End If
                            Reference = objItem.Product
                            dblAutoUsage = 0
                            blnValidToSave = True
                        End If
                    End If
                    rstInven.Close()
                    rstInven = Nothing
                End If

                If blnValidToSave Then
                    'write to history file
                    If m_InvoiceType = "Credit Memo" Or m_InvoiceType = "Credit POS" Then HistoryName = "Credit Memo " & HistoryName
                    objTempItem = New CustomerHistoryRecord.CustomerHistoryRecordItem()
                    With objTempItem
                        .Code = HistoryCode
                        .Description = HistoryName
                        .Reference = Reference
                        .Usage = dblAutoUsage
                    End With
                    objHistory.Items.Add(objTempItem)
                End If
            Next SalesCtr

            ' Nothing is persisted until Save, so an earlier error return leaves stored history
            ' unchanged.
            If Not objHistory.Save() Then
                m_ErrDesc = objHistory.ErrorMessage
                Return False
            End If
            SalesSaveHistory = True

' Target of the GoTo above; the result has already been set to True.
Cleanup:
        Catch exc As Exception
            m_ErrDesc = "Error saving history: " & exc.Message
            SalesSaveHistory = False
        End Try
    End Function

    Public Sub SalesRemoveHistory(ByVal st As Integer)

        Dim rstHist As SolveTia.Recordset
        Dim szCust As String
        Dim szLoc As String

        ' This code will need to be changed to handle writing history for the service customer
        If Len(ServiceCustomer) > 0 Then
            szCust = ServiceCustomer
            szLoc = ServiceLocation
        Else
            szCust = Customer
            szLoc = Location
        End If
        rstHist = New SolveTia.Recordset
        With rstHist
            ' If any HistLed row for this customer, location and invoice has Source 'H', nothing
            ' is removed. Otherwise all HistLed and History rows for them are deleted.
            .Open("SELECT * FROM HistLed WHERE CustNo = '" & SQLStr(szCust) & "' and LocNo = '" & SQLStr(szLoc) & "' and Invoice = '" & SQLStr(Me.Invoice) & "' and Source = 'H'", m_Properties.ConnectionObject, 3, 3)
            If Not .EOF Then
                .Close()
            Else
                .Close()
                rstHist = Nothing
                m_Properties.ConnectionObject.Execute("DELETE FROM HistLed WHERE CustNo = '" & SQLStr(szCust) & "' and LocNo = '" & SQLStr(szLoc) & "' and Invoice = '" & SQLStr(Me.Invoice) & "'")
                m_Properties.ConnectionObject.Execute("DELETE FROM History WHERE CustNo = '" & SQLStr(szCust) & "' and LocNo = '" & SQLStr(szLoc) & "' and Invoice = '" & SQLStr(Me.Invoice) & "'")
            End If
        End With
    End Sub

End Class
