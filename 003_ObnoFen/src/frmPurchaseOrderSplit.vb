''' <summary>
''' Dialog that asks how much of an on-order quantity to split off. The caller sets OnOrder, and
''' optionally SplitAmount, before showing it, because Load copies both into the controls. OK
''' accepts a split up to and equal to the on-order amount, stores it in SplitAmount and returns OK;
''' anything larger is refused with an error.
''' </summary>
Friend Class frmPurchaseOrderSplit

    Private m_OnOrder As Double = 0
    Private m_Split As Double = 0

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If txtSplit.Value > txtOnOrder.Value Then
            ShowMessageBox("You cannot specify a split quantity greater than the amount on order.", vbCritical, "Error")
        Else
            m_Split = txtSplit.Value
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub


    WriteOnly Property OnOrder() As Double
        Set(ByVal Value As Double)
            m_OnOrder = Value
        End Set
    End Property


    Property SplitAmount() As Double
        Get
            SplitAmount = m_Split
        End Get
        Set(ByVal Value As Double)
            m_Split = Value
        End Set
    End Property

    Private Sub frmPurchaseOrderSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtOnOrder.Value = m_OnOrder
        txtSplit.Value = m_Split
    End Sub
End Class
