' Contract for general-ledger fiscal-year work over a connection and properties object set by
' SetConnection and SetProperties. It covers opening fiscal years and moving between them, opening
' balances, and creating or undoing net profit. It also converts between fiscal IDs, names,
' periods and dates. ErrorDescription exposes failure text.
Option Strict Off
Option Explicit On

Imports System.Collections
Imports System.ComponentModel

Public Interface ILedger

    ''' <summary>
    ''' eAccountCatError is -1, outside the 1 to 15 range of real categories, so it cannot collide
    ''' with one. IJournalEntry.AccountCategory returns this enum.
    ''' </summary>
    Enum AccountCategoryEnum
        eAccountCatError = -1
        eAccountCatCash = 1
        eAccountCatAccountsReceivable = 2
        eAccountCatInventory = 3
        eAccountCatOtherCurrentAssets = 4
        eAccountCatFixedAssets = 5
        eAccountCatOtherAssets = 6
        eAccountCatAccountsPayable = 7
        eAccountCatOtherCurrentLiab = 8
        eAccountCatLongTermLiab = 9
        eAccountCatOwnerEquity = 10
        eAccountCatSalesIncome = 11
        eAccountCatOtherIncome = 12
        eAccountCatCostOfSales = 13
        eAccountCatOverhead = 14
        eAccountCatOtherExpenses = 15
    End Enum

    Enum OverheadMethodEnum
        eOverheadMethodNone = 0
        eOverheadMethodIncome = 100
        eOverheadMethodPercent = 200
    End Enum

    ''' <summary>
    ''' IJournalEntry.Source is typed with this enum. eSourceBudget (50) sits between opening
    ''' balance (0) and estimates (100).
    ''' </summary>
    Enum GLSourceEnum
        eSourceOpeningBalance = 0
        eSourceBudget = 50
        eSourceEstimates = 100
        eSourceJournal = 200
        eSourcePayables = 300
        eSourceSales = 400
        eSourceReceivables = 500
        eSourceInventory = 600
        eSourcePayroll = 700
        eSourceChecking = 800
    End Enum

    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    Sub SetProperties(ByRef Prop As ESCProperties)

    ''' <summary>
    ''' Returns a String and takes the retained-earnings account alongside the ID, name and start
    ''' date.
    ''' </summary>
    Function OpenFiscalYear(FiscalID As String, Name As String, DateStart As Date, RetainedEarningsAccount As String) As String

    Function GetNextFiscalYear(FiscalID As String) As String
    Function GetPrevFiscalYear(FiscalID As String) As String

    Function CreateOpeningBalances(FiscalID As String, RetainedEarningsAccount As String) As Boolean

    Property CurrentUser() As String
    ReadOnly Property ErrorDescription() As String
    ReadOnly Property FirstPeriodAfterOpen() As String

    Function FiscalIDFromPeriodID(PeriodID As String) As String

    Function AccountBalance(FiscalID As String, AccountID As String) As Double

    ''' <summary>
    ''' A read-write property indexed by fiscal ID and account ID, kept separate from
    ''' AccountBalance, which takes the same two arguments.
    ''' </summary>
    Property OpeningBalance(FiscalID As String, AccountID As String) As Double

    Function CanEditOpeningBalances(PeriodID As String) As Boolean

    ''' <summary>
    ''' szPeriodID is optional and defaults to an empty string.
    ''' </summary>
    Function CreateNetProfit(szFiscalID As String, Optional ByVal szPeriodID As String = "") As Boolean

    Function CalculateNetProfitUndo(szFiscalID As String) As Boolean

    ''' <summary>
    ''' This is a read-only indexed property, while the reverse lookup, FiscalNameFROMID, is a
    ''' function.
    ''' </summary>
    ReadOnly Property FiscalIDFromName(FiscalName As String) As String

    Function FiscalNameFROMID(FiscalID As String) As String

    Function GroupFromCategory(Category As AccountCategoryEnum) As String

    ReadOnly Property FiscalStartDate(FiscalID As String) As Date
    ReadOnly Property FiscalEndDate(FiscalID As String) As Date

    ReadOnly Property GetFirstFiscalYear() As String
    ReadOnly Property GetLastFiscalYear() As String

    Sub InitializeOpeningBalances(ByVal AccountID As String)

    Function ReportSubtitleFiscalYearToCurrent(PeriodID As String) As String

    ''' <summary>
    ''' Exposed as a non-generic IList, so items come back as Object.
    ''' </summary>
    ReadOnly Property PeriodList() As IList

End Interface
