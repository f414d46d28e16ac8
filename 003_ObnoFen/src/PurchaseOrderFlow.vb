' Wraps the purchase order form behind IPurchaseOrderFlow, passing setup data and part lines to it
' and then showing it modally. Initialize must run first: it stores the properties object whose
' connection the reorder and agreement queries use, and it configures the form. AddPart,
' AddReorderParts and OrderAgreementParts fill the form with lines. ShowDialog shows the form
' once, records whether the user cancelled, disposes it and sets m_frm to Nothing, so no later
' call can reach the form. OrderAgreementParts runs that whole sequence itself and clears the
' dispatch flags only when the dialog was not cancelled.
Imports SolveTia
Imports System.Windows.Forms

Public Class PurchaseOrderFlow
    Implements IPurchaseOrderFlow
    ''' <summary>
    ''' Set only by ShowDialog. OrderAgreementParts reads it to decide whether to clear the dispatch
    ''' flags.
    ''' </summary>
    Private m_bCancelled As Boolean = False
    ''' <summary>
    ''' Created with this object and released by ShowDialog. Every other member that uses it must
    ''' run before that.
    ''' </summary>
    Private m_frm As New frmPurchaseOrderFlow
    Private m_Prop As ESCProperties

    ''' <summary>
    ''' Only a Cancel result counts as cancellation. Any other result leaves the flag as it was.
    ''' </summary>
    Public Sub ShowDialog() Implements IPurchaseOrderFlow.ShowDialog
        With m_frm
            If .ShowDialog() = DialogResult.Cancel Then
                m_bCancelled = True
            End If
            .Dispose()
        End With
        m_frm = Nothing
    End Sub

    Public Sub AddPart(ByVal szPart As String, ByVal iQuantity As Integer, ByVal szWarehouse As String, ByVal szJobID As String, ByVal szJobClassID As String, ByVal szDeptID As String) Implements IPurchaseOrderFlow.AddPart
        m_frm.AddPart(szPart, iQuantity, szWarehouse, szJobID, szJobClassID, szDeptID)
    End Sub

    Public Sub Dispose() Implements IPurchaseOrderFlow.Dispose

    End Sub

    ''' <summary>
    ''' Scans active warehouse stock rows that have a minimum or reorder level, adds a line for each
    ''' qualifying part below its minimum, and returns how many lines were added. Two side
    ''' recordsets, filtered per part, supply unreceived quantities and vendor details.
    ''' </summary>
    Public Function AddReorderParts(ByRef objConn As DatabaseConnection) As Integer Implements IPurchaseOrderFlow.AddReorderParts
        m_frm.IsReorder = True
        modConnectingToServer.ShowConnectToServerDialog("Calculating Quantities...")
        Dim iCount As Integer = 0
        Dim m_rsUnrec As New Recordset
        ' Unreceived quantity per part counts only the outstanding amount on lines of open
        ' purchase orders, each scaled by Inven.BuySellR.
        Dim szSQL As String = "SELECT POLed.Part, Sum((POLed.Quan - POLed.Received) * Inven.BuySellR) as UnrecQuan FROM PO INNER JOIN POLed On PO.PO = POLed.PO INNER JOIN Inven ON POLed.Part = Inven.Part WHERE (PO.Status = 'O' and POLed.Quan > POLed.Received) GROUP BY POLed.[Part] ORDER BY POLed.[Part]"
        m_rsUnrec.Open(szSQL, m_Prop.ConnectionObject)
        Dim m_rsInven As New Recordset
        m_rsInven.Open("SELECT Inven.[Part], [Inven].[Desc], [Inven].[ItemID], [Inven].[Vendor], [Vendor].[Company], [Vendor].[FirstName] FROM ([Inven] LEFT Join [Vendor] ON [Inven].[Vendor] = [Vendor].[Vendor]) INNER JOIN InvQuan ON [Inven].[Part] = [InvQuan].[Part] WHERE Inven.[Type] = 'I' and Inven.[PartType] <> 'Assembly' ORDER BY Inven.[Part]", m_Prop.ConnectionObject)
        Dim rs As New Recordset
        With rs
            ' Stock per part and warehouse is the sum of Quan - QuanOut over matching InvenAct
            ' rows. The left join keeps warehouses with no activity; their Quantity comes back
            ' null and is read as 0.
            .Open("SELECT invquan.Part, invquan.WH, MinQuan AS MinQuantity, ReOrder AS ReOrderQuantity, Sum(Quan - QuanOut) AS Quantity FROM (INVQUAN Left Join InvenAct On Invquan.part = invenact.part and Invquan.wh = Invenact.wh and InvenAct.[Type] = 'I') inner join Inven on InvQuan.Part = Inven.Part WHERE Inven.Inactive = 0 and (MinQuan <> 0 or Reorder <> 0) GROUP BY InvQuan.Part, InvQuan.WH, InvQuan.MinQuan, InvQuan.Reorder ORDER BY InvQuan.Part, InvQuan.WH", objConn)
            Dim iQuantity As Integer
            Dim iReorder As Integer
            Dim iMinQuan As Integer
            Dim iUnrecQuan As Integer
            Dim iQuanToOrder As Integer
            Dim szPartID As String
            While Not .EOF
                ' Reset on every row so a part never inherits the previous row's unreceived amount
                ' or order quantity.
                iQuantity = 0
                iReorder = 0
                iMinQuan = 0
                iUnrecQuan = 0
                iQuanToOrder = 0
                szPartID = CStr(.Fields("Part").Value)
                If .Fields("Quantity").Value IsNot DBNull.Value Then iQuantity = CInt(.Fields("Quantity").Value)
                If .Fields("ReOrderQuantity").Value IsNot DBNull.Value Then iReorder = CInt(.Fields("ReOrderQuantity").Value)
                If .Fields("MinQuantity").Value IsNot DBNull.Value Then iMinQuan = CInt(.Fields("MinQuantity").Value)

                ' Example: Quantity 3, MinQuantity 5, ReOrderQuantity 10 and 4 unreceived gives 10
                ' - 3 - 4 = 3 to order. At Quantity 5 or more nothing is ordered. The unreceived
                ' total is not split by warehouse, so the same amount is subtracted for each
                ' warehouse of the part.
                If iQuantity < iMinQuan Then
                    ' Apostrophes in the part ID are doubled so the filter literal stays intact.
                    ' An empty filtered set means the part has no open orders.
                    m_rsUnrec.Filter = "Part = '" & Replace(szPartID, "'", "''") & "'"
                    If Not m_rsUnrec.EOF Then
                        iUnrecQuan = CInt(m_rsUnrec.Fields("UnrecQuan").Value)
                    End If
                    iQuanToOrder = (iReorder - iQuantity - iUnrecQuan)
                End If

                If iQuanToOrder > 0 Then
                    'It should be on the reorder list

                    m_rsInven.Filter = "Part = '" & Replace(szPartID, "'", "''") & "'"
                    ' Parts with no InvQuan row, not of type 'I', or of type Assembly find no
                    ' match here; they are skipped and not counted.
                    If Not m_rsInven.EOF Then
                        Dim szItemID As String = CStr(m_rsInven.Fields("ItemID").Value)
                        Dim szPartDesc As String = CStr(m_rsInven.Fields("Desc").Value)
                        Dim szVendorID As String = CStr(m_rsInven.Fields("Vendor").Value)
                        Dim szVendorName As String = ""
                        Dim szVendorFirstName As String = ""
                        ' A null Company means the left join found no vendor record, so both
                        ' vendor names stay empty.
                        If m_rsInven.Fields("Company").Value IsNot DBNull.Value Then
                            szVendorName = CStr(m_rsInven.Fields("Company").Value)
                            szVendorFirstName = CStr(m_rsInven.Fields("FirstName").Value)
                        End If
                        m_frm.AddPartWithValues(szPartID, iQuanToOrder, CStr(.Fields("WH").Value), "", "", "", szItemID, szPartDesc, szVendorID, szVendorFirstName, szVendorName)
                        iCount += 1
                    End If
                End If

                .MoveNext()
            End While
            .Close()
        End With
        rs = Nothing
        m_rsInven.Close()
        m_rsInven = Nothing
        m_rsUnrec.Close()
        m_rsUnrec = Nothing
        modConnectingToServer.HideConnectToServerDialog()
        Return iCount
    End Function

    ''' <summary>
    ''' Asks for an optional as-of date, loads summed part quantities from dispatches flagged for
    ''' agreement ordering, shows the order form and, if confirmed, clears those flags. Returns
    ''' False when the date dialog is cancelled, nothing matches or an error is raised.
    ''' </summary>
    Public Function OrderAgreementParts() As Boolean Implements IPurchaseOrderFlow.OrderAgreementParts
        Dim frmAgreementOrderDispatchParts As New frmAgreementOrderDispatchParts
        If frmAgreementOrderDispatchParts.ShowDialog() = DialogResult.Cancel Then
            m_frm.CloseRecordsets()
            Return False
        End If
        Dim dtAsOf As Date = frmAgreementOrderDispatchParts.SelectedDate
        Dim rsParts As New Recordset
        Dim szWhere As String = "ServAgrOrderParts = -1"
        ' An unset date (Nothing) means no date limit, so every flagged dispatch is included.
        If Not dtAsOf = Nothing Then
            szWhere &= " AND Dispatch.RecDate >= '" & dtAsOf.ToShortDateString & "'"
        End If
        Try
            With rsParts
                .Open("SELECT DispParts.WH, DispParts.Prod, SUM(DispParts.Quan) AS Quantity FROM Dispatch INNER JOIN DispParts ON Dispatch.Dispatch = DispParts.Dispatch WHERE " & szWhere & " GROUP BY DispParts.WH, DispParts.Prod ORDER BY DispParts.WH, DispParts.Prod", m_Prop.ConnectionObject)
                If .EOF Then
                    .Close()
                    m_frm.CloseRecordsets()
                    modUtilsBase.ShowMessageBox("There were no parts to order.", MsgBoxStyle.Information, "OK")
                    Return False
                Else
                    While Not .EOF
                        m_frm.AddPart(CStr(.Fields("Prod").Value), CInt(.Fields("Quantity").Value), CStr(.Fields("WH").Value), "", "", "")
                        .MoveNext()
                    End While
                End If
                .Close()
            End With
            ' Shows and disposes the form. Afterwards m_bCancelled tells whether the user
            ' confirmed.
            ShowDialog()
            If Not m_bCancelled Then
                ' Reuses the query's szWhere, so the dispatches that are unflagged are the ones
                ' whose parts were listed.
                m_Prop.ConnectionObject.Execute("UPDATE Dispatch SET ServAgrOrderParts = 0 WHERE " & szWhere)
            End If
            ' True is returned whether or not the order dialog was cancelled.
            Return True
        Catch ex As Exception
            ' A non-zero State means the recordset is still open.
            If rsParts.State <> 0 Then
                rsParts.Close()
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Must be called before the query methods, because it sets m_Prop, whose connection they use.
    ''' It also passes the user, logon date, dispatch, invoice and accounting objects to the form
    ''' before calling the form's own Initialize.
    ''' </summary>
    Public Sub Initialize(ByRef objProp As ESCProperties, ByVal szUser As String, ByVal dtLogonDate As System.DateTime, ByVal szDispatch As String, ByVal szInvoice As String, ByVal PT As PeachtreeInt, ByVal QB As QBInterface) Implements IPurchaseOrderFlow.Initialize
        m_Prop = objProp
        With m_frm
            .SetProperties(objProp)
            .User = szUser
            .LogonDate = dtLogonDate
            .Dispatch = szDispatch
            .Invoice = szInvoice
            .SetQuickbooksObject(QB)
            .SetPeachtreeObject(PT)
            .Initialize()
        End With
    End Sub
End Class
