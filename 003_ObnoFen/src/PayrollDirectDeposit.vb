' Builds the text of a payroll direct-deposit file by feeding a PayrollACH object, held in m_Pay,
' with a file header, one batch header, entry detail records and a batch control. The constructor
' writes both headers and keeps the first failing return code in m_ReturnCode. Callers then add
' one AddEntry per employee deposit, optionally an AddCompanyDebitEntry offset, and finally call
' GetDeposit, which closes the batch and returns the text. Company name, origin ID, service class
' and bank routing number are kept in fields so that later records repeat the header values.
Imports VB = Microsoft.VisualBasic


Public Class PayrollDirectDeposit

    Private m_Pay As PayrollACH
    ''' <summary>
    ''' GetDeposit advances this after the header has already used it: "A" becomes "B", "Z" wraps to
    ''' "0", digits step up, and "9" then stays "9".
    ''' </summary>
    Private m_FileID As Char = "A"c        'increments with each new File Record (if PayrollDirectDeposit object is created outside the PayPeriodEnd function)
    Private m_CompanyName As String = ""      'company name cannot contain commas
    Private m_OriginBankName As String = ""   'origin bank name cannot contain commas
    Private m_ImmediateOrigin As String = ""
    Private m_BankRoutingNumber As String = ""
    Private m_ServiceClassCode As PayrollACH.AchServiceClassCode
    ''' <summary>
    ''' Set only by the constructor and by GetDeposit; AddEntry and AddCompanyDebitEntry return
    ''' their codes without touching it.
    ''' </summary>
    Private m_ReturnCode As PayrollACH.ReturnCodes = PayrollACH.ReturnCodes.Ok
    Private m_TransitRoutingNumber As String = ""
    Private m_Err As String = ""
    Private m_CompanyEntryDesc As String = "PAYROLL"

    Public Property InitialRecord() As String
        Get
            Return m_Pay.InitialRecord
        End Get
        Set(ByVal Value As String)
            m_Pay.InitialRecord = Value
        End Set
    End Property

    Public Property Delimiter() As PayrollACH.ACHDelimiter
        Get
            Return m_Pay.Delimiter
        End Get
        Set(ByVal Value As PayrollACH.ACHDelimiter)
            m_Pay.Delimiter = Value
        End Set
    End Property

    Public Function ReturnCode() As PayrollACH.ReturnCodes
        Return m_ReturnCode
    End Function

    ''' <summary>
    ''' Dashes are stripped from the federal ID, so "12-3456789" is passed as "123456789" and is
    ''' later reused as the batch company ID. The company name is uppercased and cut to 23
    ''' characters, and shorter names pass through unchanged.
    ''' </summary>
    Public Sub New(ByVal TransitRoutingNumber As String,
                                        ByVal NameOfBank As String,
                                        ByVal FedIDNumber As String,
                                        ByVal CompanyName As String,
                                        ByVal ServiceClassCode As PayrollACH.AchServiceClassCode,
                                        ByVal PayPeriodDate As Date,
                                        ByVal EffectiveEntryDate As Date,
                                        ByVal BankRoutingNumber As String,
                                        ByVal Delimiter As PayrollACH.ACHDelimiter,
                                        ByVal FedIDLeadingChar As String,
                                        ByVal OriginBankName As String,
                                        ByVal CompanyEntryDesc As String)
        m_Pay = New PayrollACH
        m_Pay.Delimiter = Delimiter
        FedIDNumber = FedIDNumber.Replace("-", "")
        m_CompanyEntryDesc = CompanyEntryDesc
        Dim ReturnCode As PayrollACH.ReturnCodes = SetHeader(TransitRoutingNumber,
                                                 NameOfBank.ToUpper(),
                                                 FedIDNumber,
                                                 VB.Mid(CompanyName.ToUpper(), 1, 23),
                                                 FedIDLeadingChar, OriginBankName)
        ' The batch header is tried only when the file header returned Ok, so m_ReturnCode reports
        ' the first failure.
        If ReturnCode = PayrollACH.ReturnCodes.Ok Then
            ReturnCode = SetBatchHeader(ServiceClassCode, PayPeriodDate, EffectiveEntryDate, BankRoutingNumber)
        End If
        m_ReturnCode = ReturnCode
    End Sub

    Public Function ErrorDescription() As String
        Return m_Pay.ErrorDescription
    End Function

    Public Property FileID() As Char
        Get
            Return m_FileID
        End Get
        Set(ByVal Value As Char)
            m_FileID = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the header values in fields that SetBatchHeader, AddCompanyDebitEntry and
    ''' SetBatchControl read later, so it must run before them. The origin bank name is cut to 23
    ''' characters, and the current FileID is passed as text.
    ''' </summary>
    Private Function SetHeader(ByVal TransitRoutingNumber As String,
                               ByVal NameOfBank As String,
                               ByVal ImmediateOrigin As String,
                               ByVal CompanyName As String,
                               ByVal FedIDLeadingChar As String,
                               ByVal OriginBankName As String) As PayrollACH.ReturnCodes
        m_TransitRoutingNumber = TransitRoutingNumber
        m_CompanyName = CompanyName
        m_OriginBankName = OriginBankName
        m_ImmediateOrigin = ImmediateOrigin
        SetHeader = m_Pay.SetFileHeaderRecord(TransitRoutingNumber, NameOfBank, ImmediateOrigin, VB.Mid(m_OriginBankName, 1, 23), CStr(m_FileID), FedIDLeadingChar)
        m_Err = m_Pay.ErrorDescription
        Exit Function
    End Function

    Private Function SetBatchHeader(ByVal ServiceClassCode As PayrollACH.AchServiceClassCode, ByVal PayPeriodDate As Date, ByVal EffectiveEntryDate As Date, ByVal BankRoutingNumber As String) As PayrollACH.ReturnCodes
        m_BankRoutingNumber = BankRoutingNumber
        m_ServiceClassCode = ServiceClassCode
        ' Reuses the stored company name cut to 16 characters and the dash-free federal ID, and
        ' fixes the entry class to PPD. The pay period date goes in as a six-digit yyMMdd string,
        ' while the effective date is passed as a Date.
        SetBatchHeader = m_Pay.AddBatchHeaderRecord(ServiceClassCode, VB.Mid(m_CompanyName, 1, 16), "", m_ImmediateOrigin, PayrollACH.AchStandardEntryClassCode.PPD, m_CompanyEntryDesc, VB.Format(PayPeriodDate, "yyMMdd"), EffectiveEntryDate, BankRoutingNumber)
        m_Err = m_Pay.ErrorDescription
    End Function

    Private Function SetBatchControl() As PayrollACH.ReturnCodes
        ' Repeats the service class, origin ID and routing number stored by the two header
        ' methods.
        SetBatchControl = m_Pay.AddBatchControlRecord(m_ServiceClassCode, m_ImmediateOrigin, m_BankRoutingNumber)
        m_Err = m_Pay.ErrorDescription
    End Function

    Public Enum DepositBankTypeEnum
        Checking
        Savings
    End Enum
    Public Enum DepositStateEnum
        Normal
        Prenotification
    End Enum

    ''' <summary>
    ''' Picks a debit transaction code from the state and the account type, then posts one entry for
    ''' m_Pay.BatchCreditAmount as read at call time, so deposits added after this call are not in
    ''' the offset. A value outside both enums leaves TransactionCode at its zero default.
    ''' </summary>
    Public Function AddCompanyDebitEntry(ByVal DepositBankType As DepositBankTypeEnum, ByVal DepositState As DepositStateEnum, ByVal OffsetBankAccount As String, ByVal ReceivingDFIID As String, ByVal TraceNumber As String) As PayrollACH.ReturnCodes

        Dim TransactionCode As PayrollACH.AchTransactionCodes

        'Transaction Codes for ACH
        Select Case DepositState
            Case DepositStateEnum.Normal
                Select Case DepositBankType
                    Case DepositBankTypeEnum.Checking
                        TransactionCode = PayrollACH.AchTransactionCodes.Checking_AutomatedPayment
                    Case DepositBankTypeEnum.Savings
                        TransactionCode = PayrollACH.AchTransactionCodes.Savings_AutomatedPayment
                End Select
            Case DepositStateEnum.Prenotification
                Select Case DepositBankType
                    Case DepositBankTypeEnum.Checking
                        TransactionCode = PayrollACH.AchTransactionCodes.Checking_PrenotificationDebitAuth
                    Case DepositBankTypeEnum.Savings
                        TransactionCode = PayrollACH.AchTransactionCodes.Savings_PrenotificationDebitAuth
                End Select
        End Select

        ' The company name is cut to 22 characters here, against 23 in the file header and 16 in
        ' the batch header.
        AddCompanyDebitEntry = m_Pay.AddEntryDetailRecord(TransactionCode, ReceivingDFIID, OffsetBankAccount, m_Pay.BatchCreditAmount, "BATCH OFFSET", VB.Mid(m_CompanyName, 1, 22), "", PayrollACH.AchAddendaRecordIndicator.NoAddenda, TraceNumber)
        m_Err = m_Pay.ErrorDescription
    End Function

    Public Enum DepositDistribTypeEnum
        Balance
        Percent
        Fixed
    End Enum

    'employeerountingnum parm should be validated by 3rd party before passing to this function
    Public Function AddEntry(ByVal DepositBankType As DepositBankTypeEnum, ByVal EmployeeRoutingNum As String, ByVal EmployeeAccountNum As String,
                                ByVal Amount As Double, ByVal SocSecNum As String, ByVal EmployeeName As String,
                                ByVal DepositState As DepositStateEnum, ByVal TraceNumber As String) As PayrollACH.ReturnCodes
        Dim TransactionCode As PayrollACH.AchTransactionCodes

        'Transaction Codes for ACH
        Select Case DepositState
            Case DepositStateEnum.Normal
                Select Case DepositBankType
                    Case DepositBankTypeEnum.Checking
                        TransactionCode = PayrollACH.AchTransactionCodes.Checking_AutomatedDeposit
                    Case DepositBankTypeEnum.Savings
                        TransactionCode = PayrollACH.AchTransactionCodes.Savings_AutomatedDeposit
                End Select
            Case DepositStateEnum.Prenotification
                Select Case DepositBankType
                    Case DepositBankTypeEnum.Checking
                        TransactionCode = PayrollACH.AchTransactionCodes.Checking_PrenotificationCreditAuth
                    Case DepositBankTypeEnum.Savings
                        TransactionCode = PayrollACH.AchTransactionCodes.Savings_PrenotificationCreditAuth
                End Select
                ' Prenotification credits are always sent with a zero amount, whatever the caller
                ' passed.
                Amount = 0
        End Select

        ' The social security number takes the position that the debit entry fills with "BATCH
        ' OFFSET".
        AddEntry = m_Pay.AddEntryDetailRecord(TransactionCode, EmployeeRoutingNum, EmployeeAccountNum, Amount, SocSecNum, EmployeeName, "", PayrollACH.AchAddendaRecordIndicator.NoAddenda, TraceNumber)
        m_Err = m_Pay.ErrorDescription

    End Function

    Public Function GetDeposit() As String
        GetDeposit = ""
        ' The header built by this object keeps the old value, so the advanced one is visible only
        ' through the FileID property.
        If Asc(m_FileID) = Asc("Z") Then
            m_FileID = "0"c
        ElseIf Asc(m_FileID) = Asc("9") Then
            m_FileID = "9"c
        Else
            m_FileID = Chr(Asc(m_FileID) + 1)
        End If

        ' Each call adds another batch control record. Any failure from it or from GetText yields
        ' an empty string, with the code left for ReturnCode() to report.
        Dim ReturnCode As PayrollACH.ReturnCodes = SetBatchControl()
        If ReturnCode = PayrollACH.ReturnCodes.Ok Then
            ' GetDeposit is passed by reference, so GetText writes the file text straight into the
            ' function's result.
            ReturnCode = m_Pay.GetText(GetDeposit)
            If ReturnCode <> PayrollACH.ReturnCodes.Ok Then
                GetDeposit = ""
            End If
        Else
            GetDeposit = ""
        End If

        m_ReturnCode = ReturnCode

    End Function

End Class
