''' <summary>
''' A form for entering equipment by customer location: a customer box that requires a list entry,
''' with autofill limited to rows where CustomerInactive is 0, drives the location combo. The chosen
''' customer and location then load the equipment control. SetProperties must run first, because
''' every lookup and the equipment control use the connection it stores. Closing the form saves the
''' equipment control's state.
''' </summary>
Public Class frmEquipmentEntry
  Private m_Prop As ESCProperties = Nothing


  Public Sub SetProperties(ByRef Prop As ESCProperties)
    m_Prop = Prop
    tbCustomer.RequireListEntry = True

    tbCustomer.SetConnection(m_Prop.ConnectionObject)
    tbCustomer.SetNameValue("Customer", "FullName", "CustNo")
    tbCustomer.AutoFillFilter = "CustomerInactive = 0"
    tbCustomer.AutoFillFilterField = "CustomerInactive"

    cbLocation.SetConnection(m_Prop.ConnectionObject)
    ctlEquipment.SetProperties(m_Prop)
  End Sub

  Public Sub SetDefaultCustomer(ByVal CustNo As String)
    ' An empty number leaves the customer and its locations as they are.
    If CustNo.Length > 0 Then
      tbCustomer.Value = CustNo
      cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, CStr(tbCustomer.Value), "", False)
    End If
  End Sub
  Public Sub SetDefaultLocation(ByVal LocNo As String)
    If LocNo.Length > 0 Then
      cbLocation.Value = LocNo
      ' Uses the customer already in the box, so SetDefaultCustomer should run first.
      ctlEquipment.LoadCustomer(CStr(tbCustomer.Value), cbLocation.Value)
    End If
  End Sub


  Private Sub tbCustomer_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles tbCustomer.DropDown
    CustomerSearch()
  End Sub

  Private Sub tbCustomer_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbCustomer.Validating
    ' Refills locations each time the box is validated, even when the customer is unchanged.
    cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, CStr(tbCustomer.Value), "", False)
  End Sub
  Private Sub CustomerSearch()
    Dim SearchObj As New SearchSupport
    SearchObj.ConnectionObject = m_Prop.ConnectionObject
    SearchObj.PropertiesObject = m_Prop
    ' The search result replaces whatever was typed, and locations are refilled only when the
    ' search returns a non-empty number.
    tbCustomer.Value = SearchObj.CustomerSearchBox(tbCustomer.Text)
    SearchObj = Nothing
    If Len(tbCustomer.Value) > 0 Then
      cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, CStr(tbCustomer.Value), "", False)
    End If
    tbCustomer.Focus()
  End Sub

  Private Sub frmEquipmentEntry_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ctlEquipment.SaveState()
  End Sub

  ''' <summary>The chosen location's equipment is shown.</summary>
  Private Sub cbLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLocation.SelectedIndexChanged
    ctlEquipment.LoadCustomer(CStr(tbCustomer.Value), cbLocation.Value)
  End Sub

  ''' <summary>The toolbar works the location's equipment grid; what it adds or modifies is saved at once.</summary>
  Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
    Select Case e.Tool.Key
      Case "Add New" : ctlEquipment.tsbAdd.PerformClick()
      Case "Modify" : ctlEquipment.tsbEdit.PerformClick()
      Case "Delete" : ctlEquipment.tsbDelete.PerformClick()
      ' Clearing all three keeps an old location or old grid rows from remaining under an emptied
      ' customer.
      Case "Clear"
        tbCustomer.Value = ""
        cbLocation.ClearNameValue()
        ctlEquipment.ClearGrid()
      Case "Help" : ShowHelp(Me.Text)
    End Select
  End Sub

  Private Sub ctlEquipment_Changed() Handles ctlEquipment.Changed
    ' Saves on each Changed event, whatever raised it in the control.
    ctlEquipment.Equipment.Save()
  End Sub
End Class
