''' <summary>
''' The draw request dialog of progressive billing (frmInvProgBill): the invoicing form hands it
''' the quote's amounts and lines and reads back what the draw bills.
''' </summary>
Public Class InvProgBillForm
    Implements IInvProgBillForm

    ''' <summary>
    ''' Created with the wrapper, so every property reads or writes this one dialog's controls, even
    ''' before ShowForm. Dispose releases it.
    ''' </summary>
    Private m_frm As New frmInvProgBill
    Private m_objProperties As ESCProperties
    ''' <summary>
    ''' Starts True, so Canceled reports canceled until a ShowForm ends with OK.
    ''' </summary>
    Private m_bCanceled As Boolean = True

    Public Sub SetPropertiesObject(ByVal objProp As ESCProperties) Implements IInvProgBillForm.SetPropertiesObject
        m_objProperties = objProp
    End Sub

    Public Property Request() As Integer Implements IInvProgBillForm.Request
        Get
            ' Val reads the leading number and ignores the rest, so "12abc" gives 12 and "" gives
            ' 0. CInt then rounds half to even: "3.5" gives 4 and "2.5" gives 2.
            Return CInt(Val(m_frm.txtRequest.Text))
        End Get
        Set(ByVal value As Integer)
            m_frm.txtRequest.Text = value.ToString
        End Set
    End Property

    Public ReadOnly Property LabBillAmount As Double Implements IInvProgBillForm.LabBillAmount
        Get
            ' Index 0 is labour, 1 material and 2 other, the same order the Contract and Previous
            ' setters use. Val stops at a comma, so "1,250.00" reads as 1.
            Return Val(m_frm.BillBoxes(0).Text)
        End Get
    End Property

    Public ReadOnly Property MatBillAmount As Double Implements IInvProgBillForm.MatBillAmount
        Get
            Return Val(m_frm.BillBoxes(1).Text)
        End Get
    End Property

    Public ReadOnly Property OtherBillAmount As Double Implements IInvProgBillForm.OtherBillAmount
        Get
            Return Val(m_frm.BillBoxes(2).Text)
        End Get
    End Property

    Public ReadOnly Property RetainageBillAmount As Double Implements IInvProgBillForm.RetainageBillAmount
        Get
            Return Val(m_frm.txtRetainBilled.Text)
        End Get
    End Property

    Public ReadOnly Property AdditionalCharges As Double Implements IInvProgBillForm.AdditionalCharges
        Get
            Return Val(m_frm.txtAdditional.Text)
        End Get
    End Property

    ''' <summary>
    ''' The retainage held back on this draw: its percent of what the draw bills.
    ''' </summary>
    Public ReadOnly Property RetainageAmount As Double Implements IInvProgBillForm.RetainageAmount
        Get
            ' Based only on the three bill boxes, not on the retainage billed or additional
            ' charges. For example, 1000 + 500 + 250 at 10 percent gives 175.00. Math.Round rounds
            ' half to even at two places.
            Return Math.Round((LabBillAmount + MatBillAmount + OtherBillAmount) * RetainagePercent / 100, 2)
        End Get
    End Property

    Public ReadOnly Property RetainagePercent As Double Implements IInvProgBillForm.RetainagePercent
        Get
            Return Val(m_frm.txtRetainPercent.Text)
        End Get
    End Property

    Public WriteOnly Property InvAmount As Double Implements IInvProgBillForm.InvAmount
        Set(ByVal value As Double)
            ' The contract total is only shown in the title; nothing stores it or reads it back.
            m_frm.Text = "Progressive Billing Draw Request - contract " & Format(value, "#,##0.00")
        End Set
    End Property

    Public WriteOnly Property LabAmount As Double Implements IInvProgBillForm.LabAmount
        Set(ByVal value As Double)
            m_frm.Contract(0) = value
        End Set
    End Property

    Public WriteOnly Property MatAmount As Double Implements IInvProgBillForm.MatAmount
        Set(ByVal value As Double)
            m_frm.Contract(1) = value
        End Set
    End Property

    Public WriteOnly Property OtherAmount As Double Implements IInvProgBillForm.OtherAmount
        Set(ByVal value As Double)
            m_frm.Contract(2) = value
        End Set
    End Property

    Public WriteOnly Property PrevInvAmount As Double Implements IInvProgBillForm.PrevInvAmount
        Set(ByVal value As Double)
        End Set
    End Property

    Public WriteOnly Property PrevLabAmount As Double Implements IInvProgBillForm.PrevLabAmount
        Set(ByVal value As Double)
            ' Amounts billed by earlier draws, per category, in the same index order as Contract.
            m_frm.Previous(0) = value
        End Set
    End Property

    Public WriteOnly Property PrevMatAmount As Double Implements IInvProgBillForm.PrevMatAmount
        Set(ByVal value As Double)
            m_frm.Previous(1) = value
        End Set
    End Property

    Public WriteOnly Property PrevOtherAmount As Double Implements IInvProgBillForm.PrevOtherAmount
        Set(ByVal value As Double)
            m_frm.Previous(2) = value
        End Set
    End Property

    Public WriteOnly Property PrevRetainage As Double Implements IInvProgBillForm.PrevRetainage
        Set(ByVal value As Double)
            m_frm.PreviousRetainage = value
        End Set
    End Property

    ''' <summary>
    ''' Fills SelLines with the indexes of the checked quote lines, with one unused element after
    ''' them (the caller reads up to the last index less one).
    ''' </summary>
    Public Sub SelectedLines(ByRef SelLines() As Integer) Implements IInvProgBillForm.SelectedLines
        Dim checkedLines As New List(Of Integer)
        ' CheckedIndices are positions in the list; LineIndex turns each position into the invoice
        ' line number given to AddInvoiceLine.
        For Each i As Integer In m_frm.clbLines.CheckedIndices
            checkedLines.Add(m_frm.LineIndex(i))
        Next
        ' An upper bound of Count gives Count + 1 elements. With nothing checked, the array holds
        ' a single 0.
        ReDim SelLines(checkedLines.Count)
        For i As Integer = 0 To checkedLines.Count - 1
            SelLines(i) = checkedLines(i)
        Next
    End Sub

    Public Sub AddInvoiceLine(ByVal LineDesc As String, ByVal InvLine As Integer) Implements IInvProgBillForm.AddInvoiceLine
        ' Appending to Items and LineIndex together keeps list position i paired with
        ' LineIndex(i); adding to only one of them would shift every mapping after it.
        m_frm.clbLines.Items.Add(LineDesc)
        m_frm.LineIndex.Add(InvLine)
    End Sub

    Public Function ShowForm() As Boolean Implements IInvProgBillForm.ShowForm
        ' Fills the dialog from the amounts already set, so the write-only amount properties must
        ' be set before ShowForm.
        m_frm.ShowAmounts()
        ' Any result other than OK, including closing the window, counts as canceled.
        m_bCanceled = m_frm.ShowDialog() <> DialogResult.OK
        Return Not m_bCanceled
    End Function

    Public ReadOnly Property Canceled() As Boolean Implements IInvProgBillForm.Canceled
        Get
            Return m_bCanceled
        End Get
    End Property

    Public Sub Dispose() Implements IInvProgBillForm.Dispose
        m_frm.Dispose()
    End Sub
End Class
