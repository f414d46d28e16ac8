''' <summary>
''' Collects an invoice number and date and exposes them through Invoice and DateOfInvoice. Pressing
''' OK closes the dialog with DialogResult.OK only when the date has a value and the invoice text is
''' non-empty. Otherwise it shows a warning and stays open.
''' </summary>
Public Class frmPurchaseOrderReceiveCreateBill

    Public Property Invoice() As String
        Get
            Return tbInvoice.Text
        End Get
        Set(ByVal Value As String)
            tbInvoice.Text = Value
        End Set
    End Property

    Public Property DateOfInvoice() As Date
        Get
            Return CDate(dteDate.Value)
        End Get
        Set(ByVal Value As Date)
            dteDate.Value = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dteDate.Value Is Nothing Or tbInvoice.TextLength = 0 Then
            ShowMessageBox("You must provide an invoice number and date", MsgBoxStyle.Exclamation, "Required Fields")
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
