''' <summary>
''' Warns the user before a card void or refund and shows the amount. A label opens the merchant
''' service's web portal, chosen by the service type. RecCreditCardCancelDialog wraps the form
''' behind IRecCreditCardCancelDialog. Call SetValues before ShowDialog. Each wrapper shows its form
''' once, because ShowDialog disposes the form afterwards.
''' </summary>
Friend Class frmRecCreditCardCancel
    Private m_eMerchantType As modCreditCard.CreditCardServiceEnum = modCreditCard.CreditCardServiceEnum.None

    Public Sub SetValues(ByVal TranType As IRecCreditCardCancelDialog.RecCreditCardCancelType, ByVal Amount As Double, ByVal eMerchantType As modCreditCard.CreditCardServiceEnum)
        m_eMerchantType = eMerchantType
        ' Any other transaction type leaves the message label unchanged.
        Select Case TranType
            Case IRecCreditCardCancelDialog.RecCreditCardCancelType.eVoid
                ' The format always gives two decimals and at least one whole digit, so 5 appears
                ' as "$5.00".
                lblMsg.Text = "You are attempting to void a credit card transaction for $" & Format(Amount, "######0.00") & "."
            Case IRecCreditCardCancelDialog.RecCreditCardCancelType.eRefund
                lblMsg.Text = "You are attempting to refund a credit card transaction for $" & Format(Amount, "######0.00") & "."
        End Select
    End Sub

    Private Sub ActiveLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveLabel1.Click
        ' Intuit opens its own portal, and every other service type, None included, opens the
        ' other portal.
        If m_eMerchantType = modCreditCard.CreditCardServiceEnum.Intuit Then
            Call Shell("explorer.exe http://merchantaccount.quickbooks.com/manager/", AppWinStyle.MaximizedFocus)
        Else
            Call Shell("explorer.exe https://ps1.merchantware.net/admin", AppWinStyle.MaximizedFocus)
        End If
    End Sub
End Class


Public Class RecCreditCardCancelDialog
    Implements IRecCreditCardCancelDialog

    ''' <summary>
    ''' Created with the wrapper and disposed by ShowDialog.
    ''' </summary>
    Private m_frm As frmRecCreditCardCancel

    Public Sub New()
        m_frm = New frmRecCreditCardCancel
    End Sub

    Public Sub SetValues(ByVal TranType As IRecCreditCardCancelDialog.RecCreditCardCancelType, ByVal Amount As Double, ByVal eMerchantType As modCreditCard.CreditCardServiceEnum) Implements IRecCreditCardCancelDialog.SetValues
        m_frm.SetValues(TranType, Amount, eMerchantType)
    End Sub

    Public Sub ShowDialog() Implements IRecCreditCardCancelDialog.ShowDialog
        m_frm.ShowDialog()
        m_frm.Dispose()
    End Sub
End Class
