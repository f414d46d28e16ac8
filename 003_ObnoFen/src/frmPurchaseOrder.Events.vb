Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The purchase order form's field handlers: the line grid's editors (an item or an account by the
''' line's type, jobs, dispatches and the lists filled when first entered), the searches behind
''' the customer, job, dispatch and item boxes, the ship-to of the customer's location, the
''' vendor's address and location, the lists behind the Terms and Ship Via labels, and the keys
''' and drawing of the lines.
''' </summary>
Partial Public Class frmPurchaseOrder

    ''' <summary>
    ''' The control entered is the one the embedded form's Tab handling asks about; a line list is
    ''' filled the first time it is entered.
    ''' </summary>
    Private Sub Editor_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cbAccount.Enter, cbCostType.Enter, cbDept.Enter, cbJobClass.Enter, cbType.Enter, m_Dispatch.Enter, m_JobClassExt.Enter, m_Jobs.Enter, txtItemEditor.Enter, cbVendorLoc.Enter
        m_Ctl = sender
        If sender Is cbAccount AndAlso cbAccount.Items.Count = 0 Then
            cbAccount.SetConnection(m_Conn)
            cbAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)
        ElseIf sender Is cbDept AndAlso cbDept.Items.Count = 0 Then
            cbDept.SetConnection(m_Conn)
            cbDept.FillNameValue(ctlADOFillCombo.FillTypeEnum.Dept, "", "", False)
        ElseIf sender Is cbJobClass AndAlso cbJobClass.Items.Count = 0 Then
            cbJobClass.SetConnection(m_Conn)
            cbJobClass.FillNameValue(ctlADOFillCombo.FillTypeEnum.JobClass, "", "", False)
        End If
    End Sub

    ''' <summary>While a line's cell is edited, the cell holds what its editor shows.</summary>
    Private Sub Editor_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbAccount.TextChanged, cbCostType.TextChanged, cbDept.TextChanged, cbDept.SelectedIndexChanged, cbJobClass.TextChanged, m_Jobs.TextChanged
        If fgJournal.Editor Is sender AndAlso fgJournal.Row > 0 Then fgJournal(fgJournal.Row, fgJournal.Col) = sender.Text
    End Sub

    ''' <summary>
    ''' The Item cell is edited with the part list on an item line and the account list on an
    ''' account line; the Job cell with the job list.
    ''' </summary>
    Private Sub fgJournal_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles fgJournal.RowColChange
        If fgJournal.Row < 1 Then Exit Sub
        fgJournal.Cols("Item").Editor = IIf(CellText(fgJournal.Rows(fgJournal.Row), "TypeID") = CStr(CInt(IPurchaseOrder.EntryType.eAccount)), CType(cbAccount, Control), txtItemEditor)
        If m_Jobs IsNot Nothing Then fgJournal.Cols("Job").Editor = m_Jobs
        If fgJournal.Cols("Item").Editor Is cbAccount AndAlso cbAccount.Items.Count = 0 Then Editor_Enter(cbAccount, EventArgs.Empty)
    End Sub

    Private Sub fgJournal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fgJournal.Click
        m_Ctl = fgJournal
    End Sub

    ''' <summary>Leaving the lines finishes the cell edited and totals the order again.</summary>
    Private Sub fgJournal_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles fgJournal.Leave
        fgJournal.FinishEditing()
        lblTotal.Text = Format(Balance(), "######0.00")
    End Sub

    ''' <summary>Delete removes the current line (not the new line at the end) and totals again.</summary>
    Private Sub fgJournal_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles fgJournal.KeyDown
        If e.KeyCode <> Keys.Delete OrElse m_bReadOnly OrElse Not fgJournal.AllowEditing Then Exit Sub
        If fgJournal.Row > 0 AndAlso fgJournal.Row < fgJournal.Rows.Count - 1 Then
            fgJournal.RemoveItem(fgJournal.Row)
            lblTotal.Text = Format(Balance(), "######0.00")
            e.Handled = True
        End If
    End Sub

    ''' <summary>A line received (or returned) in full is drawn on grey.</summary>
    Private Sub fgJournal_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles fgJournal.OwnerDrawCell
        If e.Row < 1 OrElse e.Row >= fgJournal.Rows.Count Then Exit Sub
        Dim row As Row = fgJournal.Rows(e.Row)
        Dim dUnits As Double = Val(CellText(row, "Units"))
        If dUnits <> 0 AndAlso Val(CellText(row, "Received")) >= dUnits Then
            e.Graphics.FillRectangle(Drawing.Brushes.Gainsboro, e.Bounds)
            e.DrawCell(DrawCellFlags.Content)
            e.Handled = True
        End If
    End Sub

    ''' <summary>The item box searches parts (an item line) or accounts (an account line).</summary>
    Private Sub txtItemEditor_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles txtItemEditor.DropDown
        Dim box As New TextBox
        Dim objSearch As New SearchSupport With {.ConnectionObject = m_Conn, .PropertiesObject = m_Properties}
        objSearch.PartSearch(DefaultValue, "Inactive = 0", box)
        If box.Text.Length > 0 Then ReturnValue = ScalarParams(m_Conn, Nothing, "SELECT [ItemID] FROM [Inven] WHERE [Part] = ?", box.Text)
    End Sub

    Private Sub txtItemEditor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtItemEditor.Leave
        m_Ctl = Nothing
    End Sub

    Private Sub m_Jobs_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles m_Jobs.DropDown
        Dim objSearch As New JobSearch
        If objSearch.Show(m_Properties, DefaultValue, "") Then ReturnValue = objSearch.SelectedID
    End Sub

    ''' <summary>The open dispatches (of the order's customer, when it has one); the customer and location follow the dispatch.</summary>
    Private Sub m_Dispatch_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles m_Dispatch.DropDown
        Dim szCustNo As String = txtCustNo.Text, szLocNo As String = txtLocNo.Text, szDispatch As String = DefaultValue
        Dim objSearch As New SearchSupport With {.ConnectionObject = m_Conn, .PropertiesObject = m_Properties}
        If objSearch.DispatchForPurchaseOrderSearch(szCustNo, szLocNo, szDispatch).Length = 0 Then Exit Sub
        ReturnValue = szDispatch
        If txtCustNo.Text.Length = 0 Then
            txtCustNo.Text = szCustNo
            txtLocNo.Text = szLocNo
            FillShipToLocation()
        End If
    End Sub

    ''' <summary>The customer box offers the customers by number.</summary>
    Private Sub txtCustNo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles txtCustNo.Load
        If m_Conn Is Nothing Then Exit Sub
        txtCustNo.SetConnection(m_Conn)
        txtCustNo.SetNameValue("Customer", "CustNo", "CustNo")
    End Sub

    ''' <summary>The customer search; the location chosen with the customer is shipped to.</summary>
    Private Sub txtCustNo_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles txtCustNo.DropDown
        Dim objSearch As ICustSearch = New CustSearch()
        objSearch.SetSearch(DefaultValue)
        If objSearch.Show(m_Conn, m_Properties) Then
            ReturnValue = objSearch.CustomerNumber
            txtLocNo.Text = objSearch.LocationNumber
            FillShipToLocation()
        End If
    End Sub

    ''' <summary>Without a customer the order ships to the company; with one and a location, to that location.</summary>
    Private Sub txtCustNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCustNo.Validating
        If txtCustNo.Text.Length = 0 Then
            txtLocNo.Text = ""
            FillCompany()
        ElseIf txtLocNo.Text.Length > 0 Then
            FillShipToLocation()
        End If
    End Sub

    Private Sub txtLocNo_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtLocNo.Enter
        m_szOldLoc = txtLocNo.Text
        txtLocNo.SelectAll()
    End Sub

    ''' <summary>A location cleared ships the order to the company again.</summary>
    Private Sub txtLocNo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLocNo.TextChanged
        If txtLocNo.Text.Length = 0 AndAlso m_szOldLoc IsNot Nothing AndAlso m_szOldLoc.Length > 0 Then FillCompany()
    End Sub

    ''' <summary>A vendor typed (rather than picked) shows its address and locations on leaving.</summary>
    Private Sub cbVendor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cbVendor.Leave
        If Len(cbVendor.Value) > 0 AndAlso m_Vendor.Vendor <> cbVendor.Value Then FillVendorFields()
    End Sub

    ''' <summary>The vendor location chosen is the address the order goes to.</summary>
    Private Sub cbVendorLoc_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cbVendorLoc.Leave
        If m_Vendor.Locations Is Nothing OrElse Len(cbVendorLoc.Value) = 0 Then Exit Sub
        For i As Integer = 0 To m_Vendor.Locations.Count - 1
            Dim loc As VendorLocation = m_Vendor.Locations(i)
            If loc.ListID = cbVendorLoc.Value Then
                ctlAddress.Fill(loc.Name, m_Vendor.Company, loc.Add1, loc.Add2, loc.City, loc.State, loc.Zip)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The terms chosen are the order's at once, so a question to save sees them.</summary>
    Private Sub cbTerms_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTerms.SelectedIndexChanged
        If m_objPO IsNot Nothing Then m_objPO.HeaderTerms = cbTerms.Text
    End Sub

    ''' <summary>A number typed for a new order that another order has is refused.</summary>
    Private Sub tbPO_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbPO.Validating
        tbPO.Text = tbPO.Text.Trim
        If m_bEditing OrElse tbPO.Text.Length = 0 Then Exit Sub
        If CInt(ScalarParams(m_Conn, 0, "SELECT COUNT(*) FROM [PO] WHERE [PO] = ?", tbPO.Text)) > 0 Then
            ShowMessageBox(Me.Text & " " & tbPO.Text & " already exists.", MsgBoxStyle.Exclamation, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>The Terms and Ship Via labels open their lists; the combo is filled again after.</summary>
    Private Sub lblList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTerms.Click, lblShipVia.Click
        Dim cb As ctlADOFillCombo = IIf(sender Is lblTerms, cbTerms, cbShipVia)
        If Not CheckPrivilege(m_Conn, m_szUser, IIf(sender Is lblTerms, "Setup Terms", "Setup Shipping Methods"), False) Then Exit Sub
        With New FormSetupLists
            .LogonName = m_szUser
            .Show(m_Conn, m_Properties, IIf(sender Is lblTerms, FormSetupLists.ListTypeEnum.Terms, FormSetupLists.ListTypeEnum.ShippingMethod))
        End With
        Dim szValue As String = cb.Value
        cb.FillNameValue(IIf(sender Is lblTerms, ctlADOFillCombo.FillTypeEnum.Terms, ctlADOFillCombo.FillTypeEnum.ShipVia), "", "", False)
        cb.Value = szValue
        cb.Focus()
    End Sub

End Class
