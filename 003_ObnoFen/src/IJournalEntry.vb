' Contract for building, loading, validating and saving one journal transaction. Header properties
' describe the transaction as a whole. Lines are added with AddLine, AddJournalLine or
' AddJournalDebitCredit, or written field by field through the indexed setters, and ClearLines
' empties them. EditTransaction opens an existing ID, and UpdateTransaction commits the
' transaction, with ValidateTransaction and ValidateBeforeSave available as checks. Problems
' surface through ErrorCondition and ErrorDescription, and the nested enums supply the codes used
' by lines and headers.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Public Interface IJournalEntry

    ''' <summary>
    ''' Every member after eEntryID takes an implicit sequential value, so eCleared is 18 and
    ''' eDepositPayMethod is 42. Inserting a member anywhere but the end renumbers every later
    ''' field, which matters wherever the numeric value is kept or compared.
    ''' </summary>
    Enum JournalFieldsEnum
        eEntryID = 0 'string
        eAccountID     'string
        eAmount     'double
        eJobID     'string
        ''' <summary>
        ''' This field is typed int, while AddJournalLine takes the same datum as CostTypeEnum, so
        ''' write it through ValueInt with values such as 200 for eTypeLabor.
        ''' </summary>
        eCostType     'int
        eDeptID     'string
        eJobClassID     'string
        eItemID     'string
        eMemo     'string
        eNameOfAccount    'string
        eNameOfJob     'string
        eNameOfDept     'string
        eNameOfJobClass     'string
        eNameOfItem     'string
        eDescOfAccount     'string
        eDescOfItem    'string
        eDescOfDept     'string
        eUnits     'double
        ''' <summary>
        ''' This field is typed int, while AddJournalLine takes it as ClearedEnum, so 100 here
        ''' corresponds to eClearedCleared.
        ''' </summary>
        eCleared     'int
        eDocNum     'string
        ''' <summary>
        ''' This field is typed int and matches AddJournalLine's AccrualType argument, so 200 here
        ''' corresponds to eSalesTaxPayable.
        ''' </summary>
        eAccrualType    'int
        eAccrualLinkEntryID    'string
        eAccrualPaidAmount    'double
        eAccrualPaidOff    'bool
        eAccrualVendor    'string
        eDueDate     'datetime
        eDiscountDate     'datetime
        eDiscountAmount     'double
        eDocAddress     'string
        eClearedDate  'datetime
        eDiscountTaken     'double
        eDisableAccrual 'bool
        ePayItemID 'string
        ePayRate  'double
        eRelatedTransID  'string
        eOriginalTransDate 'datetime
        ePayPeriodEnding 'datetime
        eWorkCompID 'string
        eWorkCompRate 'double
        eTaxableAmount 'double
        eBackloaded 'bool
        eDepositCheckNo  'string
        eDepositPayMethod 'string
    End Enum

    ''' <summary>
    ''' The values are explicit and gapped. AddJournalLine defaults to eNone, so omitting that
    ''' argument passes 0.
    ''' </summary>
    Enum AccrualTypeEnum
        eNone = 0
        eAccountsPayable = 100
        eSalesTaxPayable = 200
        eLiability = 250
        eAccountsReceivable = 300
    End Enum

    Enum CashFlowGroups
        eCashOnHand = 100
        eCashReceipts = 200
        eCashPaidOut = 300
        eFinancingActivities = 400
    End Enum

    ''' <summary>
    ''' The three non-normal values pair with HeaderCheckTieCustNo, HeaderCheckTieEmpNo and
    ''' HeaderCheckTieVendorNo.
    ''' </summary>
    Enum CheckTieTypeEnum
        eCheckNormal = 0
        eCheckCustomer = 100
        eCheckEmployee = 200
        eCheckVendor = 300
    End Enum

    ''' <summary>
    ''' The values step 0, 50, 100, 200 rather than 0 to 3, so any conversion to or from Integer
    ''' must use these exact numbers.
    ''' </summary>
    Enum ClearedEnum
        eClearedOpen = 0
        eClearedMarked = 50
        eClearedCleared = 100
        eClearedElectronically = 200
    End Enum

    Enum CostTypeEnum
        eTypeNone = 0
        eTypeMaterial = 100
        eTypeEquipment = 150
        eTypeLabor = 200
        eTypeSubcontractor = 300
        eTypePermits = 400
        eTypeOther = 500
    End Enum

    ''' <summary>
    ''' ErrorCondition reports one of these codes, which run from 0 (None) to 18, and
    ''' ErrorDescription supplies the text.
    ''' </summary>
    Enum ErrorConditionsEnum
        None = 0
        PeriodClosed = 1
        NoPeriodID = 2
        NoTransDesc = 3
        OutOfBalance = 4
        ZeroBalance = 5
        HasBeenPaid = 6
        PayingAnotherTrans = 7
        SubAccountIssue = 8
        InactiveAccount = 9
        InvalidAccount = 10
        RequiresVendor = 11
        RequiresDocNo = 12
        RequiresCheckNo = 13
        GeneralError = 14
        NotEditable = 15
        NotVoidable = 16
        Modified = 17
        JobClosed = 18
    End Enum

    ''' <summary>
    ''' The hundreds mirror ILedger.GLSourceEnum: 300 payables, 400 sales, 500 receivables, 600
    ''' inventory, 800 checking. For example, eInvTransfer (610) falls in the 600 block.
    ''' </summary>
    Enum TransTypeEnum
        eGeneral = 0
        eAPBill = 300
        eAPCredit = 305
        eSalesInvoice = 400
        eSalesCreditMemo = 405
        eSalesEstimate = 410
        eARPayment = 500
        eARHeaderDebit = 502
        eARHeaderCredit = 505
        eInvPurchase = 600
        eInvAdjustment = 605
        eInvTransfer = 610
        eInvVendorCredit = 615
        eInvJobTransfer = 620
        eCashCheck = 800
        eCashDeposit = 805
        eCashInterestIncome = 810
        eCashBankFee = 815
        eCashCreditCardFee = 820
        eCashInterestExpense = 825
        eCashCreditCardCharge = 830
    End Enum

    ''' <summary>
    ''' Header properties apply to the whole transaction; per-line data goes through the line
    ''' methods and the indexed setters.
    ''' </summary>
    Property HeaderTransID() As String 'string
    Property HeaderTransDesc As String 'string
    Property HeaderTransDate As Date
    Property HeaderPeriodID As String 'string

    Property HeaderActive As Boolean
    Property HeaderHeaderModified As Date
    ''' <summary>
    ''' HeaderModifiedBy and HeaderAddedDate are read-only, so callers cannot set them.
    ''' </summary>
    ReadOnly Property HeaderModifiedBy As String 'string
    ReadOnly Property HeaderAddedDate As Date
    Property HeaderVoided As Boolean
    Property HeaderVoidDesc As String 'string

    Property HeaderTransType() As TransTypeEnum
    Property HeaderCheckTieType As CheckTieTypeEnum
    Property HeaderCheckTieCustNo As String
    Property HeaderCheckTieEmpNo As String
    Property HeaderCheckTieVendorNo As String


    Property HeaderReference As String 'string
    Property HeaderDeliveryDate As Date
    Property HeaderTermID As String 'string
    Property HeaderContact As String 'string
    Property HeaderBillReceived As Boolean
    Property HeaderPayWeeks As Double
    Property HeaderGrossPay As Double

    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    Property CurrentUser As String

    ' START/ADD
    Sub AddTransaction()

    ' OR EDIT
    Function EditTransaction(TransID As String, RecallVoided As Boolean) As Boolean

    ''' <summary>
    ''' VoidOnly and IgnorePeriodValidate both default to False.
    ''' </summary>
    Function UpdateTransaction(Optional ByVal VoidOnly As Boolean = False, Optional ByVal IgnorePeriodValidate As Boolean = False) As Boolean

    ' PUT LINES
    Function AddLine() As Integer

    ''' <summary>
    ''' Returns an Integer. Every argument after DocNum is Optional and defaults to eNone, an empty
    ''' string, zero or a fixed date literal. To set only a later one, either pass all the earlier
    ''' arguments or use named arguments such as TaxableAmount:=.
    ''' </summary>
    Function AddJournalLine(EntryID As String, AccountID As String, Amount As Double, DeptID As String, JobID As String, JobClassID As String, CostCode As CostTypeEnum, Memo As String, Units As Double, Cleared As ClearedEnum, DocNum As String, Optional ByVal AccrualType As AccrualTypeEnum = AccrualTypeEnum.eNone, Optional ByVal AccrualLink As String = "", Optional ByVal DocAddress As String = "", Optional ByVal ClearedDate As Date = #1/1/1962#, Optional ByVal PayItemID As String = "", Optional ByVal PayRate As Double = 0, Optional ByVal RelatedTransID As String = "", Optional ByVal PayPeriodEnding As Date = #1/1/1962#, Optional ByVal WorkCompID As String = "", Optional ByVal WorkCompRate As Double = 0, Optional ByVal TaxableAmount As Double = 0, Optional ByVal DepositCheckNo As String = "", Optional ByVal DepositPayMethod As String = "") As Integer

    Sub ClearLines()

    Function LineCount() As Integer

    Function Balance() As Double

    Function IDFromAccount(Account As String) As String

    Function AccountFromID(ID As String) As String

    ''' <summary>
    ''' Takes one Amount that applies to both a debit account and a credit account; DocNum defaults
    ''' to an empty string.
    ''' </summary>
    Sub AddJournalDebitCredit(DebitAccountID As String, CreditAccountID As String, Amount As Double, DeptID As String, JobID As String, JobClassID As String, CostType As CostTypeEnum, Memo As String, Units As Double, Optional ByVal DocNum As String = "")


    ' CHECKING ERRORS
    ReadOnly Property ErrorDescription() As String

    ReadOnly Property ErrorCondition() As ErrorConditionsEnum

    Function PeriodFromDate(TranDate As Date) As String

    Sub SetProperties(ByRef Prop As ESCProperties)

    Function ValidateSubAccount(ID As String) As Boolean

    Function IsSystemAccount(ID As String) As Boolean

    Sub Dispose()

    ''' <summary>
    ''' Each Return...NameValuePairs method fills a Names array and a Values array that are passed
    ''' ByRef, so the results land in the caller's own variables.
    ''' </summary>
    Sub ReturnCostTypeNameValuePairs(ByRef Names() As String, ByRef Values() As Integer)

    Sub ReturnClearedNameValuePairs(ByRef Names() As String, ByRef Values() As Integer)

    Sub ReturnJobStatusNameValuePairs(ByRef Names() As String, ByRef Values() As Integer)

    Sub ReturnSourceNameValuePairs(ByRef Names() As String, ByRef Values() As Integer)

    Sub ReturnTransTypeNameValuePairs(ByRef Names() As String, ByRef Values() As Integer)

    Sub ReturnAccountCatNameValuePairs(ByRef Names() As String, ByRef Values() As Integer)

    Sub ReturnPRRptTypeNameValuePairs(ByRef Names() As String, ByRef Values() As Integer)
    Sub ReturnPRTypeSubNameValuePairs(ByRef Names() As String, ByRef values() As Integer)

    Sub ReturnPRRptTypeUnemployment(ByRef Names() As String, ByRef Values() As Integer)

    ''' <summary>
    ''' Typed with ILedger.GLSourceEnum, whose values run from 0 to 800.
    ''' </summary>
    Property Source As ILedger.GLSourceEnum

    ReadOnly Property CanBeEdited() As Boolean

    ReadOnly Property CanBeVoided() As Boolean

    Function HasTransactionChanged() As Boolean

    Function HasAccountingChanged() As Boolean

    ''' <summary>
    ''' Both validators take the same optional IgnorePeriodValidate flag as UpdateTransaction, also
    ''' defaulting to False.
    ''' </summary>
    Function ValidateTransaction(Optional ByVal IgnorePeriodValidate As Boolean = False) As Boolean
    Function ValidateBeforeSave(Optional ByVal IgnorePeriodValidate As Boolean = False) As Boolean

    Function AccrualVendor(AccountID As String) As String

    Function AccountCategory(AccountID As String) As ILedger.AccountCategoryEnum

    Function IsUsedCheckNumber(AccountID As String, DocNum As String) As Boolean

    Property AllowUpdatePaidTransaction() As Boolean

    Property AllowUpdateTiedTransaction() As Boolean

    Sub RestoreJournal()

    Function IDFromTerms(Terms As String) As String

    Function IDFromJob(JobName As String) As String
    Function IDFromJobClass(JobClass As String) As String

    ''' <summary>
    ''' Each write-only setter targets one line by Item and one field by JournalFieldsEnum; use the
    ''' setter whose type matches that field's enum comment.
    ''' </summary>
    ''' <summary>A line's field as text.</summary>
    Default Property Item(Field As JournalFieldsEnum, Optional Index As Integer = 0) As String
    WriteOnly Property ValueString(Field As JournalFieldsEnum, Item As Integer) As String

    WriteOnly Property ValueDouble(Field As JournalFieldsEnum, Item As Integer) As Double

    WriteOnly Property ValueInt(Field As JournalFieldsEnum, Item As Integer) As Integer

    WriteOnly Property ValueDate(Field As JournalFieldsEnum, Item As Integer) As Date


    ReadOnly Property NameValue() As IJournalRelationalNameValue

    ReadOnly Property Connection() As Object

    Property AllowReversal As Boolean

    Property AllowDirectPayablesEntry As Boolean

    ''' <summary>
    ''' These convert a period ID to dates, while PeriodFromDate maps a date to a period ID string.
    ''' </summary>
    Function BeginDateFromPeriodID(Period As String) As Date
    Function EndDateFromPeriodID(Period As String) As Date

    Property AllowTransToClosedJob As Boolean

    Property DisableBackload As Boolean


    ''' <summary>
    ''' Takes an accrual vendor and a document number and returns a Boolean.
    ''' </summary>
    Function DoesBillExist(AccrualVendor As String, DocNum As String) As Boolean


End Interface
