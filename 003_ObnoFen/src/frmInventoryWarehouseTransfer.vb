' Moves stock between warehouses as one all-or-nothing transfer. SetProperties must run before the
' form loads, because Load, the part lookups and the on-hand queries all use the properties and
' the name/value helper it sets up. Grid lines are typed in by hand, which looks up the item and
' its on-hand count, or filled with everything on hand in a chosen warehouse. Transfer then sells
' each line out of the From warehouse and purchases it into the To warehouse. All lines share one
' key and one database transaction, so any failed line undoes the whole transfer.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' Moves stock from one warehouse (or truck) to another: each line's quantity goes out of the one
''' and into the other at the part's cost, under one transfer number.
''' </summary>
Friend Class frmInventoryWarehouseTransfer

    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Starts as today. Load copies it into the date picker, and Transfer reads the picker back
    ''' into it so the caller can see the date that was used.
    ''' </summary>
    Private m_SelectedDate As Date = Now.Date
    ''' <summary>
    ''' Turns part numbers into item IDs and descriptions. It exists only after SetProperties, so
    ''' grid edits and Fill depend on that call.
    ''' </summary>
    Private m_NameValue As JournalRelationalNameValue

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
        m_NameValue = New JournalRelationalNameValue
        m_NameValue.SetConnection(m_Prop.ConnectionObject, "Warehouse transfer")
    End Sub

    Public Property SelectedDate() As Date
        Get
            Return m_SelectedDate
        End Get
        Set(ByVal Value As Date)
            m_SelectedDate = Value
        End Set
    End Property

    Private Sub frmInventoryWarehouseTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbFrom.SetConnection(m_Prop.ConnectionObject)
        cbFrom.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse, "", "", False)
        cbTo.SetConnection(m_Prop.ConnectionObject)
        cbTo.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse, "", "", False)
        dtpDate.Value = m_SelectedDate
    End Sub

    ''' <summary>
    ''' Turns a missing or DBNull cell into an empty string, so the length checks and Val calls that
    ''' follow never meet a null.
    ''' </summary>
    Private Function Cell(ByVal row As Row, ByVal Col As String) As String
        If row(Col) Is Nothing OrElse IsDBNull(row(Col)) Then Return ""
        Return CStr(row(Col))
    End Function

    ''' <summary>
    ''' Counts the part (and serial) in whichever From warehouse is chosen right now. Changing From
    ''' later does not refresh counts already in the grid.
    ''' </summary>
    Private Function OnHand(ByVal Part As String, ByVal Serial As String) As Double
        Dim inv As New InventoryControl
        inv.SetProperties(m_Prop)
        Return inv.PartQuantity(Part, CStr(cbFrom.Value), Serial)
    End Function

    Private Sub fgItems_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgItems.AfterEdit
        Dim row As Row = fgItems.Rows(e.Row)
        ' Only an edit to the Item column refreshes the ID and description. An edit to any column
        ' of a row that has an ID, such as Serial, refreshes its on-hand count.
        If fgItems.Cols(e.Col).Name = "Item" Then
            row("ItemID") = m_NameValue.IDFromPart(Cell(row, "Item"))
            row("Description") = m_NameValue.PartDescFromID(Cell(row, "ItemID"))
        End If
        If Cell(row, "ItemID").Length > 0 Then row("OnHand") = OnHand(Cell(row, "Item"), Cell(row, "Serial"))
    End Sub

    ''' <summary>Lists every part in a warehouse (with what is on hand to move, or zero).</summary>
    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        Dim frm As New frmFillListOfWarehouseParts
        frm.SetProperties(m_Prop)
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            cbFrom.Value = CStr(frm.WarehouseID)
            ' Sums Quan minus QuanOut for each part and serial in the warehouse and keeps only
            ' positive totals. For example, rows of 10−4 and 5−5 give 6, so the part is listed; a
            ' total of 0 drops it.
            Dim rs As SolveTia.Recordset = OpenParams(m_Prop.ConnectionObject, "SELECT I.[ItemID], A.[Part], A.[Serial], SUM(A.[Quan] - A.[QuanOut]) AS [OnHand] FROM [InvenAct] A INNER JOIN [Inven] I ON I.[Part] = A.[Part] WHERE A.[WH] = ? GROUP BY I.[ItemID], A.[Part], A.[Serial] HAVING SUM(A.[Quan] - A.[QuanOut]) > 0 ORDER BY A.[Part]", CStr(frm.WarehouseID))
            ' Setting the count to 1 keeps only the header row, so the fill replaces earlier lines
            ' rather than adding to them.
            fgItems.Rows.Count = 1
            Do While Not rs.EOF
                Dim row As Row = fgItems.Rows.Add()
                row("ItemID") = rs.Fields("ItemID").Value
                row("Item") = rs.Fields("Part").Value
                row("Description") = m_NameValue.PartDescFromID(rs.Fields("ItemID").Value)
                row("Serial") = rs.Fields("Serial").Value
                row("OnHand") = rs.Fields("OnHand").Value
                ' With ZeroQuantities nothing moves until a quantity is typed. Otherwise each line
                ' is set to move its whole on-hand amount.
                row("Quantity") = IIf(frm.ZeroQuantities, 0, rs.Fields("OnHand").Value)
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        frm.Dispose()
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        ' Commits a cell still being edited so that its value is read in the loop below.
        fgItems.FinishEditing()
        If Len(cbFrom.Value) = 0 Or Len(cbTo.Value) = 0 Or cbFrom.Value = cbTo.Value Then
            ShowMessageBox("Please choose the warehouse to transfer from and a different one to transfer to.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        m_SelectedDate = CDate(dtpDate.Value)
        Dim conn As SolveTia.DatabaseConnection = m_Prop.ConnectionObject
        Dim inv As New InventoryControl
        inv.SetProperties(m_Prop)
        inv.TransactionDate = m_SelectedDate
        inv.TransactionTime = Format(Now, "HH:mm:ss")
        ' A timestamp to the second serves as the transfer number and is shared by every line's
        ' sale and purchase records.
        Dim szKey As String = Format(Now, "yyyyMMddHHmmss")
        ' Everything up to CommitTrans is one transaction, so a failure on a later line also takes
        ' back the lines already moved.
        conn.BeginTrans()
        For i As Integer = 1 To fgItems.Rows.Count - 1
            Dim row As Row = fgItems.Rows(i)
            Dim dQty As Double = Val(Cell(row, "Quantity"))
            ' Skips blank rows and rows with a zero quantity; an empty quantity is also 0 through
            ' Val.
            If Cell(row, "ItemID").Length = 0 Or dQty = 0 Then Continue For
            Dim dCost As Double = 0
            ' The same dCost variable, starting at 0, is handed to Sell and then to Purchase.
            ' Whatever Sell leaves in it becomes the cost at which the stock enters the To
            ' warehouse.
            Dim iRet As Integer = inv.Sell(Cell(row, "Item"), CStr(cbFrom.Value), dQty, Cell(row, "Serial"), "T", szKey, dCost, "", "", False, "Transfer to " & cbTo.Value, "", False, "", 0, "", "", Double.MaxValue, "", "")
            ' The purchase happens only if the sale returned 0, so a failed sale never adds stock
            ' to the other warehouse.
            If iRet = 0 Then iRet = inv.Purchase(Cell(row, "Item"), "", CStr(cbTo.Value), dQty, dCost, Cell(row, "Serial"), "", "T", szKey, "", "", "", "", "", "", "", "Transfer from " & cbFrom.Value, "")
            If iRet <> 0 Then
                conn.RollbackTrans()
                ' Codes -300 and -400 get their own wording; any other failure shows the inventory
                ' control's own error text.
                ShowMessageBox("Could not transfer " & Cell(row, "Item") & ": " & IIf(iRet = -300, "a serialized part needs its serial number", IIf(iRet = -400, "the serial number is not in " & cbFrom.Value, inv.ErrorDescription)), MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
        Next
        conn.CommitTrans()
        ' Clears the lines after the commit, then closes with OK.
        fgItems.Rows.Count = 1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
