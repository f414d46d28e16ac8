' Turns toolbar command strings from the sales invoicing form into actions on the current invoice
' held in m_Invoice. It also holds the helpers those actions use for scanning, templates, credits,
' progressive billing and memorized charges. Many commands hand work to another screen by building
' a ReportViewActivityModel with an activity ID and a list of typed launch fields, then raising it
' through EventRouting. Commands that leave this form usually call CheckToSaveInvoice or Save
' first, then reset through the "Clear" command and sometimes close the form, so the invoice
' number is read before clearing. An exception thrown while running any command is caught in one
' place and shown in a ResultDisplay dialog.
Imports SolveTia
Imports SolveTia.Models

Partial Public Class frmSalesInvoicing
    Inherits clsFormBase


    ''' <summary>
    ''' Matching is on the exact caption text, so a command string that differs in case or spelling
    ''' falls through every Case and does nothing. Several branches call ToolbarCommand("Clear") on
    ''' themselves to reset the form before launching another activity.
    ''' </summary>
    Public Sub ToolbarCommand(ByVal szCommand As String)
        Try
            Select Case szCommand
                ' The three captions run the same AddNew call, and nothing passed to it tells them
                ' apart.
                Case "Add New", "New Credit Memo", "New Quote"
                    AddNew()

                Case "Clear"
                    tbCustomer.Focus()
                    ' If Clearfields returns False, the command stops before m_Invoice.FormName is
                    ' set again from cbForm.
                    If Not Clearfields() Then Return
                    ' Keeps the invoice's FormName in step with the form still selected in cbForm
                    ' after clearing.
                    m_Invoice.FormName = cbForm.Value
                    cbForm.Focus()

                Case "Save"
                    ' The form is cleared and closed only when Save reports success; otherwise it
                    ' stays open with the entries intact.
                    If Save() Then
                        Clearfields()
                        Me.Close()
                    End If

                Case "Print"
                    PrintInvoice(False)

                Case "Email"
                    EmailInvoice()

                Case "Tender"
                    Tender()

                Case "Delete"
                    If DeleteInvoice() Then Me.Close()

                Case "Help"
                    ShowHelp("Sales Invoicing")

                Case "Create from Dispatch"
                    CreateFromDispatch("")

                Case "Import from Mobile"
                    ImportFromMobile()

                Case "View Ordered Parts"
                    ' FinishEditing runs before m_Invoice is handed on, as in the Order Parts and
                    ' View Details branches.
                    FinishEditing()
                    m_Invoice.ViewOrderedParts()

                Case "Order Parts"
                    FinishEditing()
                    m_Invoice.CreatePurchaseOrders()

                Case "Memorize a Charge Transaction"
                    MemorizeCharge()

                Case "Import Items Received to a Job/Dispatch"
                    ImportReceivedItems()

                Case "Import Purchase Order"
                    ImportPurchaseOrder()

                Case "Convert Quote into Invoice"
                    ' The invoice number is captured before ToolbarCommand("Clear") runs, and this
                    ' saved copy, not the Invoice property, goes into the launch field.
                    Dim sInvoice As String = Invoice
                    If CheckToSaveInvoice() Then
                        ' Both the save check and the Sales Invoicing privilege must pass; if
                        ' either fails, no activity is raised and the form stays open.
                        If modSecurity.CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "Sales Invoicing", False) Then
                            ToolbarCommand("Clear")

                            ' One ReportViewActivityFieldsModel holding a single Invoice-typed
                            ' field is added to LaunchValues, and RaiseActivity sends it with the
                            ' ConvertQuoteToInvoice activity ID.
                            Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                            act.ActivityID = ReportViewActivityModel.ActivityIDEnum.ConvertQuoteToInvoice_55
                            Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                            paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = sInvoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
                            act.LaunchValues.Add(paat)
                            EventRouting.Events.Handler.RaiseActivity(act)
                            ' This form closes once the conversion activity is raised, while the
                            ' Progressive Bill Quote branch below keeps it open.
                            Me.Close()
                        End If
                    End If

                Case "Progressive Bill"
                    ProgressiveBillAddInvoice()

                Case "Progressive Bill Quote"
                    ' Same order as the quote conversion: copy the number, check for save and
                    ' privilege, clear, then raise the ProgressiveBillQuote activity, but without
                    ' closing the form.
                    Dim sInvoice As String = Invoice
                    If CheckToSaveInvoice() Then
                        If modSecurity.CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "Sales Invoicing", False) Then
                            ToolbarCommand("Clear")

                            Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                            act.ActivityID = ReportViewActivityModel.ActivityIDEnum.ProgressiveBillQuote_54
                            Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                            paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = sInvoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
                            act.LaunchValues.Add(paat)
                            EventRouting.Events.Handler.RaiseActivity(act)
                        End If
                    End If

                Case "View Details"
                    FinishEditing()
                    ' Opens a separate, non-modal details window filled from the same m_Invoice
                    ' object; Show returns at once, so this form stays usable.
                    Dim Detail As New frmSalesInvoiceDetails()
                    With Detail
                        .LogonName = m_LogonName
                        .SetProperties(m_Prop)
                        .Fill(m_Invoice)
                        .Show()
                    End With

                Case "Memorize Template"
                    MemorizeTemplate()

                Case "Load Template"
                    LoadTemplate()

                Case "Scan Items"
                    ScanItems()

                Case "Edit Customer Information"
                    ' Len returns 0 for Nothing as well as for an empty string, so a missing
                    ' customer or location skips the launch with no message. And does not
                    ' short-circuit, so CheckPrivilege runs even when a value is empty.
                    If Len(CustomerLoad) <> 0 And Len(LocationLoad) <> 0 And modSecurity.CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "Enter Customers", False) Then
                        Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                        act.ActivityID = ReportViewActivityModel.ActivityIDEnum.CustomersInvoicing_29
                        Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                        paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = CustomerLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer})
                        paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = LocationLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Locations})
                        act.LaunchValues.Add(paat)
                        EventRouting.Events.Handler.RaiseActivity(act)
                    End If

                Case "Enter Payments"
                    ' And evaluates both sides, so the privilege check runs even with no customer
                    ' loaded; the message below is shown when either condition fails.
                    If Len(CustomerLoad) <> 0 And modSecurity.CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "Enter Payments", False) Then
                        If CheckToSaveInvoice() Then
                            Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                            act.ActivityID = ReportViewActivityModel.ActivityIDEnum.CustomerPayments_26
                            Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                            paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = CustomerLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer})
                            act.LaunchValues.Add(paat)
                            EventRouting.Events.Handler.RaiseActivity(act)

                        End If
                    Else
                        ShowMessageBox("You must provide a customer before using this option", vbCritical, "Error")
                    End If

                Case "Qualify Customer"
                    ' Unlike the customer-editing branch, this raises the activity with no
                    ' customer, location or privilege check, so empty values can be passed on.
                    Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                    act.ActivityID = ReportViewActivityModel.ActivityIDEnum.QualifyCustomer_27
                    Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                    paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = CustomerLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer})
                    paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = LocationLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Locations})
                    act.LaunchValues.Add(paat)
                    EventRouting.Events.Handler.RaiseActivity(act)

                Case "Create Credit Memo"
                    If modSecurity.CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "Enter Credit Memos", False) Then
                        ' With an invoice number, the credit memo activity is launched against
                        ' that invoice; without one, it uses the customer and location under a
                        ' different activity ID.
                        If Invoice.Length > 0 Then
                            Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                            act.ActivityID = ReportViewActivityModel.ActivityIDEnum.CreateCreditMemo_25
                            Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                            paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Invoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
                            act.LaunchValues.Add(paat)
                            EventRouting.Events.Handler.RaiseActivity(act)

                        Else
                            Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                            act.ActivityID = ReportViewActivityModel.ActivityIDEnum.CreateCreditMemo_24
                            Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                            paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = CustomerLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer})
                            paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = LocationLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Locations})
                            act.LaunchValues.Add(paat)
                            EventRouting.Events.Handler.RaiseActivity(act)
                        End If
                    End If

                Case "Exit"
                    Me.Close()

                Case "Create/Recall Dispatch"
                    If modSecurity.CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "Dispatch Entry", False) Then
                        ' An existing dispatch on the invoice is recalled by its number. Otherwise
                        ' the invoice is saved through PrepareForCreateDispatch, and the new
                        ' dispatch is created from the saved invoice number before this form
                        ' clears and closes.
                        If Len(Dispatch) > 0 Then
                            Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                            act.ActivityID = ReportViewActivityModel.ActivityIDEnum.CreateDispatch_32
                            Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                            paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Dispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
                            act.LaunchValues.Add(paat)
                            EventRouting.Events.Handler.RaiseActivity(act)

                        Else
                            If PrepareForCreateDispatch() Then
                                Dim sInvoice As String = Invoice
                                ToolbarCommand("Clear")

                                Dim act As ReportViewActivityModel = New ReportViewActivityModel()
                                act.ActivityID = ReportViewActivityModel.ActivityIDEnum.CreateDispatch_03
                                Dim paat As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel()
                                paat.Fields.Add(New ReportViewActivityFieldModel() With {.Value = sInvoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
                                act.LaunchValues.Add(paat)
                                EventRouting.Events.Handler.RaiseActivity(act)
                                Me.Close()
                            End If
                        End If
                    End If

                Case "Apply Credits"
                    ApplyCredits()

                Case "Configure Activities Toolbar"
                    Activities.Configure()

            End Select
        Catch exc As System.Exception
            ' Shows both the message and the stack trace of any exception raised by the command.
            Dim _Display As New ResultDisplay()
            _Display.ShowDialog(exc.Message, exc.StackTrace)
        End Try
    End Sub

    Private Sub AddNew()
        ' A False result from CheckToSaveInvoice abandons the new entry before anything is
        ' cleared.
        If Not CheckToSaveInvoice() Then Return

        tbCustomer.Focus()
        If Not Clearfields() Then Return
        m_Invoice.FormName = cbForm.Value

        ' AssignInvoiceNumber runs last, after clearing and after FormName is set from cbForm.
        AssignInvoiceNumber()

    End Sub

    Private Sub ApplyCredits()
        ' The modal credits dialog works on the same m_Invoice object, and totals are recalculated
        ' after it closes whatever its result, since the dialog may have changed the invoice.
        Dim frmCredits As New frmSalesApplyCredits
        With frmCredits
            .SetProperties(m_Prop)
            .SalesObject = m_Invoice

            .ShowDialog()
        End With

        CalculateTotals()
    End Sub

    Private Sub ScanItems()
        ' A customer and a location are both required, though the message names only the customer.
        If m_Invoice.Customer.Length = 0 Or m_Invoice.Location.Length = 0 Then
            ShowMessageBox("You must select a customer before using this feature.", vbInformation, "OK")
        Else
            Dim _doneScanning As Boolean = False

            ' m_Scanning stays True for the whole loop and is set back to False once the user
            ' stops scanning.
            m_Scanning = True

            ' A new scanner dialog opens after each accepted scan, and any result other than OK
            ' ends the loop. Each dialog is disposed before the next one is created.
            While _doneScanning = False
                Dim _scanner As New frmInventoryScan()
                Dim _result As DialogResult = _scanner.ShowDialog()

                If _result = Windows.Forms.DialogResult.OK Then
                    Call PartScanned(_scanner.ScannedItem)
                Else
                    _doneScanning = True
                End If

                _scanner.Dispose()
            End While

            m_Scanning = False

        End If
    End Sub

    Private Sub PartScanned(ByVal szPart As String)
        Dim _inven As New Inven
        _inven.ConnectionObject = m_Prop.ConnectionObject

        ' TranslateItem maps the scanned text to a part number; an empty result counts as an
        ' unknown item and only plays a sound.
        szPart = _inven.TranslateItem(szPart)

        If szPart.Length = 0 Then
            SoundNotifications.Play(SoundNotifications.SoundEnum.ItemDoesntExist, True)
        Else
            ' Only a Stock line with the same product is stepped. A matching line of another part
            ' type is passed over, so that part gets a new line instead. On a credit memo,
            ' quantities count down: three scans of one part give -3.
            For Each _ledRecord As SalesLedRecord In m_Invoice.Items
                If _ledRecord.Product = szPart And _ledRecord.PartType = InventoryPartEnum.PartTypeEnum.Stock Then

                    If m_FormType = SalesInvoicing.FormTypeEnum.CreditMemo Then
                        _ledRecord.Quantity -= 1
                    Else
                        _ledRecord.Quantity += 1
                    End If

                    ' Flat-rate lines with a repair code are recalculated through
                    ' CalculateFlatRate after the quantity changes.
                    If _ledRecord.IsFlatRate And _ledRecord.Repair.Length > 0 Then
                        m_Invoice.CalculateFlatRate(_ledRecord, _ledRecord.Repair)
                    End If

                    RefreshLineItems()
                    CalculateTotals()
                    InitializeInvoiceGrid()
                    ' Only the first matching line is updated, so the method returns as soon as
                    ' the grid is refreshed.
                    Exit Sub
                End If
            Next

            '   Don't have it - lets make one.
            Dim _newLedRecord As New SalesLedRecord
            _newLedRecord.Product = szPart

            If m_FormType = SalesInvoicing.FormTypeEnum.CreditMemo Then
                ' New lines start at -1 on a credit memo and +1 otherwise, the same step used for
                ' existing lines.
                _newLedRecord.Quantity = -1
            Else
                _newLedRecord.Quantity = 1
            End If

            ' UpdateRowInfo completes the line, including the PartType checked below. Only a
            ' return of 0 lets the line be added; any other value drops it without a message.
            Dim nRetVal As Integer = m_Invoice.UpdateRowInfo(_newLedRecord, False)

            If nRetVal = 0 Then
                '   No errors -
                m_Invoice.Items.Add(_newLedRecord)
                RefreshLineItems()

                If _newLedRecord.PartType = InventoryPartEnum.PartTypeEnum.Assembly Then
                    ' An assembly line is added first and then expanded by LoadAssembly, which is
                    ' passed the current item count. The grid is refreshed a second time to show
                    ' the added rows.
                    m_Invoice.LoadAssembly(_newLedRecord, m_Invoice.Items.Count, False)
                    RefreshLineItems()
                End If

                CalculateTotals()
                InitializeInvoiceGrid()
            Else
                '   Errors occured, do nothing
            End If

        End If
    End Sub

    Private Sub LoadTemplate()
        If m_Invoice.Customer.Length = 0 Or m_Invoice.Location.Length = 0 Then
            ShowMessageBox("You must select a customer before using this feature.", vbInformation, "OK")
        Else
            Dim _template As New SalesTemplate
            With _template
                ' The template type follows m_FormType, the same setting MemorizeTemplate uses
                ' when storing a template.
                .TemplateType = m_FormType
                .SetPropertiesObject(m_Prop)

                ' Fill runs only when TemplateSearch returns True; otherwise the invoice is left
                ' as it was.
                If .TemplateSearch() Then
                    .Fill(m_Invoice)
                    RefreshLineItems()
                    CalculateTotals()
                    InitializeInvoiceGrid()
                End If
            End With
        End If
    End Sub

    Private Sub MemorizeTemplate()
        Dim _template As New SalesTemplate
        With _template
            .TemplateType = m_FormType
            .SetPropertiesObject(m_Prop)
            ' Only the line items and the form type are given to the template.
            .Items = m_Invoice.Items

            ' A failed Memorize shows a message only when ErrorDescription has text; with an empty
            ' description, the failure is silent.
            If Not .Memorize(True) Then
                If .ErrorDescription.Length > 0 Then
                    ShowMessageBox(.ErrorDescription, vbExclamation, "Error memorizing Template")
                End If
            End If
        End With
    End Sub

    Private Function ProgressiveBillAddInvoice() As Boolean
        ' This local variable shadows the Invoice property inside the method, so Invoice here is
        ' the selected quote, not m_Invoice.Invoice.
        Dim Invoice As String

        ' An empty result from SelectQuote skips progressive billing and returns False.
        Invoice = SelectQuote("")

        If Invoice.Length > 0 Then
            ' On success, a new number is assigned to the form and focus moves to txtInvoice
            ' before returning True.
            If ProgressiveBill(Invoice) Then
                '   Display new quote number
                AssignInvoiceNumber()

                txtInvoice.Focus()
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' The customer and location come from m_CustomerLoad and m_LocationLoad, not from m_Invoice,
    ''' unlike the Dispatch, Invoice and Job properties below.
    ''' </summary>
    Public ReadOnly Property CustomerLoad() As String
        Get
            Return m_CustomerLoad
        End Get
    End Property

    Public ReadOnly Property LocationLoad() As String
        Get
            Return m_LocationLoad
        End Get
    End Property

    Public ReadOnly Property Dispatch() As String
        Get
            Return m_Invoice.Dispatch
        End Get
    End Property

    ''' <summary>
    ''' Read from m_Invoice on each call, which is why branches that clear the form copy the number
    ''' first.
    ''' </summary>
    Public ReadOnly Property Invoice() As String
        Get
            Return m_Invoice.Invoice
        End Get
    End Property

    Public ReadOnly Property Job() As String
        Get
            Return m_Invoice.Job
        End Get
    End Property

    Public Function PrepareForCreateDispatch() As Boolean
        If m_Invoice.Customer.Length = 0 Then
            ShowMessageBox("There is no customer specified", vbCritical, "Error")
            Return False
        End If


        ' The flag is set before Save, so it is in place when the invoice is saved, and it stays
        ' set even if the save fails.
        m_Invoice.DispatchPartsImported = True

        If Save() Then
            Return True
        End If

        ' A failed save is reported using m_Invoice.ErrorDescription, and the caller then skips
        ' the dispatch launch.
        ShowMessageBox(m_Invoice.ErrorDescription, vbCritical, "Error Saving")
        Return False
    End Function

    Private Sub MemorizeCharge()
        FinishEditing()
        ' Both a customer and an invoice number are needed; without them nothing happens and no
        ' message is shown. A failed save also stops the method here.
        If Len(m_Invoice.Customer) > 0 And Len(m_Invoice.Invoice) > 0 Then
            If Not Save() Then Return

            Dim _chargeTrans As New MemorizedChargeTransaction

            ' The memorized charge is tied to the customer and invoice just saved, and ShowForm
            ' opens its own screen.
            With _chargeTrans
                .SetProperties(m_Prop)
                .LogonName = Me.LogonName
                .LogonDate = Me.LogonDate
                .Customer = m_Invoice.Customer
                .Invoice = m_Invoice.Invoice

                .ShowForm()
            End With
        End If
    End Sub
End Class
