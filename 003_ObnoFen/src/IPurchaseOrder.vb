''' <summary>
''' Editor for purchase orders and vendor credits. Lines are cleared and added apart from the header
''' properties, and UpdateTransaction writes the current transaction. BackupJournal and
''' RestoreJournal keep a buffered copy.
''' </summary>
Public Interface IPurchaseOrder

    'Procedure to set the connection object
    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    'Procedure to set the properties object
    Sub SetProperties(ByRef Prop As ESCProperties)

    'Clear the JournalLinesVB collection
    Sub ClearLines()

    'A field of a line (the callers read it as Fields(field, line) or as the default)
    Default Property Fields(ByVal Field As POFieldsEnum, ByVal Item As Integer) As Object

    'How many lines were added?
    ReadOnly Property LineCount() As Integer

    'Adds a JournalLines to the JournalLinesVBs collection
    Sub AddLine(ByVal Part As String, ByVal Desc As String, ByVal Quan As Double, ByVal Price As Double, ByVal Amount As Double, ByVal Received As Double, ByVal JobID As String, ByVal DeptID As String, ByVal JobClassID As String, ByVal ItemID As String, ByVal CostType As IJournalEntry.CostTypeEnum, ByVal AccountID As String, ByVal EntryType As EntryType, ByVal Dispatch As String, ByVal JobClassExt As String, ByVal InvoiceTransID As String)


    'Updates the current Transaction
    Function UpdateTransaction() As Boolean

    'Read-Only property to return the last error string, if any
    ReadOnly Property ErrorDescription() As String

    'Procedure to edit a transaction
    Function EditTransaction(ByVal PO As String) As Boolean

    'Dispose of the form's objects
    Sub Dispose()

    'Procedure to add a transaction
    Sub AddTransaction(ByVal eTransType As TransType)

    'Procedure to restore the current journal from the buffer
    Sub RestoreJournal()

    'Procedure to make a backup of the current journal
    Sub BackupJournal()

    'Has the transaction changed?
    Function HasTransactionChanged() As Boolean

    'Delete the current PO
    Function Delete() As Boolean

    'Validate the transaction
    Function ValidateTransaction() As Boolean
    
    'Validates a dispatch
    Function ValidateDispatch(ByVal szDispatch As String) As Boolean

    'Validates a job
    Function ValidateJob(ByVal szJobID As String) As Boolean

    ''' <summary>
    ''' HeaderTransType selects purchase order or vendor credit, using the TransType enum below.
    ''' </summary>
    Property HeaderTransType() As TransType
    Property HeaderPO() As String
    ''' <summary>
    ''' HeaderDate and HeaderDateReq are Date values, so they can never be Nothing. An unset one
    ''' reads as the Date default.
    ''' </summary>
    Property HeaderDate() As Date
    Property HeaderVendor() As String
    Property HeaderVendorLoc() As String
    Property HeaderCustNo() As String
    Property HeaderLocNo() As String
    Property HeaderShipName() As String
    Property HeaderShipAddr1() As String
    Property HeaderShipAddr2() As String
    Property HeaderShipAddr3() As String
    Property HeaderMemo() As String
    Property HeaderDateReq() As Date
    Property HeaderBuyer() As String        'Buyer
    Property HeaderTerms() As String
    Property HeaderShipVia() As String
    Property HeaderConfirmTo() As String
    Property HeaderStatus() As String
    Property HeaderBilled() As Boolean
    Property HeaderOrderPlaced() As Boolean

    '---- Enums ----
    Enum EntryType
        ''' <summary>
        ''' eItem is 0 and eAccount is 1. They tell whether a line refers to an item or to an
        ''' account, and AddLine receives one of them as its EntryType.
        ''' </summary>
        eItem
        eAccount
    End Enum

    ''' <summary>
    ''' ePurchaseOrder is 0, so an unset TransType means a purchase order.
    ''' </summary>
    Enum TransType
        ePurchaseOrder
        eVendorCredit
    End Enum

    ''' <summary>
    ''' Values count up from ePart = 0 in declaration order, so inserting or reordering a member
    ''' shifts every later value. The first thirteen members follow AddLine's parameter order, from
    ''' Part through EntryType.
    ''' </summary>
    Enum POFieldsEnum
        ePart
        eDesc
        eQuan
        ePrice
        eAmount
        eReceived
        eJobID
        eDeptID
        eJobClassID
        eItemID
        eCostType
        eAccountID
        eEntryType
        ''' <summary>
        ''' eCleared is 13 and has no matching AddLine parameter. The name, description and type
        ''' members that follow have none either.
        ''' </summary>
        eCleared
        eDispatch
        eNameOfAccount  'Name of above account (debit)
        eNameOfJob
        eNameOfDept
        eNameOfJobClass
        eNameOfItem
        eDescOfAccount
        eDescOfItem
        eDescOfDept
        ''' <summary>
        ''' eJobClassExt is 23.
        ''' </summary>
        eJobClassExt
        ePartType
        eSalesType
        eItemType
        ''' <summary>
        ''' eInvoiceTransID is the last member at 27. New members appended after it leave existing
        ''' values unchanged.
        ''' </summary>
        eInvoiceTransID
    End Enum

End Interface
