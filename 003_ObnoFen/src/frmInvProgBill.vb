''' <summary>
''' The draw request of a progressive bill: for labour, material and other the contract amount,
''' what was billed before and what this draw bills (an amount or a percent of the contract), the
''' retainage held back, retainage released, additional charges, and the quote lines to bill.
''' </summary>
Public Class frmInvProgBill
    ''' <summary>
    ''' The contract amount of each category, by index: 0 is labour, 1 is material, 2 is other, in
    ''' the order of names in the constructor. The elements are filled from outside the form and are
    ''' only read here.
    ''' </summary>
    Friend ReadOnly Contract(2) As Double
    ''' <summary>
    ''' The amount already billed in each category, indexed like Contract. It is added to this draw
    ''' when OK checks the amount against the contract.
    ''' </summary>
    Friend ReadOnly Previous(2) As Double
    ''' <summary>
    ''' BillBoxes(i) and PercentBoxes(i) belong to category i. The handlers find i by looking up the
    ''' sender in these arrays.
    ''' </summary>
    Friend ReadOnly BillBoxes(2) As TextBox
    Friend ReadOnly PercentBoxes(2) As TextBox
    Friend txtRequest, txtRetainPercent, txtRetainBilled, txtAdditional As TextBox
    Friend ReadOnly LineIndex As New List(Of Integer)
    ''' <summary>
    ''' The retainage held so far. It is the upper limit of txtRetainBilled when OK checks the
    ''' amounts.
    ''' </summary>
    Friend PreviousRetainage As Double
    Private ReadOnly m_PrevLabels(2) As Label
    Private ReadOnly m_ContractLabels(2) As Label
    ''' <summary>
    ''' Set while one box of a pair is being rewritten from the other. Either handler returns at
    ''' once while it is set.
    ''' </summary>
    Private m_Busy As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The header row. Its first cell is an empty label above the category names.
        AddRow(New Control() {New Label With {.Text = ""}, New Label With {.Text = "Contract"}, New Label With {.Text = "Billed before"}, New Label With {.Text = "This draw ($ / %)"}})
        Dim names As String() = {"Labor", "Material", "Other"}
        For i As Integer = 0 To 2
            m_ContractLabels(i) = New Label With {.TextAlign = ContentAlignment.MiddleRight}
            m_PrevLabels(i) = New Label With {.TextAlign = ContentAlignment.MiddleRight}
            BillBoxes(i) = New TextBox With {.Width = 80, .Text = "0.00"}
            PercentBoxes(i) = New TextBox With {.Width = 50, .Text = "0"}
            ' Puts the amount box and the percent box in one cell, the fourth column, under "This
            ' draw ($ / %)".
            Dim pnl As New FlowLayoutPanel With {.AutoSize = True, .Margin = New Padding(0)}
            pnl.Controls.AddRange(New Control() {BillBoxes(i), PercentBoxes(i)})
            AddRow(New Control() {New Label With {.Text = names(i)}, m_ContractLabels(i), m_PrevLabels(i), pnl})
            ' Validated fires once the user leaves a box, so the paired box is updated after the
            ' entry is finished and not on each keystroke.
            AddHandler PercentBoxes(i).Validated, AddressOf PercentChanged
            AddHandler BillBoxes(i).Validated, AddressOf BillChanged
        Next
        txtRetainPercent = New TextBox With {.Width = 50, .Text = "0"}
        txtRetainBilled = New TextBox With {.Width = 80, .Text = "0.00"}
        txtAdditional = New TextBox With {.Width = 80, .Text = "0.00"}
        txtRequest = New TextBox With {.Width = 50}
        ' These last two rows use the four columns as two label and value pairs.
        AddRow(New Control() {New Label With {.Text = "Retainage %"}, txtRetainPercent, New Label With {.Text = "Release retainage"}, txtRetainBilled})
        AddRow(New Control() {New Label With {.Text = "Additional charges"}, txtAdditional, New Label With {.Text = "Draw request"}, txtRequest})
    End Sub

    Private Sub AddRow(ByVal Cells() As Control)
        ' The new row goes at index RowCount, and Cells(c) goes into column c of that row.
        Dim r As Integer = tlpAmounts.RowCount
        tlpAmounts.RowCount = r + 1
        For c As Integer = 0 To Cells.Length - 1
            tlpAmounts.Controls.Add(Cells(c), c, r)
        Next
    End Sub

    ''' <summary>
    ''' Must be called after Contract and Previous are filled. The labels are not refreshed anywhere
    ''' else.
    ''' </summary>
    Friend Sub ShowAmounts()
        For i As Integer = 0 To 2
            m_ContractLabels(i).Text = Format(Contract(i), "#,##0.00")
            m_PrevLabels(i).Text = Format(Previous(i), "#,##0.00")
        Next
    End Sub

    Private Sub PercentChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_Busy Then Return
        m_Busy = True
        Dim i As Integer = Array.IndexOf(PercentBoxes, sender)
        ' The amount is the percent of the contract, rounded to cents. For example, a contract of
        ' 12,000 at 25 gives "3000.00".
        BillBoxes(i).Text = Format(Math.Round(Contract(i) * Val(PercentBoxes(i).Text) / 100, 2), "0.00")
        m_Busy = False
    End Sub

    Private Sub BillChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_Busy Then Return
        m_Busy = True
        Dim i As Integer = Array.IndexOf(BillBoxes, sender)
        ' The percent is the amount divided by the contract. For example, 3000 of 12,000 gives
        ' "25", and "0.##" turns 12.50 into "12.5". When the contract is 0, the percent is "0".
        PercentBoxes(i).Text = IIf(Contract(i) = 0, "0", Format(Val(BillBoxes(i).Text) / Contract(i) * 100, "0.##"))
        m_Busy = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        For i As Integer = 0 To 2
            ' Both sides are rounded to cents before comparing. For example, previous 9,000 plus
            ' this draw 3,000.004 gives 12,000.00, which does not exceed a contract of 12,000.
            If Math.Round(Previous(i) + Val(BillBoxes(i).Text), 2) > Math.Round(Contract(i), 2) Then
                ShowMessageBox("The amount billed to date can't be more than the contract amount.", MsgBoxStyle.Exclamation, "Progressive Billing")
                Return
            End If
        Next
        ' An empty box counts as 0 under Val, so releasing nothing always passes this check.
        If Val(txtRetainBilled.Text) > PreviousRetainage Then
            ShowMessageBox("The retainage released can't be more than the retainage held.", MsgBoxStyle.Exclamation, "Progressive Billing")
            Return
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
