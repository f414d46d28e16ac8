Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The agreement form's remaining handlers: the field entered (selected for typing over), agreement
''' numbers in capitals and an existing one typed opened, usage amounts that cannot be negative, the
''' estimate priced again at a new markup, the lines' part editors and deleted lines, the job search,
''' equipment only for a customer chosen, and the documents and equipment tabs.
''' </summary>
Partial Public Class frmAgreement

    ''' <summary>The field entered is the one Tab moves on from; its text is selected for typing over.</summary>
    Private Sub Field_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cbAgreement.Enter, cbLocation.Enter, dteExpireDate.Enter, fgEstimate.Enter, fgInvoice.Enter, tbContractAmt.Enter, tbCustomer.Enter, tbEstMarkup.Enter, tbNotes.Enter, tbOpenBal.Enter, tbOpenBal2.Enter, tbType.Enter, tbUnitOverage.Enter, tbUnitOverage2.Enter, tbUsage.Enter, tbUsage2.Enter, tbUsageLabel.Enter, tbUsageLabel2.Enter
        m_Ctl = sender
        If TypeOf sender Is TextBoxBase AndAlso sender IsNot tbNotes Then CType(sender, TextBoxBase).SelectAll()
    End Sub

    ''' <summary>Agreement numbers are kept in capitals, as they are saved.</summary>
    Private Sub cbAgreement_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cbAgreement.KeyPress
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    Private Sub cbAgreement_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cbAgreement.Leave
        If cbAgreement.Text <> cbAgreement.Text.Trim.ToUpper Then cbAgreement.Text = cbAgreement.Text.Trim.ToUpper
    End Sub

    Private Sub cbAgreement_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbAgreement.SelectedIndexChanged
        If cbAgreement.Focused Then cbAgreement_CommittedValue(e)
    End Sub

    ''' <summary>The number of another agreement of this location, typed, opens that agreement.</summary>
    Private Sub cbAgreement_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbAgreement.Validating
        Dim szAgreement As String = cbAgreement.Text.Trim.ToUpper
        If m_Filling OrElse m_CustomerLoad.Length = 0 OrElse szAgreement.Length = 0 OrElse szAgreement = m_AgreementLoad Then Exit Sub
        If CInt(ScalarParams(m_Prop.ConnectionObject, 0, "SELECT COUNT(*) FROM [ServAgr] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", m_CustomerLoad, m_LocationLoad, szAgreement)) > 0 Then
            If Not LoadAgreement(m_CustomerLoad, m_LocationLoad, szAgreement) Then e.Cancel = True
        End If
    End Sub

    Private Sub cbUsagePer_CommittedValue(ByVal e As EventArgs) Handles cbUsagePer.CommittedValue, cbUsagePer2.CommittedValue
        Changed()
    End Sub

    ''' <summary>Labels and the type are kept without the spaces typed around them.</summary>
    Private Sub Text_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbType.Validating, tbUsageLabel.Validating, tbUsageLabel2.Validating, tbNotes.Validating
        Dim c As Control = sender
        Dim szText As String = If(sender Is tbNotes, c.Text.TrimEnd, c.Text.Trim)
        If c.Text <> szText Then c.Text = szText
    End Sub

    ''' <summary>The usage allowed and the overage charge cannot be negative; opening balances can.</summary>
    Private Sub Usage_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbUsage.Validating, tbUsage2.Validating, tbUnitOverage.Validating, tbUnitOverage2.Validating, tbOpenBal.Validating, tbOpenBal2.Validating
        If sender Is tbOpenBal OrElse sender Is tbOpenBal2 Then Exit Sub
        If CType(sender, ctlFloatingText).Value < 0 Then
            ShowMessageBox("The amount cannot be negative.", MsgBoxStyle.Exclamation, "Usage")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>A new markup prices the estimate's lines again at their cost plus the markup.</summary>
    Private Sub tbEstMarkup_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbEstMarkup.Validating
        If m_Agreement Is Nothing OrElse m_Agreement.Estimate.Markup = tbEstMarkup.Value Then Exit Sub
        m_Agreement.Estimate.Markup = tbEstMarkup.Value
        For Each item As SalesLedRecord In m_Agreement.Estimate.Items
            item.Amount = Math.Round(item.Cost * (1 + tbEstMarkup.Value / 100), 2)
        Next
        RefreshEstimateGrid()
        Changed()
    End Sub

    ''' <summary>The Product cells are edited with the part list; the editors are made the first time a line is reached.</summary>
    Private Sub Grid_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles fgEstimate.RowColChange, fgInvoice.RowColChange, fgInvoice.Click
        m_Ctl = sender
        If m_Prop Is Nothing Then Exit Sub
        If sender Is fgInvoice AndAlso m_ItemEditorInv Is Nothing Then
            m_ItemEditorInv = PartEditor(fgInvoice)
        ElseIf sender Is fgEstimate AndAlso m_ItemEditorEst Is Nothing Then
            m_ItemEditorEst = PartEditor(fgEstimate)
        End If
    End Sub

    Private Function PartEditor(ByVal fg As C1FlexGrid) As ctlAutoFillText
        Dim ed As New ctlAutoFillText
        ed.GridObject = fg
        ed.SetConnection(m_Prop.ConnectionObject)
        ed.SetNameValue("Inven", "Part", "Part")
        ed.AutoFillFilter = "Inactive = 0"
        ed.AutoFillFilterField = "Inactive"
        fg.Cols("Product").Editor = ed
        Return ed
    End Function

    ''' <summary>Delete removes the current line of the invoice schedule or the estimate.</summary>
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles fgEstimate.KeyDown, fgInvoice.KeyDown
        If e.KeyCode <> Keys.Delete OrElse m_Agreement Is Nothing Then Exit Sub
        Dim fg As C1FlexGrid = sender
        Dim items As IList = IIf(fg Is fgInvoice, m_Agreement.Invoice.Items, m_Agreement.Estimate.Items)
        If fg.Row < 1 OrElse fg.Row > items.Count Then Exit Sub
        items.RemoveAt(fg.Row - 1)
        If fg Is fgInvoice Then RefreshInvoiceGrid() Else RefreshEstimateGrid()
        Changed()
        e.Handled = True
    End Sub

    Private Sub tb_BeforeDisplayCustomizeDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles tb.BeforeDisplayCustomizeDialog
        e.Cancel = True
        Activities.Configure()
    End Sub

    Private Sub tbCustomer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles tbCustomer.Load
        If m_Prop IsNot Nothing Then tbCustomer.SetProperties(m_Prop)
    End Sub

    ''' <summary>The job search, of the agreement's customer when it has one.</summary>
    Private Sub tbJob_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles tbJob.DropDown
        Dim objSearch As New JobSearch
        If objSearch.Show(m_Prop, DefaultValue, IIf(m_CustomerLoad.Length > 0, "[CustNo] = '" & SQLStr(m_CustomerLoad) & "'", "")) Then ReturnValue = objSearch.SelectedID
    End Sub

    Private Sub tbJob_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbJob.Validating
        If m_Agreement IsNot Nothing AndAlso m_Agreement.Job <> tbJob.Value & "" Then Changed()
    End Sub

    ''' <summary>Equipment is added or changed only for a customer chosen.</summary>
    Private Sub ctlEquipmentGrid_BeforeAdd(ByRef Cancel As Boolean) Handles ctlEquipmentGrid.BeforeAdd, ctlEquipmentGrid.BeforeEdit
        If m_CustomerLoad.Length = 0 Then
            ShowMessageBox("Please choose the customer first.", MsgBoxStyle.Exclamation, "Equipment")
            Cancel = True
        End If
    End Sub

    Private Sub ctlEquipmentGrid_Changed() Handles ctlEquipmentGrid.Changed
        Changed()
    End Sub

    ''' <summary>The documents and equipment tabs show those of the agreement's location.</summary>
    Private Sub tc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tc.SelectedIndexChanged
        If m_Prop Is Nothing OrElse m_CustomerLoad.Length = 0 Then Exit Sub
        If tc.SelectedTab Is tabDocuments Then
            With ctlAttachedDocuments
                .PropertiesObject = m_Prop
                .User = m_LogonName
                .CustNo = m_CustomerLoad
                .LocNo = m_LocationLoad
                .AgrmtNo = m_AgreementLoad
                .Source = ctlAttachedDocuments.AttachedSource.Agreement
                .LoadDocuments()
            End With
        ElseIf tc.SelectedTab Is tabEquipment Then
            ctlEquipmentGrid.SetProperties(m_Prop)
            ctlEquipmentGrid.LogonName = m_LogonName
            ctlEquipmentGrid.ServAgrNo = m_AgreementLoad
            ctlEquipmentGrid.LoadCustomer(m_CustomerLoad, m_LocationLoad)
        End If
    End Sub

End Class
