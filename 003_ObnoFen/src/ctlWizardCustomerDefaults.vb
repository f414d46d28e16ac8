''' <summary>
''' Normalizes four numeric default fields as the user leaves each one, and exposes the text boxes
''' to the containing wizard. On losing focus, each box's text is parsed with Val and rewritten with
''' two decimals. Values above 999 raise an error message and return focus to that box. Any
''' exception resets the text to "0".
''' </summary>
Public Class ctlWizardCustomerDefaults

    ''' <summary>
    ''' These properties return the text boxes themselves, so callers read and set the entered
    ''' values directly.
    ''' </summary>
    Public ReadOnly Property CustDef0 As TextBox
        Get
            Return txtCustDef0
        End Get
    End Property
    Public ReadOnly Property CustDef1 As TextBox
        Get
            Return txtCustDef1
        End Get
    End Property
    Public ReadOnly Property CustDef2 As TextBox
        Get
            Return txtCustDef2
        End Get
    End Property
    Public ReadOnly Property CustDef3 As TextBox
        Get
            Return txtCustDef3
        End Get
    End Property

    Private Sub txtCustDef0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustDef0.LostFocus
        Try
            ' Val reads only the leading number, so "12abc" becomes "12.00" and "abc" becomes
            ' "0.00".
            txtCustDef0.Text = Format(Val(txtCustDef0.Text), "##0.00")
            ' The reformatted text stays in the box even when rejected, so 1500 shows "1500.00"
            ' alongside the error.
            If Val(txtCustDef0.Text) > 999 Then
                ShowMessageBox("Not a good value", MsgBoxStyle.Critical, "Error")
                txtCustDef0.Focus()
            End If
        Catch ex As Exception
            txtCustDef0.Text = "0"
        End Try

    End Sub
    Private Sub txtCustDef1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustDef1.LostFocus
        Try
            txtCustDef1.Text = Format(Val(txtCustDef1.Text), "##0.00")
            If Val(txtCustDef1.Text) > 999 Then
                ShowMessageBox("Not a good value", MsgBoxStyle.Critical, "Error")
                txtCustDef1.Focus()
            End If
        Catch ex As Exception
            txtCustDef1.Text = "0"
        End Try

    End Sub
    Private Sub txtCustDef2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustDef2.LostFocus
        Try
            txtCustDef2.Text = Format(Val(txtCustDef2.Text), "##0.00")
            If Val(txtCustDef2.Text) > 999 Then
                ShowMessageBox("Not a good value", MsgBoxStyle.Critical, "Error")
                txtCustDef2.Focus()
            End If
        Catch ex As Exception
            txtCustDef2.Text = "0"
        End Try

    End Sub
    Private Sub txtCustDef3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustDef3.LostFocus
        Try
            txtCustDef3.Text = Format(Val(txtCustDef3.Text), "##0.00")
            ' The limit applies to the rounded text, so 999.001 becomes "999.00" and passes.
            If Val(txtCustDef3.Text) > 999 Then
                ShowMessageBox("Not a good value", MsgBoxStyle.Critical, "Error")
                txtCustDef3.Focus()
            End If
        Catch ex As Exception
            txtCustDef3.Text = "0"
        End Try

    End Sub
End Class
