' Edits one customer's service agreement held in m_Agreement, along with the keys loaded for it
' (m_CustomerLoad, m_LocationLoad, m_AgreementLoad). FillScreen copies the agreement into the
' controls and ReadScreen copies the controls back. Edits to the invoice and estimate grids write
' straight into the agreement's item lists and then redraw the grid. While code is filling
' controls, m_Filling is set, so the change handlers neither mark the agreement changed nor reload
' anything. Toolbar keys go through ToolbarCommand to save, delete, template, reserve and schedule
' actions, and CheckToSave guards against losing unsaved edits. SetProperties must run first,
' because NewAgreement and every combo depend on m_Prop.
Imports ADODB
Imports C1.Win.C1FlexGrid
Imports Infragistics.Win.UltraWinToolbars
Imports SolveTia.Models

''' <summary>
''' A customer's service agreement: its terms (type, period, contract amount and dates, technician,
''' salesperson, department), the visits it schedules, the estimate of what it costs, the invoice
''' schedule posted each month, usage allowances and documents. The caller sets it up (SetProperties,
''' LogonName, LogonDate, SetLicense, SetQuickBooksObject, SetPeachtreeObject) and shows it; an
''' agreement is opened with LoadAgreement or an activity.
''' </summary>
Partial Public Class frmAgreement
    Inherits clsFormBase

    ''' <summary>
    ''' m_EditMode becomes adEditInProgress when an agreement is loaded or saved, and adEditNone
    ''' when the screen is cleared.
    ''' </summary>
    Public Enum EditModeEnum
        adEditNone = 0
        adEditInProgress = 1
        adEditAdd = 2
    End Enum

    ''' <summary>
    ''' These names double as cell keys, as in fgInvoice(r, "Month"). Renaming an entry here means
    ''' changing every cell reference that uses it.
    ''' </summary>
    Private Shared ReadOnly s_InvCols As String() = {"Month", "Product", "Description", "Quantity", "Price", "Amount", "Print"}
    Private Shared ReadOnly s_EstCols As String() = {"Product", "Description", "Quantity", "Cost", "Bill"}
    ''' <summary>
    ''' True while code fills controls or grids. Changed, both AfterEdit handlers and the customer,
    ''' location and agreement handlers return early while it is set.
    ''' </summary>
    Private m_Filling As Boolean

    ''' <summary>
    ''' m_Prop is still unset here. NewAgreement needs it, so the first agreement is only created in
    ''' SetProperties.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_LogonName = ""
        m_CustomerLoad = ""
        m_LocationLoad = ""
        m_AgreementLoad = ""
        ' The logon date defaults to today until the caller sets LogonDate.
        m_LogonDate = Now.Date
        SetGridColumns(fgInvoice, s_InvCols)
        SetGridColumns(fgEstimate, s_EstCols)
        ' Holds Boolean values so the column matches item.PrintLine.
        fgInvoice.Cols("Print").DataType = GetType(Boolean)
    End Sub

    ''' <summary>
    ''' Column 0 is the fixed header column, so named columns start at index 1. The five estimate
    ''' names give 6 columns. Setting Rows.Count to 1 leaves only the header row.
    ''' </summary>
    Private Shared Sub SetGridColumns(ByVal fg As C1FlexGrid, ByVal Names As String())
        fg.Cols.Count = Names.Length + 1
        fg.Cols.Fixed = 1
        For i As Integer = 0 To Names.Length - 1
            fg.Cols(i + 1).Name = Names(i)
            fg.Cols(i + 1).Caption = Names(i)
        Next
        fg.Rows.Count = 1
    End Sub

#Region "Set up by the caller"
    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
        tbCustomer.SetProperties(m_Prop)
        ' Every lookup combo gets the company connection before any of them is filled.
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbLocation, cbAgreement, cbPeriod, cbTech, cbSalesman, cbDepartment}
            cb.SetConnection(m_Prop.ConnectionObject)
        Next
        cbTech.FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech)
        cbSalesman.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee)
        cbDepartment.FillNameValue("SELECT [Dept] + ' ' + [Desc] AS [Name], [Dept] AS [Value], Inactive FROM SlDept ORDER BY [Dept]")
        ' Period choices run from 1 to 5 years. Each value is the number as text, which ReadScreen
        ' reads back with Val.
        For Each iYears As Integer In New Integer() {1, 2, 3, 4, 5}
            cbPeriod.AddNameValue(iYears & IIf(iYears = 1, " year", " years"), iYears.ToString, False)
        Next
        tsSchedule.Initialize()
        ' NewAgreement copies the current m_LogonName and m_LogonDate. LogonName or LogonDate set
        ' after SetProperties therefore does not reach this first agreement.
        m_Agreement = NewAgreement()
    End Sub

    Public Sub SetLicense(ByVal Lic As LansaZo)
        m_Lic = Lic
    End Sub

    Public Sub SetQuickBooksObject(ByVal QB As QBInterface)
        m_QB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_PT = PT
    End Sub

    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal value As String)
            m_LogonName = value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal value As Date)
            m_LogonDate = value
        End Set
    End Property

    ''' <summary>
    ''' Close the window after a save (for agreements opened from another screen).
    ''' </summary>
    Public Property CloseOnSave() As Boolean
        Get
            Return m_CloseOnSave
        End Get
        Set(ByVal value As Boolean)
            m_CloseOnSave = value
        End Set
    End Property

    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return m_bClosed
        End Get
    End Property

    Public Sub HideToolbar()
        tb.Visible = False
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        SetBounds(0, 0, width, height)
    End Sub

    ''' <summary>
    ''' With no values the screen is cleared. An agreement number loads that agreement, and a
    ''' customer alone loads the customer and location. Appending "" turns a Nothing value into an
    ''' empty string.
    ''' </summary>
    Public Sub HandleMessage(ByVal e As ReportViewActivityModel)
        If e.ValueCount = 0 Then
            ClearScreen()
            Return
        End If
        Dim szCustomer As String = e.Value(ReportViewActivityFieldModel.ParamEnum.Customer) & ""
        Dim szLocation As String = e.Value(ReportViewActivityFieldModel.ParamEnum.Locations) & ""
        Dim szAgreement As String = e.Value(ReportViewActivityFieldModel.ParamEnum.Agreement) & ""
        If szAgreement.Length > 0 Then
            LoadAgreement(szCustomer, szLocation, szAgreement)
        ElseIf szCustomer.Length > 0 Then
            LoadCustomer(szCustomer, szLocation)
        End If
    End Sub

    ''' <summary>
    ''' Shows a stored agreement. False when it is not found (the screen is then empty).
    ''' </summary>
    Public Function LoadAgreement(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As Boolean
        ' Offers to save pending changes first. Cancel, or a save that fails, stops the load and
        ' returns False.
        If Not CheckToSave() Then Return False
        Dim objAgreement As Agreement = NewAgreement()
        ' If the load fails, m_Agreement keeps its current object, because the new one is assigned
        ' only after Load succeeds.
        If Not objAgreement.Load(Customer, Location, Agreement) Then
            ShowMessageBox(objAgreement.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Return False
        End If
        m_Agreement = objAgreement
        m_bEditingExistingAgr = True
        m_EditMode = EditModeEnum.adEditInProgress
        ' LoadCustomer runs before FillScreen so the location and agreement combos already hold
        ' this customer's lists when FillScreen sets cbAgreement.Text.
        LoadCustomer(Customer, Location)
        m_AgreementLoad = Agreement
        FillScreen()
        ' The agreement now matches what is stored, so any earlier unsaved flag is cleared.
        m_bChanged = False
        lblChanged.Visible = False
        Return True
    End Function
#End Region

#Region "Screen"
    ''' <summary>
    ''' Builds a blank agreement with the company's default department and technician. The contract
    ''' and renewal dates are the logon date, and expiry is one year less a day later: a logon on
    ''' the 15th gives expiry on the 14th of the same month a year on.
    ''' </summary>
    Private Function NewAgreement() As Agreement
        Dim objAgreement As New Agreement
        objAgreement.SetProperties(m_Prop)
        objAgreement.LogonName = m_LogonName
        objAgreement.LogonDate = m_LogonDate
        objAgreement.Clear()
        ' Appending "" guards against a Nothing property value.
        objAgreement.Department = m_Prop.Value(ESCPropertiesBase.eProperties.propDefServAgrDept) & ""
        objAgreement.Technician = m_Prop.Value(ESCPropertiesBase.eProperties.propDefServAgrTech) & ""
        objAgreement.OriginalContract = m_LogonDate
        objAgreement.Renewal = m_LogonDate
        objAgreement.Expiration = m_LogonDate.AddYears(1).AddDays(-1)
        objAgreement.Invoice.InvoiceBeginDate = m_LogonDate
        Return objAgreement
    End Function

    ''' <summary>
    ''' Resets to a blank agreement with no customer. The boxes and combos are cleared under
    ''' m_Filling so their events reload nothing.
    ''' </summary>
    Private Sub ClearScreen()
        m_Agreement = NewAgreement()
        m_CustomerLoad = ""
        m_LocationLoad = ""
        m_AgreementLoad = ""
        m_bEditingExistingAgr = False
        m_EditMode = EditModeEnum.adEditNone
        m_Filling = True
        tbCustomer.Value = ""
        cbLocation.ClearNameValue()
        cbAgreement.ClearNameValue()
        m_Filling = False
        FillScreen()
        m_bChanged = False
        lblChanged.Visible = False
    End Sub

    ''' <summary>
    ''' Brings in the customer and location the agreement is for and lists their agreements.
    ''' </summary>
    Private Sub LoadCustomer(ByVal Customer As String, ByVal Location As String)
        m_Filling = True
        ' The customer box is set only when it differs. m_Filling keeps tbCustomer_LoadCustomer
        ' from reacting to the change.
        If tbCustomer.Value <> Customer Then tbCustomer.Value = Customer
        cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, Customer)
        ' When no location is given, the customer's first location is picked, so an activity that
        ' carries only a customer still lands on a location.
        If Location.Length = 0 AndAlso cbLocation.Items.Count > 0 Then
            cbLocation.SelectedIndex = 0
            Location = cbLocation.Value
        End If
        cbLocation.Value = Location
        m_CustomerLoad = Customer
        m_LocationLoad = Location
        ' The agreement list includes inactive agreements for the chosen location.
        cbAgreement.FillNameValue(ctlADOFillCombo.FillTypeEnum.AgreementsWithInactive, Customer, Location)
        ctlBillAddress.SetConnection(m_Prop.ConnectionObject)
        ctlBillAddress.Fill(Customer, True)
        ctlLocationAddress.SetConnection(m_Prop.ConnectionObject)
        ctlLocationAddress.Fill(Customer, Location, False)
        m_Filling = False
    End Sub

    ''' <summary>
    ''' Try/Finally clears m_Filling even if a setter throws; otherwise Changed would ignore every
    ''' later edit.
    ''' </summary>
    Private Sub FillScreen()
        m_Filling = True
        Try
            With m_Agreement
                cbAgreement.Text = .AgreementNumber
                tbType.Text = .AgreementType
                ' The period is stored as an integer and matched against the combo's value text,
                ' so 3 selects "3 years".
                cbPeriod.Value = .ContractPeriod.ToString
                cbTech.Value = .Technician
                cbSalesman.Value = .Salesman
                cbDepartment.Value = .Department
                tbContractAmt.Value = .ContractAmount
                tbJob.Value = .Job
                SetDate(dteContractDate, .OriginalContract)
                SetDate(dteRenewDate, .Renewal)
                SetDate(dteExpireDate, .Expiration)
                SetDate(dteLastInvoiced, .LastInvoiced)
                SetDate(dteLastPaid, .LastPaid)
                SetDate(dteLastServiced, .LastServiced)
                SetDate(dteBeginInv, .Invoice.InvoiceBeginDate)
                chkActive.Checked = .Active
                tbNotes.Text = .Notes
                tbEstMarkup.Value = .Estimate.Markup
                tbReserveBalance.Value = .ReserveBalance
                ' Only the first two usage items have boxes, and each set is filled only when the
                ' agreement has that item.
                If .Usage.UsageItems.Count > 0 Then FillUsage(.Usage.UsageItems(0), tbUsageLabel, tbUsage, tbUnitOverage, tbOpenBal)
                If .Usage.UsageItems.Count > 1 Then FillUsage(.Usage.UsageItems(1), tbUsageLabel2, tbUsage2, tbUnitOverage2, tbOpenBal2)
            End With
            tsSchedule.Fill(m_Agreement)
            RefreshInvoiceGrid()
            RefreshEstimateGrid()
        Finally
            m_Filling = False
        End Try
    End Sub

    ''' <summary>
    ''' Date.MinValue stands for an unset date and shows as an empty editor. GetDate maps an empty
    ''' editor back to it.
    ''' </summary>
    Private Shared Sub SetDate(ByVal Editor As ctlDateEditor, ByVal Value As Date)
        If Value = Date.MinValue Then Editor.Value = Nothing Else Editor.Value = Value
    End Sub

    Private Shared Function GetDate(ByVal Editor As ctlDateEditor) As Date
        ' A blank or non-date value reads as Date.MinValue, and any time of day is dropped.
        Return IIf(IsDate(Editor.Value), CDate(Editor.Value).Date, Date.MinValue)
    End Function

    Private Shared Sub FillUsage(ByVal Item As AgreementUsage.AgreementUsageItem, ByVal Label As TextBox, ByVal Max As ctlFloatingText, ByVal Overage As ctlFloatingText, ByVal Opening As ctlFloatingText)
        Label.Text = Item.UsageLabel
        Max.Value = Item.MaxUsage
        Overage.Value = Item.OverageCost
        Opening.Value = Item.OpeningBalance
    End Sub

    ''' <summary>
    ''' Copies the screen into m_Agreement.
    ''' </summary>
    Private Sub ReadScreen()
        ' Commits any cell or schedule edit in progress, so its handler updates m_Agreement before
        ' the fields are read.
        fgInvoice.FinishEditing()
        fgEstimate.FinishEditing()
        tsSchedule.FinishEditing()
        With m_Agreement
            ' Customer and location come from the loaded keys, not the controls, so they match
            ' what LoadCustomer last brought in.
            .Customer = m_CustomerLoad
            .Location = m_LocationLoad
            ' Numbers are stored trimmed and upper-cased. Save compares this value with
            ' m_AgreementLoad to detect a renumbering.
            .AgreementNumber = cbAgreement.Text.Trim.ToUpper
            .AgreementType = tbType.Text.Trim
            ' An empty or zero period becomes 1, so the divisions by ContractPeriod in
            ' FillInvoiceSchedule never divide by zero.
            .ContractPeriod = Math.Max(CInt(Val(cbPeriod.Value)), 1)
            .Technician = cbTech.Value
            .Salesman = cbSalesman.Value
            .Department = cbDepartment.Value
            .ContractAmount = tbContractAmt.Value
            .Job = tbJob.Value & ""
            .OriginalContract = GetDate(dteContractDate)
            .Renewal = GetDate(dteRenewDate)
            .Expiration = GetDate(dteExpireDate)
            .LastInvoiced = GetDate(dteLastInvoiced)
            .LastPaid = GetDate(dteLastPaid)
            .LastServiced = GetDate(dteLastServiced)
            .Invoice.InvoiceBeginDate = GetDate(dteBeginInv)
            .Active = chkActive.Checked
            .Notes = tbNotes.Text
            .Estimate.Markup = tbEstMarkup.Value
            ' The usage items are rebuilt from the two sets of boxes, so after ReadScreen the
            ' agreement holds exactly two items.
            .Usage.UsageItems.Clear()
            .Usage.UsageItems.Add(New AgreementUsage.AgreementUsageItem With {.UsageLabel = tbUsageLabel.Text, .MaxUsage = tbUsage.Value, .OverageCost = tbUnitOverage.Value, .OpeningBalance = tbOpenBal.Value})
            .Usage.UsageItems.Add(New AgreementUsage.AgreementUsageItem With {.UsageLabel = tbUsageLabel2.Text, .MaxUsage = tbUsage2.Value, .OverageCost = tbUnitOverage2.Value, .OpeningBalance = tbOpenBal2.Value})
        End With
        tsSchedule.Write()
    End Sub

    ''' <summary>
    ''' Sets the unsaved flag that CheckToSave prompts on, but not while code is filling the screen.
    ''' </summary>
    Private Sub Changed()
        If m_Filling Then Return
        m_bChanged = True
        lblChanged.Visible = True
    End Sub
#End Region

#Region "Invoice schedule and estimate"
    Private Sub RefreshInvoiceGrid()
        m_Filling = True
        ' Shrinking to the header row first drops the old cells. The one row past the items is the
        ' blank line where a new invoice line is typed.
        fgInvoice.Rows.Count = 1
        fgInvoice.Rows.Count = m_Agreement.Invoice.Items.Count + 2
        Dim dblTotal As Double = 0
        For i As Integer = 0 To m_Agreement.Invoice.Items.Count - 1
            Dim item As AgreementInvoice.AgreementInvoiceItem = m_Agreement.Invoice.Items(i)
            Dim r As Integer = i + 1
            fgInvoice(r, "Month") = item.Month
            fgInvoice(r, "Product") = item.Product
            fgInvoice(r, "Description") = item.Description
            fgInvoice(r, "Quantity") = item.Quantity
            fgInvoice(r, "Price") = item.Price
            fgInvoice(r, "Amount") = item.Amount
            fgInvoice(r, "Print") = item.PrintLine
            ' The total shown is the sum of the line amounts, not the contract amount.
            dblTotal += item.Amount
        Next
        ' The format "#,##0.00" shows 1234.5 as 1,234.50.
        lblInvContract.Text = Format(dblTotal, "#,##0.00")
        m_Filling = False
    End Sub

    Private Sub fgInvoice_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgInvoice.AfterEdit
        ' Row 0 is the header, and edits made during a refresh are ignored.
        If m_Filling OrElse e.Row < 1 Then Return
        Dim item As AgreementInvoice.AgreementInvoiceItem
        ' An edit on the blank last row appends a new line with quantity 1, printing on, and the
        ' month invoicing begins.
        If e.Row > m_Agreement.Invoice.Items.Count Then
            item = New AgreementInvoice.AgreementInvoiceItem With {.Quantity = 1, .PrintLine = True, .Month = GetDate(dteBeginInv).Month}
            m_Agreement.Invoice.Items.Add(item)
        Else
            item = m_Agreement.Invoice.Items(e.Row - 1)
        End If
        Select Case fgInvoice.Cols(e.Col).Name
            ' Month is clamped to 1..12, so a blank or 0 gives 1 and 15 gives 12.
            Case "Month" : item.Month = Math.Min(Math.Max(ObjectToInteger(fgInvoice(e.Row, "Month")), 1), 12)
            Case "Product"
                item.Product = (fgInvoice(e.Row, "Product") & "").ToString.Trim.ToUpper
                ' Looks the code up in inventory. A found part fills the description only when it
                ' is empty. A missing part warns, but the code is kept.
                Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Desc] FROM [Inven] WHERE [Part] = ?", item.Product)
                If rs.EOF Then
                    ShowMessageBox("Item " & item.Product & " was not found", MsgBoxStyle.Exclamation, "Item")
                ElseIf item.Description.Length = 0 Then
                    item.Description = rs.Fields("Desc").Value & ""
                End If
                rs.Close()
            Case "Description" : item.Description = fgInvoice(e.Row, "Description") & ""
            ' Editing quantity or price recomputes the amount: 3 × 19.99 = 59.97.
            Case "Quantity" : item.Quantity = ObjectToDouble(fgInvoice(e.Row, "Quantity")) : item.Amount = Math.Round(item.Quantity * item.Price, 2)
            Case "Price" : item.Price = ObjectToDouble(fgInvoice(e.Row, "Price")) : item.Amount = Math.Round(item.Quantity * item.Price, 2)
            ' Editing the amount back-computes the price when quantity is non-zero: 100 over 3
            ' gives 33.33. With quantity 0 the price is left alone.
            Case "Amount" : item.Amount = ObjectToDouble(fgInvoice(e.Row, "Amount")) : If item.Quantity <> 0 Then item.Price = Math.Round(item.Amount / item.Quantity, 2)
            Case "Print" : item.PrintLine = ObjectToBoolean(fgInvoice(e.Row, "Print"))
        End Select
        ' Redraws the whole grid, which moves the blank entry row below a newly added line and
        ' refreshes the total.
        RefreshInvoiceGrid()
        Changed()
    End Sub

    ''' <summary>
    ''' Fills the invoice schedule with Periods even invoices a year of the contract amount, from the
    ''' month invoicing begins; the description is the notes given (placeholders such as [AGREEMENT]
    ''' are filled when the invoice is posted).
    ''' </summary>
    Private Sub FillInvoiceSchedule(ByVal Periods As Integer)
        ' ReadScreen runs first so the contract amount and period typed on screen are the ones
        ' used.
        ReadScreen()
        Dim objFill As New ServAgrInvFill
        With objFill
            .SetProperties(m_Prop)
            .Periods = Periods
            ' The dialog opens on the begin-invoicing date, or on the logon date when none is set.
            .BeginInvoicing = IIf(GetDate(dteBeginInv) = Date.MinValue, m_LogonDate, GetDate(dteBeginInv)).ToShortDateString
            .Notes = "Service agreement [AGREEMENT] [BEGIN_DATE] - [END_DATE]"
            ' If the dialog is cancelled, the schedule is left untouched.
            If Not .ShowForm() Then
                .Dispose()
                Return
            End If
            Periods = .Periods
            Dim dtBegin As Date = CDate(.BeginInvoicing)
            Dim szNotes As String = .Notes
            .Dispose()
            Dim szProduct As String = ""
            ' The product is the first inventory part, in part order, whose SalesType is 'A'. If
            ' there is none, the product stays blank.
            Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Part] FROM [Inven] WHERE [SalesType] = 'A' ORDER BY [Part]")
            If Not rs.EOF Then szProduct = rs.Fields("Part").Value & ""
            rs.Close()
            ' Each invoice is the contract amount ÷ years ÷ invoices per year, rounded to cents.
            ' 1200 over 1 year quarterly gives 300, and 1000 over 3 years monthly gives 27.78, so
            ' the lines can miss the yearly share by a few cents.
            Dim dblAmount As Double = Math.Round(m_Agreement.ContractAmount / m_Agreement.ContractPeriod / Periods, 2)
            ' Replaces every existing invoice line.
            m_Agreement.Invoice.Items.Clear()
            m_Agreement.Invoice.InvoiceBeginDate = dtBegin
            For i As Integer = 0 To Periods - 1
                ' Offsets use integer division: quarterly gives 0, 3, 6 and 9 months. Starting in
                ' month 11, that yields months 11, 2, 5 and 8.
                m_Agreement.Invoice.Items.Add(New AgreementInvoice.AgreementInvoiceItem With {.Month = dtBegin.AddMonths(i * 12 \ Periods).Month, .Product = szProduct,
                    .Description = szNotes, .Quantity = 1, .Price = dblAmount, .Amount = dblAmount, .PrintLine = True})
            Next
        End With
        ' Shows the begin date the dialog returned.
        SetDate(dteBeginInv, m_Agreement.Invoice.InvoiceBeginDate)
        RefreshInvoiceGrid()
        Changed()
    End Sub

    Private Sub RefreshEstimateGrid()
        m_Filling = True
        fgEstimate.Rows.Count = 1
        ' As on the invoice grid, one blank row follows the items for entering a new line.
        fgEstimate.Rows.Count = m_Agreement.Estimate.Items.Count + 2
        Dim dblCost As Double = 0, dblBill As Double = 0
        For i As Integer = 0 To m_Agreement.Estimate.Items.Count - 1
            Dim item As SalesLedRecord = m_Agreement.Estimate.Items(i)
            fgEstimate(i + 1, "Product") = item.Product
            fgEstimate(i + 1, "Description") = item.Description
            fgEstimate(i + 1, "Quantity") = item.Quantity
            fgEstimate(i + 1, "Cost") = item.Cost
            fgEstimate(i + 1, "Bill") = item.Amount
            dblCost += item.Cost
            dblBill += item.Amount
        Next
        ' The estimated cost is written into the agreement on every refresh, keeping it equal to
        ' the grid's total.
        m_Agreement.Estimate.EstimatedCost = dblCost
        lblEstCost.Text = Format(dblCost, "#,##0.00")
        lblEstBill.Text = Format(dblBill, "#,##0.00")
        lblEstContract.Text = Format(m_Agreement.ContractAmount, "#,##0.00")
        ' Profit is the contract amount less the estimated cost, not less the billed total.
        lblEstProfit.Text = Format(m_Agreement.ContractAmount - dblCost, "#,##0.00")
        m_Filling = False
    End Sub

    Private Sub fgEstimate_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgEstimate.AfterEdit
        If m_Filling OrElse e.Row < 1 Then Return
        Dim item As SalesLedRecord
        If e.Row > m_Agreement.Estimate.Items.Count Then
            ' A new line starts at quantity 1, so a product entered first is costed for one unit.
            item = New SalesLedRecord With {.Quantity = 1}
            m_Agreement.Estimate.Items.Add(item)
        Else
            item = m_Agreement.Estimate.Items(e.Row - 1)
        End If
        Select Case fgEstimate.Cols(e.Col).Name
            Case "Product"
                item.Product = (fgEstimate(e.Row, "Product") & "").ToString.Trim.ToUpper
                ' Product and quantity edits re-cost the line from inventory, replacing any typed
                ' Cost or Bill. Description, Cost and Bill edits are kept as typed.
                EstimateLine(item)
            Case "Description" : item.Description = fgEstimate(e.Row, "Description") & ""
            Case "Quantity"
                item.Quantity = ObjectToDouble(fgEstimate(e.Row, "Quantity"))
                EstimateLine(item)
            Case "Cost" : item.Cost = ObjectToDouble(fgEstimate(e.Row, "Cost"))
            Case "Bill" : item.Amount = ObjectToDouble(fgEstimate(e.Row, "Bill"))
        End Select
        RefreshEstimateGrid()
        Changed()
    End Sub

    ''' <summary>
    ''' Costs an estimate line at the part's average cost and bills it at the cost plus the markup.
    ''' </summary>
    Private Sub EstimateLine(ByVal item As SalesLedRecord)
        ' A part not found in inventory leaves the line's cost and bill unchanged.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Desc], [AverageC] FROM [Inven] WHERE [Part] = ?", item.Product)
        If Not rs.EOF Then
            If item.Description.Length = 0 Then item.Description = rs.Fields("Desc").Value & ""
            ' Cost is average cost × quantity, and bill is cost × (1 + markup/100). Average 12.50,
            ' quantity 4 and markup 20 give cost 50.00 and bill 60.00.
            item.Cost = Math.Round(ObjectToDouble(rs.Fields("AverageC").Value) * item.Quantity, 2)
            ' The markup comes from the box on screen, so a markup edited but not yet read into
            ' the agreement applies at once.
            item.Amount = Math.Round(item.Cost * (1 + tbEstMarkup.Value / 100), 2)
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Adds the parts of the scheduled tasks to the estimate.
    ''' </summary>
    Private Sub ImportParts()
        ' Each part of each task adds a new line, so running this twice adds the parts twice.
        For Each objTask As AgreementTasks In m_Agreement.Tasks
            For Each part As AgreementTasksBase.PartItem In objTask.Parts
                Dim item As New SalesLedRecord With {.Product = part.Part, .Quantity = part.Quan}
                EstimateLine(item)
                m_Agreement.Estimate.Items.Add(item)
            Next
        Next
        RefreshEstimateGrid()
        Changed()
    End Sub

    ''' <summary>
    ''' Puts the estimate's lines on the invoice schedule, in the month invoicing begins.
    ''' </summary>
    Private Sub TransferToInvoice()
        ' Every transferred line goes into one month: the begin-invoicing month, or the logon
        ' month when no date is set.
        Dim iMonth As Integer = IIf(GetDate(dteBeginInv) = Date.MinValue, m_LogonDate.Month, GetDate(dteBeginInv).Month)
        For Each item As SalesLedRecord In m_Agreement.Estimate.Items
            ' Price is amount ÷ quantity rounded to cents, so 60 over 4 gives 15.00; with quantity
            ' 0 the price is the whole amount. IIf evaluates both branches, so the inner IIf keeps
            ' the unused branch from dividing by zero.
            m_Agreement.Invoice.Items.Add(New AgreementInvoice.AgreementInvoiceItem With {.Month = iMonth, .Product = item.Product, .Description = item.Description,
                .Quantity = item.Quantity, .Price = IIf(item.Quantity = 0, item.Amount, Math.Round(item.Amount / IIf(item.Quantity = 0, 1, item.Quantity), 2)), .Amount = item.Amount, .PrintLine = True})
        Next
        RefreshInvoiceGrid()
        Changed()
    End Sub
#End Region

#Region "Commands"
    ''' <summary>
    ''' Commands are the toolbar tool keys. An unknown key does nothing and returns True. Any
    ''' exception is shown and returns False.
    ''' </summary>
    Public Function ToolbarCommand(ByVal szCommand As String) As Boolean
        Try
            Select Case szCommand
                Case "Save"
                    ' Closes only after a successful save, and only when CloseOnSave is set.
                    If Save() AndAlso m_CloseOnSave Then Close()
                Case "Delete"
                    DeleteAgreement()
                Case "Exit"
                    Close()
                Case "Help"
                    ShowHelp("Service Agreements")
                Case "Memorize"
                    MemorizeTemplate()
                Case "List Templates"
                    LoadTemplate()
                Case "Print Template List"
                    ListTemplates()
                Case "Reserve"
                    CreateReserve()
                Case "Print Reserve"
                    PrintReserve()
                Case "Memorize a Charge Transaction"
                    ' Commands that hand off to another screen save first, so that screen works
                    ' from the stored agreement.
                    If Save() Then
                        Dim objCharge As New MemorizedChargeTransaction With {.LogonName = m_LogonName, .LogonDate = m_LogonDate, .Customer = m_CustomerLoad}
                        objCharge.SetProperties(m_Prop)
                        objCharge.ShowForm()
                    End If
                Case "Create Invoice"
                    If Save() Then RaiseAgreementActivity(ReportViewActivityModel.ActivityIDEnum.AddInvoiceForAgreement)
                Case "Edit Customer Information"
                    ' Does nothing until a customer is loaded.
                    If m_CustomerLoad.Length > 0 Then RaiseAgreementActivity(ReportViewActivityModel.ActivityIDEnum.Customer)
                Case "Invoice Every Month"
                    ' The argument is the number of invoices per year.
                    FillInvoiceSchedule(12)
                Case "Invoice Every Quarter"
                    FillInvoiceSchedule(4)
                Case "Invoice Twice a Year"
                    FillInvoiceSchedule(2)
                Case "Import Parts"
                    ImportParts()
                Case "Transfer to Invoice"
                    TransferToInvoice()
                Case "Recalculate Estimated Cost"
                    For Each item As SalesLedRecord In m_Agreement.Estimate.Items
                        ' Re-costs every line at current average cost and the markup on screen.
                        EstimateLine(item)
                    Next
                    RefreshEstimateGrid()
                Case "Add New Schedule Item"
                    ' A new visit recurs yearly, starting and next due on the logon date.
                    Dim objRecur As New AgreementRecur With {.NextDate = m_LogonDate, .RecurType = Recur.enumRecurType.Yearly, .StartDate = m_LogonDate}
                    tsSchedule.Add(objRecur)
                    Changed()
                Case "Remove Item"
                    ' Acts only when tsSchedule.Row is above 0.
                    If tsSchedule.Row > 0 Then
                        tsSchedule.Remove(tsSchedule.Row)
                        Changed()
                    End If
                Case "Modify Task"
                    If tsSchedule.Row > 0 Then
                        tsSchedule.UpdateRow(tsSchedule.Row)
                        Changed()
                    End If
            End Select
            Return True
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends customer, location and agreement number as the launch values, the same three fields
    ''' HandleMessage reads when this form receives an activity.
    ''' </summary>
    Private Sub RaiseAgreementActivity(ByVal ID As ReportViewActivityModel.ActivityIDEnum)
        Dim act As New ReportViewActivityModel With {.ActivityID = ID}
        Dim fields As New ReportViewActivityFieldsModel
        fields.Fields.Add(New ReportViewActivityFieldModel With {.Value = m_CustomerLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer})
        fields.Fields.Add(New ReportViewActivityFieldModel With {.Value = m_LocationLoad, .ParamType = ReportViewActivityFieldModel.ParamEnum.Locations})
        fields.Fields.Add(New ReportViewActivityFieldModel With {.Value = m_Agreement.AgreementNumber, .ParamType = ReportViewActivityFieldModel.ParamEnum.Agreement})
        act.LaunchValues.Add(fields)
        EventRouting.Events.Handler.RaiseActivity(act)
    End Sub

    ''' <summary>
    ''' Writes the agreement. A new agreement number that is already used is refused.
    ''' </summary>
    Private Function Save() As Boolean
        ' The controls are read in before any check, so the number checked below is the one on
        ' screen.
        ReadScreen()
        If m_CustomerLoad.Length = 0 OrElse m_LocationLoad.Length = 0 Then
            ShowMessageBox("You must select a customer and location before saving the agreement.", MsgBoxStyle.Critical, "Error")
            Return False
        End If
        ' A blank number takes the next value of the Agreement counter before the duplicate check.
        If m_Agreement.AgreementNumber.Length = 0 Then
            With New Counters
                .SetConnection(m_Prop.ConnectionObject)
                m_Agreement.AgreementNumber = .GetNextNumber("Agreement", "ServAgr", "AgrmtNo")
            End With
        End If
        ' The duplicate check runs for a new or renumbered agreement. Re-saving under the loaded
        ' number skips it.
        If Not m_bEditingExistingAgr OrElse m_Agreement.AgreementNumber <> m_AgreementLoad Then
            Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [AgrmtNo] FROM [ServAgr] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", m_CustomerLoad, m_LocationLoad, m_Agreement.AgreementNumber)
            Dim bExists As Boolean = Not rs.EOF
            rs.Close()
            If bExists Then
                ShowMessageBox("Agreement " & m_Agreement.AgreementNumber & " already exists for this location.", MsgBoxStyle.Critical, "Error")
                Return False
            End If
        End If
        ' Saves under the new number first. Only after that succeeds is the record under the old
        ' number removed, so a failed save keeps the original.
        If Not m_Agreement.Save(m_CustomerLoad, m_LocationLoad, m_Agreement.AgreementNumber) Then
            ShowMessageBox(m_Agreement.ErrorDescription, MsgBoxStyle.Critical, "Error Saving")
            Return False
        End If
        ' For a renumbered agreement, the old record is deleted through a fresh Agreement object,
        ' leaving m_Agreement untouched.
        If m_bEditingExistingAgr AndAlso m_AgreementLoad.Length > 0 AndAlso m_AgreementLoad <> m_Agreement.AgreementNumber Then
            NewAgreement().Delete(m_CustomerLoad, m_LocationLoad, m_AgreementLoad)
        End If
        ' Reports an add or a change using the state from before this save, which is switched to
        ' editing just below.
        RaiseAgreementActivity(IIf(m_bEditingExistingAgr, ReportViewActivityModel.ActivityIDEnum.ModifiedAgreement, ReportViewActivityModel.ActivityIDEnum.AddedAgreement))
        m_bEditingExistingAgr = True
        m_EditMode = EditModeEnum.adEditInProgress
        m_AgreementLoad = m_Agreement.AgreementNumber
        m_Filling = True
        ' The list is refilled under m_Filling so a new number appears without
        ' cbAgreement_CommittedValue reloading it.
        cbAgreement.FillNameValue(ctlADOFillCombo.FillTypeEnum.AgreementsWithInactive, m_CustomerLoad, m_LocationLoad)
        cbAgreement.Text = m_AgreementLoad
        m_Filling = False
        m_bChanged = False
        lblChanged.Visible = False
        Return True
    End Function

    Private Function CheckToSave() As Boolean
        ' No prompt when nothing changed or no customer is loaded. Yes returns whether the save
        ' succeeded, and Cancel returns False so the caller stops.
        If Not m_bChanged OrElse m_CustomerLoad.Length = 0 Then Return True
        Select Case ShowMessageBox("Do you want to save the changes to the agreement?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Save Changes")
            Case MsgBoxResult.Yes : Return Save()
            Case MsgBoxResult.No : Return True
            Case Else : Return False
        End Select
    End Function

    Private Sub DeleteAgreement()
        ' An agreement that was never saved is simply discarded.
        If Not m_bEditingExistingAgr Then
            ClearScreen()
            Return
        End If
        If ShowMessageBox("Delete agreement " & m_AgreementLoad & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete") <> MsgBoxResult.Yes Then Return
        If Not m_Agreement.Delete(m_CustomerLoad, m_LocationLoad, m_AgreementLoad) Then
            ShowMessageBox(m_Agreement.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Return
        End If
        ' Customer and location survive ClearScreen, so the screen returns to them with a
        ' refreshed agreement list.
        Dim szCustomer As String = m_CustomerLoad, szLocation As String = m_LocationLoad
        m_bChanged = False
        ClearScreen()
        LoadCustomer(szCustomer, szLocation)
    End Sub

    ''' <summary>
    ''' Memorizes the parts of the agreement chosen (terms, visits, estimate, invoice schedule) as a
    ''' template for other agreements.
    ''' </summary>
    Private Sub MemorizeTemplate()
        ReadScreen()
        ' All four parts start selected in the options dialog.
        Dim objOpt As New ServAgrTempOpt With {.DefaultValues = True, .TaskSched = True, .Estimate = True, .InvSched = True}
        If Not objOpt.ShowForm() Then Return
        Dim objSave As New SATemplSave
        objSave.SetProperties(m_Prop)
        If objSave.ShowForm() Then
            Dim objTemplate As New AgrTemplate
            objTemplate.SetProperties(m_Prop)
            With m_Agreement
                If objOpt.DefaultValues Then
                    objTemplate.AgreementType = .AgreementType
                    objTemplate.Notes = .Notes
                    objTemplate.Dept = .Department
                    objTemplate.ContrPeriod = .ContractPeriod.ToString
                    ' Markup is narrowed to Short, which rounds a fraction: 12.5 becomes 12
                    ' (banker's rounding).
                    objTemplate.Markup = CShort(.Estimate.Markup)
                End If
                If objOpt.TaskSched Then
                    objTemplate.ScheduleRecur = .SchedRecur
                    For Each objTask As AgreementTasks In .Tasks
                        objTemplate.AddTaskAgr(objTask)
                    Next
                End If
                If objOpt.Estimate Then
                    For Each item As SalesLedRecord In .Estimate.Items
                        objTemplate.AddEstimateLine(item.Product, item.Description, item.Quantity, item.Cost, item.Amount)
                    Next
                End If
                If objOpt.InvSched Then
                    For Each item As AgreementInvoice.AgreementInvoiceItem In .Invoice.Items
                        objTemplate.AddInvoiceLine(item.Month.ToString, item.Product, item.Description, item.Quantity, item.Price, item.Amount, IIf(item.PrintLine, "1", "0"), item.JobClass, item.Task)
                    Next
                End If
            End With
            ' Writes <folder>\<name>.xml: a first-line XML comment holding the description, then
            ' the template. An existing file with that name is overwritten, and LoadTemplate skips
            ' the first line when reading back.
            IO.File.WriteAllText(IO.Path.Combine(frmSATemplates.Folder(m_Prop), objSave.SelName & ".xml"), "<!--" & objSave.SelDesc & "-->" & vbCrLf & objTemplate.Template)
        End If
        objSave.Dispose()
        objOpt.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the agreement on screen from a memorized template.
    ''' </summary>
    Private Sub LoadTemplate()
        Dim objLoad As New SATemplLoad
        objLoad.SetProperties(m_Prop)
        If objLoad.ShowForm() Then
            Dim szFile As String = IO.Path.Combine(frmSATemplates.Folder(m_Prop), objLoad.SelName & ".xml")
            If IO.File.Exists(szFile) Then
                Dim objTemplate As New AgrTemplate
                objTemplate.SetProperties(m_Prop)
                ' Drops the description line that MemorizeTemplate wrote before the template is
                ' parsed.
                objTemplate.Template = String.Join(vbCrLf, IO.File.ReadAllLines(szFile).Skip(1))
                ' Reads the screen first so the template merges into it. Text fields, period and
                ' markup are replaced only by non-empty or positive template values, while visits,
                ' tasks, estimate lines and invoice lines are appended.
                ReadScreen()
                With m_Agreement
                    If objTemplate.AgreementType.Length > 0 Then .AgreementType = objTemplate.AgreementType
                    If objTemplate.Notes.Length > 0 Then .Notes = objTemplate.Notes
                    If objTemplate.Dept.Length > 0 Then .Department = objTemplate.Dept
                    If Val(objTemplate.ContrPeriod) > 0 Then .ContractPeriod = CInt(Val(objTemplate.ContrPeriod))
                    If objTemplate.Markup > 0 Then .Estimate.Markup = objTemplate.Markup
                    For Each objRecur As AgreementRecurBase In objTemplate.ScheduleRecur.Items
                        .SchedRecur.Items.Add(objRecur)
                    Next
                    For iTask As Short = 0 To objTemplate.TaskCount() - 1
                        Dim objTask As New AgreementTasks
                        ' Tasks are created for the loaded customer and location and the current
                        ' agreement number.
                        objTemplate.TaskAgr(iTask, m_CustomerLoad, m_LocationLoad, .AgreementNumber, objTask)
                        .Tasks.Add(objTask)
                    Next
                    For iItem As Short = 0 To objTemplate.EstimateCount() - 1
                        Dim szProduct As String = "", szDesc As String = ""
                        Dim dQuan, dCost, dBill As Double
                        objTemplate.EstimateLine(iItem, szProduct, szDesc, dQuan, dCost, dBill)
                        .Estimate.Items.Add(New SalesLedRecord With {.Product = szProduct, .Description = szDesc, .Quantity = dQuan, .Cost = dCost, .Amount = dBill})
                    Next
                    For iItem As Short = 0 To objTemplate.InvoiceCount() - 1
                        Dim szMonth As String = "", szProduct As String = "", szDesc As String = "", szJobClass As String = "", szPrint As String = "", szTask As String = ""
                        Dim dQuan, dPrice, dAmount As Double
                        objTemplate.InvoiceLine(iItem, szMonth, szProduct, szDesc, dQuan, dPrice, dAmount, szPrint, szJobClass, szTask)
                        ' Month and print flag come back as text: Val("3") gives month 3, and any
                        ' non-zero print value means the line prints.
                        .Invoice.Items.Add(New AgreementInvoice.AgreementInvoiceItem With {.Month = CInt(Val(szMonth)), .Product = szProduct, .Description = szDesc,
                            .Quantity = dQuan, .Price = dPrice, .Amount = dAmount, .PrintLine = Val(szPrint) <> 0, .JobClass = szJobClass, .Task = szTask})
                    Next
                End With
                FillScreen()
                Changed()
            End If
        End If
        objLoad.Dispose()
    End Sub

    Private Sub ListTemplates()
        Dim sb As New Text.StringBuilder
        ' Lists the templates sorted by path. Each name is padded to 30 characters before its
        ' description.
        For Each szFile As String In IO.Directory.GetFiles(frmSATemplates.Folder(m_Prop), "*.xml").OrderBy(Function(f) f)
            sb.AppendLine(IO.Path.GetFileNameWithoutExtension(szFile).PadRight(30) & frmSATemplates.Description(szFile))
        Next
        Dim objView As New SATemplView
        objView.SetDisplay(IIf(sb.Length = 0, "No agreement templates have been memorized.", sb.ToString))
        objView.ShowForm()
        objView.Dispose()
    End Sub

    ''' <summary>
    ''' Creates the agreement's reserve (deferred revenue) and shows its balance.
    ''' </summary>
    Private Sub CreateReserve()
        ' Saves first so the reserve is tied to a stored agreement number.
        If Not Save() Then Return
        Dim objReserve As New AgreementReserve
        objReserve.SetProperties(m_Prop)
        objReserve.CurrentUser = m_LogonName
        ' An existing reserve is edited and a missing one is created. Any other open error skips
        ' both and is reported just below.
        If objReserve.OpenDocumentByAgreement(m_CustomerLoad, m_LocationLoad, m_Agreement.AgreementNumber) Then
            objReserve.Edit()
        ElseIf objReserve.ErrorCode = IAgreementReserve.EnumReserveErrors.eNoReserveRecord Then
            objReserve.Create(m_Agreement.AgreementNumber)
        End If
        If objReserve.ErrorDescription.Length > 0 Then ShowMessageBox(objReserve.ErrorDescription, MsgBoxStyle.Exclamation, "Reserve")
        ' Keeps the memorized transaction ID on the agreement; PrintReserve uses it for the
        ' balance.
        m_Agreement.MemorizedTransactionID = objReserve.MemTransID
        tbReserveBalance.Value = SolveTia.SQLControllers.AgreementReserveController.ReserveBalance(objReserve.MemTransID)
        objReserve.Dispose()
    End Sub

    Private Sub PrintReserve()
        ShowMessageBox("Reserve balance of agreement " & m_Agreement.AgreementNumber & ": " & Format(SolveTia.SQLControllers.AgreementReserveController.ReserveBalance(m_Agreement.MemorizedTransactionID), "#,##0.00"), MsgBoxStyle.Information, "Reserve")
    End Sub
#End Region

#Region "Handlers"
    ''' <summary>
    ''' All four toolbars route by tool key, so a tool's key must equal its command text in
    ''' ToolbarCommand.
    ''' </summary>
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles tb.ToolClick, toolbarInvoice.ToolClick, toolbarSchedule.ToolClick, toolbarEstimate.ToolClick
        ToolbarCommand(e.Tool.Key)
    End Sub

    Private Sub tbCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles tbCustomer.LoadCustomer
        ' Ignored while code sets the customer box. Declining the save prompt keeps the current
        ' agreement.
        If m_Filling Then Return
        If Not CheckToSave() Then Return
        ' Choosing a customer starts a new agreement for that customer.
        m_Agreement = NewAgreement()
        m_bEditingExistingAgr = False
        LoadCustomer(szCustomer, szLocation)
        FillScreen()
    End Sub

    Private Sub cbLocation_CommittedValue(ByVal e As EventArgs) Handles cbLocation.CommittedValue
        ' The agreement on screen stays but is bound to the new location key, which counts as a
        ' change.
        If m_Filling OrElse m_CustomerLoad.Length = 0 Then Return
        LoadCustomer(m_CustomerLoad, cbLocation.Value)
        Changed()
    End Sub

    Private Sub cbAgreement_CommittedValue(ByVal e As EventArgs) Handles cbAgreement.CommittedValue
        If m_Filling OrElse m_CustomerLoad.Length = 0 Then Return
        Dim szAgreement As String = cbAgreement.Value
        ' Only a number different from the loaded one triggers a load.
        If szAgreement.Length > 0 AndAlso szAgreement <> m_AgreementLoad Then LoadAgreement(m_CustomerLoad, m_LocationLoad, szAgreement)
    End Sub

    ''' <summary>
    ''' Plain edits only set the unsaved flag; their values are read later by ReadScreen.
    ''' </summary>
    Private Sub FieldChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkActive.CheckedChanged, dteBeginInv.ValueChanged, dteContractDate.ValueChanged,
            dteExpireDate.ValueChanged, dteLastInvoiced.ValueChanged, dteLastPaid.ValueChanged, dteLastServiced.ValueChanged, dteRenewDate.ValueChanged, tbType.TextChanged,
            tbNotes.TextChanged, tbUsageLabel.TextChanged, tbUsageLabel2.TextChanged, tbContractAmt.TextChanged, tbEstMarkup.TextChanged, tbOpenBal.TextChanged,
            tbOpenBal2.TextChanged, tbUnitOverage.TextChanged, tbUnitOverage2.TextChanged, tbUsage.TextChanged, tbUsage2.TextChanged, tbJob.TextChanged
        Changed()
    End Sub

    Private Sub ComboChanged(ByVal e As EventArgs) Handles cbDepartment.CommittedValue, cbPeriod.CommittedValue, cbSalesman.CommittedValue, cbTech.CommittedValue
        Changed()
    End Sub

    Private Sub tbContractAmt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbContractAmt.Validating
        ' The amount is pushed into the agreement on leaving the box, so the estimate's contract
        ' and profit labels update before any save.
        m_Agreement.ContractAmount = tbContractAmt.Value
        RefreshEstimateGrid()
    End Sub

    Private Sub frmAgreement_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel in the save prompt, or a failed save, keeps the form open.
        If Not CheckToSave() Then
            e.Cancel = True
            Return
        End If
        ' IsClosed reports True only after a close that got past the save prompt.
        m_bClosed = True
    End Sub
#End Region
End Class
