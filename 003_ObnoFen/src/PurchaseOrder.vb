''' <summary>
''' Holds one purchase order in memory, as a header plus a list of lines, and moves it to and from
''' the PO and POLed tables over a shared database connection. Callers set the connection first.
''' They then either start a blank order with AddTransaction or load one with EditTransaction, edit
''' the header properties and the lines through AddLine and the indexed Value property, and save
''' with UpdateTransaction. UpdateTransaction validates, then rewrites the header row and every line
''' row. Loading and starting both take a deep snapshot into the m_Old fields, which
''' HasTransactionChanged compares against and RestoreJournal copies back. Names and descriptions
''' are looked up lazily through a shared lookup object and cached on each line, and failures return
''' False with a message left for ErrorDescription.
''' </summary>
Public Class PurchaseOrder
    Implements IPurchaseOrder

#Region " Private Members "

    ''' <summary>
    ''' Current header state. Each of these fields has a matching m_Old copy below that
    ''' BackupJournal fills and RestoreJournal reads back.
    ''' </summary>
    Private m_TransType As IPurchaseOrder.TransType
    Private m_PO As String = ""
    ''' <summary>
    ''' Nothing here is the default Date value, and the class treats it as no date:
    ''' UpdateTransaction writes DBNull for it, and EditTransaction sets it back to Nothing when the
    ''' column is DBNull.
    ''' </summary>
    Private m_Date As Date = Nothing
    Private m_Vendor As String = ""
    Private m_VendorLoc As String = ""
    Private m_CustNo As String = ""
    Private m_LocNo As String = ""
    Private m_ShipName As String = ""
    Private m_ShipAddr1 As String = ""
    Private m_ShipAddr2 As String = ""
    Private m_ShipAddr3 As String = ""
    Private m_Memo As String = ""
    Private m_DateReq As Date = Nothing
    Private m_Buyer As String = ""
    Private m_Terms As String = ""
    Private m_ShipVia As String = ""
    Private m_ConfirmTo As String = ""
    Private m_Status As String = ""
    ''' <summary>
    ''' Connection used for every query and command. SetConnection must be called before any load,
    ''' save, delete or validate, and it also hands the connection to the lookup object.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As RENBEDORProperties

    ''' <summary>
    ''' Lines of the order as clsPOLed objects. The VB Collection is 1-based, so Value adds 1 to the
    ''' 0-based index callers pass, while HasTransactionChanged walks it with 1-based indexes
    ''' directly.
    ''' </summary>
    Private m_POLed As New Collection
    Private m_Billed As Boolean = False
    Private m_OrderPlaced As Boolean = False

    ''' <summary>
    ''' Snapshot taken by BackupJournal. HasTransactionChanged compares the live fields against
    ''' these, and RestoreJournal copies them back.
    ''' </summary>
    Private m_OldTransType As IPurchaseOrder.TransType
    Private m_OldPO As String = ""
    Private m_OldDate As Date = Nothing
    Private m_OldVendor As String = ""
    Private m_OldVendorLoc As String = ""
    Private m_OldCustNo As String = ""
    Private m_OldLocNo As String = ""
    Private m_OldShipName As String = ""
    Private m_OldShipAddr1 As String = ""
    Private m_OldShipAddr2 As String = ""
    Private m_OldShipAddr3 As String = ""
    Private m_OldMemo As String = ""
    Private m_OldDateReq As Date = Nothing
    Private m_OldBuyer As String = ""
    Private m_OldTerms As String = ""
    Private m_OldShipVia As String = ""
    Private m_OldConfirmTo As String = ""
    Private m_OldStatus As String = ""

    ''' <summary>
    ''' One order line. The NameOf, DescOf, PartType, SalesType and ItemType fields act as a cache:
    ''' they start empty, and the Value getter fills each from the lookup object the first time it
    ''' is read, keyed by AccountID, DeptID, ItemID, JobID or JobClassID.
    ''' </summary>
    Private Class clsPOLed
        Public Part As String = ""
        Public Desc As String = ""
        Public Quan As Double = 0
        Public Price As Double = 0
        Public Amount As Double = 0
        Public Received As Double = 0
        Public JobID As String = ""
        Public DeptID As String = ""
        Public JobClassID As String = ""
        Public ItemID As String = ""
        Public CostType As IJournalEntry.CostTypeEnum
        Public AccountID As String = ""
        Public EntryType As IPurchaseOrder.EntryType
        Public Dispatch As String = ""
        Public NameOfAccount As String = ""
        Public NameOfJob As String = ""
        Public NameOfDept As String = ""
        Public NameOfJobClass As String = ""
        Public NameOfItem As String = ""
        Public DescOfAccount As String = ""
        Public DescOfItem As String = ""
        Public DescOfDept As String = ""
        Public JobClassExt As String = ""
        Public PartType As String = ""
        Public SalesType As String = ""
        Public ItemType As String = ""
        Public InvoiceTransID As String = ""
    End Class
    ''' <summary>
    ''' Deep copies of the lines made by BackupJournal, so that in-place edits to the live line
    ''' objects do not reach the snapshot.
    ''' </summary>
    Private m_OldPOLed As New Collection
    Private m_OldBilled As Boolean
    Private m_OldOrderPlaced As Boolean = False

    ''' <summary>
    ''' Message from the last failed operation, returned by ErrorDescription. A successful
    ''' UpdateTransaction or ValidateTransaction does not clear it, so callers should read it only
    ''' after a False result.
    ''' </summary>
    Private m_Err As String = ""
    ''' <summary>
    ''' Lookup object that turns IDs into names, descriptions and part types. EditTransaction closes
    ''' it to reset it before loading another order.
    ''' </summary>
    Private m_NameValue As New JournalRelationalNameValue

    Private m_bDisposed As Boolean = False

#End Region

