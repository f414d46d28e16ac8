''' <summary>
''' The serial-number picker used with a barcode scanner: the serial is scanned (or typed) into the
''' box and accepted when it is one of the part's serials listed below; Enter accepts it.
''' </summary>
Public Class frmInvSerialSelectScan
    ''' <summary>
    ''' Its connection is used by PrepareList to read the serials.
    ''' </summary>
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Cost is kept as a whole number: CInt(Val("12.40")) gives 12.
    ''' </summary>
    Private m_Cost As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property TransactionDate As Date = Now.Date
    Public Property CustNo As String = ""
    Public Property InvoiceType As String = ""
    Public Property Part As String = ""
    Public Property Serial As String = ""
    Public Property Warehouse As String = ""

    Public ReadOnly Property Cost() As Integer
        Get
            Return m_Cost
        End Get
    End Property

    Public Sub SetProperties(ByVal objProp As ESCProperties)
        m_Prop = objProp
    End Sub

    ''' <summary>
    ''' Only fills the scan box. Whether the serial can be used is checked when OK is pressed.
    ''' </summary>
    Public Sub SetSerial(ByVal SerialNum As String)
        tbScan.Text = SerialNum
    End Sub

    Public Sub PrepareList()
        lblPart.Text = "Scan the serial number of part " & Part
        lvSerials.Items.Clear()
        ' Uses the same list as frmInvSerialSelect: for credit invoice types, the serials sold to
        ' the customer; otherwise, the serials still in the warehouse on the date.
        For Each row As String() In frmInvSerialSelect.SerialList(m_Prop.ConnectionObject, Part, Warehouse, CustNo, InvoiceType, TransactionDate)
            lvSerials.Items.Add(New ListViewItem(row))
        Next
    End Sub

    Private Sub lvSerials_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSerials.SelectedIndexChanged
        ' Picking a row copies its serial into the scan box, so OK then matches that row.
        If lvSerials.SelectedItems.Count > 0 Then tbScan.Text = lvSerials.SelectedItems(0).Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lvSerials.DoubleClick
        For Each item As ListViewItem In lvSerials.Items
            ' The trimmed scan text is compared with each listed serial, ignoring case, and the
            ' first match wins. Serial takes the spelling from the list, not what was typed, and
            ' Cost comes from the row's third column.
            If String.Compare(item.Text, tbScan.Text.Trim, True) = 0 Then
                Serial = item.Text
                m_Cost = CInt(Val(item.SubItems(2).Text))
                DialogResult = DialogResult.OK
                Close()
                Return
            End If
        Next
        ' When no row matches, the message is shown and the box text is selected, so the next scan
        ' replaces it.
        ShowMessageBox("Serial number " & tbScan.Text.Trim & " is not available for part " & Part & ".", MsgBoxStyle.Exclamation, "Serial Number")
        tbScan.SelectAll()
        tbScan.Focus()
    End Sub

    ''' <summary>
    ''' Cancelling clears both Serial and Cost, so the caller reads an empty Serial.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Serial = ""
        m_Cost = 0
    End Sub
End Class
