''' <summary>
''' Modal dialog that lets the user filter purchase orders or vendor credits, list the matches and
''' return the chosen PO number to the caller. The caller sets TransMode and calls SetProperties
''' before the form loads. The load handler, the buyer fill, the search and the job lookup all read
''' the connection from the property set that SetProperties stores. The Search button turns the
''' filled-in criteria into one WHERE clause, runs a joined query and lists the rows in the grid.
''' Double-clicking a row or pressing OK stores that row's PO number for Selected and closes the
''' form with an OK dialog result.
''' </summary>
Friend Class frmPurchaseOrderSearch
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Settings and connection handed in through SetProperties. The load handler, buyer fill,
    ''' search and job lookup all use it, so it must be set before the form is shown.
    ''' </summary>
    Private m_Prop As RENBEDORProperties
    ''' <summary>
    ''' PO number of the chosen row. It stays empty unless SelectRecord succeeds, so callers should
    ''' check DialogResult before reading Selected.
    ''' </summary>
    Private m_szSelected As String = ""
    ''' <summary>
    ''' Defaults to purchase orders. It picks both the form title and the TransType condition in the
    ''' search.
    ''' </summary>
    Private m_Mode As IPurchaseOrder.TransType = IPurchaseOrder.TransType.ePurchaseOrder

    ''' <summary>
    ''' Determines wether we are filling in purchase orders or vendor credits
    ''' </summary>
    ''' <value>The transaction type.</value>
    ''' <remarks>requires reference to ipurchase order</remarks>
    Public Property TransMode() As IPurchaseOrder.TransType
        Get
            Return m_Mode
        End Get
        Set(ByVal Value As IPurchaseOrder.TransType)
            m_Mode = Value
        End Set
    End Property

    ''' <summary>
    ''' return the selected purchase order number
    ''' </summary>
    Public ReadOnly Property Selected() As String
        Get
            Return m_szSelected
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Must run before the form loads because the load handler uses m_Prop for the job control.
    ''' Here it also fills the vendor list from the same connection.
    ''' </summary>
    Public Sub SetProperties(ByVal Prop As RENBEDORProperties)

        m_Prop = Prop
        cbVendor.SetConnection(m_Prop.ConnectionObject)
        cbVendor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
    End Sub

    ''' <summary>
    ''' Resets every criterion each time the form loads: status becomes Open, billed and order
    ''' placed become All, and the job control is bound to active jobs only.
    ''' </summary>
    Private Sub frmPurchaseOrderSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' load our blank form

        ' set the form title up
        Select Case m_Mode
            Case IPurchaseOrder.TransType.ePurchaseOrder
                Text = "Search for purchase order"
            Case IPurchaseOrder.TransType.eVendorCredit
                Text = "Search for vendor credit"
        End Select

        ' set up the empty textboxes
        txtPOStart.Text = ""
        txtPOEnd.Text = ""
        txtDispatch.Text = ""
        txtMemo.Text = ""

        ' set up the date range entries
        calPODateStart.Value = DBNull.Value
        calPODateEnd.Value = DBNull.Value
        calReqDateStart.Value = DBNull.Value
        calReqDateEnd.Value = DBNull.Value

        ' set up the status dropdown
        With cboStatus
            .ClearNameValue()
            .AddNameValue("All", "All", False)
            .AddNameValue("Open", "Open", False)
            .AddNameValue("Complete", "Complete", False)
            ' Default filter shows only open orders. The search later takes the first letter of
            ' this text.
            .Value = "Open"
        End With

        ' set up the billed status drop down
        With cbBilled
            .ClearNameValue()
            .AddNameValue("All", "All", False)
            .AddNameValue("Non-Billed Only", "No", False)
            .AddNameValue("Billed Only", "Yes", False)
            .Value = "All"
        End With

        ' set up the order placed status
        With cbOrderPlaced
            .ClearNameValue()
            .AddNameValue("All", "All", False)
            .AddNameValue("Placed", "Placed", False)
            .AddNameValue("Not Placed", "Not Placed", False)
            .Value = "All"
        End With

        ' set up the job auto fill control
        txJob.SetConnection(m_Prop.ConnectionObject)
        txJob.SetNameValue("Jobs", "Name", "JobID")
        ' Limits the job auto fill to rows whose Inactive column is 0.
        txJob.AutoFillFilter = "Inactive = 0"
        txJob.AutoFillFilterField = "Inactive"

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the buyer list on first entry only. Later entries skip the query because the item
    ''' count is no longer zero.
    ''' </summary>
    Private Sub cboBuyer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBuyer.Enter
        ' fill buyer combo
        With cboBuyer
            If .Items.Count = 0 Then
                .SetConnection(m_Prop.ConnectionObject)
                ' - fill it with employee info
                .FillNameValue("SELECT [EmpName] as [Name], [EmpNo] as [Value], Inactive FROM Employee ORDER BY EmpName", True, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the search SQL from the criteria, runs it and fills the grid. Each criterion that is
    ''' set adds one condition, with " and " placed in front only when the clause already has text.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim p_Fields As String
        Dim p_Where As String
        Dim p_SQL As String
        Dim p_Recordset As SolveTia.Recordset
        Dim lSearch As C1.Win.C1FlexGrid.C1FlexGrid
        Dim LineItem As C1.Win.C1FlexGrid.Row

        lSearch = gridSearch
        ' clear the flexhgrid
        Do Until lSearch.Rows.Count = 1
            lSearch.RemoveItem()
        Loop
        ' build the fields to search for
        p_Fields = "PO.PO, POLed.Job, PO.Date, Vendor.Company, Customer.LastName"

        ' select the purchase orders of the correct type
        p_Where = ""
        ' Mode condition comes first, so every later condition is appended after it. A purchase
        ' order search starts with TransType = 0, a vendor credit search with TransType = 1.
        Select Case m_Mode
            Case IPurchaseOrder.TransType.ePurchaseOrder
                p_Where = "TransType = 0"
            Case IPurchaseOrder.TransType.eVendorCredit
                p_Where = "TransType = 1"
        End Select
        ' add tests
        If cbVendor.Value.Length > 0 Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "PO.Vendor = '" & modADOLib.SQLStr(cbVendor.Value) & "'"
        End If
        ' PO numbers are compared as text. The validating handler pads numeric entries to fifteen
        ' digits, so this text range follows numeric order.
        If txtPOStart.TextLength > 0 Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "PO.PO >= '" & modADOLib.SQLStr(txtPOStart.Text) & "'"
        End If
        If txtPOEnd.TextLength > 0 Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "PO.PO <= '" & modADOLib.SQLStr(txtPOEnd.Text) & "'"
        End If
        If cboBuyer.Value.Length > 0 Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "PO.Buyer = '" & modADOLib.SQLStr(cboBuyer.Value) & "'"
        End If
        If Not txJob.Value Is Nothing Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "POLed.Job = '" & modADOLib.SQLStr(txJob.Text) & "'"
        End If
        If Not (calPODateStart.Value Is Nothing) Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            ' Date bounds go through ToShortDateString before ConvertADODate formats them for the
            ' connection, so any time of day on the control is dropped.
            p_Where = p_Where & "PO.Date >= " & modADOLib.ConvertADODate(m_Prop.ConnectionObject, CDate(calPODateStart.Value).ToShortDateString)
        End If
        If Not (calPODateEnd.Value Is Nothing) Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "PO.Date <= " & modADOLib.ConvertADODate(m_Prop.ConnectionObject, CDate(calPODateEnd.Value).ToShortDateString)
        End If
        If Not (calReqDateStart.Value Is Nothing) Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "PO.DateReq >= " & modADOLib.ConvertADODate(m_Prop.ConnectionObject, CDate(calReqDateStart.Value).ToShortDateString)
        End If
        If Not (calReqDateEnd.Value Is Nothing) Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "PO.DateReq <= " & modADOLib.ConvertADODate(m_Prop.ConnectionObject, CDate(calReqDateEnd.Value).ToShortDateString)
        End If
        If cboStatus.Text <> "All" Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            ' Status is matched on one letter taken from the combo text: Open gives 'O' and
            ' Complete gives 'C'.
            p_Where = p_Where & "PO.Status = '" & modADOLib.SQLStr(Mid(cboStatus.Text, 1, 1)) & "'"
        End If
        ' Billed uses the combo value rather than its text. No matches 0, Yes matches -1, and All
        ' adds nothing.
        Select Case cbBilled.Value
            Case "No"
                If Len(p_Where) > 0 Then p_Where = p_Where & " and "
                p_Where = p_Where & "PO.Billed = 0"
            Case "Yes"
                If Len(p_Where) > 0 Then p_Where = p_Where & " and "
                p_Where = p_Where & "PO.Billed = -1"
        End Select
        If txtDispatch.TextLength > 0 Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            p_Where = p_Where & "POLed.DispatchNo = '" & modADOLib.SQLStr(txtDispatch.Text) & "'"
        End If

        ' add memo test
        If txtMemo.TextLength > 0 Then
            If Len(p_Where) > 0 Then p_Where = p_Where & " and "
            ' Memo match is a substring search. Typing rush gives a condition of the form PO.Memo
            ' LIKE '%rush%'.
            p_Where = p_Where & "PO.Memo LIKE '%" & modADOLib.SQLStr(txtMemo.Text) & "%'"
        End If

        ' add order placed test
        Select Case cbOrderPlaced.Value
            Case "All"
            Case "Placed"
                If Len(p_Where) > 0 Then p_Where = p_Where & " and "
                p_Where = p_Where & "PO.OrderPlaced = -1"
            Case "Not Placed"
                If Len(p_Where) > 0 Then p_Where = p_Where & " and "
                p_Where = p_Where & "PO.OrderPlaced = 0"
        End Select

        ' build joined SQL query
        p_SQL = "SELECT DISTINCT PO.PO, Vendor.Company, Customer.LastName, POLed.Job, PO.Date" & _
                " FROM ((PO LEFT JOIN POLed ON PO.PO = POLed.PO) LEFT JOIN Vendor ON PO.Vendor = Vendor.Vendor)" & _
                " LEFT JOIN Customer ON PO.CustNo = Customer.CustNo"
        If p_Where.Length > 0 Then p_SQL = p_SQL & " WHERE " & p_Where
        p_SQL = p_SQL & " ORDER BY " & p_Fields

        ' open the recordset
        p_Recordset = New SolveTia.Recordset
        ' Forward-only, read-only cursor: rows are read once, in order. EOF straight after opening
        ' means nothing matched.
        p_Recordset.Open(p_SQL, m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ' if we have not found any, then tell the user
        If p_Recordset.EOF Then
            ' On an empty result the grid keeps only its header row.
            ShowMessageBox("No purchase orders found matching criteria.", MsgBoxStyle.Exclamation, "OK")
        Else
            ' there are some records - add them to the grid
            Do While Not p_Recordset.EOF
                ' AddItem appends a row after the existing ones and returns it, so its cells can
                ' be set by column name.
                LineItem = lSearch.AddItem("")
                LineItem.Item("Purchase order") = p_Recordset.Fields("PO").Value
                ' now the rest of the fields
                LineItem.Item("Vendor") = p_Recordset.Fields("Company").Value
                LineItem.Item("Customer") = p_Recordset.Fields("LastName").Value
                LineItem.Item("Job") = p_Recordset.Fields("Job").Value
                ' A null PO date is written to the grid cell as Nothing rather than DBNull.
                If p_Recordset.Fields("Date").Value Is System.DBNull.Value Then
                    LineItem.Item("Date") = Nothing
                Else
                    LineItem.Item("Date") = p_Recordset.Fields("Date").Value
                End If
                p_Recordset.MoveNext()
            Loop
        End If
        p_Recordset.Close()

        lSearch = Nothing
        ' Focus moves to the grid. Its Enter handler then makes OK the accept button, so pressing
        ' Enter picks the highlighted result.
        gridSearch.Focus()

    End Sub

    Private Sub gridSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSearch.Click
    End Sub

    Private Sub gridSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSearch.DoubleClick
        ' user double clicked on a record selection
        SelectRecord()
    End Sub

    Private Sub gridSearch_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSearch.Enter
        ' While the grid has focus, Enter selects the current row. The Leave handler restores
        ' Search as the accept button.
        AcceptButton = btnOK
    End Sub

    Private Sub calPODateEnd_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles calPODateEnd.Enter
        ' Selects the whole date text on entry so that typing replaces it. The call on sender is
        ' late bound.
        sender.SelectAll()
    End Sub

    Private Sub calPODateStart_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles calPODateStart.Enter
        sender.SelectAll()
    End Sub

    Private Sub calReqDateEnd_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles calReqDateEnd.Enter
        sender.SelectAll()
    End Sub

    Private Sub calReqDateStart_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles calReqDateStart.Enter
        sender.SelectAll()
    End Sub

    Private Sub txtPO_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPOStart.Validating, txtPOEnd.Validating
        ' Numeric entries are padded to fifteen digits, for example 123 becomes 000000000000123.
        ' Entries that are not numeric are left as typed.
        If sender.TextLength > 0 And IsNumeric(sender.Text) Then
            sender.Text = Format(Val(sender.Text), "000000000000000")
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SelectRecord()
    End Sub

    Private Sub gridSearch_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSearch.Leave
        AcceptButton = btnSearch
    End Sub

    ''' <summary>
    ''' Shared by OK and double-click. Row 0 is the header, so a data row must be current before its
    ''' PO number is stored and the form closes with OK.
    ''' </summary>
    Private Sub SelectRecord()
        ' user wants to exit the form and go back to parent
        If gridSearch.Row > 0 Then
            m_szSelected = CStr(gridSearch.Rows(gridSearch.Row).Item("Purchase order"))
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ShowMessageBox("You have not selected a record.  Use the 'Search' button to display a list of records based on your criteria.", MsgBoxStyle.Information, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Opens the job search dialog with the current text as the default. It returns the chosen job
    ''' ID through ReturnValue, or Nothing when Show returns False.
    ''' </summary>
    Private Sub txJob_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles txJob.DropDown
        Dim lReturnValue As Object = Nothing
        Dim FillObj As New JobSearch
        ' display the fill search
        With FillObj
            If .Show(m_Prop, DefaultValue, "") Then lReturnValue = .SelectedID
        End With

        ' pass back the selected value
        ReturnValue = lReturnValue
    End Sub
End Class
