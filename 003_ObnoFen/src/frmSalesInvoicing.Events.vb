Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The invoicing form's remaining handlers: the lines' part and warehouse editors and the part
''' search, the job box and its search, the lists opened from the underlined labels, credits and
''' payments from their totals, the documents and equipment tabs, and what the sales record asks of
''' the form (a notice to show, the equipment sold, a serial number).
''' </summary>
Partial Public Class frmSalesInvoicing

    ''' <summary>By default payments and the dispatch are on the main toolbar, with their text.</summary>
    Private Sub Activities_CreateDefaults() Handles Activities.CreateDefaults
        For Each objActivity As ActivitiesToolbar.ActivityItem In Activities.Items
            If objActivity.Tool.Key = "Enter Payments" Or objActivity.Tool.Key = "Create/Recall Dispatch" Then
                objActivity.DisplayOnMain = True
                objActivity.DisplayIconOnly = False
            End If
        Next
    End Sub

    Private Sub tb_BeforeDisplayCustomizeDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles tb.BeforeDisplayCustomizeDialog
        e.Cancel = True
        Activities.Configure()
    End Sub

    ''' <summary>The field entered is the one Tab moves on from; its text is selected for typing over.</summary>
    Private Sub Field_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles dteDate.Enter, tbPO.Enter, tbShipAddr1.Enter, tbShipAddr2.Enter, tbShipCSZ.Enter, tbShipName.Enter, txtInvoice.Enter, tbCustomer.Enter, m_ItemEditor.Enter, m_JobClass.Enter
        m_Ctl = sender
        If TypeOf sender Is TextBox Then CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>The ship-to lines are kept without the spaces typed around them.</summary>
    Private Sub ShipTo_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles tbShipAddr1.Leave, tbShipAddr2.Leave, tbShipCSZ.Leave, tbShipName.Leave
        Dim tb As TextBox = sender
        If tb.Text <> tb.Text.Trim Then tb.Text = tb.Text.Trim
    End Sub

    ''' <summary>A customer typed over and left without choosing one shows the invoice's customer again.</summary>
    Private Sub tbCustomer_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles tbCustomer.Leave
        m_Ctl = Nothing
        If m_Invoice IsNot Nothing AndAlso m_CustomerLoad.Length > 0 AndAlso tbCustomer.Value <> m_CustomerLoad Then
            m_Filling = True
            tbCustomer.Value = m_CustomerLoad
            m_Filling = False
        End If
    End Sub

    Private Sub tbCustomer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles tbCustomer.Load
        If m_Prop IsNot Nothing Then tbCustomer.SetProperties(m_Prop)
    End Sub

    Private Sub m_ItemEditor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles m_ItemEditor.Leave
        m_Ctl = Nothing
    End Sub

    ''' <summary>The job box offers the active jobs by name.</summary>
    Private Sub tbJob_Load(ByVal sender As Object, ByVal e As EventArgs) Handles tbJob.Load
        If m_Prop Is Nothing Then Exit Sub
        tbJob.SetConnection(m_Prop.ConnectionObject)
        tbJob.SetNameValue("Jobs", "Name", "JobID")
        tbJob.AutoFillFilter = "Inactive = 0"
        tbJob.AutoFillFilterField = "Inactive"
    End Sub

    ''' <summary>The job search, of the invoice's customer when it has one.</summary>
    Private Sub tbJob_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles tbJob.DropDown
        Dim objSearch As New JobSearch
        If objSearch.Show(m_Prop, DefaultValue, IIf(m_CustomerLoad.Length > 0, "[CustNo] = '" & SQLStr(m_CustomerLoad) & "'", "")) Then ReturnValue = objSearch.SelectedID
    End Sub

    ''' <summary>The part search for the Product cell.</summary>
    Private Sub m_ItemEditor_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles m_ItemEditor.DropDown
        Dim box As New TextBox
        Dim objSearch As New SearchSupport With {.ConnectionObject = m_Prop.ConnectionObject, .PropertiesObject = m_Prop}
        objSearch.PartSearch(DefaultValue, "Inactive = 0", box)
        If box.Text.Length > 0 Then ReturnValue = box.Text
    End Sub

    ''' <summary>While a line's cell is edited, the cell holds what its editor shows.</summary>
    Private Sub m_JobClass_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_JobClass.TextChanged
        If fgInvoice.Editor Is sender AndAlso fgInvoice.Row > 0 Then fgInvoice(fgInvoice.Row, fgInvoice.Col) = m_JobClass.Text
    End Sub

    ''' <summary>
    ''' The Product cell is edited with the part list (and its search), the Warehouse cell with the
    ''' warehouses; both are made the first time a line is reached.
    ''' </summary>
    Private Sub fgInvoice_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles fgInvoice.RowColChange, fgInvoice.Click
        m_Ctl = fgInvoice
        If m_Prop Is Nothing OrElse Not GridReady() Then Exit Sub
        If m_ItemEditor Is Nothing Then
            m_ItemEditor = New ctlAutoFillText
            m_ItemEditor.GridObject = fgInvoice
            m_ItemEditor.SetConnection(m_Prop.ConnectionObject)
            m_ItemEditor.SetNameValue("Inven", "Part", "Part")
            m_ItemEditor.AutoFillFilter = "Inactive = 0"
            m_ItemEditor.AutoFillFilterField = "Inactive"
            fgInvoice.Cols("Product").Editor = m_ItemEditor
        End If
        If m_Warehouse Is Nothing Then
            m_Warehouse = New ctlADOFillCombo
            m_Warehouse.SetConnection(m_Prop.ConnectionObject)
            m_Warehouse.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse, "", "", False)
            fgInvoice.Cols("Warehouse").Editor = m_Warehouse
        End If
    End Sub

    ''' <summary>The lines' columns are named (InitializeInvoiceGrid names them in order, the last one last).</summary>
    Private Function GridReady() As Boolean
        Return fgInvoice.Cols.Count > s_Cols.Length AndAlso fgInvoice.Cols(s_Cols.Length).Name = s_Cols(s_Cols.Length - 1)
    End Function

    ''' <summary>The description takes the width the other columns leave.</summary>
    Private Sub fgInvoice_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles fgInvoice.Resize
        If Not GridReady() Then Exit Sub
        Dim iOthers As Integer = 0
        For c As Integer = 0 To fgInvoice.Cols.Count - 1
            If fgInvoice.Cols(c).Name <> "Description" AndAlso fgInvoice.Cols(c).Visible Then iOthers += fgInvoice.Cols(c).WidthDisplay
        Next
        fgInvoice.Cols("Description").Width = Math.Max(120, fgInvoice.ClientSize.Width - iOthers - 20)
    End Sub

    Private Sub ctlEquipmentGrid_Changed() Handles ctlEquipmentGrid.Changed
        m_Modified = True
    End Sub

    ''' <summary>The documents and equipment tabs show those of the invoice's customer.</summary>
    Private Sub tc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tc.SelectedIndexChanged
        If m_Invoice Is Nothing OrElse m_Prop Is Nothing Then Exit Sub
        If tc.SelectedTab.Contains(ctlAttachedDocuments) Then
            FillAttachedDocuments()
        ElseIf tc.SelectedTab.Contains(ctlEquipmentGrid) AndAlso m_Invoice.Customer.Length > 0 Then
            ctlEquipmentGrid.SetProperties(m_Prop)
            ctlEquipmentGrid.LogonName = m_LogonName
            ctlEquipmentGrid.LoadCustomer(m_Invoice.Customer, m_Invoice.Location)
            ctlEquipmentGrid.LoadAttached(m_Invoice.Dispatch, m_Invoice.Invoice)
        End If
    End Sub

    ''' <summary>
    ''' The underlined labels open their lists (or, for the credits and tendered totals, apply
    ''' credits and take a payment); a list's combo is filled again after.
    ''' </summary>
    Private Sub Label_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblClerk.Click, lblCreditsLabel.Click, lblDept.Click, lblInvoiceForm.Click, lblReasonLost.Click, lblSalesPerson.Click, lblSortCode.Click, lblTaxCode.Click, lblTenderedLabel.Click, lblTerms.Click
        If m_Prop Is Nothing Then Exit Sub
        If sender Is lblCreditsLabel Then ApplyCredits() : Exit Sub
        If sender Is lblTenderedLabel Then Tender() : Exit Sub
        If sender Is lblInvoiceForm Then
            Dim objForms As New CustomForms
            objForms.SetProperties(m_Prop)
            objForms.ShowForm()
            FillFormList()
            Exit Sub
        End If
        Dim eList As FormSetupLists.ListTypeEnum, cb As ctlADOFillCombo
        Select Case True
            Case sender Is lblClerk : eList = FormSetupLists.ListTypeEnum.Employee : cb = cbClerk
            Case sender Is lblSalesPerson : eList = FormSetupLists.ListTypeEnum.Employee : cb = cbSalesPerson
            Case sender Is lblDept : eList = FormSetupLists.ListTypeEnum.Departments : cb = cbDepartment
            Case sender Is lblReasonLost : eList = FormSetupLists.ListTypeEnum.ReasonQuoteRejected : cb = cbReasonLost
            Case sender Is lblSortCode : eList = FormSetupLists.ListTypeEnum.SalesSortCodes : cb = cbSortCode
            Case sender Is lblTaxCode : eList = FormSetupLists.ListTypeEnum.TaxCodes : cb = cbTaxCode
            Case Else : eList = FormSetupLists.ListTypeEnum.Terms : cb = cbTerms
        End Select
        With New FormSetupLists
            .LogonName = m_LogonName
            .SetLicense(m_Lic)
            .Show(m_Prop.ConnectionObject, m_Prop, eList)
        End With
        Dim szValue As String = cb.Value
        Select Case True
            Case cb Is cbClerk, cb Is cbSalesPerson : cb.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee)
            Case cb Is cbDepartment : cb.FillNameValue("SELECT [Dept] + ' ' + [Desc] AS [Name], [Dept] AS [Value], Inactive FROM SlDept ORDER BY [Dept]")
            Case cb Is cbReasonLost : cb.FillNameValue(ctlADOFillCombo.FillTypeEnum.ReasonLost)
            Case cb Is cbSortCode : cb.FillNameValue(ctlADOFillCombo.FillTypeEnum.SalesSortCode)
            Case cb Is cbTaxCode : cb.FillNameValue(ctlADOFillCombo.FillTypeEnum.TaxCodes)
            Case Else : cb.FillNameValue("SELECT [Term] AS [Name], [Term] AS [Value], 0 AS Inactive FROM Terms ORDER BY Term")
        End Select
        cb.Value = szValue
        cb.Focus()
    End Sub

    Private Sub m_Invoice_DisplayNotification(ByVal Notification As String) Handles m_Invoice.DisplayNotification
        ShowMessageBox(Notification, MsgBoxStyle.Information, TypeName())
    End Sub

    ''' <summary>
    ''' Equipment sold on the invoice is shown to be completed before it is added to the location;
    ''' cancelling leaves it off.
    ''' </summary>
    Private Sub m_Invoice_EditEquipmentRecord(ByRef Record As EquipmentItem, ByRef Handled As Boolean) Handles m_Invoice.EditEquipmentRecord
        Dim frm As New EquipAdd
        frm.SetProperties(m_Prop)
        frm.LoginName = m_LogonName
        frm.CustNo = m_Invoice.ServiceCustomer
        frm.LocNo = m_Invoice.ServiceLocation
        frm.Initialize()
        frm.EquipmentObject = Record
        Handled = frm.ShowForm()
        frm.Dispose()
    End Sub

    ''' <summary>A line of equipment is posted to the location's equipment when the invoice is saved.</summary>
    Private Sub m_Invoice_PostEquipment(ByRef Record As SalesLedRecord, ByRef Handled As Boolean) Handles m_Invoice.PostEquipment
        m_Invoice.PostEquipmentOnSave = True
        Handled = False
    End Sub

    ''' <summary>A serialized part asks which serial number leaves the warehouse; its cost comes with it.</summary>
    Private Sub m_Invoice_RetrieveSerial(ByRef Item As SalesLedRecord) Handles m_Invoice.RetrieveSerial
        Dim objSerial As New InvSerialSelect
        objSerial.SetProperties(m_Prop)
        objSerial.Part = Item.Product
        objSerial.Warehouse = Item.Warehouse
        objSerial.CustNo = m_Invoice.Customer
        objSerial.TransactionDate = m_Invoice.InvoiceDate
        objSerial.SetSerial(Item.Serial)
        objSerial.PrepareList()
        objSerial.ShowForm()
        If objSerial.Serial.Length > 0 Then
            Item.Serial = objSerial.Serial
            Item.Cost = objSerial.Cost
        End If
        objSerial.Dispose()
    End Sub

End Class
