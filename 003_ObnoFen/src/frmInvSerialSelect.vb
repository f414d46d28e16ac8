Imports ADODB

''' <summary>
''' Picks the serial number of a serialized part for an invoice line: for a sale the serials of the
''' part still in the warehouse, for a credit memo those sold to the customer. Serial and Cost are
''' those of the serial chosen; cancelling leaves Serial empty.
''' </summary>
Public Class frmInvSerialSelect
    Private m_Prop As RENBEDORProperties
    Private m_Cost As Decimal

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

    Public ReadOnly Property Cost() As Decimal
        Get
            Return m_Cost
        End Get
    End Property

    Public Sub SetProperties(ByVal objProp As RENBEDORProperties)
        m_Prop = objProp
    End Sub

    ''' <summary>
    ''' Selects the serial given when it is in the list.
    ''' </summary>
    Public Sub SetSerial(ByVal SerialNum As String)
        For Each item As ListViewItem In lvSerials.Items
            If String.Compare(item.Text, SerialNum, True) = 0 Then
                item.Selected = True
                item.EnsureVisible()
            End If
        Next
    End Sub

    Public Sub PrepareList()
        lblPart.Text = "Part " & Part & "  Warehouse " & Warehouse
        lvSerials.Items.Clear()
        For Each row As String() In SerialList(m_Prop.ConnectionObject, Part, Warehouse, CustNo, InvoiceType, TransactionDate)
            lvSerials.Items.Add(New ListViewItem(row))
        Next
    End Sub

    ''' <summary>
    ''' Serial, date and unit cost of each serial of the part: for a credit memo (or credit POS) those
    ''' sold on the customer's invoices, otherwise those still held in the warehouse on the date.
    ''' </summary>
    Friend Shared Function SerialList(ByVal Conn As SolveTia.DatabaseConnection, ByVal Part As String, ByVal Warehouse As String, ByVal CustNo As String, ByVal InvoiceType As String, ByVal AsOf As Date) As List(Of String())
        Dim lst As New List(Of String())
        Dim rs As SolveTia.Recordset
        If InvoiceType.StartsWith("Credit", StringComparison.OrdinalIgnoreCase) Then
            rs = ParamOpen(Conn, LockTypeEnum.adLockReadOnly, "SELECT L.[Serial], S.[InvDate] AS [Date], L.[Cost] / CASE WHEN L.[Quan] = 0 THEN 1 ELSE L.[Quan] END AS [Cost] FROM [SalesLed] L INNER JOIN [Sales] S ON L.[Invoice] = S.[Invoice] WHERE L.[Prod] = ? AND S.[CustNo] = ? AND L.[Serial] > '' ORDER BY L.[Serial]", Part, CustNo)
        Else
            rs = ParamOpen(Conn, LockTypeEnum.adLockReadOnly, "SELECT [Serial], MIN([Date]) AS [Date], MAX([Cost]) AS [Cost] FROM [InvenAct] WHERE [Part] = ? AND [WH] = ? AND [Serial] > '' AND [Date] <= ? GROUP BY [Serial] HAVING SUM([Quan]) - SUM([QuanOut]) > 0 ORDER BY [Serial]", Part, Warehouse, AsOf)
        End If
        Do While Not rs.EOF
            lst.Add(New String() {rs.Fields("Serial").Value & "", IIf(IsDBNull(rs.Fields("Date").Value), "", Format(rs.Fields("Date").Value, "d")), Format(ObjectToDouble(rs.Fields("Cost").Value), "0.00")})
            rs.MoveNext()
        Loop
        rs.Close()
        Return lst
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lvSerials.DoubleClick
        If lvSerials.SelectedItems.Count = 0 Then
            ShowMessageBox("Select a serial number", MsgBoxStyle.Information, "Serial Number")
            Return
        End If
        Serial = lvSerials.SelectedItems(0).Text
        m_Cost = CDec(Val(lvSerials.SelectedItems(0).SubItems(2).Text))
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Serial = ""
        m_Cost = 0
    End Sub
End Class