#Region " IPurchaseOrder interface "

    ''' <summary>
    ''' The header properties below are plain accessors over the m_ fields. The exception is
    ''' HeaderStatus, whose getter recomputes the value from the lines.
    ''' </summary>
    Public Property HeaderTransType() As IPurchaseOrder.TransType Implements IPurchaseOrder.HeaderTransType
        Get
            Return m_TransType
        End Get
        Set(ByVal Value As IPurchaseOrder.TransType)
            m_TransType = Value
        End Set
    End Property

    Public Property HeaderBuyer() As String Implements IPurchaseOrder.HeaderBuyer
        Get
            Return m_Buyer
        End Get
        Set(ByVal Value As String)
            m_Buyer = Value
        End Set
    End Property
    Public Property HeaderConfirmTo() As String Implements IPurchaseOrder.HeaderConfirmTo
        Get
            Return m_ConfirmTo
        End Get
        Set(ByVal Value As String)
            m_ConfirmTo = Value
        End Set
    End Property
    Public Property HeaderCustNo() As String Implements IPurchaseOrder.HeaderCustNo
        Get
            Return m_CustNo
        End Get
        Set(ByVal Value As String)
            m_CustNo = Value
        End Set
    End Property
    Public Property HeaderDate() As Date Implements IPurchaseOrder.HeaderDate
        Get
            Return m_Date
        End Get
        Set(ByVal Value As Date)
            m_Date = Value
        End Set
    End Property
    Public Property HeaderDateReq() As Date Implements IPurchaseOrder.HeaderDateReq
        Get
            Return m_DateReq
        End Get
        Set(ByVal Value As Date)
            m_DateReq = Value
        End Set
    End Property
    Public Property HeaderLocNo() As String Implements IPurchaseOrder.HeaderLocNo
        Get
            Return m_LocNo
        End Get
        Set(ByVal Value As String)
            m_LocNo = Value
        End Set
    End Property
    Public Property HeaderMemo() As String Implements IPurchaseOrder.HeaderMemo
        Get
            Return m_Memo
        End Get
        Set(ByVal Value As String)
            m_Memo = Value
        End Set
    End Property
    Public Property HeaderPO() As String Implements IPurchaseOrder.HeaderPO
        Get
            Return m_PO
        End Get
        Set(ByVal Value As String)
            m_PO = Value
        End Set
    End Property
    Public Property HeaderShipAddr1() As String Implements IPurchaseOrder.HeaderShipAddr1
        Get
            Return m_ShipAddr1
        End Get
        Set(ByVal Value As String)
            m_ShipAddr1 = Value
        End Set
    End Property
    Public Property HeaderShipAddr2() As String Implements IPurchaseOrder.HeaderShipAddr2
        Get
            Return m_ShipAddr2
        End Get
        Set(ByVal Value As String)
            m_ShipAddr2 = Value
        End Set
    End Property
    Public Property HeaderShipAddr3() As String Implements IPurchaseOrder.HeaderShipAddr3
        Get
            Return m_ShipAddr3
        End Get
        Set(ByVal Value As String)
            m_ShipAddr3 = Value
        End Set
    End Property
    Public Property HeaderShipName() As String Implements IPurchaseOrder.HeaderShipName
        Get
            Return m_ShipName
        End Get
        Set(ByVal Value As String)
            m_ShipName = Value
        End Set
    End Property
    Public Property HeaderShipVia() As String Implements IPurchaseOrder.HeaderShipVia
        Get
            Return m_ShipVia
        End Get
        Set(ByVal Value As String)
            m_ShipVia = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter ignores any stored value, recomputes the status from the lines on every read, and
    ''' overwrites m_Status with the result. A value given to the setter or loaded from the database
    ''' therefore lasts only until the next read. The result is "C" unless some line falls short of
    ''' its quantity, and with no lines the loop never runs, so it stays "C".
    ''' </summary>
    Public Property HeaderStatus() As String Implements IPurchaseOrder.HeaderStatus
        Get
            Dim POLed As clsPOLed
            m_Status = "C"

            For Each POLed In m_POLed
                ' Both values are scaled by 100 and converted with CInt, so the comparison works
                ' at two decimals. For a positive line, Quan 5 and Received 3 give 300 < 500, so
                ' the order is "O". For a negative line, Quan -2 and Received -1 give -100 > -200,
                ' also "O", because receiving counts toward the negative quantity.
                With POLed
                    'Only need to find 1 condition where part isn't fully received.
                    If (.Quan < 0 And (CInt(.Received * 100) > CInt(.Quan * 100)) Or _
                        .Quan >= 0 And (CInt(.Received * 100) < CInt(.Quan * 100))) Then
                        m_Status = "O"
                        Exit For
                    End If
                End With
            Next POLed

            Return m_Status
        End Get
        Set(ByVal Value As String)
            m_Status = Value
        End Set
    End Property
    Public Property HeaderTerms() As String Implements IPurchaseOrder.HeaderTerms
        Get
            Return m_Terms
        End Get
        Set(ByVal Value As String)
            m_Terms = Value
        End Set
    End Property
    Public Property HeaderVendor() As String Implements IPurchaseOrder.HeaderVendor
        Get
            Return m_Vendor
        End Get
        Set(ByVal Value As String)
            m_Vendor = Value
        End Set
    End Property
    Public Property HeaderVendorLoc() As String Implements IPurchaseOrder.HeaderVendorLoc
        Get
            Return m_VendorLoc
        End Get
        Set(ByVal Value As String)
            m_VendorLoc = Value
        End Set
    End Property
    Public Property HeaderBilled() As Boolean Implements IPurchaseOrder.HeaderBilled
        Get
            Return m_Billed
        End Get
        Set(ByVal Value As Boolean)
            m_Billed = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be called before any database work. The connection is stored as passed, and the lookup
    ''' object gets it too, along with a fixed context label.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IPurchaseOrder.SetConnection
        m_Conn = Conn
        m_NameValue.SetConnection(Conn, "Purchase Order")
    End Sub

    ''' <summary>
    ''' Removes the live lines only and keeps the snapshot in m_OldPOLed. HasTransactionChanged will
    ''' then report a change in line count unless the snapshot was also empty.
    ''' </summary>
    Public Sub ClearLines() Implements IPurchaseOrder.ClearLines
        m_POLed.Clear()
    End Sub

    ''' <summary>
    ''' Indexed access to one field of one line, where Item is 0-based. An index outside 0 to
    ''' LineCount - 1 makes the Collection lookup throw.
    ''' </summary>
    Public Property Value(ByVal Field As IPurchaseOrder.POFieldsEnum, ByVal Item As Integer) As Object Implements IPurchaseOrder.Fields
        Get
            Dim POLed As clsPOLed
            POLed = m_POLed.Item(Item + 1)

            With POLed
                Select Case Field
                    Case IPurchaseOrder.POFieldsEnum.eAccountID
                        Return (.AccountID)
                    Case IPurchaseOrder.POFieldsEnum.eAmount
                        ' Amount, quantity and received come back rounded to two decimals and
                        ' price to five, with halves rounded away from zero. For example, a price
                        ' of 1.23456789 reads as 1.23457.
                        Return (System.Math.Round(.Amount, 2, MidpointRounding.AwayFromZero))
                    Case IPurchaseOrder.POFieldsEnum.eCostType
                        Return (.CostType)
                    Case IPurchaseOrder.POFieldsEnum.eDeptID
                        Return (.DeptID)
                    Case IPurchaseOrder.POFieldsEnum.eDesc
                        Return (.Desc)
                    Case IPurchaseOrder.POFieldsEnum.eEntryType
                        Return (.EntryType)
                    Case IPurchaseOrder.POFieldsEnum.eItemID
                        Return (.ItemID)
                    Case IPurchaseOrder.POFieldsEnum.eJobClassID
                        Return (.JobClassID)
                    Case IPurchaseOrder.POFieldsEnum.eJobID
                        Return (.JobID)
                    Case IPurchaseOrder.POFieldsEnum.ePart
                        Return (.Part)
                    Case IPurchaseOrder.POFieldsEnum.ePrice
                        Return (System.Math.Round(.Price, 5, MidpointRounding.AwayFromZero))
                    Case IPurchaseOrder.POFieldsEnum.eQuan
                        Return (System.Math.Round(.Quan, 2, MidpointRounding.AwayFromZero))
                    Case IPurchaseOrder.POFieldsEnum.eReceived
                        Return (System.Math.Round(.Received, 2, MidpointRounding.AwayFromZero))
                    Case IPurchaseOrder.POFieldsEnum.eCleared
                        ' Cleared is the reverse of the per-line test in HeaderStatus: a line is
                        ' cleared once Received, at two decimals, has reached Quan in the
                        ' direction of its sign. Quan 4 with Received 4 is cleared, and Quan -3
                        ' with Received -3 is cleared. Quan 4 with Received 2 is not.
                        If (.Quan < 0 And (CInt(.Received * 100) <= CInt(.Quan * 100))) Or _
                            (.Quan >= 0 And (CInt(.Received * 100) >= CInt(.Quan * 100))) Then 'an item was invoiced
                            Return (True)
                        Else
                            Return (False)
                        End If
                    Case IPurchaseOrder.POFieldsEnum.eDispatch
                        Return (.Dispatch)
                    Case IPurchaseOrder.POFieldsEnum.eJobClassExt
                        Return (.JobClassExt)
                    Case IPurchaseOrder.POFieldsEnum.eNameOfAccount
                        ' Name and description fields are filled from the lookup object on first
                        ' read and cached on the line, so later reads skip the query. An empty
                        ' result is not cached and is looked up again on the next read.
                        If .NameOfAccount.Length = 0 Then
                            .NameOfAccount = m_NameValue.AccountFromID(.AccountID)
                        End If
                        Return (.NameOfAccount)
                    Case IPurchaseOrder.POFieldsEnum.eNameOfDept
                        If .NameOfDept.Length = 0 Then
                            .NameOfDept = m_NameValue.DeptFromID(.DeptID)
                        End If
                        Return (.NameOfDept)
                    Case IPurchaseOrder.POFieldsEnum.eNameOfItem
                        If .NameOfItem.Length = 0 Then
                            .NameOfItem = m_NameValue.PartFromID(.ItemID)
                        End If
                        Return (.NameOfItem)
                    Case IPurchaseOrder.POFieldsEnum.eNameOfJob
                        If .NameOfJob.Length = 0 Then
                            .NameOfJob = m_NameValue.JobFromID(.JobID)
                        End If
                        Return (.NameOfJob)
                    Case IPurchaseOrder.POFieldsEnum.eNameOfJobClass
                        If .NameOfJobClass.Length = 0 Then
                            .NameOfJobClass = m_NameValue.JobClassFromID(.JobClassID)
                        End If
                        Return (.NameOfJobClass)
                    Case IPurchaseOrder.POFieldsEnum.eDescOfAccount
                        If .DescOfAccount.Length = 0 Then
                            .DescOfAccount = m_NameValue.AccountDescFromID(.AccountID)
                        End If
                        Return (.DescOfAccount)
                    Case IPurchaseOrder.POFieldsEnum.eDescOfDept
                        If .DescOfDept.Length = 0 Then
                            .DescOfDept = m_NameValue.DeptDescFromID(.DeptID)
                        End If
                        Return (.DescOfDept)
                    Case IPurchaseOrder.POFieldsEnum.eDescOfItem
                        If .DescOfItem.Length = 0 Then
                            .DescOfItem = m_NameValue.PartDescFromID(.ItemID)
                        End If
                        Return (.DescOfItem)
                    ' Part type, sales type and item type are all looked up by ItemID, not by
                    ' Part.
                    Case IPurchaseOrder.POFieldsEnum.ePartType
                        If .PartType.Length = 0 Then
                            .PartType = m_NameValue.PartTypeFromPartID(.ItemID)
                        End If
                        Return (.PartType)
                    Case IPurchaseOrder.POFieldsEnum.eSalesType
                        If .SalesType.Length = 0 Then
                            .SalesType = m_NameValue.SalesTypeFromPartID(.ItemID)
                        End If
                        Return (.SalesType)
                    Case IPurchaseOrder.POFieldsEnum.eItemType
                        If .ItemType.Length = 0 Then
                            .ItemType = m_NameValue.TypeFromPartID(.ItemID)
                        End If
                        Return (.ItemType)
                    Case IPurchaseOrder.POFieldsEnum.eInvoiceTransID
                        Return (.InvoiceTransID)
                    ' Any field not listed here reads as an empty string.
                    Case Else
                        Return ("")
                End Select
            End With
        End Get
        Set(ByVal Value As Object)
            ' The setter maps Nothing to each field's default (empty string, zero, eTypeNone or
            ' eItem) and rounds numbers the same way the getter does, so stored numbers already
            ' match what is read back. Fields with no case here, such as eCleared, eSalesType and
            ' eItemType, are not stored.
            Dim POLed As clsPOLed
            POLed = m_POLed.Item(Item + 1)

            With POLed
                Select Case Field
                    Case IPurchaseOrder.POFieldsEnum.eAccountID
                        If (Value Is Nothing) Then .AccountID = "" Else .AccountID = Value
                    Case IPurchaseOrder.POFieldsEnum.eAmount
                        ' Value is an Object, so Math.Round here depends on implicit numeric
                        ' conversion. A value that cannot convert to a number throws.
                        If (Value Is Nothing) Then .Amount = 0 Else .Amount = System.Math.Round(Value, 2, MidpointRounding.AwayFromZero)
                    Case IPurchaseOrder.POFieldsEnum.eCostType
                        If (Value Is Nothing) Then .CostType = IJournalEntry.CostTypeEnum.eTypeNone Else .CostType = Value
                    Case IPurchaseOrder.POFieldsEnum.eDeptID
                        If (Value Is Nothing) Then .DeptID = "" Else .DeptID = Value
                    Case IPurchaseOrder.POFieldsEnum.eDesc
                        If (Value Is Nothing) Then .Desc = "" Else .Desc = Value
                    Case IPurchaseOrder.POFieldsEnum.eEntryType
                        If (Value Is Nothing) Then .EntryType = IPurchaseOrder.EntryType.eItem Else .EntryType = Value
                    Case IPurchaseOrder.POFieldsEnum.eItemID
                        If (Value Is Nothing) Then .ItemID = "" Else .ItemID = Value
                    Case IPurchaseOrder.POFieldsEnum.eJobClassID
                        If (Value Is Nothing) Then .JobClassID = "" Else .JobClassID = Value
                    Case IPurchaseOrder.POFieldsEnum.eJobID
                        If (Value Is Nothing) Then .JobID = "" Else .JobID = Value
                    Case IPurchaseOrder.POFieldsEnum.ePart
                        If (Value Is Nothing) Then .Part = "" Else .Part = Value
                    Case IPurchaseOrder.POFieldsEnum.ePrice
                        If (Value Is Nothing) Then .Price = 0 Else .Price = System.Math.Round(Value, 5, MidpointRounding.AwayFromZero)
                    Case IPurchaseOrder.POFieldsEnum.eQuan
                        If (Value Is Nothing) Then .Quan = 0 Else .Quan = System.Math.Round(Value, 2, MidpointRounding.AwayFromZero)
                    Case IPurchaseOrder.POFieldsEnum.eReceived
                        If (Value Is Nothing) Then .Received = 0 Else .Received = System.Math.Round(Value, 2, MidpointRounding.AwayFromZero)
                    Case IPurchaseOrder.POFieldsEnum.eDispatch
                        If (Value Is Nothing) Then .Dispatch = "" Else .Dispatch = Value
                    Case IPurchaseOrder.POFieldsEnum.eJobClassExt
                        If (Value Is Nothing) Then .JobClassExt = "" Else .JobClassExt = Value
                    ' Setting a cached name directly bypasses the lookup. Setting it to Nothing or
                    ' an empty string makes the next read query the lookup again.
                    Case IPurchaseOrder.POFieldsEnum.eNameOfAccount
                        If (Value Is Nothing) Then .NameOfAccount = "" Else .NameOfAccount = Value
                    Case IPurchaseOrder.POFieldsEnum.eNameOfDept
                        If (Value Is Nothing) Then .NameOfDept = "" Else .NameOfDept = Value
                    Case IPurchaseOrder.POFieldsEnum.eNameOfItem
                        If (Value Is Nothing) Then .NameOfItem = "" Else .NameOfItem = Value
                    Case IPurchaseOrder.POFieldsEnum.eNameOfJob
                        If (Value Is Nothing) Then .NameOfJob = "" Else .NameOfJob = Value
                    Case IPurchaseOrder.POFieldsEnum.eNameOfJobClass
                        If (Value Is Nothing) Then .NameOfJobClass = "" Else .NameOfJobClass = Value
                    Case IPurchaseOrder.POFieldsEnum.eDescOfAccount
                        If (Value Is Nothing) Then .DescOfAccount = "" Else .DescOfAccount = Value
                    Case IPurchaseOrder.POFieldsEnum.eDescOfDept
                        If (Value Is Nothing) Then .DescOfDept = "" Else .DescOfDept = Value
                    Case IPurchaseOrder.POFieldsEnum.eDescOfItem
                        If (Value Is Nothing) Then .DescOfItem = "" Else .DescOfItem = Value
                    Case IPurchaseOrder.POFieldsEnum.ePartType
                    Case IPurchaseOrder.POFieldsEnum.eInvoiceTransID
                        If (Value Is Nothing) Then .InvoiceTransID = "" Else .InvoiceTransID = Value
                End Select
            End With
        End Set
    End Property
    ''' <summary>
    ''' Number of lines, used as the upper bound in every 0-based loop over lines.
    ''' </summary>
    Public ReadOnly Property LineCount() As Integer Implements IPurchaseOrder.LineCount
        Get
            Return m_POLed.Count
        End Get
    End Property

    ''' <summary>
    ''' Appends a new line at the end. Price and amount are cut to five decimals by scaling into a
    ''' Long, while quantity and received are stored exactly as given. Cached names and types start
    ''' empty.
    ''' </summary>
    Public Sub AddLine(ByVal Part As String, ByVal Desc As String, ByVal Quan As Double, ByVal Price As Double, ByVal Amount As Double, ByVal Received As Double, ByVal JobID As String, ByVal DeptID As String, ByVal JobClassID As String, ByVal ItemID As String, ByVal CostType As IJournalEntry.CostTypeEnum, ByVal AccountID As String, ByVal EntryType As IPurchaseOrder.EntryType, ByVal Dispatch As String, ByVal JobClassExt As String, ByVal InvoiceTransID As String) Implements IPurchaseOrder.AddLine
        Dim POLed As clsPOLed
        POLed = New clsPOLed

        Dim lgPrice As Long
        Dim lgAmount As Long

        With POLed
            .Part = Part
            .Desc = Desc
            .Quan = Quan
            ' Assigning a Double to a Long rounds half to even. A price of 12.3456789 becomes
            ' 1234567.89, then 1234568, then 12.34568. A value too large for Long after scaling
            ' throws an overflow.
            lgPrice = (Price * 100000)
            lgAmount = (Amount * 100000)
            .Price = lgPrice / 100000
            .Amount = lgAmount / 100000
            .Received = Received
            .JobID = JobID
            .DeptID = DeptID
            .JobClassID = JobClassID
            .ItemID = ItemID
            .CostType = CostType
            .AccountID = AccountID
            .EntryType = EntryType
            .Dispatch = Dispatch
            .JobClassExt = JobClassExt
            .InvoiceTransID = InvoiceTransID
        End With

        m_POLed.Add(POLed)
    End Sub

    ''' <summary>
    ''' Saves the order in three steps: it validates, writes the header row to PO, and then replaces
    ''' all POLed rows for this PO with the current lines. It returns False with a message if
    ''' validation fails or any database step throws.
    ''' </summary>
    Public Function UpdateTransaction() As Boolean Implements IPurchaseOrder.UpdateTransaction
        Dim iCounter As Integer
        Dim oRst As New SolveTia.Recordset

        ' A validation failure leaves its message in m_Err, and nothing is written.
        If Not ValidateTransaction() Then
            Return False
        End If

        Try
            With oRst
                ' The PO number is the key. If no row has it, a new row is added; otherwise the
                ' existing row is edited in place.
                .Open("SELECT * FROM PO WHERE PO = '" & modADOLib.SQLStr(m_PO) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If .EOF Then
                    'This is a new record
                    .AddNew()
                Else
                    .Edit()
                End If

                .Fields("TransType").Value = m_TransType
                .Fields("PO").Value = m_PO

                ' An unset date is the default Date value, and it is stored as DBNull rather than
                ' as that value. DateReq below follows the same rule.
                If m_Date = Nothing Then
                    .Fields("Date").Value = DBNull.Value
                Else
                    .Fields("Date").Value = HeaderDate
                End If

                .Fields("Vendor").Value = HeaderVendor
                .Fields("VendorLocID").Value = HeaderVendorLoc
                .Fields("custNo").Value = HeaderCustNo
                .Fields("LocNo").Value = HeaderLocNo
                .Fields("ShipName").Value = HeaderShipName
                .Fields("ShipAddr1").Value = HeaderShipAddr1
                .Fields("ShipAddr2").Value = HeaderShipAddr2
                .Fields("ShipAddr3").Value = HeaderShipAddr3
                .Fields("Memo").Value = HeaderMemo
                If m_DateReq = Nothing Then
                    .Fields("DateReq").Value = DBNull.Value
                Else
                    .Fields("DateReq").Value = HeaderDateReq
                End If
                .Fields("Buyer").Value = HeaderBuyer
                .Fields("Terms").Value = HeaderTerms
                ' Only the first 10 characters of ShipVia are written.
                .Fields("ShipVia").Value = Mid(HeaderShipVia, 1, 10)
                .Fields("ConfirmTo").Value = HeaderConfirmTo
                ' Reading HeaderStatus recomputes it from the lines, so the stored status reflects
                ' the received quantities at save time.
                .Fields("Status").Value = HeaderStatus    'Computed property
                ' CInt on a Boolean gives -1 for True and 0 for False, and both flags are stored
                ' that way.
                .Fields("Billed").Value = CInt(HeaderBilled)
                .Fields("OrderPlaced").Value = CInt(HeaderOrderPlaced)

                Dim strPeriod As String
                ' The period depends on the configured accounting package. For eGA it is looked up
                ' from the header date through the journal controller. Otherwise it is the date
                ' formatted as a four-digit year and a two-digit month, so a date in March gives
                ' the year followed by 03.
                If SolveTia.RENBEDORBase.RENBEDORBase.Properties.AcctPackageInt = SolveTia.Models.PropertiesModel.AcctPackageEnum.eGA Then
                    strPeriod = ""
                    .Fields("PeriodID").Value = SolveTia.SQLControllers.JournalController.PeriodFromDate(m_Date)
                Else
                    .Fields("PeriodID").Value = Format(m_Date, "yyyyMM")
                End If

                'Update the purchase order record
                .Update()
                .Close()
            End With

            'Delete all the POLED records, then re-add all the current records.
            m_Conn.Execute("DELETE FROM POLed WHERE PO = '" & modADOLib.SQLStr(HeaderPO) & "'")

            ' Lines are rewritten from scratch, so any earlier POLed row for this PO that is no
            ' longer in m_POLed disappears. Each row's Counter comes from its current position,
            ' not from any earlier value.
            iCounter = 0
            With oRst
                ' After the delete above, this select returns no rows. It only opens an updatable
                ' recordset on POLed to add rows to.
                .Open("SELECT * FROM POLed WHERE PO = '" & modADOLib.SQLStr(HeaderPO) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

                For iCounter = 0 To LineCount - 1
                    .AddNew()

                    .Fields("PO").Value = HeaderPO
                    .Fields("Counter").Value = Format(iCounter, "000")
                    .Fields("Part").Value = Value(IPurchaseOrder.POFieldsEnum.ePart, iCounter)
                    .Fields("Desc").Value = Value(IPurchaseOrder.POFieldsEnum.eDesc, iCounter)
                    ' For any type other than ePurchaseOrder, quantity, amount and received are
                    ' stored negated, and EditTransaction negates them again on load, so in memory
                    ' they keep the sign the user entered. A vendor credit line with Quan 2 is
                    ' stored as -2.
                    If m_TransType = IPurchaseOrder.TransType.ePurchaseOrder Then
                        .Fields("Quan").Value = Value(IPurchaseOrder.POFieldsEnum.eQuan, iCounter)
                    Else
                        .Fields("Quan").Value = -Value(IPurchaseOrder.POFieldsEnum.eQuan, iCounter)
                    End If
                    .Fields("Price").Value = Value(IPurchaseOrder.POFieldsEnum.ePrice, iCounter)
                    If m_TransType = IPurchaseOrder.TransType.ePurchaseOrder Then
                        .Fields("Amount").Value = Value(IPurchaseOrder.POFieldsEnum.eAmount, iCounter)
                    Else
                        .Fields("Amount").Value = -Value(IPurchaseOrder.POFieldsEnum.eAmount, iCounter)
                    End If
                    If m_TransType = IPurchaseOrder.TransType.ePurchaseOrder Then
                        .Fields("Received").Value = Value(IPurchaseOrder.POFieldsEnum.eReceived, iCounter)
                    Else
                        .Fields("Received").Value = -Value(IPurchaseOrder.POFieldsEnum.eReceived, iCounter)
                    End If
                    .Fields("JobId").Value = Value(IPurchaseOrder.POFieldsEnum.eJobID, iCounter)
                    ' The job name is written from the lookup cache, so saving may query the
                    ' lookup for lines whose name has not been read yet.
                    .Fields("Job").Value = Value(IPurchaseOrder.POFieldsEnum.eNameOfJob, iCounter)
                    .Fields("DeptID").Value = Value(IPurchaseOrder.POFieldsEnum.eDeptID, iCounter)
                    .Fields("JobClassID").Value = Value(IPurchaseOrder.POFieldsEnum.eJobClassID, iCounter)
                    .Fields("ItemID").Value = Value(IPurchaseOrder.POFieldsEnum.eItemID, iCounter)
                    .Fields("CostType").Value = Value(IPurchaseOrder.POFieldsEnum.eCostType, iCounter)
                    .Fields("AccountID").Value = Value(IPurchaseOrder.POFieldsEnum.eAccountID, iCounter)
                    .Fields("EntryType").Value = Value(IPurchaseOrder.POFieldsEnum.eEntryType, iCounter)
                    ' Cleared is computed from the in-memory Quan and Received, before the sign
                    ' flip above is applied.
                    .Fields("cleared").Value = Value(IPurchaseOrder.POFieldsEnum.eCleared, iCounter)
                    .Fields("DispatchNo").Value = Value(IPurchaseOrder.POFieldsEnum.eDispatch, iCounter)
                    .Fields("JobClassExt").Value = Value(IPurchaseOrder.POFieldsEnum.eJobClassExt, iCounter)
                    .Fields("InvoiceTransID").Value = Value(IPurchaseOrder.POFieldsEnum.eInvoiceTransID, iCounter)
                    .Update()
                Next

                .Close()
            End With
        Catch ex As Exception
            ' Any exception in the header or line steps is caught here, and its message is kept
            ' for ErrorDescription.
            m_Err = ex.Message
            Return False
        End Try

        Return True
    End Function

    'Returns a long text description for the error.
    Public ReadOnly Property ErrorDescription() As String Implements IPurchaseOrder.ErrorDescription
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' Loads the order with the given PO number and replaces all current state. If no header row
    ''' exists it returns False with a message. By then the lines have already been cleared, but the
    ''' header fields still hold their earlier values.
    ''' </summary>
    Public Function EditTransaction(ByVal PO As String) As Boolean Implements IPurchaseOrder.EditTransaction
        Dim oRst As New SolveTia.Recordset
        Dim szJobID As String

        'Reset the relational value table
        m_NameValue.Close()

        'Reset the purchase order object properties
        ClearLines()

        With oRst
            ' Read-only forward cursor. Only the first matching header row is read.
            .Open("SELECT * FROM PO WHERE PO = '" & modADOLib.SQLStr(PO) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            If .EOF Then
                .Close()
                m_Err = "The specified purchase order could not be found"
                Return False
            End If

            ' Apart from the two dates, each column is assigned straight to a typed property, so
            ' each must hold a non-null value that converts to that type.
            HeaderTransType = .Fields("TransType").Value
            HeaderPO = .Fields("PO").Value
            If .Fields("Date").Value Is DBNull.Value Then
                HeaderDate = Nothing
            Else
                HeaderDate = .Fields("Date").Value
            End If
            HeaderVendor = .Fields("Vendor").Value
            HeaderVendorLoc = .Fields("VendorLocID").Value
            HeaderCustNo = .Fields("custNo").Value
            HeaderLocNo = .Fields("LocNo").Value
            HeaderShipName = .Fields("ShipName").Value
            HeaderShipAddr1 = .Fields("ShipAddr1").Value
            HeaderShipAddr2 = .Fields("ShipAddr2").Value
            HeaderShipAddr3 = .Fields("ShipAddr3").Value
            HeaderMemo = .Fields("Memo").Value
            If .Fields("DateReq").Value Is DBNull.Value Then
                HeaderDateReq = Nothing
            Else
                HeaderDateReq = .Fields("DateReq").Value
            End If
            HeaderBuyer = .Fields("Buyer").Value
            HeaderTerms = .Fields("Terms").Value
            HeaderShipVia = .Fields("ShipVia").Value
            HeaderConfirmTo = .Fields("ConfirmTo").Value
            ' The stored status goes into m_Status and into the snapshot, but reads of
            ' HeaderStatus recompute it from the lines.
            HeaderStatus = .Fields("Status").Value
            HeaderBilled = .Fields("Billed").Value
            HeaderOrderPlaced = .Fields("OrderPlaced").Value

            .Close()

            'Load the POLED records which belong to this PO.
            .Open("SELECT * FROM POLed WHERE PO = '" & modADOLib.SQLStr(m_PO) & "' ORDER BY [Counter]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            ' Lines are added in Counter order through AddLine, which applies the five-decimal cut
            ' on price and amount again.
            While Not .EOF
                szJobID = ""
                szJobID = .Fields("JobID").Value
                ' Signs are flipped back for types other than purchase orders, reversing what
                ' UpdateTransaction stored, so a stored -2 returns as 2.
                If m_TransType = IPurchaseOrder.TransType.ePurchaseOrder Then
                    AddLine(.Fields("Part").Value, .Fields("Desc").Value, .Fields("Quan").Value, .Fields("Price").Value, .Fields("Amount").Value, _
                        .Fields("Received").Value, szJobID, .Fields("DeptID").Value, .Fields("JobClassID").Value, .Fields("ItemID").Value, _
                        .Fields("CostType").Value, .Fields("AccountID").Value, .Fields("EntryType").Value, .Fields("DispatchNo").Value, _
                        .Fields("JobClassExt").Value, .Fields("InvoiceTransID").Value)
                Else
                    AddLine(.Fields("Part").Value, .Fields("Desc").Value, -.Fields("Quan").Value, .Fields("Price").Value, -.Fields("Amount").Value, _
                        -.Fields("Received").Value, szJobID, .Fields("DeptID").Value, .Fields("JobClassID").Value, .Fields("ItemID").Value, _
                        .Fields("CostType").Value, .Fields("AccountID").Value, .Fields("EntryType").Value, .Fields("DispatchNo").Value, .Fields("JobClassExt").Value, _
                        .Fields("InvoiceTransID").Value)
                End If
                .MoveNext()
            End While
            .Close()
        End With

        ' Reaching here means the load worked. The earlier error is cleared and the loaded state
        ' is snapshotted, which lets HasTransactionChanged report edits made after loading.
        m_Err = ""

        'Save the newly loaded transaction for later reversion.
        BackupJournal()

        Return True
    End Function

    ''' <summary>
    ''' Disposes the lookup object and marks this object disposed. The connection is not touched
    ''' here.
    ''' </summary>
    Public Sub Dispose() Implements IPurchaseOrder.Dispose
        m_NameValue.Dispose()
        m_bDisposed = True
    End Sub

    ''' <summary>
    ''' Starts a blank order of the given type. It clears the lines, resets every header field to
    ''' empty, Nothing or False, and then snapshots that state, so a fresh order compares as
    ''' unchanged until edited. The PO number is left empty, so it must be set before
    ''' UpdateTransaction will accept the order.
    ''' </summary>
    Public Sub AddTransaction(ByVal TransType As IPurchaseOrder.TransType) Implements IPurchaseOrder.AddTransaction
        'Reset the purchase order object properties
        ClearLines()

        HeaderTransType = TransType
        HeaderPO = ""

        HeaderDate = Nothing

        HeaderVendor = ""
        HeaderVendorLoc = ""
        HeaderCustNo = ""
        HeaderLocNo = ""
        HeaderShipName = ""
        HeaderShipAddr1 = ""
        HeaderShipAddr2 = ""
        HeaderShipAddr3 = ""
        HeaderMemo = ""
        HeaderDateReq = Nothing
        HeaderBuyer = ""
        HeaderTerms = ""
        HeaderShipVia = ""
        HeaderConfirmTo = ""
        HeaderStatus = ""
        HeaderBilled = False
        HeaderOrderPlaced = False
        m_Err = ""

        'Backup the object values so we can tell if the user makes any changes to the object, and restore it
        BackupJournal()
    End Sub

    ''' <summary>
    ''' Puts back the state saved by the last BackupJournal. Lines are rebuilt as fresh copies of
    ''' the snapshot lines, so the snapshot itself stays untouched and can be restored again later.
    ''' </summary>
    Public Sub RestoreJournal() Implements IPurchaseOrder.RestoreJournal
        Dim POLed As clsPOLed

        m_TransType = m_OldTransType
        m_PO = m_OldPO
        m_Date = m_OldDate
        m_Vendor = m_OldVendor
        m_VendorLoc = m_OldVendorLoc
        m_CustNo = m_OldCustNo
        m_LocNo = m_OldLocNo
        m_ShipName = m_OldShipName
        m_ShipAddr1 = m_OldShipAddr1
        m_ShipAddr2 = m_OldShipAddr2
        m_ShipAddr3 = m_OldShipAddr3
        m_Memo = m_OldMemo
        m_DateReq = m_OldDateReq
        m_Buyer = m_OldBuyer
        m_Terms = m_OldTerms
        m_ShipVia = m_OldShipVia
        m_ConfirmTo = m_OldConfirmTo
        m_Status = m_OldStatus
        m_Billed = m_OldBilled
        m_OrderPlaced = m_OldOrderPlaced

        ' PartType, SalesType and ItemType are not copied, so in the restored lines they start
        ' empty and are looked up again when read.
        m_POLed.Clear()
        For Each POLed In m_OldPOLed
            Dim NewPOLed As New clsPOLed
            With NewPOLed
                .AccountID = POLed.AccountID
                .Amount = POLed.Amount
                .CostType = POLed.CostType
                .DeptID = POLed.DeptID
                .Desc = POLed.Desc
                .DescOfAccount = POLed.DescOfAccount
                .DescOfDept = POLed.DescOfDept
                .DescOfItem = POLed.DescOfItem
                .Dispatch = POLed.Dispatch
                .EntryType = POLed.EntryType
                .ItemID = POLed.ItemID
                .JobClassID = POLed.JobClassID
                .JobID = POLed.JobID
                .NameOfAccount = POLed.NameOfAccount
                .NameOfDept = POLed.NameOfDept
                .NameOfItem = POLed.NameOfItem
                .NameOfJob = POLed.NameOfJob
                .NameOfJobClass = POLed.NameOfJobClass
                .Part = POLed.Part
                .Price = POLed.Price
                .Quan = POLed.Quan
                .Received = POLed.Received
                .JobClassExt = POLed.JobClassExt
                .InvoiceTransID = POLed.InvoiceTransID
            End With

            m_POLed.Add(NewPOLed)
        Next POLed
    End Sub

    ''' <summary>
    ''' Copies every header field and deep-copies each line into m_OldPOLed. New objects are needed
    ''' because Value changes line objects in place; keeping the same references would make the
    ''' snapshot follow every edit.
    ''' </summary>
    Public Sub BackupJournal() Implements IPurchaseOrder.BackupJournal
        Dim POLed As clsPOLed
        m_OldTransType = m_TransType
        m_OldPO = m_PO
        m_OldDate = m_Date
        m_OldVendor = m_Vendor
        m_OldVendorLoc = m_VendorLoc
        m_OldCustNo = m_CustNo
        m_OldLocNo = m_LocNo
        m_OldShipName = m_ShipName
        m_OldShipAddr1 = m_ShipAddr1
        m_OldShipAddr2 = m_ShipAddr2
        m_OldShipAddr3 = m_ShipAddr3
        m_OldMemo = m_Memo
        m_OldDateReq = m_DateReq
        m_OldBuyer = m_Buyer
        m_OldTerms = m_Terms
        m_OldShipVia = m_ShipVia
        m_OldConfirmTo = m_ConfirmTo
        m_OldStatus = m_Status
        m_OldBilled = m_Billed
        m_OldOrderPlaced = m_OrderPlaced

        ' Earlier snapshot lines are dropped first, so the snapshot holds exactly the current
        ' lines, in the same order.
        m_OldPOLed.Clear()
        For Each POLed In m_POLed
            Dim NewPOLed As New clsPOLed

            With NewPOLed
                .AccountID = POLed.AccountID
                .Amount = POLed.Amount
                .CostType = POLed.CostType
                .DeptID = POLed.DeptID
                .Desc = POLed.Desc
                .DescOfAccount = POLed.DescOfAccount
                .DescOfDept = POLed.DescOfDept
                .DescOfItem = POLed.DescOfItem
                .Dispatch = POLed.Dispatch
                .EntryType = POLed.EntryType
                .ItemID = POLed.ItemID
                .JobClassID = POLed.JobClassID
                .JobID = POLed.JobID
                .NameOfAccount = POLed.NameOfAccount
                .NameOfDept = POLed.NameOfDept
                .NameOfItem = POLed.NameOfItem
                .NameOfJob = POLed.NameOfJob
                .NameOfJobClass = POLed.NameOfJobClass
                .Part = POLed.Part
                .Price = POLed.Price
                .Quan = POLed.Quan
                .Received = POLed.Received
                .JobClassExt = POLed.JobClassExt
                .InvoiceTransID = POLed.InvoiceTransID
            End With

            m_OldPOLed.Add(NewPOLed)
        Next
    End Sub

    ''' <summary>
    ''' Compares the live state with the last snapshot and stops at the first difference, putting a
    ''' message naming it in m_Err. Lines are checked before the header, so if both changed only the
    ''' line message is given. Cached names and descriptions and the looked-up types are not
    ''' compared.
    ''' </summary>
    Public Function HasTransactionChanged() As Boolean Implements IPurchaseOrder.HasTransactionChanged
        Dim iLoop As Integer
        Dim POLed, OldPOLed As clsPOLed

        ' A different number of lines is reported before any field comparison. This check also
        ' keeps the paired 1-based lookups below in range.
        If m_POLed.Count <> m_OldPOLed.Count Then
            m_Err = "Number of journal lines have changed."
            Return True
        End If
        For iLoop = 1 To m_POLed.Count
            POLed = m_POLed.Item(iLoop)
            OldPOLed = m_OldPOLed.Item(iLoop)
            With OldPOLed
                If .AccountID <> POLed.AccountID Then
                    m_Err = "Account ID has changed."
                    Return True
                End If
                If .Amount <> POLed.Amount Then
                    m_Err = "Amount has changed"
                    Return True
                End If
                If .CostType <> POLed.CostType Then
                    m_Err = "Cost type has changed"
                    Return True
                End If
                If .DeptID <> POLed.DeptID Then
                    m_Err = "Department has changed"
                    Return True
                End If
                If .Desc <> POLed.Desc Then
                    m_Err = "Line description has changed"
                    Return True
                End If
                If .Dispatch <> POLed.Dispatch Then
                    m_Err = "Dispatch has changed"
                    Return True
                End If
                If .EntryType <> POLed.EntryType Then
                    m_Err = "Entry type has changed"
                    Return True
                End If
                If .ItemID <> POLed.ItemID Then
                    m_Err = "Item ID has changed"
                    Return True
                End If
                If .JobClassID <> POLed.JobClassID Then
                    m_Err = "Job class ID has changed"
                    Return True
                End If
                If .JobID <> POLed.JobID Then
                    m_Err = "Job ID has changed"
                    Return True
                End If
                If .Part <> POLed.Part Then
                    m_Err = "Part has changed"
                    Return True
                End If
                ' Price is compared at five decimals by scaling to a Long, and quantity and
                ' received at three decimals through CInt, so smaller floating-point differences
                ' count as unchanged. Prices 1.000001 and 1.000002 scale to 100000.1 and 100000.2;
                ' both round to 100000, so they compare equal.
                If CLng(.Price * 100000) <> CLng(POLed.Price * 100000) Then
                    m_Err = "Price has changed"
                    Return True
                End If
                If CInt(.Quan * 1000) <> CInt(POLed.Quan * 1000) Then
                    m_Err = "Quantity has changed"
                    Return True
                End If
                If CInt(.Received * 1000) <> CInt(POLed.Received * 1000) Then
                    m_Err = "Received amount has changed"
                    Return True
                End If
                If .JobClassExt <> POLed.JobClassExt Then
                    m_Err = "Job class has changed"
                    Return True
                End If
                If .InvoiceTransID <> POLed.InvoiceTransID Then
                    m_Err = "Attached invoice has changed"
                    Return True
                End If
            End With
        Next iLoop

        If m_OldTransType <> m_TransType Then
            m_Err = "Transaction type has changed"
            Return True
        End If

        If m_OldPO <> m_PO Then
            m_Err = "Purchase order has changed"
            Return True
        End If

        If m_OldDate <> m_Date Then
            m_Err = "Date has changed"
            Return True
        End If

        If m_OldVendor <> m_Vendor Then
            m_Err = "Vendor has changed"
            Return True
        End If

        If m_OldVendorLoc <> m_VendorLoc Then
            m_Err = "Vendor location has changed"
            Return True
        End If

        If m_OldCustNo <> m_CustNo Then
            m_Err = "Customer has changed"
            Return True
        End If

        If m_OldLocNo <> m_LocNo Then
            m_Err = "Location has changed"
            Return True
        End If

        If m_OldShipName <> m_ShipName Then
            m_Err = "Shipping name has changed"
            Return True
        End If

        If m_OldShipAddr1 <> m_ShipAddr1 Then
            m_Err = "Shipping address has changed"
            Return True
        End If

        If m_OldShipAddr2 <> m_ShipAddr2 Then
            m_Err = "Shipping address 2 has changed"
            Return True
        End If

        If m_OldShipAddr3 <> m_ShipAddr3 Then
            m_Err = "Shipping address 3 has changed"
            Return True
        End If

        If m_OldMemo <> m_Memo Then
            m_Err = "Memo has changed"
            Return True
        End If

        If m_OldDateReq <> m_DateReq Then
            m_Err = "Date requested has changed"
            Return True
        End If

        If m_OldBuyer <> m_Buyer Then
            m_Err = "Buyer has changed"
            Return True
        End If

        If m_OldTerms <> m_Terms Then
            m_Err = "Terms have changed"
            Return True
        End If

        If m_OldShipVia <> m_ShipVia Then
            m_Err = "Ship via has changed"
            Return True
        End If

        If m_OldConfirmTo <> m_ConfirmTo Then
            m_Err = "Confirm to has changed"
            Return True
        End If

        ' m_Status is compared as stored, and each read of HeaderStatus rewrites that field from
        ' the lines.
        If m_OldStatus <> m_Status Then
            m_Err = "Status has changed"
            Return True
        End If

        If m_OldBilled <> m_Billed Then
            m_Err = "Billed flag has changed"
            Return True
        End If

        If m_OldOrderPlaced <> m_OrderPlaced Then
            m_Err = "Order placed flag has changed"
            Return True
        End If

        ' Returns False when nothing differs, leaving m_Err as it was.
        Return False
    End Function

    ''' <summary>
    ''' Deletes the order's header and lines from the database, keyed by m_PO. It refuses when no PO
    ''' number is set or when any line in memory has a received quantity. That check sees only the
    ''' lines currently loaded, which EditTransaction fills.
    ''' </summary>
    Public Function Delete() As Boolean Implements IPurchaseOrder.Delete
        Dim iLoop As Integer
        ' An empty PO number fails at once, without touching the database.
        If m_PO.Length > 0 Then
            For iLoop = 0 To LineCount - 1
                ' Received is read rounded to two decimals, so 0.004 counts as zero and 0.01 does
                ' not.
                If Value(IPurchaseOrder.POFieldsEnum.eReceived, iLoop) <> 0 Then
                    m_Err = "There are items received against this purchase order.  It can't be deleted."
                    Return False
                End If
            Next iLoop
            Try
                ' Lines are deleted before the header row. The object in memory keeps its header
                ' and lines after the rows are gone.
                m_Conn.Execute("DELETE FROM [POLed] WHERE [PO] = '" & modADOLib.SQLStr(m_PO) & "'")
                m_Conn.Execute("DELETE FROM [PO] WHERE [PO] = '" & modADOLib.SQLStr(m_PO) & "'")
            Catch ex As Exception
                m_Err = ex.Message
                Return False
            End Try
        Else
            m_Err = "No purchase order was specified"
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Fails only when a Dispatch row with this number exists and its Complete column holds a
    ''' value. An unknown dispatch number passes, as does a row whose Complete is DBNull.
    ''' </summary>
    Public Function ValidateDispatch(ByVal szDispatch As String) As Boolean Implements IPurchaseOrder.ValidateDispatch
        Dim oRst As New SolveTia.Recordset

        oRst.Open("SELECT Complete FROM Dispatch WHERE Dispatch = '" & modADOLib.SQLStr(szDispatch) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If Not oRst.EOF Then
            If Not oRst.Fields("Complete").Value Is DBNull.Value Then
                oRst.Close()
                m_Err = "Dispatch " & szDispatch & " is completed."
                Return False
            End If
        End If

        oRst.Close()
        Return True
    End Function

    ''' <summary>
    ''' Fails only when the job exists and its JobStatus converts to 200, the value this check
    ''' reports as closed; the job's name goes into the message. An unknown job ID passes.
    ''' </summary>
    Public Function ValidateJob(ByVal szJobID As String) As Boolean Implements IPurchaseOrder.ValidateJob
        Dim oRst As New SolveTia.Recordset
        Dim szJobName As String

        oRst.Open("SELECT JobStatus, Name FROM Jobs WHERE JobID = '" & modADOLib.SQLStr(szJobID) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If Not oRst.EOF Then
            If CInt(oRst.Fields("JobStatus").Value) = 200 Then   ' JobClosed Then
                szJobName = oRst.Fields("Name").Value
                oRst.Close()
                m_Err = "Job " & szJobName & " is closed."
                Return False
            End If
        End If

        oRst.Close()

        Return True
    End Function

    ''' <summary>
    ''' Runs its checks in order: PO number, at least one line, vendor, vendor location, then each
    ''' line. The first failure sets m_Err and returns False. UpdateTransaction calls this before
    ''' any write.
    ''' </summary>
    Public Function ValidateTransaction() As Boolean Implements IPurchaseOrder.ValidateTransaction
        Dim iLine As Integer
        Dim szDispatch As String

        'Check for purchase order number
        If HeaderPO.Length = 0 Then
            m_Err = "The purchase order number is required."
            Return False
        End If

        ' An empty order is rejected here, so a successful save always writes at least one POLed
        ' row.
        If LineCount = 0 Then
            m_Err = "There must be at least 1 line in the purchase order."
            Return False
        End If

        'Check for Vendor
        If HeaderVendor.Length = 0 Then
            m_Err = "The vendor is required."
            Return False
        End If

        'Check for Vendor Location
        If HeaderVendorLoc.Length = 0 Then
            m_Err = "The vendor location is required."
            Return False
        End If

        For iLine = 0 To LineCount - 1
            ' Applies to vendor credits only: an item entry whose looked-up item type is "I" must
            ' not have a negative quantity. Reading eItemType may query the lookup by ItemID and
            ' caches the result on the line.
            If (m_TransType = IPurchaseOrder.TransType.eVendorCredit) And (Value(IPurchaseOrder.POFieldsEnum.eEntryType, iLine) = IPurchaseOrder.EntryType.eItem) And (Value(IPurchaseOrder.POFieldsEnum.eItemType, iLine) = "I") Then
                If Value(IPurchaseOrder.POFieldsEnum.eQuan, iLine) < 0 Then
                    m_Err = "Part quantities must be a positive value"
                    Return False
                End If
            End If

            ' Every line's dispatch is checked, including empty ones. The first completed dispatch
            ' stops validation with its message.
            szDispatch = Value(IPurchaseOrder.POFieldsEnum.eDispatch, iLine)

            'Check for Dispatch validity if used
            If Not ValidateDispatch(szDispatch) Then
                Return False
            End If
        Next iLine

        Return True
    End Function

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties) Implements IPurchaseOrder.SetProperties
        m_Prop = Prop
    End Sub

    ''' <summary>
    ''' Saved as an integer by UpdateTransaction. Like the other header fields, it is part of the
    ''' snapshot, the restore and the change check.
    ''' </summary>
    Public Property HeaderOrderPlaced() As Boolean Implements IPurchaseOrder.HeaderOrderPlaced
        Get
            Return m_OrderPlaced
        End Get
        Set(ByVal Value As Boolean)
            m_OrderPlaced = Value
        End Set
    End Property

#End Region

End Class
