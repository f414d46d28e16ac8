''' <summary>
''' Builds a payroll ACH file as one fixed-width text string by appending records in a set order.
''' The order is a file header, then batches of a batch header, entry details (each optionally
''' followed by one addenda) and a batch control, and finally the file control and fill records
''' added by GetText. A private state field is checked at the start of every Set/Add method and
''' GetText, and a call out of order returns WrongOrder. Each accepted call validates its strings,
''' fills a private record structure, appends that structure's ToString plus the chosen delimiter,
''' and advances a line counter that wraps at 10. Entry calls accumulate batch totals (amounts,
''' counts, routing-number hash), and each batch control folds them into the file control record.
''' </summary>
Public Class PayrollACH
    
    'Types
    Public Enum AchStandardEntryClassCode
        ''' <summary>
        ''' Members take the implicit values 0 to 7; AchStandardEntryClassCodeToString turns them
        ''' into their names for the batch header, so the numbers never reach the file.
        ''' </summary>
        PPD     'Prearranged Payment and Deposit entry
        CCD     'Cash Concentration or Disbursement entry
        ARC
        WEB     ' Auto debit authorized by Internet
        TEL
        POP
        RCK     'Redeposit of a returned or Rejected check
        CTX
    End Enum
    ''' <summary>
    ''' The values are written as the two-digit transaction code; AddEntryDetailRecord treats 22–24
    ''' and 32–34 as credits and 27–29 and 37–39 as debits when totalling a batch.
    ''' </summary>
    Public Enum AchTransactionCodes
        Checking_AutomatedDeposit = 22
        Checking_PrenotificationCreditAuth = 23
        Checking_ZeroDollarCreditWithRemittance = 24
        Checking_AutomatedPayment = 27
        Checking_PrenotificationDebitAuth = 28
        Checking_ZeroDollarDebitWithRemeittance = 29
        Savings_AutomatedDeposit = 32
        Savings_PrenotificationCreditAuth = 33
        Savings_ZeroDollarCreditWithRemittance = 34
        Savings_AutomatedPayment = 37
        Savings_PrenotificationDebitAuth = 38
        Savings_ZeroDollarDebitWithRemeittance = 39

    End Enum
    ''' <summary>
    ''' CStr gives the numeric value, so the batch header and control carry "200", "220" or "225".
    ''' </summary>
    Public Enum AchServiceClassCode
        Mixed = 200
        Credits = 220
        Debits = 225
    End Enum
    ''' <summary>
    ''' Passing AddendaIncluded to AddEntryDetailRecord moves the state to EntryAddendaExpected, so
    ''' AddAddendaRecord must be the next call.
    ''' </summary>
    Public Enum AchAddendaRecordIndicator
        NoAddenda = 0
        AddendaIncluded = 1
    End Enum

    ''' <summary>
    ''' WrongOrder, InvalidChar and ExceededMax take the implicit values 2, 3 and 4, following Err.
    ''' </summary>
    Public Enum ReturnCodes
        Ok = 0
        Err = 1         'error
        WrongOrder      'method is called in wrong order
        InvalidChar     'string contains an invalid character
        ExceededMax 'Maximum string length exceeded
    End Enum
    Public Enum ACHDelimiter
        DelimCRLF
        DelimLF
    End Enum
    ''' <summary>
    ''' The values are only compared for equality, never ordered or written out.
    ''' </summary>
    Private Enum States As Byte
        None = 0
        FileHeaderRecord = 10
        BatchHeaderRecord = 20
        EntryDetailRecord = 30
        EntryAddendaExpected = 40
        EntryAddendaRecord = 50
        BatchControlRecord = 60
        FileControlRecord = 70
    End Enum


    ''' <summary>
    ''' Starts at None (0), so SetFileHeaderRecord is the only method that is accepted first.
    ''' </summary>
    Private m_btCurrentState As States
    ''' <summary>
    ''' Counts written lines modulo 10; GetText uses it to pad the file to a whole number of 10-line
    ''' blocks.
    ''' </summary>
    Private m_LineCount As Int32 = 0  'keeps quantity of lines
    ''' <summary>
    ''' Holds the header fields between SetFileHeaderRecord and its single ToString call.
    ''' </summary>
    Private m_objFileHeaderRecord As New clsFileHeaderRecord            'objects for each required type of ACH line
    ''' <summary>
    ''' Accumulates across all batches and is written once, by GetText.
    ''' </summary>
    Private m_objFileControlRecord As New clsFileControlRecord
    Private m_Delim As ACHDelimiter = ACHDelimiter.DelimCRLF

    ''' <summary>
    ''' Also serves as the 1-based batch number written into each batch header and control.
    ''' </summary>
    Private m_iBatchHeaderRecordCount As Int32  'keeps a counter
    ''' <summary>
    ''' Per-batch count, cleared by AddBatchControlRecord; it also supplies the last seven trace
    ''' digits and the addenda sequence number.
    ''' </summary>
    Private m_iEntryDetailRecordCount As Int32  'keeps a counter
    Private m_iAddendaRecordCount As Int32  'keeps a counter
    ''' <summary>
    ''' Running sum of the 8-digit receiving routing numbers added by AddEntryDetailRecord.
    ''' </summary>
    Private m_i64BatchControlEntryHash As Int64 'batch control entry hash
    ''' <summary>
    ''' These totals are cleared after each batch control is written.
    ''' </summary>
    Private m_dblBatchDebitAmount As Double 'Batch Debit Amount
    Private m_dblBatchCreditAmount As Double 'Batch Credit Amount

    ''' <summary>
    ''' The whole file is built here by appending; GetText only completes and returns it.
    ''' </summary>
    Private m_objAARFileOutputText As String = ""
    Private m_ErrorDescription As String = ""
    ''' <summary>
    ''' When not empty, GetText puts this text at the very start of the output, before the file
    ''' header, followed by a delimiter.
    ''' </summary>
    Private m_InitialRecord As String = "" 'A sting sent by the object containing initial records (after file header record)

    ''' <summary>
    ''' The block count starts at 2 and the immediate origin lead character at "1".
    ''' </summary>
    Public Sub New()
        m_objFileControlRecord.iBatchCount = 0
        m_objFileControlRecord.iBlockCount = 2
        m_objFileControlRecord.iEntryAddendaCount = 0
        m_objFileControlRecord.i64EntryHash = 0
        m_objFileControlRecord.dblTotalCreditEntryDollarAmountInFile = 0
        m_objFileControlRecord.dblTotalDebitEntryDollarAmountInFile = 0
        m_objFileHeaderRecord.szImmediateOriginLead = "1"
    End Sub

    ''' <summary>
    ''' A value set here is replaced when SetFileHeaderRecord runs, because that method assigns its
    ''' own ImmediateOriginLead argument, which defaults to "1".
    ''' </summary>
    Public Property ImmediateOriginLeadingChar() As String
        Get
            Return m_objFileHeaderRecord.szImmediateOriginLead
        End Get
        Set(ByVal value As String)
            m_objFileHeaderRecord.szImmediateOriginLead = value
        End Set
    End Property
	Public Property InitialRecord() As String
		Get
			Return m_InitialRecord
		End Get
		Set(ByVal value As String)
			m_InitialRecord = value
		End Set
	End Property

	''' <summary>
	''' Reads the credit total of the batch in progress; it reads 0 right after
	''' AddBatchControlRecord.
	''' </summary>
	ReadOnly Property BatchCreditAmount() As Double
		Get
			Return (m_dblBatchCreditAmount)
		End Get
	End Property
    Property Delimiter() As ACHDelimiter
        Get
            Return (m_Delim)
        End Get
        Set(ByVal Value As ACHDelimiter)
            m_Delim = Value
        End Set
    End Property

    ''' <summary>
    ''' DelimCRLF gives a carriage return plus line feed; every other value, including one outside
    ''' the enum, gives a bare line feed.
    ''' </summary>
    Private Function FileDelimiter() As String
        Select Case m_Delim
            Case ACHDelimiter.DelimCRLF
                Return (vbNewLine)
            Case ACHDelimiter.DelimLF
                Return (vbLf)
        End Select
        'default to LF
        Return (vbLf)
    End Function

    ''' <summary>
    ''' Holds the text of the most recent failure; successful calls do not clear it.
    ''' </summary>
    ReadOnly Property ErrorDescription() As String
        Get
            Return (m_ErrorDescription)
        End Get
    End Property

    ''' <summary>
    ''' Returns its argument unchanged so callers can write Return SetErrorCondition(...) in one
    ''' step.
    ''' </summary>
    Private Function SetErrorCondition(ByVal ReturnCode As ReturnCodes) As ReturnCodes

        Select Case ReturnCode
            Case ReturnCodes.WrongOrder
                m_ErrorDescription = "Function was called in the wrong order"
            Case ReturnCodes.Err
                m_ErrorDescription = "There was an unspecified error"
            Case ReturnCodes.ExceededMax
                m_ErrorDescription = "String exceeded maximum length"
            Case ReturnCodes.InvalidChar
                m_ErrorDescription = "String contains an invalid character"
            Case ReturnCodes.Ok
                m_ErrorDescription = ""
        End Select

        Return ReturnCode

    End Function
    ''' <summary>
    ''' Accepts only printable ASCII, codes 32 to 126, up to MaxLength characters. The length check
    ''' runs first, so an over-long string reports ExceededMax even if it also has a control
    ''' character. For example, a tab (code 9) gives InvalidChar. The offending string is appended
    ''' to ErrorDescription.
    ''' </summary>
    Private Function ValidateString(ByVal StringToValidate As String, ByVal MaxLength As Int32) As ReturnCodes
        Dim oErr As ReturnCodes = ReturnCodes.Ok
        Dim LoopTimes As Int32
        Dim LoopCount As Int32
        Dim AscValue As Int16

        If StringToValidate.Length > MaxLength Then
            oErr = SetErrorCondition(ReturnCodes.ExceededMax)
            m_ErrorDescription = m_ErrorDescription & ": " & StringToValidate
            Return oErr
        End If
        LoopTimes = StringToValidate.Length - 1
        For LoopCount = 0 To LoopTimes
            AscValue = Asc(StringToValidate.Substring(LoopCount, 1))
            If (AscValue <= 31) Or (AscValue > 126) Then
                oErr = SetErrorCondition(ReturnCodes.InvalidChar)
                m_ErrorDescription = m_ErrorDescription & ": " & StringToValidate
                Exit For
            End If
        Next
        Return oErr
    End Function
    ''' <summary>
    ''' Completes the file and returns all of its text through szText. It is accepted only after a
    ''' batch control record, so at least one batch must be closed.
    ''' </summary>
    Public Function GetText(ByRef szText As String) As ReturnCodes

        Dim FillPtr As clsFillRecord
        Dim sTempDelim As String

        ' The expression parses as (state = BatchControlRecord) = False, so it is true whenever
        ' the state differs.
        If m_btCurrentState = States.BatchControlRecord = False Then
            Return (SetErrorCondition(ReturnCodes.WrongOrder))
        End If

        ' Add File Control Record
        m_objFileControlRecord.iBatchCount = m_iBatchHeaderRecordCount
        ' The batch count is copied only here, because the header counter is not added to the file
        ' control record as each batch is added.
        m_objAARFileOutputText &= m_objFileControlRecord.ToString()
        m_objAARFileOutputText &= FileDelimiter()
        IncrementCounter()


        'Add filling record - 9 thru end of file for reserved space
        While m_LineCount <> 0
            ' Pads with all-9 fill lines until the wrapping counter returns to 0. If 7 lines are
            ' already written, the counter goes 8, 9 and then 10→0, adding three fills for a total
            ' of 10. If the counter is already 0, no fill is added.
            IncrementCounter()
            FillPtr = New clsFillRecord
            m_objAARFileOutputText &= FillPtr.ToString()
            m_objAARFileOutputText &= FileDelimiter()
        End While

        ' The initial record is added after padding, so it is not counted in the 10-line blocking.
        If m_InitialRecord.Length > 0 Then
            sTempDelim = m_InitialRecord
            sTempDelim += FileDelimiter()
            m_objAARFileOutputText = sTempDelim & m_objAARFileOutputText
        End If

        szText = m_objAARFileOutputText

        Return (ReturnCodes.Ok)

    End Function

    ''' <summary>
    ''' Counts 1 to 9 and then back to 0 on the tenth line.
    ''' </summary>
    Public Sub IncrementCounter()
        m_LineCount += 1
        If m_LineCount = 10 Then
            m_LineCount = 0
        End If
    End Sub

    ''' <summary>
    ''' Must be the first call. Each string is checked in turn, and the first failure stops the rest
    ''' and leaves the state at None, so the call can be repeated.
    ''' </summary>
    Public Function SetFileHeaderRecord(ByVal ImmediateDestination As String, ByVal ImmediateDestinationName As String, ByVal ImmediateOrigin As String, ByVal ImmediateOriginName As String, Optional ByVal FileIDModifier As String = "A", Optional ByVal ImmediateOriginLead As String = "1") As ReturnCodes

        Dim oErr As ReturnCodes

        If m_btCurrentState = States.None = False Then
            Return (SetErrorCondition(ReturnCodes.WrongOrder))
        End If

        ' The leading space counts toward the 10-character limit, which leaves 9 characters for
        ' the caller's destination.
        ImmediateDestination = " " & ImmediateDestination

        oErr = ValidateString(ImmediateDestination, 10)

        If oErr = ReturnCodes.Ok Then
            oErr = ValidateString(ImmediateDestinationName, 23)
        End If

        If oErr = ReturnCodes.Ok Then
            oErr = ValidateString(ImmediateOrigin, 10)
        End If

        If oErr = ReturnCodes.Ok Then
            oErr = ValidateString(ImmediateOriginName, 23)
        End If

        If oErr = ReturnCodes.Ok Then
            oErr = ValidateString(FileIDModifier, 1)
        End If

        If oErr = ReturnCodes.Ok Then
            m_objFileHeaderRecord.szFileIDModifier = FileIDModifier
            m_objFileHeaderRecord.szImmediateDestination = ImmediateDestination
            m_objFileHeaderRecord.szImmediateDestinationName = ImmediateDestinationName
            m_objFileHeaderRecord.szImmediateOrigin = ImmediateOrigin
            m_objFileHeaderRecord.szImmediateOriginName = ImmediateOriginName
            m_objFileHeaderRecord.szReferenceCode = " "
            ' The lead character is not validated; the header's ToString replaces an empty one
            ' with "1".
            m_objFileHeaderRecord.szImmediateOriginLead = ImmediateOriginLead
            m_btCurrentState = States.FileHeaderRecord
            m_objAARFileOutputText &= (m_objFileHeaderRecord.ToString() & "")
            m_objAARFileOutputText &= FileDelimiter()
            IncrementCounter()
        End If

        Return (oErr)

    End Function


	''' <summary>
	''' Allowed right after the file header or after a batch control. The batch number is the
	''' running header count, so batches are numbered 1, 2, 3 in call order.
	''' </summary>
	Public Function AddBatchHeaderRecord(ByVal ServiceClassCode As AchServiceClassCode, ByVal CompanyName As String,
	  ByVal CompanyDiscretionaryData As String, ByVal CompanyIdentification As String,
	  ByVal StandardEntryClassCode As AchStandardEntryClassCode, ByVal CompanyEntryDescription As String,
	  ByVal CompanyDescriptiveDate As String, ByVal EffectiveEntryDate As Date,
	  ByVal OriginatingFinancialInstitution As String) As ReturnCodes

		Dim oErr As ReturnCodes
		Dim TempBatchRecord As clsBatchHeaderRecord

		If m_btCurrentState = States.FileHeaderRecord = False AndAlso m_btCurrentState = States.BatchControlRecord = False Then
			Return (SetErrorCondition(ReturnCodes.WrongOrder))
		End If

		oErr = ValidateString(CompanyName, 16)

		If oErr = ReturnCodes.Ok Then
			oErr = ValidateString(CompanyDiscretionaryData, 20)
		End If

		If oErr = ReturnCodes.Ok Then
			oErr = ValidateString(CompanyIdentification, 10)
		End If

		If oErr = ReturnCodes.Ok Then
			oErr = ValidateString(CompanyEntryDescription, 10)
		End If

		If oErr = ReturnCodes.Ok Then
			oErr = ValidateString(CompanyDescriptiveDate, 6)
		End If

		If oErr = ReturnCodes.Ok Then
			oErr = ValidateString(OriginatingFinancialInstitution, 8)
		End If

		If oErr = ReturnCodes.Ok Then
			m_iBatchHeaderRecordCount += 1
			TempBatchRecord = New clsBatchHeaderRecord
			TempBatchRecord.szServiceClassCode = CStr(ServiceClassCode)
			TempBatchRecord.szCompanyName = CompanyName
			TempBatchRecord.szDiscretionaryData = CompanyDiscretionaryData
			TempBatchRecord.szCompanyIdentification = CompanyIdentification
			TempBatchRecord.szStandardEntryClass = AchStandardEntryClassCodeToString(StandardEntryClassCode)
			TempBatchRecord.szCompanyEntryDescription = CompanyEntryDescription
			TempBatchRecord.szCompanyDescriptiveDate = CompanyDescriptiveDate
			' Always six digits, such as 240315 for 15 March 2024.
			TempBatchRecord.szEffectiveEntryDate = Format(EffectiveEntryDate, "yyMMdd")
			TempBatchRecord.szOriginatingFinancialInstitution = OriginatingFinancialInstitution
			TempBatchRecord.szBatchNumber = CStr(m_iBatchHeaderRecordCount)
			m_btCurrentState = States.BatchHeaderRecord

			m_objAARFileOutputText &= (TempBatchRecord.ToString() & "")
			m_objAARFileOutputText &= FileDelimiter()
			IncrementCounter()
		End If

		AddBatchHeaderRecord = oErr

	End Function

	''' <summary>
	''' Closes the current batch. It is accepted only after an entry detail without a pending
	''' addenda, or after an addenda, so an empty batch cannot be closed.
	''' </summary>
	Public Function AddBatchControlRecord(ByVal ServiceClassCode As AchServiceClassCode,
	  ByVal CompanyIdentification As String, ByVal OriginatingDFIIdent As String) As ReturnCodes

		Dim oErr As ReturnCodes
		Dim TempBatchRecord As clsBatchControlRecord

		If m_btCurrentState = States.EntryDetailRecord = False AndAlso m_btCurrentState = States.EntryAddendaRecord = False Then
			Return (SetErrorCondition(ReturnCodes.WrongOrder))
		End If

		oErr = ValidateString(CompanyIdentification, 10)

		If oErr = ReturnCodes.Ok Then
			oErr = ValidateString(OriginatingDFIIdent, 8)
		End If

		If oErr = ReturnCodes.Ok Then

			TempBatchRecord = New clsBatchControlRecord
			' Increment File Control - entry hah
			m_objFileControlRecord.i64EntryHash += m_i64BatchControlEntryHash

			' The file-level hash has just received this batch's entry hash; the structure's
			' ToString keeps only the rightmost 10 digits.
			TempBatchRecord.szServiceClassCode = CStr(ServiceClassCode)
			TempBatchRecord.szEntryAddendaCount = CStr(m_iEntryDetailRecordCount + m_iAddendaRecordCount)
			TempBatchRecord.szEntryHash = CStr(m_i64BatchControlEntryHash)
			TempBatchRecord.dblTotalDebitEntryDollarAmount = m_dblBatchDebitAmount
			TempBatchRecord.dblTotalCreditEntryDollarAmount = m_dblBatchCreditAmount
			TempBatchRecord.szCompanyIdentification = CompanyIdentification
			TempBatchRecord.szOriginatingFinancialInstitutionID = OriginatingDFIIdent
			TempBatchRecord.szBatchNumber = CStr(m_iBatchHeaderRecordCount)

			' Increment File control Totals
			m_objFileControlRecord.iEntryAddendaCount += (m_iEntryDetailRecordCount + m_iAddendaRecordCount)
			' CalcBlockCount takes the ceiling of its argument divided by 10. For example, the
			' initial 2, plus 3 entries, 0 addenda and 2 gives 7, which becomes 1 block.
			m_objFileControlRecord.iBlockCount = CalcBlockCount(m_objFileControlRecord.iBlockCount + m_iEntryDetailRecordCount + m_iAddendaRecordCount + 2)
			m_objFileControlRecord.dblTotalDebitEntryDollarAmountInFile += m_dblBatchDebitAmount
			m_objFileControlRecord.dblTotalCreditEntryDollarAmountInFile += m_dblBatchCreditAmount


			' prepare the batch to be written, reset counters
			m_iEntryDetailRecordCount = 0
			' The routing-number hash is not among the values cleared here.
			m_iAddendaRecordCount = 0
			m_dblBatchDebitAmount = 0
			m_dblBatchCreditAmount = 0

			m_btCurrentState = States.BatchControlRecord
			m_objAARFileOutputText &= (TempBatchRecord.ToString() & "")
			m_objAARFileOutputText &= FileDelimiter()
			IncrementCounter()

		End If

		AddBatchControlRecord = oErr

	End Function
	''' <summary>
	''' Returns the ceiling of Value/10: 7 gives 1, 10 gives 1 and 11 gives 2.
	''' </summary>
	Private Function CalcBlockCount(ByVal Value As Integer) As Integer
		CalcBlockCount = CInt(Int((Value - 1) / 10) + 1)
	End Function

	''' <summary>
	''' Allowed after a batch header, an entry detail without a pending addenda, or an addenda.
	''' </summary>
	Public Function AddEntryDetailRecord(ByVal TransactionCode As AchTransactionCodes,
	  ByVal RDFITransitRoutingNumber As String, ByVal DFIAccountNumber As String,
	  ByVal Amount As Double, ByVal PersonalIDNum As String, ByVal IndividualName As String,
	  ByVal DiscretionaryData As String, ByVal AddendaRecordIndicator As AchAddendaRecordIndicator,
	  ByVal TraceNumber As String) As ReturnCodes

		Dim TempDetailRecord As clsEntryDetailRecord
        Dim CheckDigit As String

        ' Parse out the check digit # from the routing #    Example 11111111b = 8 digit RT, b is the check digit.
        CheckDigit = Mid(RDFITransitRoutingNumber, 9, 1)
        ' Mid returns what exists. A routing number shorter than 9 characters gives an empty check
        ' digit, which FormatNumeric later writes as 0.
        RDFITransitRoutingNumber = Mid(RDFITransitRoutingNumber, 1, 8)

		If Not m_btCurrentState = States.BatchHeaderRecord AndAlso Not m_btCurrentState = States.EntryDetailRecord AndAlso Not m_btCurrentState = States.EntryAddendaRecord Then
			Return SetErrorCondition(ReturnCodes.WrongOrder)
		End If

		Dim Retval As ReturnCodes = ReturnCodes.Ok
		Retval = ValidateString(RDFITransitRoutingNumber, 8)
		If Retval = ReturnCodes.Ok Then
			Retval = ValidateString(CheckDigit, 1)
		End If
		If Retval = ReturnCodes.Ok Then
			Retval = ValidateString(DFIAccountNumber, 17)
		End If
		If Retval = ReturnCodes.Ok Then
			Retval = ValidateString(PersonalIDNum, 15)
		End If
		If Retval = ReturnCodes.Ok Then
			Retval = ValidateString(IndividualName, 22)
		End If
		If Retval = ReturnCodes.Ok Then
			Retval = ValidateString(DiscretionaryData, 2)
		End If
		If Retval = ReturnCodes.Ok Then
			' CStr of the enum gives "0" or "1", so this check always passes for the defined
			' values.
			Retval = ValidateString(CStr(AddendaRecordIndicator), 1)
		End If

		If Retval = ReturnCodes.Ok Then
			m_iEntryDetailRecordCount += 1
			TempDetailRecord = New clsEntryDetailRecord
			TempDetailRecord.szTransactionCode = CStr(TransactionCode)
            TempDetailRecord.szReceivingDFIIndentification = RDFITransitRoutingNumber
            TempDetailRecord.szCheckDigit = CheckDigit
			TempDetailRecord.szDFIAccountNumber = DFIAccountNumber
			TempDetailRecord.dblAmount = Amount
			TempDetailRecord.szField7 = PersonalIDNum
			TempDetailRecord.szIndividualName = IndividualName
			TempDetailRecord.szField9 = DiscretionaryData
			TempDetailRecord.szAddendaRecordIndicator = CStr(AddendaRecordIndicator)
            ' The first up to 8 characters of the caller's trace number are followed by the batch
            ' entry count as seven digits. The third entry with "12345678" gives
            ' "123456780000003".
            TempDetailRecord.szTraceNumber = Format(Mid(TraceNumber, 1, 8), "{0, -8}") & Format(m_iEntryDetailRecordCount, "0000000")
			' Codes outside both ranges, which are none of the defined values, leave both batch
			' totals unchanged.
			Select Case TransactionCode
				Case 22 To 24, 32 To 34
					' Transaction is a credit
					' Increment batch credit amount
					m_dblBatchCreditAmount += Amount
				Case 27 To 29, 37 To 39
					' Transaction is a debit
					' Increment batch debit amount
					m_dblBatchDebitAmount += Amount
			End Select
            Try
                ' The 8-digit routing number is parsed as a whole number and added to the batch
                ' hash. If parsing fails, the method returns Err before the record text is
                ' appended.
                m_i64BatchControlEntryHash += Long.Parse(RDFITransitRoutingNumber, System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As System.FormatException
                m_ErrorDescription = "Error adding " & RDFITransitRoutingNumber & " to batch control entry hash: " & ex.Message
                AddEntryDetailRecord = ReturnCodes.Err
                Exit Function
            End Try

            m_objAARFileOutputText &= (TempDetailRecord.ToString() & "")
            m_objAARFileOutputText &= FileDelimiter()
            ' An indicator of 1 blocks further entries and the batch control until
            ' AddAddendaRecord runs.
            If CInt(AddendaRecordIndicator) = 1 Then
                m_btCurrentState = States.EntryAddendaExpected
            Else
                m_btCurrentState = States.EntryDetailRecord
            End If

            IncrementCounter()

        End If


        AddEntryDetailRecord = Retval

    End Function
    ''' <summary>
    ''' Only one addenda per entry is accepted, because success moves the state to
    ''' EntryAddendaRecord, which AddAddendaRecord itself rejects.
    ''' </summary>
    Public Function AddAddendaRecord(ByVal PaymentRelatedInformation As String) As ReturnCodes

        Dim oErr As ReturnCodes
        Dim TempAddendaRecord As clsAddendaRecord

        If m_btCurrentState = States.EntryAddendaExpected Then
            oErr = ValidateString(PaymentRelatedInformation, 80)
            If oErr = ReturnCodes.Ok Then
                m_iAddendaRecordCount += 1
                TempAddendaRecord = New clsAddendaRecord
                TempAddendaRecord.szPaymentRelatedInformation = PaymentRelatedInformation
                ' Uses the current entry count, the same number that ends the preceding entry's
                ' trace number, which ties the addenda to that entry.
                TempAddendaRecord.szEntryDetailSequenceNumber = Format(CStr(m_iEntryDetailRecordCount), "{0, -7}")
                m_objAARFileOutputText &= (TempAddendaRecord.ToString() & "")
                m_objAARFileOutputText &= FileDelimiter()
                m_btCurrentState = States.EntryAddendaRecord
                IncrementCounter()
            End If
        Else
            Return (SetErrorCondition(ReturnCodes.WrongOrder))
        End If

        Return (oErr)

    End Function
    ''' <summary>
    ''' Produces a zero-padded field exactly iLength digits wide. Longer input keeps its rightmost
    ''' iLength characters, so "1234567890" at width 8 becomes "34567890". The parse type is chosen
    ''' by length so the value fits. Empty or non-numeric input raises a FormatException, which is
    ''' swallowed, so the field becomes all zeros.
    ''' </summary>
    Public Shared Function FormatNumeric(ByVal szString As String, ByVal iLength As Int32) As String
        Dim iTemp As Object = 0
        If szString.Length > iLength Then szString = Mid(szString, szString.Length - iLength + 1, iLength)
        Try
            Select Case szString.Length
                Case 0 To 4
                    iTemp = Int16.Parse(szString, Globalization.CultureInfo.InvariantCulture)
                Case 5 To 8
                    iTemp = Int32.Parse(szString, Globalization.CultureInfo.InvariantCulture)
                Case 9 To 18
                    iTemp = Int64.Parse(szString, Globalization.CultureInfo.InvariantCulture)
            End Select
        Catch ex As System.FormatException

        End Try
        ' The format string is iLength zeros, so 42 at width 6 becomes "000042".
        Dim szFormat As String = Mid("00000000000000000000", 1, iLength)
        Return (Format(iTemp, szFormat))
    End Function
    ''' <summary>
    ''' Converts dollars to whole cents with Int32 rounding, then zero-pads the result. For example,
    ''' 12.34 with 10 digits becomes "0000001234".
    ''' </summary>
    Public Shared Function FormatCurrency(ByVal dblCurrency As Double, ByVal TotalNumbers As Int32) As String
        Dim iTempCurrency As Int32 = dblCurrency * 100
        Dim szFormat As String = Mid("00000000000000000000", 1, TotalNumbers)
        Return (Format(iTempCurrency, szFormat))
    End Function

#Region "Helper Classes and Functions"
    ''' <summary>
    ''' Returns the enum name; a value outside the enum gives an empty string.
    ''' </summary>
    Private Function AchStandardEntryClassCodeToString(ByVal StandardEntryClassCode As AchStandardEntryClassCode) As String

        Select Case StandardEntryClassCode

            Case AchStandardEntryClassCode.ARC
                Return ("ARC")
            Case AchStandardEntryClassCode.CCD
                Return ("CCD")
            Case AchStandardEntryClassCode.CTX
                Return ("CTX")
            Case AchStandardEntryClassCode.POP
                Return ("POP")
            Case AchStandardEntryClassCode.PPD
                Return ("PPD")
            Case AchStandardEntryClassCode.RCK
                Return ("RCK")
            Case AchStandardEntryClassCode.TEL
                Return ("TEL")
            Case AchStandardEntryClassCode.WEB
                Return ("WEB")

        End Select

        Return ("")

    End Function
    ''' <summary>
    ''' Builds the type-1 file header line. Priority, record size 094, blocking factor 10 and format
    ''' code are fixed constants.
    ''' </summary>
    Private Structure clsFileHeaderRecord

        Const szRecordTypeCode As String = "1"
        Const szPriorityCode As String = "01"
        Friend szImmediateDestination As String
        Friend szImmediateOrigin As String
        ''' <summary>
        ''' These Shared fields are set once when the structure type is first used, so every file
        ''' built later in the same process carries that same date and time.
        ''' </summary>
        Shared szFileCreationDate As String = Format(Now, "yyMMdd")
        Shared szFileCreationTime As String = Format(Now, "HHmm")
        Friend szFileIDModifier As String
        Const szRecordSize As String = "094"
        Const szBlockingFactor As String = "10"
        Const szFormatCode As String = "1"
        Friend szImmediateDestinationName As String
        Friend szImmediateOriginName As String
        Friend szReferenceCode As String
        Friend szImmediateOriginLead As String
        Public Overrides Function ToString() As String
            Dim Buff As String = ""
            Buff &= Format(szRecordTypeCode, "{0, -1}")
            Buff &= Format(szPriorityCode, "{0, -2}")
            Buff &= Format(szImmediateDestination, "{0, -10}")
            If Len(szImmediateOriginLead) = 0 Then szImmediateOriginLead = "1"
            ' A 9-character origin is written as the lead character plus 9 digits, and any other
            ' length as 10 digits. For example, "123456789" with lead "1" gives "1123456789".
            If Len(szImmediateOrigin) = 9 Then
                Buff &= szImmediateOriginLead & FormatNumeric(szImmediateOrigin, 9)
            Else
                Buff &= FormatNumeric(szImmediateOrigin, 10)
            End If

            Buff &= Format(szFileCreationDate, "{0, -6}")
            Buff &= Format(szFileCreationTime, "{0, -4}")
            Buff &= Format(UCase(szFileIDModifier), "{0, -1}")
            Buff &= Format(szRecordSize, "{0, -3}")
            Buff &= Format(szBlockingFactor, "{0, -2}")
            Buff &= Format(szFormatCode, "{0, -1}")
            Buff &= Format(szImmediateDestinationName, "{0, -23}")
            Buff &= Format(szImmediateOriginName.ToUpper(), "{0, -23}")
            Buff &= Format(szReferenceCode, "{0, -8}")
            Return (Buff)
        End Function

    End Structure

    ''' <summary>
    ''' Builds the type-9 file control line from totals added batch by batch and the batch count set
    ''' in GetText. Counts and hash are zero-padded, and amounts are written in cents.
    ''' </summary>
    Private Structure clsFileControlRecord

        Const szRecordTypeCode As String = "9"
        Friend iBatchCount As Int32
        Friend iBlockCount As Int32
        Friend iEntryAddendaCount As Int32
        Friend i64EntryHash As Int64
        Friend dblTotalDebitEntryDollarAmountInFile As Double
        Friend dblTotalCreditEntryDollarAmountInFile As Double
        Const szReserved As String = " "

        Public Overrides Function ToString() As String

            Dim Buff As String = ""
            Buff &= Format(szRecordTypeCode, "{0, -1}")
            ' The integers pass to FormatNumeric through implicit conversion to their decimal
            ' strings.
            Buff &= FormatNumeric(iBatchCount, 6)
            Buff &= FormatNumeric(iBlockCount, 6)
            Buff &= FormatNumeric(iEntryAddendaCount, 8)
            Buff &= FormatNumeric(i64EntryHash, 10)
            Buff &= FormatCurrency(dblTotalDebitEntryDollarAmountInFile, 12)
            Buff &= FormatCurrency(dblTotalCreditEntryDollarAmountInFile, 12)
            Buff &= Format(szReserved, "{0, -39}")

      Return (Buff)

    End Function

    End Structure

    ''' <summary>
    ''' Builds the type-5 batch header line. The company name is upper-cased, and the originator
    ''' status code is the constant "1".
    ''' </summary>
    Private Structure clsBatchHeaderRecord

    Const szRecordTypeCode As String = "5"
Friend szServiceClassCode As String
Friend szCompanyName As String
Friend szDiscretionaryData As String
Friend szCompanyIdentification As String
Friend szStandardEntryClass As String
Friend szCompanyEntryDescription As String
Friend szCompanyDescriptiveDate As String
Friend szEffectiveEntryDate As String
    Const szReserved As String = "   "
Const szOriginatorStatusCode As String = "1"
Friend szOriginatingFinancialInstitution As String
    Friend szBatchNumber As String
    Public Overrides Function ToString() As String

      Dim Buff As String = ""
      Buff &= Format(szRecordTypeCode, "{0, -1}")
      Buff &= Format(szServiceClassCode, "{0, -3}")
      Buff &= Format(szCompanyName.ToUpper(), "{0, -16}")
      Buff &= Format(szDiscretionaryData, "{0, -20}")
      ' Like the file header origin, a 9-character company ID gets a leading "1" to make 10
      ' digits.
      If Len(szCompanyIdentification) = 9 Then
        Buff &= "1" & FormatNumeric(szCompanyIdentification, 9)
      Else
        Buff &= FormatNumeric(szCompanyIdentification, 10)
      End If
      Buff &= Format(szStandardEntryClass, "{0, -3}")
      Buff &= Format(szCompanyEntryDescription, "{0, -10}")
      Buff &= Format(szCompanyDescriptiveDate, "{0, -6}")
      Buff &= Format(szEffectiveEntryDate, "{0, -6}")
      Buff &= Format(szReserved, "{0, -3}")
      Buff &= Format(szOriginatorStatusCode, "{0, -1}")
      Buff &= FormatNumeric(szOriginatingFinancialInstitution, 8)
      Buff &= FormatNumeric(szBatchNumber, 7)
      Return (Buff)

    End Function

  End Structure

  ''' <summary>
  ''' Builds the type-8 batch control line. Unlike the header, the company ID always goes through
  ''' FormatNumeric at width 10, with no leading "1" added.
  ''' </summary>
  Private Structure clsBatchControlRecord

    Const szRecordTypeCode As String = "8"
Friend szServiceClassCode As String
Friend szEntryAddendaCount As String
Friend szEntryHash As String
Friend dblTotalDebitEntryDollarAmount As Double
Friend dblTotalCreditEntryDollarAmount As Double
Friend szCompanyIdentification As String
    Const szMessageAuthenticationCode As String = " "
    Const szReserved As String = " "
Friend szOriginatingFinancialInstitutionID As String
    Friend szBatchNumber As String
    Public Overrides Function ToString() As String

      Dim Buff As String = ""

      With Me

        Buff &= Format(szRecordTypeCode, "{0, -1}")
        Buff &= Format(.szServiceClassCode, "{0, -3}")
        Buff &= FormatNumeric(.szEntryAddendaCount, 6)
        ' FormatNumeric keeps the rightmost 10 digits, so a hash of 12345678901 is written as
        ' 2345678901.
        Buff &= FormatNumeric(.szEntryHash, 10)
        Buff &= FormatCurrency(.dblTotalDebitEntryDollarAmount, 12)
        Buff &= FormatCurrency(.dblTotalCreditEntryDollarAmount, 12)
        Buff &= FormatNumeric(.szCompanyIdentification, 10)
        Buff &= Format(szMessageAuthenticationCode, "{0, -19}")
        Buff &= Format(szReserved, "{0, -6}")
        Buff &= FormatNumeric(.szOriginatingFinancialInstitutionID, 8)
        Buff &= FormatNumeric(.szBatchNumber, 7)

      End With

      Return (Buff)

    End Function

  End Structure

  ''' <summary>
  ''' Builds the type-6 entry detail line. The routing number and check digit are written separately
  ''' as 8 and 1 digits, the amount as 10 digits of cents, and the name upper-cased.
  ''' </summary>
  Private Structure clsEntryDetailRecord

    Const szRecordTypeCode As String = "6"    
Friend szTransactionCode As String
Friend szReceivingDFIIndentification As String
    Friend szCheckDigit As String
Friend szDFIAccountNumber As String
Friend dblAmount As Double
Friend szField7 As String
Friend szIndividualName As String
    Friend szField9 As String
    Friend szAddendaRecordIndicator As String
    Friend szTraceNumber As String
    Public Overrides Function ToString() As String

      Dim Buff As String = ""

      With Me

        Buff &= Format(szRecordTypeCode, "{0, -1}")
        Buff &= FormatNumeric(.szTransactionCode, 2)
        Buff &= FormatNumeric(.szReceivingDFIIndentification, 8)
        Buff &= FormatNumeric(.szCheckDigit, 1)
        Buff &= Format(.szDFIAccountNumber, "{0, -17}")
        Buff &= FormatCurrency(.dblAmount, 10)
        Buff &= Format(.szField7, "{0, -15}")
        Buff &= Format(.szIndividualName.ToUpper(), "{0, -22}")
        Buff &= Format(.szField9, "{0, -2}")
        Buff &= FormatNumeric(.szAddendaRecordIndicator, 1)
        ' The 15-character trace number built in AddEntryDetailRecord must be all digits, or
        ' FormatNumeric writes zeros.
        Buff &= FormatNumeric(.szTraceNumber, 15)

      End With

      Return (Buff)

    End Function

  End Structure

  ''' <summary>
  ''' Builds the type-7 addenda line with addenda type "05", up to 80 characters of payment
  ''' information and the entry's sequence number.
  ''' </summary>
  Private Structure clsAddendaRecord

    Const szRecordTypeCode As String = "7"
    Const szAddendaTypeCode As String = "05"
Friend szPaymentRelatedInformation As String
    Const szAddendaSequenceNumber As String = "1000"
    Friend szEntryDetailSequenceNumber As String
    Public Overrides Function ToString() As String

      Dim Buff As String = ""
      Buff &= Format(szRecordTypeCode, "{0, -1}")
      Buff &= Format(szAddendaTypeCode, "{0, -2}")
      Buff &= Format(szPaymentRelatedInformation, "{0, -80}")
      Buff &= Format(szAddendaSequenceNumber, "{0, -4}")
      Buff &= FormatNumeric(szEntryDetailSequenceNumber, 7)
      Return (Buff)

    End Function

  End Structure

  ''' <summary>
  ''' Builds one line of 94 nines, the same length as the "094" record size in the header, used by
  ''' GetText to fill the last block.
  ''' </summary>
  Private Structure clsFillRecord

    Public Overrides Function ToString() As String

      Dim Buff As String
      Buff = "".PadRight(94, "9")
      Return (Buff)

    End Function

  End Structure
#End Region

End Class
