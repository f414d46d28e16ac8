''' <summary>A shipping method of purchase orders (ShipVia), over ShippingMethod.</summary>
Friend Class frmShippingMethod

    Private m_Prop As ESCProperties
    Private m_Method As New ShippingMethod

    ''' <summary>
    ''' Must run before Modify, since the record loads through the properties given here.
    ''' </summary>
    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
        m_Method.SetProperties(Prop)
    End Sub

    ''' <summary>
    ''' Only Active is defaulted; the name starts blank and Save adds the method.
    ''' </summary>
    Public Sub AddNew()
        chkActive.Checked = True
    End Sub

    Public Sub Modify(ByVal Name As Object)
        ' If the load fails, the fields keep whatever they held.
        If m_Method.Load(CStr(Name)) Then
            tbName.Text = m_Method.Name
            chkActive.Checked = m_Method.Active
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If tbName.Text.Trim.Length = 0 Then
            ShowMessageBox("Please enter a name.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        m_Method.Name = tbName.Text.Trim
        m_Method.Active = chkActive.Checked
        ' On failure the error is shown and the dialog stays open with the entries kept.
        If Not m_Method.Save() Then
            ShowMessageBox(m_Method.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
