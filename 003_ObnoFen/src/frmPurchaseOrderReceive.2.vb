' Exposes the logon date for purchase order receiving and, after a receipt, can pass received
' inventory lines to an inventory-to-job transfer. TransferToJob acts only when the
' auto-job-transfer property is on and the user answers Yes. It then copies the user, the logon
' date, the QuickBooks and Peachtree objects and the properties into a new
' clsInventoryJobTransfer. Next it adds qualifying rows from the journal grid and shows that
' object's form.
Imports ADODB
Imports ObnoFen.modUtilsBase

Partial Friend Class frmPurchaseOrderReceive
    Inherits clsFormBase


    ''' <summary>
    ''' The value stored here is passed to the transfer object, so set it before TransferToJob runs.
    ''' </summary>
    Public Property LogonDate() As Date
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
        Get
            Return m_LogonDate
        End Get
    End Property

    Private Sub TransferToJob()
        If m_Properties.Value(ESCProperties.eProperties.propInvAutoJobTrans) = True Then
            If ShowMessageBox("Do you wish to cost items received to a job?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Inventory received to a job") = MsgBoxResult.Yes Then
                Dim InvJobTrans As IInventoryJobTransfer
                InvJobTrans = New clsInventoryJobTransfer
                With InvJobTrans
                    .TransactionProcess = False
                    .LogonDate = m_LogonDate
                    .LogonName = m_szUser
                    .SetQuickBooksObject(m_QB)
                    .SetPeachtreeObject(m_PT)
                    .SetProperties(m_Properties)
                    Dim i As Integer
                    Dim Rows As C1.Win.C1FlexGrid.Row
                    Dim JobID As String
                    Dim ItemID As String
                    Dim JobClassID As String
                    Dim WarehouseID As String
                    Dim DeptID As String
                    Dim Serial As String
                    Dim ItemType As String
                    Dim Qty As Double
                    ' Row 0 is skipped, and data rows are read from index 1 to the last row.
                    For i = 1 To Me.fgJournal.Rows.Count - 1
                        Rows = Me.fgJournal.Rows(i)
                        ' Each field is reset for every row, so an empty cell yields an empty
                        ' string rather than the previous row's value.
                        JobID = ""
                        ItemID = ""
                        JobClassID = ""
                        WarehouseID = ""
                        DeptID = ""
                        Serial = ""
                        ItemType = ""
                        ' Rounds to two places away from zero, so 2.125 becomes 2.13.
                        Qty = Math.Round(Rows("Quantity"), 2, MidpointRounding.AwayFromZero)
                        ' Vendor credits negate the quantity, so the Qty > 0 test below never adds
                        ' them.
                        If m_Mode = IPurchaseOrder.TransType.eVendorCredit Then
                            Qty = -Qty
                        End If
                        If Rows("JobID") IsNot Nothing Then
                            JobID = Rows("JobID")
                        End If
                        If Rows("ItemID") IsNot Nothing Then
                            ItemID = Rows("ItemID")
                        End If
                        If Rows("JobClassID") IsNot Nothing Then
                            JobClassID = Rows("JobClassID")
                        End If
                        If Rows("WarehouseID") IsNot Nothing Then
                            WarehouseID = Rows("WarehouseID")
                        End If
                        If Rows("DeptID") IsNot Nothing Then
                            DeptID = Rows("DeptID")
                        End If
                        If Rows("Serial") IsNot Nothing Then
                            Serial = Rows("Serial")
                        End If
                        If Rows("ItemType") IsNot Nothing Then
                            ItemType = Rows("ItemType")
                        End If

                        ' Only type "I" rows with a positive rounded quantity and a non-empty job
                        ' ID are added; a quantity of 0.004 rounds to 0 and is dropped.
                        If ItemType = "I" Then
                            If Qty > 0 And JobID.Length > 0 Then
                                .AddItem(JobID, JobClassID, WarehouseID, DeptID, ItemID, Qty, Serial)
                            End If
                        End If
                    Next i
                    ' The form is shown once after the loop, even when no row qualified.
                    .ShowForm()
                End With
            End If
        End If
    End Sub

End Class
