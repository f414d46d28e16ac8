' Lists the purchase-order lines linked to one invoice or dispatch, each with its vendor,
' quantities and order status, and lets the user open any of those orders. Callers set the
' connection, properties, integration objects, user and Dispatch or Invoice before showing the
' form, because Load calls LoadParts, which reads those fields. A click on a Select cell passes
' the same connection, objects and user to a PurchaseOrderForm. The list is then reloaded so it
' matches the database after the edit.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmPartsOnOrder
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private m_Conn As SolveTia.DatabaseConnection = Nothing
    Private m_Prop As ESCProperties = Nothing
    Private m_szDispatch As String = ""
    Private m_szInvoice As String = ""
    Private m_szUser As String = ""
    Private m_PTObj As Object = Nothing
    Private m_QBObj As Object = Nothing

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PTObj = PTObject
    End Sub

    Public Sub SetQuickBooksObject(ByRef QBObject As QBInterface)
        m_QBObj = QBObject
    End Sub

    Public Property CurrentUser() As String
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal m_szrhs As String)
            m_szUser = m_szrhs
        End Set
    End Property

    Public Sub SetConnection(ByVal conn As SolveTia.DatabaseConnection)
        m_Conn = conn
    End Sub

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Property Dispatch() As String
        Get
            Dispatch = m_szDispatch
        End Get
        Set(ByVal m_szrhs As String)
            ' Nothing is stored as "" so that LoadParts' <> "" test skips the dispatch filter.
            If m_szrhs Is Nothing Then
                m_szDispatch = ""
            Else
                m_szDispatch = m_szrhs
            End If
        End Set
    End Property

    Public Property Invoice() As String
        Get
            Invoice = m_szInvoice
        End Get
        Set(ByVal m_szrhs As String)
            m_szInvoice = m_szrhs
        End Set
    End Property

    Private Sub LoadParts()
        ' Keeps only the header row, so a reload after an order is edited replaces the rows
        ' instead of adding to them.
        fg.Rows.Count = 1

        Dim rsTmp As New SolveTia.Recordset
        Dim Vendor As System.Text.StringBuilder
        Dim szSQL As String

        With rsTmp
            szSQL = "SELECT POLed.PO, POLed.Part, POLed.[Desc], POLed.Quan, POLed.Received, PO.Vendor, PO.Status, PO.OrderPlaced, Vendor.FirstName, Vendor.Company FROM POLed LEFT JOIN PO on POLed.PO = PO.PO LEFT JOIN Vendor on Vendor.Vendor = PO.Vendor"
            ' Invoice wins when both values are set, and with neither set no WHERE is added and
            ' every order line is listed. Doubling single quotes keeps a value such as O'Neil
            ' inside the SQL string literal.
            If m_szInvoice <> "" Then
                szSQL = szSQL & " WHERE POLed.InvoiceTransID = '" & Replace(m_szInvoice, "'", "''") & "'"
            ElseIf m_szDispatch <> "" Then
                szSQL = szSQL & " WHERE POLed.DispatchNo = '" & Replace(m_szDispatch, "'", "''") & "'"
            End If
            ' The cursor is forward-only and read-only, so each record is read once, in order.
            .Open(szSQL, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF

                ' Each record adds a row and then fills it through index Count - 1.
                fg.Rows.Count += 1

                fg.Rows(fg.Rows.Count - 1).Item("Part") = .Fields("Part").Value
                fg.Rows(fg.Rows.Count - 1).Item("Desc") = rsTmp.Fields("Desc").Value

                Vendor = New System.Text.StringBuilder
                ' Company "ABC", FirstName "Jo" and Vendor "V1" give "ABC, Jo V1". An empty
                ' FirstName gives "ABC V1", and a null FirstName gives just "ABC", with no vendor
                ' code.
                Vendor.Append(.Fields("Company").Value)
                If Not .Fields("FirstName").Value Is DBNull.Value Then
                    If Len(.Fields("FirstName").Value) > 0 Then
                        Vendor.Append(", ")
                        Vendor.Append(.Fields("FirstName").Value)
                    End If
                    Vendor.Append(" ")
                    Vendor.Append(.Fields("Vendor").Value)
                End If
                fg.Rows(fg.Rows.Count - 1).Item("Vendor") = Vendor.ToString
                fg.Rows(fg.Rows.Count - 1).Item("PO") = .Fields("PO").Value
                fg.Rows(fg.Rows.Count - 1).Item("Quan") = .Fields("Quan").Value
                fg.Rows(fg.Rows.Count - 1).Item("QuanRec") = .Fields("Received").Value
                ' Status "O" shows "Placed" when OrderPlaced is -1 and "Open" for any other value;
                ' every other status shows "Complete".
                If .Fields("Status").Value = "O" Then
                    If .Fields("OrderPlaced").Value = -1 Then
                        fg.Rows(fg.Rows.Count - 1).Item("POStatus") = "Placed"
                    Else : fg.Rows(fg.Rows.Count - 1).Item("POStatus") = "Open"
                    End If
                Else
                    fg.Rows(fg.Rows.Count - 1).Item("POStatus") = "Complete"
                End If

                .MoveNext()
            Loop

            .Close()
        End With

        rsTmp = Nothing
    End Sub

    Private Sub frmPartsOnOrder_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        fg.Rows.DefaultSize = 20
        LoadParts()
    End Sub

    Private Sub fg_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fg.OwnerDrawCell
        ' Only data rows get the drawn "Open" button, so the header row keeps its caption. Setting
        ' Handled stops the default drawing of the cell.
        If e.Col = fg.Cols("Select").Index And e.Row > 0 Then
            System.Windows.Forms.ButtonRenderer.DrawButton(e.Graphics, e.Bounds, "Open", fg.Font, False, System.Windows.Forms.VisualStyles.PushButtonState.Normal)
            e.Handled = True
        End If
    End Sub

    Private Sub fg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg.Click
        Dim MouseCol As Boolean = (fg.MouseCol = fg.Cols("Select").Index)
        If MouseCol Then
            ' A click outside any row, or on the header row, fails the > 0 test and is ignored.
            Dim MouseRow As Boolean = (fg.MouseRow > 0 And fg.MouseRow < fg.Rows.Count)
            If MouseRow Then
                ' A row whose PO cell is Nothing cannot identify an order, so nothing is opened.
                If Not fg.Rows(fg.MouseRow).Item("PO") Is Nothing Then
                    Dim frmTmp As New PurchaseOrderForm
                    With frmTmp
                        .SetConnection(m_Conn)
                        .SetQuickBooksObject(m_QBObj)
                        .SetPeachtreeObject(m_PTObj)
                        .SetProperties(m_Prop)
                        .CurrentUser = m_szUser
                        .LogonDate = Now
                        ' Dispose runs after EditTransaction returns, then the grid is reloaded
                        ' from the database.
                        .EditTransaction(fg.Rows(fg.MouseRow).Item("PO"))
                        .Dispose()
                    End With

                    frmTmp = Nothing
                    LoadParts()
                End If
            End If
        End If
    End Sub
End Class
