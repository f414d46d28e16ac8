' Collects inventory adjustment lines in a grid, with item, warehouse, serial, quantity and
' reason, and shows each item's description and quantity on hand as it is entered. On Adjust it
' turns the filled rows into AdjustmentModel objects and passes them to frmInventoryAdjustmentGo,
' together with the cost account, department, date, logon name and the QuickBooks and Peachtree
' objects. SetProperties must be called before the form loads, because Load and the grid handlers
' use its connection and its name-value lookup. The Account and SelectedDate properties set the
' starting values of the controls and are updated from them on Adjust. When the second form
' returns OK, the lines are cleared for the next adjustment.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' Counts parts up or down in their warehouses: each line adjusts an item by a quantity, for a
''' reason, against the cost account; frmInventoryAdjustmentGo moves the stock and books the cost.
''' </summary>
Friend Class frmInventoryAdjustment

    Private m_Prop As ESCProperties
    Private m_QB As QBInterface
    Private m_PT As PeachtreeInt
    Private m_szLogonName As String = ""
    Private m_SelectedDate As Date = Now.Date
    Private m_szAccount As String = ""
    ''' <summary>
    ''' Turns part numbers into IDs and IDs into descriptions. It is created in SetProperties.
    ''' </summary>
    Private m_NameValue As JournalRelationalNameValue
    ''' <summary>
    ''' A combo filled with the warehouses and used as the editor of the grid's Warehouse column.
    ''' Its Value is the warehouse ID chosen.
    ''' </summary>
    Private WithEvents m_Warehouse As New ctlADOFillCombo

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        m_NameValue = New JournalRelationalNameValue
        m_NameValue.SetConnection(m_Prop.ConnectionObject, "Inventory adjustment")
    End Sub

    Public Sub SetQuickBooksObject(ByRef QBObj As QBInterface)
        m_QB = QBObj
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObj As PeachtreeInt)
        m_PT = PTObj
    End Sub

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
        End Set
    End Property

    Public Property SelectedDate() As Date
        Get
            Return m_SelectedDate
        End Get
        Set(ByVal Value As Date)
            m_SelectedDate = Value
        End Set
    End Property

    ''' <summary>The ID of the account the cost of the adjustments goes to.</summary>
    Public Property Account() As String
        Get
            Return m_szAccount
        End Get
        Set(ByVal Value As String)
            m_szAccount = Value
        End Set
    End Property

    Private Sub frmInventoryAdjustment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim conn As SolveTia.DatabaseConnection = m_Prop.ConnectionObject
        cbAccount.SetConnection(conn)
        cbAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.AccountWithTotalling, "", "", False)
        ' Preselects the account given through the Account property before the form was shown.
        cbAccount.Value = m_szAccount
        cbDept.SetConnection(conn)
        cbDept.FillNameValue(ctlADOFillCombo.FillTypeEnum.Dept, "", "", False)
        m_Warehouse.SetConnection(conn)
        m_Warehouse.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse, "", "", False)
        fgItems.Cols("Warehouse").Editor = m_Warehouse
        dtpDate.Value = m_SelectedDate
    End Sub

    ''' <summary>
    ''' An empty or DBNull cell reads as "", so callers can test Length and call Val without
    ''' checking for null first.
    ''' </summary>
    Private Function Cell(ByVal row As Row, ByVal Col As String) As String
        If row(Col) Is Nothing OrElse IsDBNull(row(Col)) Then Return ""
        Return CStr(row(Col))
    End Function

    ''' <summary>An item or warehouse entered shows the item's description and what is on hand there.</summary>
    Private Sub fgItems_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgItems.AfterEdit
        Dim row As Row = fgItems.Rows(e.Row)
        Select Case fgItems.Cols(e.Col).Name
            Case "Item"
                ' The part number typed is turned into its ID, and the description is looked up by
                ' that ID.
                row("ItemID") = m_NameValue.IDFromPart(Cell(row, "Item"))
                row("Description") = m_NameValue.PartDescFromID(Cell(row, "ItemID"))
                ' A new line with no warehouse gets the company's default warehouse, both as its
                ' ID and as the text shown.
                If Cell(row, "WarehouseID").Length = 0 Then row("WarehouseID") = m_Prop.Value(ESCPropertiesBase.eProperties.propInvDefWH) : row("Warehouse") = row("WarehouseID")
            Case "Warehouse"
                ' Takes the ID chosen in the combo. When the combo has no value, the text typed in
                ' the cell is used as the ID.
                row("WarehouseID") = IIf(m_Warehouse.Value.Length > 0, m_Warehouse.Value, Cell(row, "Warehouse"))
                row("Warehouse") = row("WarehouseID")
        End Select
        ' On hand is read again after any edit to the row, including quantity and serial, once the
        ' item has an ID. The lookup uses the part number, the warehouse ID and the serial.
        If Cell(row, "ItemID").Length > 0 Then
            Dim inv As New InventoryControl
            inv.SetProperties(m_Prop)
            row("OnHand") = inv.PartQuantity(Cell(row, "Item"), Cell(row, "WarehouseID"), Cell(row, "Serial"))
        End If
    End Sub

    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click
        fgItems.FinishEditing()
        ' The account is read again from the combo, because the user may have changed it since
        ' Load.
        m_szAccount = CStr(cbAccount.Value)
        If m_szAccount.Length = 0 Then
            ShowMessageBox("Please choose the account the cost of the adjustment goes to.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        m_SelectedDate = CDate(dtpDate.Value)
        Dim rows As New List(Of frmInventoryAdjustmentGo.AdjustmentModel)
        For i As Integer = 1 To fgItems.Rows.Count - 1
            Dim row As Row = fgItems.Rows(i)
            ' Rows with no item ID or a quantity of 0 are skipped. Negative quantities are kept,
            ' so Val("-3") adds a line that adjusts by -3.
            If Cell(row, "ItemID").Length = 0 Or Val(Cell(row, "Quantity")) = 0 Then Continue For
            rows.Add(New frmInventoryAdjustmentGo.AdjustmentModel With {.ItemID = Cell(row, "ItemID"), .Item = Cell(row, "Item"), .WarehouseID = Cell(row, "WarehouseID"), .Warehouse = Cell(row, "Warehouse"),
                                                                       .Quantity = Val(Cell(row, "Quantity")), .Serial = Cell(row, "Serial"), .AccountID = m_szAccount, .Reason = Cell(row, "Reason"), .Description = Cell(row, "Description")})
        Next
        If rows.Count = 0 Then
            ShowMessageBox("Please enter the items to adjust and by how much.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Passes the date picked for the adjustment and today's date. The department is passed as
        ' the combo's value, which may be empty.
        Dim frmGo As frmInventoryAdjustmentGo = frmInventoryAdjustmentGo.Create(m_Prop, m_QB, m_PT, m_szLogonName, m_SelectedDate, Now.Date, CStr(cbDept.Value), m_szAccount, rows)
        If frmGo.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Setting Rows.Count to 1 keeps only the header row, so the lines are cleared only
            ' after the adjustment is confirmed. If it is cancelled, they stay.
            fgItems.Rows.Count = 1
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmGo.Dispose()
    End Sub

End Class
