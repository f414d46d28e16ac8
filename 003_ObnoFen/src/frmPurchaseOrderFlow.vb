' Lists parts to order and writes purchase orders for them. Callers call SetProperties and then
' Initialize, and add lines with AddPart or AddPartWithValues. On OK, the marked lines with a
' quantity are grouped by vendor. Each vendor gets one order numbered from the "PO" counter, whose
' lines are priced at the part's last price. Dispatch and Invoice, when set, go into each order's
' memo and onto each line.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' Parts to order (below their reorder points, for a dispatch or for agreements): one purchase
''' order is written per vendor for the lines marked, each line for its warehouse, job and
''' department.
''' </summary>
Friend Class frmPurchaseOrderFlow

    Private m_Prop As ESCProperties
    Private m_QB As QBInterface
    Private m_PT As PeachtreeInt
    Private m_NameValue As JournalRelationalNameValue
    ''' <summary>
    ''' The grid's vendor editor; after an edit its Value, a vendor ID, is copied into the cell.
    ''' </summary>
    Private WithEvents m_Vendor As New ctlADOFillCombo

    ''' <summary>
    ''' User becomes each order's buyer, and LogonDate becomes both its date and its requested date.
    ''' </summary>
    Public Property User As String = ""
    Public Property LogonDate As Date = Today
    Public Property Dispatch As String = ""
    Public Property Invoice As String = ""
    Public Property IsReorder As Boolean

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub SetQuickbooksObject(ByVal QB As QBInterface)
        m_QB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_PT = PT
    End Sub

    Public Sub Initialize()
        m_NameValue = New JournalRelationalNameValue
        ' SetProperties must come first, since the connection is taken from m_Prop.
        m_NameValue.SetConnection(m_Prop.ConnectionObject, "Order parts")
        m_Vendor.SetConnection(m_Prop.ConnectionObject)
        m_Vendor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
        fgParts.Cols("Vendor").Editor = m_Vendor
        ' Setting the count to 1 keeps only the header row, so lines from an earlier use are
        ' dropped.
        fgParts.Rows.Count = 1
    End Sub

    ''' <summary>Nothing is held open between the lines added; kept for the callers that close the flow.</summary>
    Public Sub CloseRecordsets()
    End Sub

    ''' <summary>A part to order; its vendor is the part's usual one.</summary>
    Public Sub AddPart(ByVal Part As String, ByVal Quantity As Integer, ByVal Warehouse As String, ByVal JobID As String, ByVal JobClassID As String, ByVal DeptID As String)
        Dim szItemID As String = m_NameValue.IDFromPart(Part)
        ' The vendor is the part's Vendor in [Inven], or "" when there is none. OK then refuses
        ' until a vendor is chosen for that line.
        AddPartWithValues(Part, Quantity, Warehouse, JobID, JobClassID, DeptID, szItemID, m_NameValue.PartDescFromID(szItemID), CStr(ScalarParams(m_Prop.ConnectionObject, "", "SELECT [Vendor] FROM [Inven] WHERE [Part] = ?", Part)), "", "")
    End Sub

    Public Sub AddPartWithValues(ByVal Part As String, ByVal Quantity As Integer, ByVal Warehouse As String, ByVal JobID As String, ByVal JobClassID As String, ByVal DeptID As String,
                                 ByVal ItemID As String, ByVal Description As String, ByVal VendorID As String, ByVal VendorFirstName As String, ByVal VendorName As String)
        Dim r As Row = fgParts.Rows.Add()
        ' Each new line starts marked for ordering.
        r("Order") = True
        r("Part") = Part
        r("ItemID") = ItemID
        r("Desc") = Description
        r("Quantity") = Quantity
        r("WH") = Warehouse
        r("Vendor") = VendorID
        r("JobID") = JobID
        r("JobClassID") = JobClassID
        r("DeptID") = DeptID
    End Sub

    Private Sub fgParts_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgParts.AfterEdit
        ' An empty editor value leaves the cell as the user left it.
        If fgParts.Cols(e.Col).Name = "Vendor" AndAlso m_Vendor.Value.Length > 0 Then fgParts.Rows(e.Row)("Vendor") = m_Vendor.Value
    End Sub

    ''' <summary>One purchase order per vendor of the lines marked.</summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Commits the cell being edited, so its value counts.
        fgParts.FinishEditing()
        Dim conn As SolveTia.DatabaseConnection = m_Prop.ConnectionObject
        Dim vendors As New List(Of String)
        For i As Integer = 1 To fgParts.Rows.Count - 1
            Dim r As Row = fgParts.Rows(i)
            ' Unmarked lines, and lines with a blank or 0 quantity, are ignored. & "" reads
            ' Nothing as "".
            If Not CBool(r("Order")) OrElse Val(r("Quantity") & "") = 0 Then Continue For
            ' The whole grid is checked before anything is written, so one line without a vendor
            ' stops every order.
            If Len(r("Vendor") & "") = 0 Then
                ShowMessageBox("Please choose the vendor to order " & r("Part") & " from.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' Vendors are kept distinct, in the order first seen: lines for A, B, A give A then B.
            If Not vendors.Contains(CStr(r("Vendor"))) Then vendors.Add(CStr(r("Vendor")))
        Next
        Dim made As New List(Of String)
        For Each szVendor As String In vendors
            Dim po As IPurchaseOrder = New PurchaseOrder
            po.SetConnection(conn)
            po.SetProperties(m_Prop)
            po.AddTransaction(IPurchaseOrder.TransType.ePurchaseOrder)
            Dim objCounter As New Counters
            objCounter.SetConnection(conn)
            po.HeaderPO = objCounter.GetNextNumber("PO", "PO", "PO")
            po.HeaderVendor = szVendor
            ' The vendor location is the vendor's first by LocName, or "" when there is none.
            po.HeaderVendorLoc = CStr(ScalarParams(conn, "", "SELECT [ListID] FROM [VendorLocations] WHERE [Vendor] = ? ORDER BY [LocName]", szVendor))
            po.HeaderDate = LogonDate
            po.HeaderDateReq = LogonDate
            po.HeaderBuyer = User
            ' Dispatch "" and Invoice "I1" give "Invoice I1"; both set give "Dispatch D1 Invoice
            ' I1".
            po.HeaderMemo = Trim(IIf(Dispatch.Length > 0, "Dispatch " & Dispatch, "") & IIf(Invoice.Length > 0, " Invoice " & Invoice, ""))
            For i As Integer = 1 To fgParts.Rows.Count - 1
                Dim r As Row = fgParts.Rows(i)
                ' The same filters as the first pass, plus a vendor match, so each marked line
                ' lands on one order only.
                If Not CBool(r("Order")) OrElse CStr(r("Vendor") & "") <> szVendor OrElse Val(r("Quantity") & "") = 0 Then Continue For
                ' The price is the part's LastPrice in [Inven], or 0 when there is no row.
                Dim dPrice As Double = CDbl(ScalarParams(conn, 0, "SELECT [LastPrice] FROM [Inven] WHERE [ItemID] = ?", CStr(r("ItemID"))))
                ' Math.Round here rounds midpoints to even (0.125 gives 0.12), unlike the order
                ' form's away-from-zero rounding. Nothing is received yet; each line is a material
                ' item carrying the dispatch and the invoice.
                po.AddLine(CStr(r("Part")), CStr(r("Desc") & ""), Val(r("Quantity") & ""), dPrice, Math.Round(dPrice * Val(r("Quantity") & ""), 2), 0, CStr(r("JobID") & ""), CStr(r("DeptID") & ""), CStr(r("JobClassID") & ""),
                           CStr(r("ItemID")), IJournalEntry.CostTypeEnum.eTypeMaterial, "", IPurchaseOrder.EntryType.eItem, Dispatch, "", Invoice)
            Next
            ' A failure stops at this vendor and the dialog stays open. Orders already written for
            ' earlier vendors remain written.
            If Not po.UpdateTransaction() Then
                ShowMessageBox("The order for " & szVendor & " could not be written: " & po.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
            made.Add(po.HeaderPO)
        Next
        ' Lists the numbers written, then closes with OK.
        If made.Count > 0 Then ShowMessageBox("Purchase orders written: " & String.Join(", ", made), MsgBoxStyle.Information, Me.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
